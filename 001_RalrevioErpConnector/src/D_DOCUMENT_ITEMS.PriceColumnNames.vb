' Supplies SQL column names for the DOCUMENT_ITEMS table as shared read-only properties on the
' nested ColumnNames class, so code that builds statements can refer to a column by member rather
' than by a string typed inline. Each property takes one optional Boolean, useTable. Left at its
' default of False, it returns the bare column name; set to True, it returns the same name
' prefixed with the fixed text "DOCUMENT_ITEMS.". No state is held and calls can come in any
' order, because every getter only chooses between two constant literals. Renaming a column
' therefore means editing both literals in its property together.
Partial Public Class D_DOCUMENT_ITEMS
  Inherits OrmD_ExternaIdentifier
  Implements I_DOCUMENT_ITEMS

#Region " Cache resources "

#Region " Class D_DOCUMENT_ITEMS "

#Region " Column names "

  Partial Public NotInheritable Class ColumnNames

#Region "SharedProperty/SharedFunction collection"

    ''' <summary>
    ''' Every property below follows this shape: ColumnNames.PRICE_ISSUED_STOCK() yields
    ''' "PRICE_ISSUED_STOCK", and ColumnNames.PRICE_ISSUED_STOCK(True) yields
    ''' "DOCUMENT_ITEMS.PRICE_ISSUED_STOCK".
    ''' </summary>
    Public Shared ReadOnly Property PRICE_ISSUED_STOCK(Optional useTable As Boolean = False) As String
      Get
        ' useTable defaults to False, so a call with no argument takes the unqualified branch.
        ' Pass True inside joins, where SQL rejects an unqualified column name that more than one
        ' joined table carries.
        If Not useTable Then
          Return "PRICE_ISSUED_STOCK"
        Else
          ' The prefix is the literal table name, not an alias, so the qualified form resolves
          ' only when the statement refers to the table as DOCUMENT_ITEMS without an alias.
          Return "DOCUMENT_ITEMS.PRICE_ISSUED_STOCK"
        End If
      End Get
    End Property

    ''' <summary>
    ''' PRICE_MANAGER_SUM and PREVIOUS_PRICE_MANAGER_SUM further down share this stem but are
    ''' separate strings, so picking the wrong member targets another column instead of failing.
    ''' </summary>
    Public Shared ReadOnly Property PRICE_MANAGER(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PRICE_MANAGER"
        Else
          Return "DOCUMENT_ITEMS.PRICE_MANAGER"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Starts a numbered series from 1 to 6. The digit is fixed inside each literal, so there is no
    ''' indexed lookup, and a seventh column would need a new property.
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_NAME_1(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_NAME_1"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_NAME_1"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Both literals here must carry the same suffix, 2. The bare and qualified branches are kept
    ''' in step by hand; neither is built from the other.
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_NAME_2(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_NAME_2"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_NAME_2"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Callers choose a column by member name, so going through the whole series means calling each
    ''' numbered property explicitly.
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_NAME_3(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_NAME_3"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_NAME_3"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The qualified result differs from the bare one only by the "DOCUMENT_ITEMS." prefix:
    ''' "DOCUMENT_ITEMS.PROPERTY_NAME_4".
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_NAME_4(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_NAME_4"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_NAME_4"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Like its siblings, this getter builds no string per call, because both branches return
    ''' string literals.
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_NAME_5(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_NAME_5"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_NAME_5"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Last of the PROPERTY_NAME series. PROPERTY_VALUE_NAME_6 appears later with the same suffix.
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_NAME_6(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_NAME_6"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_NAME_6"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Starts another series from 1 to 6. ID_BATCH_PROPERTY_1(True) gives
    ''' "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_1", which can go straight into a SELECT list or WHERE
    ''' clause.
    ''' </summary>
    Public Shared ReadOnly Property ID_BATCH_PROPERTY_1(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_BATCH_PROPERTY_1"
        Else
          Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_1"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The number in the member name and in both returned strings must stay equal, or statements
    ''' built from it would address a different column.
    ''' </summary>
    Public Shared ReadOnly Property ID_BATCH_PROPERTY_2(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_BATCH_PROPERTY_2"
        Else
          Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_2"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Nothing here checks the name against the schema. A misspelled literal only shows up when the
    ''' database rejects the statement.
    ''' </summary>
    Public Shared ReadOnly Property ID_BATCH_PROPERTY_3(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_BATCH_PROPERTY_3"
        Else
          Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_3"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The qualified string is the bare one with the table prefix: ID_BATCH_PROPERTY_4 becomes
    ''' DOCUMENT_ITEMS.ID_BATCH_PROPERTY_4.
    ''' </summary>
    Public Shared ReadOnly Property ID_BATCH_PROPERTY_4(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_BATCH_PROPERTY_4"
        Else
          Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_4"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property ID_BATCH_PROPERTY_5(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_BATCH_PROPERTY_5"
        Else
          Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_5"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Closes the ID_BATCH_PROPERTY series at 6, the same upper bound as the PROPERTY_NAME and
    ''' PROPERTY_VALUE_NAME series.
    ''' </summary>
    Public Shared ReadOnly Property ID_BATCH_PROPERTY_6(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_BATCH_PROPERTY_6"
        Else
          Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_6"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Only the column name is returned. The column's type and how date values are bound are left
    ''' to the code that builds the statement.
    ''' </summary>
    Public Shared ReadOnly Property DATE_EXPIRATION_FOR_BUYER(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "DATE_EXPIRATION_FOR_BUYER"
        Else
          Return "DOCUMENT_ITEMS.DATE_EXPIRATION_FOR_BUYER"
        End If
      End Get
    End Property

    ''' <summary>
    ''' ID_STOCK_ITEMS_TO_ADD below starts with this name, so a text search or prefix match for one
    ''' also finds the other.
    ''' </summary>
    Public Shared ReadOnly Property ID_STOCK_ITEMS(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_STOCK_ITEMS"
        Else
          Return "DOCUMENT_ITEMS.ID_STOCK_ITEMS"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The bare form "AMOUNT_BATCH" suits statements that touch DOCUMENT_ITEMS alone, such as an
    ''' UPDATE on that table only.
    ''' </summary>
    Public Shared ReadOnly Property AMOUNT_BATCH(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "AMOUNT_BATCH"
        Else
          Return "DOCUMENT_ITEMS.AMOUNT_BATCH"
        End If
      End Get
    End Property

    ''' <summary>
    ''' PRICE_ISSUED_STOCK_SUM_OLD and PREVIOUS_PRICE_ISSUED_STOCK appear later. Each is its own
    ''' literal and names its own column.
    ''' </summary>
    Public Shared ReadOnly Property PRICE_ISSUED_STOCK_SUM(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PRICE_ISSUED_STOCK_SUM"
        Else
          Return "DOCUMENT_ITEMS.PRICE_ISSUED_STOCK_SUM"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Shares its stem with PRICE_MANAGER above. Swapping the two members silently changes the
    ''' target column.
    ''' </summary>
    Public Shared ReadOnly Property PRICE_MANAGER_SUM(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PRICE_MANAGER_SUM"
        Else
          Return "DOCUMENT_ITEMS.PRICE_MANAGER_SUM"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The only characters the qualified form adds are the table name and the dot:
    ''' "DOCUMENT_ITEMS.ID_STOCK_ITEMS_TO_ADD".
    ''' </summary>
    Public Shared ReadOnly Property ID_STOCK_ITEMS_TO_ADD(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_STOCK_ITEMS_TO_ADD"
        Else
          Return "DOCUMENT_ITEMS.ID_STOCK_ITEMS_TO_ADD"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Separate from STOCK_ITEM_TYPE further down despite the similar wording.
    ''' </summary>
    Public Shared ReadOnly Property STOCK_TYPE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "STOCK_TYPE"
        Else
          Return "DOCUMENT_ITEMS.STOCK_TYPE"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Opens the PROPERTY_VALUE_NAME series. Its suffixes 1 to 6 line up by number with
    ''' PROPERTY_NAME_1 to PROPERTY_NAME_6.
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_VALUE_NAME_1(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_VALUE_NAME_1"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_VALUE_NAME_1"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Like every member here it is Shared, so it is reached as
    ''' D_DOCUMENT_ITEMS.ColumnNames.PROPERTY_VALUE_NAME_2 without an instance.
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_VALUE_NAME_2(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_VALUE_NAME_2"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_VALUE_NAME_2"
        End If
      End Get
    End Property

    ''' <summary>
    ''' ColumnNames is NotInheritable, so no derived class can extend or shadow this set of names.
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_VALUE_NAME_3(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_VALUE_NAME_3"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_VALUE_NAME_3"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Both returned strings are upper case exactly as written; the getter applies no case
    ''' conversion.
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_VALUE_NAME_4(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_VALUE_NAME_4"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_VALUE_NAME_4"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The only argument is the Boolean flag. No table or alias can be passed, so the prefix cannot
    ''' change from call to call.
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_VALUE_NAME_5(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_VALUE_NAME_5"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_VALUE_NAME_5"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Closes the value-name series. Code that pairs PROPERTY_NAME_n with PROPERTY_VALUE_NAME_n has
    ''' members only for n from 1 to 6.
    ''' </summary>
    Public Shared ReadOnly Property PROPERTY_VALUE_NAME_6(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PROPERTY_VALUE_NAME_6"
        Else
          Return "DOCUMENT_ITEMS.PROPERTY_VALUE_NAME_6"
        End If
      End Get
    End Property

    ''' <summary>
    ''' A short, generic name like this one is the most likely to clash in a join. That is where
    ''' passing True avoids an ambiguous-column error.
    ''' </summary>
    Public Shared ReadOnly Property BALANCE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "BALANCE"
        Else
          Return "DOCUMENT_ITEMS.BALANCE"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Separate from STOCK_TYPE above. Both follow the same bare-or-qualified rule.
    ''' </summary>
    Public Shared ReadOnly Property STOCK_ITEM_TYPE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "STOCK_ITEM_TYPE"
        Else
          Return "DOCUMENT_ITEMS.STOCK_ITEM_TYPE"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Begins the ID_IATREE series, again numbered 1 to 6 with the digit fixed in each literal.
    ''' </summary>
    Public Shared ReadOnly Property ID_IATREE_1(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_IATREE_1"
        Else
          Return "DOCUMENT_ITEMS.ID_IATREE_1"
        End If
      End Get
    End Property

    ''' <summary>
    ''' ID_IATREE_2() returns "ID_IATREE_2" with no prefix, because useTable defaults to False.
    ''' </summary>
    Public Shared ReadOnly Property ID_IATREE_2(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_IATREE_2"
        Else
          Return "DOCUMENT_ITEMS.ID_IATREE_2"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property ID_IATREE_3(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_IATREE_3"
        Else
          Return "DOCUMENT_ITEMS.ID_IATREE_3"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Both branches are constant, so the result depends on nothing but the flag.
    ''' </summary>
    Public Shared ReadOnly Property ID_IATREE_4(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_IATREE_4"
        Else
          Return "DOCUMENT_ITEMS.ID_IATREE_4"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Neither branch adds identifier quoting, so the text goes into SQL exactly as written.
    ''' </summary>
    Public Shared ReadOnly Property ID_IATREE_5(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_IATREE_5"
        Else
          Return "DOCUMENT_ITEMS.ID_IATREE_5"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Last ID_IATREE column; the series has no 0 and no 7.
    ''' </summary>
    Public Shared ReadOnly Property ID_IATREE_6(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_IATREE_6"
        Else
          Return "DOCUMENT_ITEMS.ID_IATREE_6"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Several names end in _LC, such as SUM_LC, UNIT_PRICE_LC and SUM_VAT_LC. The suffix is part
    ''' of each literal and no getter appends it, so every _LC column has its own member.
    ''' </summary>
    Public Shared ReadOnly Property SUM_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "SUM_LC"
        Else
          Return "DOCUMENT_ITEMS.SUM_LC"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property UNIT_PRICE_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_PRICE_LC"
        Else
          Return "DOCUMENT_ITEMS.UNIT_PRICE_LC"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Has the variants UNIT_PRICE_BASE_VAT, UNIT_PRICE_BASE_LC and UNIT_PRICE_BASE_VAT_LC. Choose
    ''' the member whose literal matches the column exactly.
    ''' </summary>
    Public Shared ReadOnly Property UNIT_PRICE_BASE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_PRICE_BASE"
        Else
          Return "DOCUMENT_ITEMS.UNIT_PRICE_BASE"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The names differ only by suffix from UNIT_DISCOUNT_PERCENT directly below.
    ''' </summary>
    Public Shared ReadOnly Property UNIT_DISCOUNT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_DISCOUNT"
        Else
          Return "DOCUMENT_ITEMS.UNIT_DISCOUNT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' PREVIOUS_UNIT_DISCOUNT_PERCENT near the end carries the same name with a PREVIOUS_ prefix.
    ''' </summary>
    Public Shared ReadOnly Property UNIT_DISCOUNT_PERCENT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_DISCOUNT_PERCENT"
        Else
          Return "DOCUMENT_ITEMS.UNIT_DISCOUNT_PERCENT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The _BASE and _VAT parts sit in one fixed string; nothing composes the name from pieces.
    ''' </summary>
    Public Shared ReadOnly Property UNIT_PRICE_BASE_VAT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_PRICE_BASE_VAT"
        Else
          Return "DOCUMENT_ITEMS.UNIT_PRICE_BASE_VAT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Its _LC sibling, UNIT_DISCOUNT_VAT_LC, comes further down.
    ''' </summary>
    Public Shared ReadOnly Property UNIT_DISCOUNT_VAT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_DISCOUNT_VAT"
        Else
          Return "DOCUMENT_ITEMS.UNIT_DISCOUNT_VAT"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property UNIT_PRICE_VAT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_PRICE_VAT"
        Else
          Return "DOCUMENT_ITEMS.UNIT_PRICE_VAT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' SUM_VAT_LC and PREVIOUS_SUM_VAT appear later with the same two-branch getter.
    ''' </summary>
    Public Shared ReadOnly Property SUM_VAT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "SUM_VAT"
        Else
          Return "DOCUMENT_ITEMS.SUM_VAT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Only the column name is returned here; how the flag values are encoded is not decided in
    ''' this class.
    ''' </summary>
    Public Shared ReadOnly Property PRICE_LOCKING_FLAGS(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PRICE_LOCKING_FLAGS"
        Else
          Return "DOCUMENT_ITEMS.PRICE_LOCKING_FLAGS"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property PRICE_INPUT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PRICE_INPUT"
        Else
          Return "DOCUMENT_ITEMS.PRICE_INPUT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Same shape as PRICE_INPUT; the two differ only in the literal stem.
    ''' </summary>
    Public Shared ReadOnly Property DISCOUNT_INPUT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "DISCOUNT_INPUT"
        Else
          Return "DOCUMENT_ITEMS.DISCOUNT_INPUT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' VAT_RATE_VALUE right below starts with this name, so a prefix match on "VAT_RATE" would
    ''' catch both.
    ''' </summary>
    Public Shared ReadOnly Property VAT_RATE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "VAT_RATE"
        Else
          Return "DOCUMENT_ITEMS.VAT_RATE"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property VAT_RATE_VALUE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "VAT_RATE_VALUE"
        Else
          Return "DOCUMENT_ITEMS.VAT_RATE_VALUE"
        End If
      End Get
    End Property

    ''' <summary>
    ''' First of two type-and-number pairs, UNIT_PRICE_ROUNDING_* and SUM_ROUNDING_*, each a plain
    ''' column name.
    ''' </summary>
    Public Shared ReadOnly Property UNIT_PRICE_ROUNDING_TYPE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_PRICE_ROUNDING_TYPE"
        Else
          Return "DOCUMENT_ITEMS.UNIT_PRICE_ROUNDING_TYPE"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Companion of UNIT_PRICE_ROUNDING_TYPE. Qualified, it reads
    ''' "DOCUMENT_ITEMS.UNIT_PRICE_ROUNDING_NUMBER".
    ''' </summary>
    Public Shared ReadOnly Property UNIT_PRICE_ROUNDING_NUMBER(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_PRICE_ROUNDING_NUMBER"
        Else
          Return "DOCUMENT_ITEMS.UNIT_PRICE_ROUNDING_NUMBER"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Its literals mirror the UNIT_PRICE_ROUNDING pair, with SUM_ as the stem.
    ''' </summary>
    Public Shared ReadOnly Property SUM_ROUNDING_TYPE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "SUM_ROUNDING_TYPE"
        Else
          Return "DOCUMENT_ITEMS.SUM_ROUNDING_TYPE"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property SUM_ROUNDING_NUMBER(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "SUM_ROUNDING_NUMBER"
        Else
          Return "DOCUMENT_ITEMS.SUM_ROUNDING_NUMBER"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Only the identifier text is returned. Any key relationship belongs to the database, not to
    ''' this property.
    ''' </summary>
    Public Shared ReadOnly Property ID_COMP_ALT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_COMP_ALT"
        Else
          Return "DOCUMENT_ITEMS.ID_COMP_ALT"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property TREE_LEVEL(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "TREE_LEVEL"
        Else
          Return "DOCUMENT_ITEMS.TREE_LEVEL"
        End If
      End Get
    End Property

    ''' <summary>
    ''' One of several AMOUNT_ names (AMOUNT_BATCH, AMOUNT_UNIT, AMOUNT_OLDVALUE, AMOUNT_PARENT),
    ''' each with its own member.
    ''' </summary>
    Public Shared ReadOnly Property AMOUNT_UNIT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "AMOUNT_UNIT"
        Else
          Return "DOCUMENT_ITEMS.AMOUNT_UNIT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Related to COMP_AMOUNT below by name only; each getter returns just its own literal.
    ''' </summary>
    Public Shared ReadOnly Property COMP_CAN_CHANGE_AMOUNT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "COMP_CAN_CHANGE_AMOUNT"
        Else
          Return "DOCUMENT_ITEMS.COMP_CAN_CHANGE_AMOUNT"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property SUM_VAT_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "SUM_VAT_LC"
        Else
          Return "DOCUMENT_ITEMS.SUM_VAT_LC"
        End If
      End Get
    End Property

    ''' <summary>
    ''' PREVIOUS_UNIT_PRICE_VAT_LC near the end is the same name with a PREVIOUS_ prefix.
    ''' </summary>
    Public Shared ReadOnly Property UNIT_PRICE_VAT_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_PRICE_VAT_LC"
        Else
          Return "DOCUMENT_ITEMS.UNIT_PRICE_VAT_LC"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property UNIT_PRICE_BASE_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_PRICE_BASE_LC"
        Else
          Return "DOCUMENT_ITEMS.UNIT_PRICE_BASE_LC"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Longest of the UNIT_PRICE_BASE variants. The exact spelling matters, because nothing checks
    ''' it against the schema.
    ''' </summary>
    Public Shared ReadOnly Property UNIT_PRICE_BASE_VAT_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_PRICE_BASE_VAT_LC"
        Else
          Return "DOCUMENT_ITEMS.UNIT_PRICE_BASE_VAT_LC"
        End If
      End Get
    End Property

    ''' <summary>
    ''' OLDVALUE is written as one word here, unlike the _OLD suffix on names such as
    ''' RESERVATED_AMOUNT_OLD. Use the literal as it stands.
    ''' </summary>
    Public Shared ReadOnly Property AMOUNT_OLDVALUE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "AMOUNT_OLDVALUE"
        Else
          Return "DOCUMENT_ITEMS.AMOUNT_OLDVALUE"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property COMP_AMOUNT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "COMP_AMOUNT"
        Else
          Return "DOCUMENT_ITEMS.COMP_AMOUNT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Separate from ID_COVER_PARENT further down; the two only share the ending PARENT.
    ''' </summary>
    Public Shared ReadOnly Property AMOUNT_PARENT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "AMOUNT_PARENT"
        Else
          Return "DOCUMENT_ITEMS.AMOUNT_PARENT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Differs from MEASURE_UNIT_DEFAULT_NAME below by the inserted DEFAULT_. Each is its own
    ''' literal.
    ''' </summary>
    Public Shared ReadOnly Property MEASURE_UNIT_NAME(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "MEASURE_UNIT_NAME"
        Else
          Return "DOCUMENT_ITEMS.MEASURE_UNIT_NAME"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The _OLD companion of PRICE_ISSUED_STOCK_SUM. The strings differ only in that suffix, so
    ''' swapping the members silently changes the target column.
    ''' </summary>
    Public Shared ReadOnly Property PRICE_ISSUED_STOCK_SUM_OLD(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PRICE_ISSUED_STOCK_SUM_OLD"
        Else
          Return "DOCUMENT_ITEMS.PRICE_ISSUED_STOCK_SUM_OLD"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Returned as written, with MU kept as part of the literal.
    ''' </summary>
    Public Shared ReadOnly Property STOCK_ITEMS_MU_COEFFICIENT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "STOCK_ITEMS_MU_COEFFICIENT"
        Else
          Return "DOCUMENT_ITEMS.STOCK_ITEMS_MU_COEFFICIENT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Use the qualified form "DOCUMENT_ITEMS.ID_LINKED_ITEM" when other joined tables could have a
    ''' column of the same name.
    ''' </summary>
    Public Shared ReadOnly Property ID_LINKED_ITEM(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_LINKED_ITEM"
        Else
          Return "DOCUMENT_ITEMS.ID_LINKED_ITEM"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property TRANSFER_CHANGED_BATCH(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "TRANSFER_CHANGED_BATCH"
        Else
          Return "DOCUMENT_ITEMS.TRANSFER_CHANGED_BATCH"
        End If
      End Get
    End Property

    ''' <summary>
    ''' First of three COVER names declared together: ID_COVER_PARENT, ID_COVER_MU and
    ''' COVER_IS_COMPULSORY.
    ''' </summary>
    Public Shared ReadOnly Property ID_COVER_PARENT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_COVER_PARENT"
        Else
          Return "DOCUMENT_ITEMS.ID_COVER_PARENT"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property ID_COVER_MU(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_COVER_MU"
        Else
          Return "DOCUMENT_ITEMS.ID_COVER_MU"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Returns the column name, never a value read from a row.
    ''' </summary>
    Public Shared ReadOnly Property COVER_IS_COMPULSORY(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "COVER_IS_COMPULSORY"
        Else
          Return "DOCUMENT_ITEMS.COVER_IS_COMPULSORY"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Its sibling DOC_DISCOUNT_VAT_LC comes further down.
    ''' </summary>
    Public Shared ReadOnly Property DOC_DISCOUNT_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "DOC_DISCOUNT_LC"
        Else
          Return "DOCUMENT_ITEMS.DOC_DISCOUNT_LC"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Several reservation names follow: RESERVATED_TEMP, RESERVATED_AMOUNT,
    ''' RESERVATION_LOCKING_FLAG and RESERVATED_AMOUNT_OLD.
    ''' </summary>
    Public Shared ReadOnly Property DATE_RESERVATION(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "DATE_RESERVATION"
        Else
          Return "DOCUMENT_ITEMS.DATE_RESERVATION"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Spelled RESERVATED, not RESERVATION as in DATE_RESERVATION. Use the literal as it stands.
    ''' </summary>
    Public Shared ReadOnly Property RESERVATED_TEMP(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "RESERVATED_TEMP"
        Else
          Return "DOCUMENT_ITEMS.RESERVATED_TEMP"
        End If
      End Get
    End Property

    ''' <summary>
    ''' MEASUREUNIT is written as one word here, unlike MEASURE_UNIT_NAME. Each literal must match
    ''' its column name exactly.
    ''' </summary>
    Public Shared ReadOnly Property ID_MEASUREUNIT_DEFAULT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_MEASUREUNIT_DEFAULT"
        Else
          Return "DOCUMENT_ITEMS.ID_MEASUREUNIT_DEFAULT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The _LC sibling of UNIT_DISCOUNT. PREVIOUS_UNIT_DISCOUNT_LC carries the same name with a
    ''' PREVIOUS_ prefix.
    ''' </summary>
    Public Shared ReadOnly Property UNIT_DISCOUNT_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_DISCOUNT_LC"
        Else
          Return "DOCUMENT_ITEMS.UNIT_DISCOUNT_LC"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property UNIT_DISCOUNT_VAT_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_DISCOUNT_VAT_LC"
        Else
          Return "DOCUMENT_ITEMS.UNIT_DISCOUNT_VAT_LC"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Uses the plural STOCKS, unlike ID_STOCK_ITEMS. Here too the exact literal, not a naming
    ''' rule, decides the column.
    ''' </summary>
    Public Shared ReadOnly Property ID_STOCKS_OLD(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_STOCKS_OLD"
        Else
          Return "DOCUMENT_ITEMS.ID_STOCKS_OLD"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Its _OLD companion, RESERVATED_AMOUNT_OLD, comes three members below.
    ''' </summary>
    Public Shared ReadOnly Property RESERVATED_AMOUNT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "RESERVATED_AMOUNT"
        Else
          Return "DOCUMENT_ITEMS.RESERVATED_AMOUNT"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property MEASURE_UNIT_DEFAULT_NAME(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "MEASURE_UNIT_DEFAULT_NAME"
        Else
          Return "DOCUMENT_ITEMS.MEASURE_UNIT_DEFAULT_NAME"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Singular FLAG here, plural FLAGS in PRICE_LOCKING_FLAGS. Each literal is used exactly as
    ''' written.
    ''' </summary>
    Public Shared ReadOnly Property RESERVATION_LOCKING_FLAG(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "RESERVATION_LOCKING_FLAG"
        Else
          Return "DOCUMENT_ITEMS.RESERVATION_LOCKING_FLAG"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property RESERVATED_AMOUNT_OLD(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "RESERVATED_AMOUNT_OLD"
        Else
          Return "DOCUMENT_ITEMS.RESERVATED_AMOUNT_OLD"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Another _LC name; MAIN appears in no other member.
    ''' </summary>
    Public Shared ReadOnly Property UNIT_PRICE_MAIN_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "UNIT_PRICE_MAIN_LC"
        Else
          Return "DOCUMENT_ITEMS.UNIT_PRICE_MAIN_LC"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property MONITOR_EXPIRATION(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "MONITOR_EXPIRATION"
        Else
          Return "DOCUMENT_ITEMS.MONITOR_EXPIRATION"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property USE_SERIAL_NUMBER(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "USE_SERIAL_NUMBER"
        Else
          Return "DOCUMENT_ITEMS.USE_SERIAL_NUMBER"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The _VAT_LC sibling of DOC_DISCOUNT_LC.
    ''' </summary>
    Public Shared ReadOnly Property DOC_DISCOUNT_VAT_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "DOC_DISCOUNT_VAT_LC"
        Else
          Return "DOCUMENT_ITEMS.DOC_DISCOUNT_VAT_LC"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Only the name is returned; reading or writing the column's content is up to the code that
    ''' builds the statement.
    ''' </summary>
    Public Shared ReadOnly Property STOCK_ITEM_IMAGE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "STOCK_ITEM_IMAGE"
        Else
          Return "DOCUMENT_ITEMS.STOCK_ITEM_IMAGE"
        End If
      End Get
    End Property

    ''' <summary>
    ''' A short, generic name. Passing True avoids ambiguity when joined tables share it.
    ''' </summary>
    Public Shared ReadOnly Property ID_MASTER(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "ID_MASTER"
        Else
          Return "DOCUMENT_ITEMS.ID_MASTER"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Opens a run of PREVIOUS_ names that lasts to the end of the class. Many repeat an earlier
    ''' name with PREVIOUS_ added to the literal, but this one has no unprefixed twin here.
    ''' </summary>
    Public Shared ReadOnly Property PREVIOUS_USER_AMOUNT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_USER_AMOUNT"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_USER_AMOUNT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' No plain UNIT_PRICE member exists here, only suffixed forms, so this name has no unprefixed
    ''' twin in this class.
    ''' </summary>
    Public Shared ReadOnly Property PREVIOUS_UNIT_PRICE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_UNIT_PRICE"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_UNIT_PRICE"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The PREVIOUS_ prefix is inside the literal, not added by the getter. Both branches carry it:
    ''' "PREVIOUS_UNIT_DISCOUNT" and "DOCUMENT_ITEMS.PREVIOUS_UNIT_DISCOUNT".
    ''' </summary>
    Public Shared ReadOnly Property PREVIOUS_UNIT_DISCOUNT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_UNIT_DISCOUNT"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_UNIT_DISCOUNT"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property PREVIOUS_SUM(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_SUM"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_SUM"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The same name as SUM_LC with a PREVIOUS_ prefix.
    ''' </summary>
    Public Shared ReadOnly Property PREVIOUS_SUM_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_SUM_LC"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_SUM_LC"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property PREVIOUS_UNIT_PRICE_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_UNIT_PRICE_LC"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_UNIT_PRICE_LC"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Longest name in the class: 30 characters bare and 45 with the 15-character "DOCUMENT_ITEMS."
    ''' prefix.
    ''' </summary>
    Public Shared ReadOnly Property PREVIOUS_UNIT_DISCOUNT_PERCENT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_UNIT_DISCOUNT_PERCENT"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_UNIT_DISCOUNT_PERCENT"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Has no unprefixed EXISTS member. The bare form is "PREVIOUS_EXISTS", a single identifier.
    ''' </summary>
    Public Shared ReadOnly Property PREVIOUS_EXISTS(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_EXISTS"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_EXISTS"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property PREVIOUS_UNIT_DISCOUNT_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_UNIT_DISCOUNT_LC"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_UNIT_DISCOUNT_LC"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The same name as UNIT_PRICE_VAT with a PREVIOUS_ prefix.
    ''' </summary>
    Public Shared ReadOnly Property PREVIOUS_UNIT_PRICE_VAT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_UNIT_PRICE_VAT"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_UNIT_PRICE_VAT"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property PREVIOUS_SUM_VAT(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_SUM_VAT"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_SUM_VAT"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property PREVIOUS_UNIT_PRICE_VAT_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_UNIT_PRICE_VAT_LC"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_UNIT_PRICE_VAT_LC"
        End If
      End Get
    End Property

    Public Shared ReadOnly Property PREVIOUS_SUM_VAT_LC(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_SUM_VAT_LC"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_SUM_VAT_LC"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The same name as VAT_RATE_VALUE with a PREVIOUS_ prefix.
    ''' </summary>
    Public Shared ReadOnly Property PREVIOUS_VAT_RATE_VALUE(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_VAT_RATE_VALUE"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_VAT_RATE_VALUE"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The same name as PRICE_ISSUED_STOCK, the first member of the class, with a PREVIOUS_ prefix.
    ''' </summary>
    Public Shared ReadOnly Property PREVIOUS_PRICE_ISSUED_STOCK(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_PRICE_ISSUED_STOCK"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_PRICE_ISSUED_STOCK"
        End If
      End Get
    End Property

    ''' <summary>
    ''' Last member. It is PRICE_MANAGER_SUM with a PREVIOUS_ prefix and follows the same
    ''' two-literal getter as every other property.
    ''' </summary>
    Public Shared ReadOnly Property PREVIOUS_PRICE_MANAGER_SUM(Optional useTable As Boolean = False) As String
      Get
        If Not useTable Then
          Return "PREVIOUS_PRICE_MANAGER_SUM"
        Else
          Return "DOCUMENT_ITEMS.PREVIOUS_PRICE_MANAGER_SUM"
        End If
      End Get
    End Property


#End Region

  End Class

#End Region

#End Region

#End Region

End Class
