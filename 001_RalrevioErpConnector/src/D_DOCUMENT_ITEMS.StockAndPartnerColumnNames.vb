Partial Public Class D_DOCUMENT_ITEMS
    Inherits OrmD_ExternaIdentifier
    Implements I_DOCUMENT_ITEMS

    Partial Public NotInheritable Class ColumnNames
        ''' <summary>
        ''' Every member of this class follows one rule. With useTable left at its default of False
        ''' it returns the bare column name. With True it returns the same name prefixed by
        ''' "DOCUMENT_ITEMS.". For example, UNIT_PRICE_STOCK() gives "UNIT_PRICE_STOCK" and
        ''' UNIT_PRICE_STOCK(True) gives "DOCUMENT_ITEMS.UNIT_PRICE_STOCK". Use the qualified form
        ''' once a query joins another table that has a column of the same name, where the bare name
        ''' would be ambiguous.
        ''' </summary>
        Public Shared ReadOnly Property PREVIOUS_PRICE_MANAGER(Optional ByVal useTable As Boolean = False) As String
            Get
                ' The returned literal always matches the property name exactly. Keep the two in
                ' step when renaming, because the compiler cannot catch a typo inside the string,
                ' and a wrong name only shows up when the query runs.
                If Not useTable Then Return "PREVIOUS_PRICE_MANAGER"
                ' The table prefix is written out in every property rather than taken from one
                ' shared value, so renaming the table means editing every Return line in this
                ' class.
                Return "DOCUMENT_ITEMS.PREVIOUS_PRICE_MANAGER"
            End Get
        End Property
        ''' <summary>
        ''' The default of an Optional parameter is compiled into each caller, so changing the False
        ''' default here does not affect callers until they are rebuilt.
        ''' </summary>
        Public Shared ReadOnly Property PREVIOUS_PRICE_ISSUED_STOCK_SUM(Optional ByVal useTable As Boolean = False) As String
            Get
                ' Because useTable defaults to False, a caller may leave out the parentheses.
                ' ColumnNames.PREVIOUS_PRICE_ISSUED_STOCK_SUM and
                ' ColumnNames.PREVIOUS_PRICE_ISSUED_STOCK_SUM(False) both return the bare
                ' "PREVIOUS_PRICE_ISSUED_STOCK_SUM".
                If Not useTable Then Return "PREVIOUS_PRICE_ISSUED_STOCK_SUM"
                ' A True argument reaches this line whether it is passed by position or as
                ' useTable:=True, and gives "DOCUMENT_ITEMS.PREVIOUS_PRICE_ISSUED_STOCK_SUM".
                Return "DOCUMENT_ITEMS.PREVIOUS_PRICE_ISSUED_STOCK_SUM"
            End Get
        End Property
        ''' <summary>
        ''' Like every property here, this one is Shared. It is read through the type, as
        ''' D_DOCUMENT_ITEMS.ColumnNames.UNIT_PRICE_STOCK, so no object needs to be created first.
        ''' ReadOnly means there is no setter, and an assignment to it does not compile.
        ''' </summary>
        Public Shared ReadOnly Property UNIT_PRICE_STOCK(Optional ByVal useTable As Boolean = False) As String
            Get
                ' useTable is a Boolean and can never be null. Passing Nothing converts to False
                ' in Visual Basic, so such a call lands here and gets the bare "UNIT_PRICE_STOCK".
                If Not useTable Then Return "UNIT_PRICE_STOCK"
                ' The prefix "DOCUMENT_ITEMS." is 15 characters, so the qualified form is always
                ' 15 characters longer than the bare one. "UNIT_PRICE_STOCK" has 16 characters and
                ' this result has 31.
                Return "DOCUMENT_ITEMS.UNIT_PRICE_STOCK"
            End Get
        End Property
        ''' <summary>
        ''' STOCK_ITEM_CODE and STOCK_ITEM_CODES further down are separate columns that differ only
        ''' by the last letter. Choosing the wrong one still compiles.
        ''' </summary>
        Public Shared ReadOnly Property STOCK_ITEM_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' The returned text has no brackets, quotes, spaces or separators. A caller that
                ' builds a column list has to add its own commas and any quoting the database
                ' needs.
                If Not useTable Then Return "STOCK_ITEM_CODE"
                ' The prefix is the plain table name with no alias. Once a query gives
                ' DOCUMENT_ITEMS an alias in its FROM clause, SQL requires references to use that
                ' alias. This qualified form then no longer matches, and the caller has to qualify
                ' the bare name with the alias itself.
                Return "DOCUMENT_ITEMS.STOCK_ITEM_CODE"
            End Get
        End Property
        ''' <summary>
        ''' ACCOUNT_MD_SYN, ACCOUNT_MD_ANL, ACCOUNT_DAL_SYN and ACCOUNT_DAL_ANL form a two-by-two
        ''' set. Each combination of middle part and last part is its own column, so changing either
        ''' part selects a different one.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNT_MD_SYN(Optional ByVal useTable As Boolean = False) As String
            Get
                ' When copying this pair of lines, edit both literals. If one line keeps MD while
                ' the other gets DAL, the bare and qualified forms name two different valid
                ' columns.
                If Not useTable Then Return "ACCOUNT_MD_SYN"
                Return "DOCUMENT_ITEMS.ACCOUNT_MD_SYN"
            End Get
        End Property
        Public Shared ReadOnly Property ACCOUNT_MD_ANL(Optional ByVal useTable As Boolean = False) As String
            Get
                ' Nothing is computed here. Both branches return constants, so repeated calls give
                ' equal text and read or write no state shared with any other member.
                If Not useTable Then Return "ACCOUNT_MD_ANL"
                Return "DOCUMENT_ITEMS.ACCOUNT_MD_ANL"
            End Get
        End Property
        Public Shared ReadOnly Property ACCOUNT_DAL_SYN(Optional ByVal useTable As Boolean = False) As String
            Get
                ' ACCOUNT_DAL_SYN(True) gives "DOCUMENT_ITEMS.ACCOUNT_DAL_SYN". The prefix goes in
                ' front of the whole name and never between its parts.
                If Not useTable Then Return "ACCOUNT_DAL_SYN"
                Return "DOCUMENT_ITEMS.ACCOUNT_DAL_SYN"
            End Get
        End Property
        Public Shared ReadOnly Property ACCOUNT_DAL_ANL(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ACCOUNT_DAL_ANL"
                Return "DOCUMENT_ITEMS.ACCOUNT_DAL_ANL"
            End Get
        End Property
        ''' <summary>
        ''' The LI_ names here are distinct columns from the similarly named ones such as
        ''' LI_DOC_AMOUNT_MAIN_MU and LI_NAME_SHORT, and each has to be selected by its own
        ''' property.
        ''' </summary>
        Public Shared ReadOnly Property LI_STATE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' A text search for "_STATE" in a query matches three LI_ names here: LI_STATE,
                ' LI_DOC_STATE and LI_SHOPPING_STATE. Match whole identifiers when looking for
                ' just this one.
                If Not useTable Then Return "LI_STATE"
                Return "DOCUMENT_ITEMS.LI_STATE"
            End Get
        End Property
        Public Shared ReadOnly Property LI_DOC_DATE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' LI_DOC_DATE, LI_DOC_STATE, LI_DOC_AMOUNT and LI_DOC_AMOUNT_MAIN_MU all begin
                ' with LI_DOC_. A search-and-replace on that text inside a query string touches
                ' all four.
                If Not useTable Then Return "LI_DOC_DATE"
                Return "DOCUMENT_ITEMS.LI_DOC_DATE"
            End Get
        End Property
        Public Shared ReadOnly Property LI_DOC_STATE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "LI_DOC_STATE"
                Return "DOCUMENT_ITEMS.LI_DOC_STATE"
            End Get
        End Property
        Public Shared ReadOnly Property LI_DOC_AMOUNT(Optional ByVal useTable As Boolean = False) As String
            Get
                ' "LI_DOC_AMOUNT" is the start of "LI_DOC_AMOUNT_MAIN_MU". A String.Replace or
                ' Contains check on this shorter text also hits the longer column name.
                If Not useTable Then Return "LI_DOC_AMOUNT"
                Return "DOCUMENT_ITEMS.LI_DOC_AMOUNT"
            End Get
        End Property
        Public Shared ReadOnly Property LI_SHOPPING_STATE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "LI_SHOPPING_STATE"
                Return "DOCUMENT_ITEMS.LI_SHOPPING_STATE"
            End Get
        End Property
        ''' <summary>
        ''' ID_ACCOUNT_CODING puts ID_ first, as do ID_PRICING_CATALOG, ID_PARTNER_DOCUMENTS and
        ''' ID_SOURCE_DOCUMENT. PREVIOUS_ITEM_ID_MASTER has ID in the middle instead, and only the
        ''' literal shows where it sits.
        ''' </summary>
        Public Shared ReadOnly Property ID_ACCOUNT_CODING(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_ACCOUNT_CODING"
                Return "DOCUMENT_ITEMS.ID_ACCOUNT_CODING"
            End Get
        End Property
        Public Shared ReadOnly Property ID_PRICING_CATALOG(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_PRICING_CATALOG"
                Return "DOCUMENT_ITEMS.ID_PRICING_CATALOG"
            End Get
        End Property
        ''' <summary>
        ''' The STOCK_ITEMS_ names use the plural, unlike STOCK_ITEM_CODE and the other STOCK_ITEM_
        ''' names. Singular or plural is part of each column name and must not be made uniform when
        ''' editing.
        ''' </summary>
        Public Shared ReadOnly Property STOCK_ITEMS_MU_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' MU appears in this name, while P_SUPPLIER_MEASURE_UNIT and MEASURE_UNIT_FULLNAME
                ' use MEASURE_UNIT. Each literal is returned exactly as written, so the two
                ' spellings are not interchangeable.
                If Not useTable Then Return "STOCK_ITEMS_MU_CODE"
                Return "DOCUMENT_ITEMS.STOCK_ITEMS_MU_CODE"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEMS_JOINED_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEMS_JOINED_NAME"
                Return "DOCUMENT_ITEMS.STOCK_ITEMS_JOINED_NAME"
            End Get
        End Property

        ''' <summary>
        ''' STOCK_ITEMS_TRANS_NAME and STOCK_ITEMS_TRANSFER_OF_TAX_LIABILITY both begin with
        ''' STOCK_ITEMS_TRANS. A StartsWith test or prefix search on that text returns both.
        ''' </summary>
        Public Shared ReadOnly Property STOCK_ITEMS_TRANS_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEMS_TRANS_NAME"
                Return "DOCUMENT_ITEMS.STOCK_ITEMS_TRANS_NAME"
            End Get
        End Property
        ''' <summary>
        ''' IST_CODE and IST_CODE_STOCK_ITEMS are two different column names. The longer one is not
        ''' a qualified form of this one, since qualification only ever adds the table prefix.
        ''' </summary>
        Public Shared ReadOnly Property IST_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' Because IST_CODE is the start of IST_CODE_STOCK_ITEMS, a Contains or StartsWith
                ' test for "IST_CODE" is true for both names.
                If Not useTable Then Return "IST_CODE"
                Return "DOCUMENT_ITEMS.IST_CODE"
            End Get
        End Property
        Public Shared ReadOnly Property IST_WEIGHT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IST_WEIGHT"
                Return "DOCUMENT_ITEMS.IST_WEIGHT"
            End Get
        End Property
        Public Shared ReadOnly Property IST_DMJ(Optional ByVal useTable As Boolean = False) As String
            Get
                ' IST_DMJ is returned exactly as spelled. The getter has no list of known columns
                ' to check against, so its result depends only on useTable.
                If Not useTable Then Return "IST_DMJ"
                Return "DOCUMENT_ITEMS.IST_DMJ"
            End Get
        End Property
        Public Shared ReadOnly Property IST_COUNTRY(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IST_COUNTRY"
                Return "DOCUMENT_ITEMS.IST_COUNTRY"
            End Get
        End Property
        Public Shared ReadOnly Property IST_DESCRIPTION(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IST_DESCRIPTION"
                Return "DOCUMENT_ITEMS.IST_DESCRIPTION"
            End Get
        End Property
        ''' <summary>
        ''' PRICE_MANAGER_LOCKING_FLAGS and PREVIOUS_PRICE_MANAGER_LOCKING_FLAGS are separate
        ''' columns, so reading one does not give the value of the other.
        ''' </summary>
        Public Shared ReadOnly Property PRICE_MANAGER_LOCKING_FLAGS(Optional ByVal useTable As Boolean = False) As String
            Get
                ' PRICE_MANAGER_LOCKING_FLAGS is the tail of PREVIOUS_PRICE_MANAGER_LOCKING_FLAGS.
                ' An EndsWith test or a replace on the shorter text therefore also matches the
                ' longer name.
                If Not useTable Then Return "PRICE_MANAGER_LOCKING_FLAGS"
                Return "DOCUMENT_ITEMS.PRICE_MANAGER_LOCKING_FLAGS"
            End Get
        End Property
        Public Shared ReadOnly Property PREVIOUS_PRICE_MANAGER_LOCKING_FLAGS(Optional ByVal useTable As Boolean = False) As String
            Get
                ' This name also begins with PREVIOUS_PRICE_MANAGER, so as text it overlaps two
                ' other columns, one at each end.
                If Not useTable Then Return "PREVIOUS_PRICE_MANAGER_LOCKING_FLAGS"
                Return "DOCUMENT_ITEMS.PREVIOUS_PRICE_MANAGER_LOCKING_FLAGS"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEMS_NS_NUMBER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEMS_NS_NUMBER"
                Return "DOCUMENT_ITEMS.STOCK_ITEMS_NS_NUMBER"
            End Get
        End Property
        Public Shared ReadOnly Property P_SUPPLIER_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' Each P_SUPPLIER_ name has a P_CUSTOMER_ counterpart with the same ending: CODE,
                ' STOCK_ITEM_NAME, MEASURE_UNIT, DESCRIPTION and DESCRIPTION_RTF. Swapping the
                ' middle word in the literal gives the other side's column, for example
                ' P_CUSTOMER_CODE for this one.
                If Not useTable Then Return "P_SUPPLIER_CODE"
                Return "DOCUMENT_ITEMS.P_SUPPLIER_CODE"
            End Get
        End Property
        Public Shared ReadOnly Property ID_PARTNER_DOCUMENTS(Optional ByVal useTable As Boolean = False) As String
            Get
                ' ID_PARTNER_DOCUMENTS ends in the plural, while ID_SOURCE_DOCUMENT at the end of
                ' the class is singular. Each is a separate literal with its own spelling.
                If Not useTable Then Return "ID_PARTNER_DOCUMENTS"
                Return "DOCUMENT_ITEMS.ID_PARTNER_DOCUMENTS"
            End Get
        End Property
        ''' <summary>
        ''' This is not the same column as STOCK_ITEM_CODE above.
        ''' </summary>
        Public Shared ReadOnly Property STOCK_ITEM_CODES(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEM_CODES"
                Return "DOCUMENT_ITEMS.STOCK_ITEM_CODES"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEM_SUPPLIER_CODES(Optional ByVal useTable As Boolean = False) As String
            Get
                ' STOCK_ITEM_SUPPLIER_CODES shares the CODES ending with STOCK_ITEM_CODES and
                ' differs from it only by SUPPLIER_. It does not follow the P_SUPPLIER_ pattern,
                ' whose names all begin with P_.
                If Not useTable Then Return "STOCK_ITEM_SUPPLIER_CODES"
                Return "DOCUMENT_ITEMS.STOCK_ITEM_SUPPLIER_CODES"
            End Get
        End Property
        ''' <summary>
        ''' CURRENT_STOCK_BALANCE, BALANCE_ACTUAL_STOCK and BALANCE_ALL_STOCKS are three separate
        ''' column names. None of these properties maps one onto another.
        ''' </summary>
        Public Shared ReadOnly Property CURRENT_STOCK_BALANCE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "CURRENT_STOCK_BALANCE"
                Return "DOCUMENT_ITEMS.CURRENT_STOCK_BALANCE"
            End Get
        End Property
        ''' <summary>
        ''' PREVIOUS_AMOUNT is one of several names beginning with PREVIOUS_. A search for that
        ''' prefix also returns the PREVIOUS_PRICE_, PREVIOUS_DOCUMENT_ and PREVIOUS_ITEM_ columns.
        ''' </summary>
        Public Shared ReadOnly Property PREVIOUS_AMOUNT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "PREVIOUS_AMOUNT"
                Return "DOCUMENT_ITEMS.PREVIOUS_AMOUNT"
            End Get
        End Property
        ''' <summary>
        ''' BASETYPE is written here as one word. Inserting an underscore would give a different
        ''' name, because the literal is used exactly as written.
        ''' </summary>
        Public Shared ReadOnly Property PREVIOUS_DOCUMENT_BASETYPE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "PREVIOUS_DOCUMENT_BASETYPE"
                Return "DOCUMENT_ITEMS.PREVIOUS_DOCUMENT_BASETYPE"
            End Get
        End Property
        ''' <summary>
        ''' PREVIOUS_ITEM_ID_MASTER(True) gives "DOCUMENT_ITEMS.PREVIOUS_ITEM_ID_MASTER", and the
        ''' bare call gives the same text without the prefix.
        ''' </summary>
        Public Shared ReadOnly Property PREVIOUS_ITEM_ID_MASTER(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "PREVIOUS_ITEM_ID_MASTER"
                Return "DOCUMENT_ITEMS.PREVIOUS_ITEM_ID_MASTER"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' STOCK_CODE is not a shortened form of STOCK_ITEM_CODE. The two literals differ,
                ' and each property returns only its own.
                If Not useTable Then Return "STOCK_CODE"
                Return "DOCUMENT_ITEMS.STOCK_CODE"
            End Get
        End Property
        ''' <summary>
        ''' The IA_TREE_NAME_n, IA_TREE_CODE_n and ID_IATREE_n_GUID_EVIDENCE groups each cover
        ''' levels 1 to 6 only. No property exists for a level outside that range.
        ''' </summary>
        Public Shared ReadOnly Property IA_TREE_NAME_1(Optional ByVal useTable As Boolean = False) As String
            Get
                ' Here the level number is the last part of the name. For level 3, "IA_TREE_NAME_"
                ' & 3 builds "IA_TREE_NAME_3", the text IA_TREE_NAME_3 returns. A level outside 1
                ' to 6 builds text that no property here returns.
                If Not useTable Then Return "IA_TREE_NAME_1"
                Return "DOCUMENT_ITEMS.IA_TREE_NAME_1"
            End Get
        End Property
        Public Shared ReadOnly Property IA_TREE_NAME_2(Optional ByVal useTable As Boolean = False) As String
            Get
                ' IA_TREE_NAME_2(True) gives "DOCUMENT_ITEMS.IA_TREE_NAME_2".
                If Not useTable Then Return "IA_TREE_NAME_2"
                Return "DOCUMENT_ITEMS.IA_TREE_NAME_2"
            End Get
        End Property
        Public Shared ReadOnly Property IA_TREE_NAME_3(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IA_TREE_NAME_3"
                Return "DOCUMENT_ITEMS.IA_TREE_NAME_3"
            End Get
        End Property
        Public Shared ReadOnly Property IA_TREE_NAME_4(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IA_TREE_NAME_4"
                ' The level digit stays at the very end in both forms, for example
                ' "IA_TREE_NAME_4" and "DOCUMENT_ITEMS.IA_TREE_NAME_4".
                Return "DOCUMENT_ITEMS.IA_TREE_NAME_4"
            End Get
        End Property
        Public Shared ReadOnly Property IA_TREE_NAME_5(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IA_TREE_NAME_5"
                Return "DOCUMENT_ITEMS.IA_TREE_NAME_5"
            End Get
        End Property
        Public Shared ReadOnly Property IA_TREE_NAME_6(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IA_TREE_NAME_6"
                ' IA_TREE_NAME_6 is the highest level in this group. A caller looping over levels
                ' should stop at 6.
                Return "DOCUMENT_ITEMS.IA_TREE_NAME_6"
            End Get
        End Property
        Public Shared ReadOnly Property DEDUCTED_INVOICES(Optional ByVal useTable As Boolean = False) As String
            Get
                ' DEDUCTED_INVOICES and DEDUCTED_VAT share their first word, so a search for
                ' DEDUCTED_ finds both.
                If Not useTable Then Return "DEDUCTED_INVOICES"
                Return "DOCUMENT_ITEMS.DEDUCTED_INVOICES"
            End Get
        End Property
        Public Shared ReadOnly Property DEDUCTED_VAT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEDUCTED_VAT"
                Return "DOCUMENT_ITEMS.DEDUCTED_VAT"
            End Get
        End Property
        Public Shared ReadOnly Property BALANCE_ACTUAL_STOCK(Optional ByVal useTable As Boolean = False) As String
            Get
                ' BALANCE_ACTUAL_STOCK puts BALANCE first. A search for "_BALANCE" matches
                ' CURRENT_STOCK_BALANCE, RESERVE_BALANCE, IS_MINUS_BALANCE, ACCOUNTING_BALANCE and
                ' REAL_ACCOUNTING_BALANCE, but neither BALANCE_ACTUAL_STOCK nor
                ' BALANCE_ALL_STOCKS.
                If Not useTable Then Return "BALANCE_ACTUAL_STOCK"
                Return "DOCUMENT_ITEMS.BALANCE_ACTUAL_STOCK"
            End Get
        End Property
        Public Shared ReadOnly Property BALANCE_ALL_STOCKS(Optional ByVal useTable As Boolean = False) As String
            Get
                ' This name ends in plural STOCKS, while BALANCE_ACTUAL_STOCK ends in singular
                ' STOCK. Copying one literal to make the other needs both words changed.
                If Not useTable Then Return "BALANCE_ALL_STOCKS"
                Return "DOCUMENT_ITEMS.BALANCE_ALL_STOCKS"
            End Get
        End Property
        Public Shared ReadOnly Property LI_NAME_SHORT(Optional ByVal useTable As Boolean = False) As String
            Get
                ' LI_NAME_SHORT(True) gives "DOCUMENT_ITEMS.LI_NAME_SHORT". SHORT stays at the end
                ' in both forms.
                If Not useTable Then Return "LI_NAME_SHORT"
                Return "DOCUMENT_ITEMS.LI_NAME_SHORT"
            End Get
        End Property
        ''' <summary>
        ''' RECYCLE_TAX and RECYCLE_TAX_SUM are separate columns, each returned unchanged apart from
        ''' the optional table prefix.
        ''' </summary>
        Public Shared ReadOnly Property RECYCLE_TAX(Optional ByVal useTable As Boolean = False) As String
            Get
                ' When a value is read back from a result by column name, look it up by the bare
                ' form. In SQL, a column selected as DOCUMENT_ITEMS.RECYCLE_TAX comes back named
                ' RECYCLE_TAX.
                If Not useTable Then Return "RECYCLE_TAX"
                Return "DOCUMENT_ITEMS.RECYCLE_TAX"
            End Get
        End Property
        Public Shared ReadOnly Property RECYCLE_TAX_SUM(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "RECYCLE_TAX_SUM"
                Return "DOCUMENT_ITEMS.RECYCLE_TAX_SUM"
            End Get
        End Property
        Public Shared ReadOnly Property P_SUPPLIER_STOCK_ITEM_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                ' P_SUPPLIER_STOCK_ITEM_NAME, P_CUSTOMER_STOCK_ITEM_NAME and ITEM_NAME all end
                ' with ITEM_NAME. An EndsWith check on that text matches all three.
                If Not useTable Then Return "P_SUPPLIER_STOCK_ITEM_NAME"
                Return "DOCUMENT_ITEMS.P_SUPPLIER_STOCK_ITEM_NAME"
            End Get
        End Property
        Public Shared ReadOnly Property P_SUPPLIER_MEASURE_UNIT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "P_SUPPLIER_MEASURE_UNIT"
                Return "DOCUMENT_ITEMS.P_SUPPLIER_MEASURE_UNIT"
            End Get
        End Property
        ''' <summary>
        ''' The _RTF and plain description names are separate columns, here and for the customer
        ''' pair below. A query that needs both must list both.
        ''' </summary>
        Public Shared ReadOnly Property P_SUPPLIER_DESCRIPTION_RTF(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "P_SUPPLIER_DESCRIPTION_RTF"
                Return "DOCUMENT_ITEMS.P_SUPPLIER_DESCRIPTION_RTF"
            End Get
        End Property
        Public Shared ReadOnly Property P_SUPPLIER_DESCRIPTION(Optional ByVal useTable As Boolean = False) As String
            Get
                ' P_SUPPLIER_DESCRIPTION is the start of P_SUPPLIER_DESCRIPTION_RTF. A Contains
                ' test for the plain name is also true for the _RTF name.
                If Not useTable Then Return "P_SUPPLIER_DESCRIPTION"
                Return "DOCUMENT_ITEMS.P_SUPPLIER_DESCRIPTION"
            End Get
        End Property
        Public Shared ReadOnly Property P_CUSTOMER_DESCRIPTION(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "P_CUSTOMER_DESCRIPTION"
                Return "DOCUMENT_ITEMS.P_CUSTOMER_DESCRIPTION"
            End Get
        End Property

        ''' <summary>
        ''' Same pairing as the supplier description columns: the _RTF column and the plain one are
        ''' selected independently.
        ''' </summary>
        Public Shared ReadOnly Property P_CUSTOMER_DESCRIPTION_RTF(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "P_CUSTOMER_DESCRIPTION_RTF"
                Return "DOCUMENT_ITEMS.P_CUSTOMER_DESCRIPTION_RTF"
            End Get
        End Property
        Public Shared ReadOnly Property P_CUSTOMER_MEASURE_UNIT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "P_CUSTOMER_MEASURE_UNIT"
                ' P_CUSTOMER_MEASURE_UNIT(True) gives "DOCUMENT_ITEMS.P_CUSTOMER_MEASURE_UNIT".
                ' Replacing CUSTOMER with SUPPLIER in that text gives the qualified name
                ' P_SUPPLIER_MEASURE_UNIT returns.
                Return "DOCUMENT_ITEMS.P_CUSTOMER_MEASURE_UNIT"
            End Get
        End Property
        Public Shared ReadOnly Property P_CUSTOMER_STOCK_ITEM_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "P_CUSTOMER_STOCK_ITEM_NAME"
                Return "DOCUMENT_ITEMS.P_CUSTOMER_STOCK_ITEM_NAME"
            End Get
        End Property
        Public Shared ReadOnly Property P_CUSTOMER_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' P_CUSTOMER_CODE ends in singular CODE, unlike STOCK_ITEM_CODES and
                ' STOCK_ITEM_SUPPLIER_CODES.
                If Not useTable Then Return "P_CUSTOMER_CODE"
                Return "DOCUMENT_ITEMS.P_CUSTOMER_CODE"
            End Get
        End Property
        ''' <summary>
        ''' STOCK_ITEM_WEIGHT, STOCK_ITEM_WEIGHT_TOTAL and IST_WEIGHT are three distinct column
        ''' names.
        ''' </summary>
        Public Shared ReadOnly Property STOCK_ITEM_WEIGHT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEM_WEIGHT"
                Return "DOCUMENT_ITEMS.STOCK_ITEM_WEIGHT"
            End Get
        End Property
        Public Shared ReadOnly Property RESERVE_BALANCE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' RESERVE_BALANCE, RESERVE_READY_ITEM_MU and RESERVE_ISSUED_ITEM_MU share the
                ' RESERVE_ start. The two _ITEM_MU names differ only by READY versus ISSUED.
                If Not useTable Then Return "RESERVE_BALANCE"
                Return "DOCUMENT_ITEMS.RESERVE_BALANCE"
            End Get
        End Property
        Public Shared ReadOnly Property RESERVE_READY_ITEM_MU(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "RESERVE_READY_ITEM_MU"
                Return "DOCUMENT_ITEMS.RESERVE_READY_ITEM_MU"
            End Get
        End Property
        Public Shared ReadOnly Property RESERVE_ISSUED_ITEM_MU(Optional ByVal useTable As Boolean = False) As String
            Get
                ' ISSUED also appears in PREVIOUS_PRICE_ISSUED_STOCK_SUM, so a search for ISSUED
                ' returns that column as well as this one.
                If Not useTable Then Return "RESERVE_ISSUED_ITEM_MU"
                Return "DOCUMENT_ITEMS.RESERVE_ISSUED_ITEM_MU"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEM_VAT_RATE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' STOCK_ITEM_VAT_RATE(True) gives "DOCUMENT_ITEMS.STOCK_ITEM_VAT_RATE". VAT also
                ' appears in DEDUCTED_VAT, which is a separate literal.
                If Not useTable Then Return "STOCK_ITEM_VAT_RATE"
                Return "DOCUMENT_ITEMS.STOCK_ITEM_VAT_RATE"
            End Get
        End Property
        Public Shared ReadOnly Property DATE_RESERVATION_OLD(Optional ByVal useTable As Boolean = False) As String
            Get
                ' DATE_RESERVATION_OLD has _OLD at the end, while PRICE_MANAGER_OLD_VALUE has it
                ' in the middle. A search for "_OLD" finds both.
                If Not useTable Then Return "DATE_RESERVATION_OLD"
                Return "DOCUMENT_ITEMS.DATE_RESERVATION_OLD"
            End Get
        End Property
        ''' <summary>
        ''' Levels 1 to 6 here line up by number with the IA_TREE_NAME_n properties above, so a
        ''' query that pairs a code with its name uses the same n for both.
        ''' </summary>
        Public Shared ReadOnly Property IA_TREE_CODE_1(Optional ByVal useTable As Boolean = False) As String
            Get
                ' For level 1, IA_TREE_CODE_1(True) and IA_TREE_NAME_1(True) give
                ' "DOCUMENT_ITEMS.IA_TREE_CODE_1" and "DOCUMENT_ITEMS.IA_TREE_NAME_1". They differ
                ' only in CODE versus NAME.
                If Not useTable Then Return "IA_TREE_CODE_1"
                Return "DOCUMENT_ITEMS.IA_TREE_CODE_1"
            End Get
        End Property
        Public Shared ReadOnly Property IA_TREE_CODE_2(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IA_TREE_CODE_2"
                Return "DOCUMENT_ITEMS.IA_TREE_CODE_2"
            End Get
        End Property
        Public Shared ReadOnly Property IA_TREE_CODE_3(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IA_TREE_CODE_3"
                Return "DOCUMENT_ITEMS.IA_TREE_CODE_3"
            End Get
        End Property
        Public Shared ReadOnly Property IA_TREE_CODE_4(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IA_TREE_CODE_4"
                Return "DOCUMENT_ITEMS.IA_TREE_CODE_4"
            End Get
        End Property

        Public Shared ReadOnly Property IA_TREE_CODE_5(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IA_TREE_CODE_5"
                ' For level 5, "IA_TREE_CODE_" & 5 builds "IA_TREE_CODE_5", matching this literal.
                Return "DOCUMENT_ITEMS.IA_TREE_CODE_5"
            End Get
        End Property
        Public Shared ReadOnly Property IA_TREE_CODE_6(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IA_TREE_CODE_6"
                ' IA_TREE_CODE_6 is the top level of this group, just as IA_TREE_NAME_6 is for the
                ' names.
                Return "DOCUMENT_ITEMS.IA_TREE_CODE_6"
            End Get
        End Property
        Public Shared ReadOnly Property IS_MINUS_BALANCE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' IS_MINUS_BALANCE and IS_SUB_ITEM begin with IS_. This one also ends with
                ' _BALANCE and so turns up in searches for either text.
                If Not useTable Then Return "IS_MINUS_BALANCE"
                Return "DOCUMENT_ITEMS.IS_MINUS_BALANCE"
            End Get
        End Property
        ''' <summary>
        ''' These are declared from level 6 down to 1. The order of Shared properties has no effect
        ''' on behaviour or on the strings returned.
        ''' </summary>
        Public Shared ReadOnly Property ID_IATREE_6_GUID_EVIDENCE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' This group spells IATREE with no underscore and puts the level in the middle,
                ' unlike IA_TREE_NAME_n and IA_TREE_CODE_n. For level 3, "ID_IATREE_" & 3 &
                ' "_GUID_EVIDENCE" gives "ID_IATREE_3_GUID_EVIDENCE". Reusing the IA_TREE_
                ' spelling would give "ID_IA_TREE_3_GUID_EVIDENCE", which no property returns.
                If Not useTable Then Return "ID_IATREE_6_GUID_EVIDENCE"
                Return "DOCUMENT_ITEMS.ID_IATREE_6_GUID_EVIDENCE"
            End Get
        End Property
        Public Shared ReadOnly Property ID_IATREE_5_GUID_EVIDENCE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_5_GUID_EVIDENCE"
                ' The prefix goes in front of the whole name and not before the level digit, as in
                ' "DOCUMENT_ITEMS.ID_IATREE_5_GUID_EVIDENCE".
                Return "DOCUMENT_ITEMS.ID_IATREE_5_GUID_EVIDENCE"
            End Get
        End Property
        Public Shared ReadOnly Property ID_IATREE_4_GUID_EVIDENCE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_4_GUID_EVIDENCE"
                Return "DOCUMENT_ITEMS.ID_IATREE_4_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_3_GUID_EVIDENCE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_3_GUID_EVIDENCE"
                ' ID_IATREE_3_GUID_EVIDENCE lines up by level with IA_TREE_NAME_3 and
                ' IA_TREE_CODE_3, even though the digit sits at a different position.
                Return "DOCUMENT_ITEMS.ID_IATREE_3_GUID_EVIDENCE"
            End Get
        End Property

        Public Shared ReadOnly Property ID_IATREE_2_GUID_EVIDENCE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_2_GUID_EVIDENCE"
                Return "DOCUMENT_ITEMS.ID_IATREE_2_GUID_EVIDENCE"
            End Get
        End Property
        Public Shared ReadOnly Property ID_IATREE_1_GUID_EVIDENCE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_IATREE_1_GUID_EVIDENCE"
                ' ID_IATREE_1_GUID_EVIDENCE(True) gives
                ' "DOCUMENT_ITEMS.ID_IATREE_1_GUID_EVIDENCE".
                Return "DOCUMENT_ITEMS.ID_IATREE_1_GUID_EVIDENCE"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEM_WEIGHT_TOTAL(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEM_WEIGHT_TOTAL"
                ' STOCK_ITEM_WEIGHT is the start of this name. A Contains or StartsWith test for
                ' the shorter text is true for both.
                Return "DOCUMENT_ITEMS.STOCK_ITEM_WEIGHT_TOTAL"
            End Get
        End Property
        ''' <summary>
        ''' PRICE_MAN_SUR is used exactly as spelled. The string is not built from any longer name.
        ''' </summary>
        Public Shared ReadOnly Property PRICE_MAN_SUR(Optional ByVal useTable As Boolean = False) As String
            Get
                ' A search for PRICE_MAN matches this name and every PRICE_MANAGER name, but not
                ' STOCK_ITEM_MAN_PRICE or STOCK_ITEM_MAN_PRICE_TYPE, where MAN comes before PRICE.
                If Not useTable Then Return "PRICE_MAN_SUR"
                Return "DOCUMENT_ITEMS.PRICE_MAN_SUR"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEM_MAN_PRICE_TYPE(Optional ByVal useTable As Boolean = False) As String
            Get
                ' STOCK_ITEM_MAN_PRICE is the start of STOCK_ITEM_MAN_PRICE_TYPE. Replacing the
                ' shorter text in a query string also rewrites the longer one.
                If Not useTable Then Return "STOCK_ITEM_MAN_PRICE_TYPE"
                Return "DOCUMENT_ITEMS.STOCK_ITEM_MAN_PRICE_TYPE"
            End Get
        End Property
        ''' <summary>
        ''' PRICE_MANAGER_OLD_VALUE and PREVIOUS_PRICE_MANAGER are two different column names.
        ''' </summary>
        Public Shared ReadOnly Property PRICE_MANAGER_OLD_VALUE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "PRICE_MANAGER_OLD_VALUE"
                ' PRICE_MANAGER_OLD_VALUE(True) gives "DOCUMENT_ITEMS.PRICE_MANAGER_OLD_VALUE".
                Return "DOCUMENT_ITEMS.PRICE_MANAGER_OLD_VALUE"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEM_MAN_PRICE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEM_MAN_PRICE"
                Return "DOCUMENT_ITEMS.STOCK_ITEM_MAN_PRICE"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEM_DRAFT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEM_DRAFT"
                ' STOCK_ITEM_DRAFT(True) gives "DOCUMENT_ITEMS.STOCK_ITEM_DRAFT", 31 characters
                ' against the bare 16.
                Return "DOCUMENT_ITEMS.STOCK_ITEM_DRAFT"
            End Get
        End Property
        Public Shared ReadOnly Property PV_ACCEPT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "PV_ACCEPT"
                Return "DOCUMENT_ITEMS.PV_ACCEPT"
            End Get
        End Property

        Public Shared ReadOnly Property IS_SUB_ITEM(Optional ByVal useTable As Boolean = False) As String
            Get
                ' IS_SUB_ITEM contains ITEM but not ITEM_NAME, so searches for ITEM_NAME do not
                ' return it.
                If Not useTable Then Return "IS_SUB_ITEM"
                Return "DOCUMENT_ITEMS.IS_SUB_ITEM"
            End Get
        End Property
        Public Shared ReadOnly Property ITEM_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                ' ITEM_NAME is also the tail of P_SUPPLIER_STOCK_ITEM_NAME and
                ' P_CUSTOMER_STOCK_ITEM_NAME. Match the whole identifier when picking this column
                ' out of query text.
                If Not useTable Then Return "ITEM_NAME"
                Return "DOCUMENT_ITEMS.ITEM_NAME"
            End Get
        End Property
        ''' <summary>
        ''' LI_DOC_AMOUNT_MAIN_MU is its own column, not a qualified form of LI_DOC_AMOUNT. Only
        ''' useTable adds text, and it adds only the table prefix.
        ''' </summary>
        Public Shared ReadOnly Property LI_DOC_AMOUNT_MAIN_MU(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "LI_DOC_AMOUNT_MAIN_MU"
                Return "DOCUMENT_ITEMS.LI_DOC_AMOUNT_MAIN_MU"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEMS_TRANSFER_OF_TAX_LIABILITY(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEMS_TRANSFER_OF_TAX_LIABILITY"
                ' The bare name here is 37 characters, and the qualified form, with the
                ' 15-character prefix, is 52.
                Return "DOCUMENT_ITEMS.STOCK_ITEMS_TRANSFER_OF_TAX_LIABILITY"
            End Get
        End Property
        Public Shared ReadOnly Property DEFAULT_MEASURE_EAN_CODE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "DEFAULT_MEASURE_EAN_CODE"
                ' DEFAULT appears at different positions in DEFAULT_MEASURE_EAN_CODE,
                ' MEASURE_UNIT_DEFAULT_FULLNAME and STOCK_ITEM_COVER_DEFAULT. A search for DEFAULT
                ' returns all three.
                Return "DOCUMENT_ITEMS.DEFAULT_MEASURE_EAN_CODE"
            End Get
        End Property
        Public Shared ReadOnly Property UNSATISFIED_AMOUNT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "UNSATISFIED_AMOUNT"
                ' AMOUNT also ends PREVIOUS_AMOUNT and LI_DOC_AMOUNT and sits inside
                ' USER_AMOUNT_MAIN_MU. An EndsWith test for AMOUNT matches the first three, this
                ' one included.
                Return "DOCUMENT_ITEMS.UNSATISFIED_AMOUNT"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEM_PARTNER_NAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEM_PARTNER_NAME"
                ' PARTNER appears here and in ID_PARTNER_DOCUMENTS. The two are separate literals.
                Return "DOCUMENT_ITEMS.STOCK_ITEM_PARTNER_NAME"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEM_LOCATION_DEVICE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEM_LOCATION_DEVICE"
                Return "DOCUMENT_ITEMS.STOCK_ITEM_LOCATION_DEVICE"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEM_SERIAL_NUMBER_DEVICE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEM_SERIAL_NUMBER_DEVICE"
                ' STOCK_ITEM_LOCATION_DEVICE and STOCK_ITEM_SERIAL_NUMBER_DEVICE share the
                ' STOCK_ITEM_ start and the _DEVICE end.
                Return "DOCUMENT_ITEMS.STOCK_ITEM_SERIAL_NUMBER_DEVICE"
            End Get
        End Property

        ''' <summary>
        ''' This returns "IST_CODE_STOCK_ITEMS" even when useTable is True, except for the
        ''' "DOCUMENT_ITEMS." prefix. The embedded STOCK_ITEMS part is part of the column name and
        ''' not a second table qualifier.
        ''' </summary>
        Public Shared ReadOnly Property IST_CODE_STOCK_ITEMS(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "IST_CODE_STOCK_ITEMS"
                ' The qualified result is "DOCUMENT_ITEMS.IST_CODE_STOCK_ITEMS". It contains ITEMS
                ' twice, and only the part before the dot is the table.
                Return "DOCUMENT_ITEMS.IST_CODE_STOCK_ITEMS"
            End Get
        End Property

        ''' <summary>
        ''' ACCOUNTING_BALANCE and REAL_ACCOUNTING_BALANCE are separate columns, and neither
        ''' property derives its value from the other.
        ''' </summary>
        Public Shared ReadOnly Property ACCOUNTING_BALANCE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ACCOUNTING_BALANCE"
                ' ACCOUNTING_BALANCE is the tail of REAL_ACCOUNTING_BALANCE, so an EndsWith test
                ' for the shorter text is true for both.
                Return "DOCUMENT_ITEMS.ACCOUNTING_BALANCE"
            End Get
        End Property
        Public Shared ReadOnly Property REAL_ACCOUNTING_BALANCE(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "REAL_ACCOUNTING_BALANCE"
                Return "DOCUMENT_ITEMS.REAL_ACCOUNTING_BALANCE"
            End Get
        End Property
        ''' <summary>
        ''' MEASURE_UNIT_DEFAULT_FULLNAME and MEASURE_UNIT_FULLNAME are separate columns with
        ''' independent names.
        ''' </summary>
        Public Shared ReadOnly Property MEASURE_UNIT_DEFAULT_FULLNAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "MEASURE_UNIT_DEFAULT_FULLNAME"
                Return "DOCUMENT_ITEMS.MEASURE_UNIT_DEFAULT_FULLNAME"
            End Get
        End Property
        Public Shared ReadOnly Property MEASURE_UNIT_FULLNAME(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "MEASURE_UNIT_FULLNAME"
                ' MEASURE_UNIT_FULLNAME and MEASURE_UNIT_DEFAULT_FULLNAME share the MEASURE_UNIT_
                ' start and the FULLNAME end. FULLNAME is written as one word here, unlike NAME in
                ' the other names.
                Return "DOCUMENT_ITEMS.MEASURE_UNIT_FULLNAME"
            End Get
        End Property
        ''' <summary>
        ''' UNIT_PRICE_BASE_MAIN_MU and UNIT_PRICE_MAIN_MU differ only by BASE_. Both names compile,
        ''' so a swap goes unnoticed until the data is read.
        ''' </summary>
        Public Shared ReadOnly Property UNIT_PRICE_BASE_MAIN_MU(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "UNIT_PRICE_BASE_MAIN_MU"
                Return "DOCUMENT_ITEMS.UNIT_PRICE_BASE_MAIN_MU"
            End Get
        End Property
        Public Shared ReadOnly Property UNIT_PRICE_MAIN_MU(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "UNIT_PRICE_MAIN_MU"
                ' UNIT_PRICE_MAIN_MU(True) gives "DOCUMENT_ITEMS.UNIT_PRICE_MAIN_MU".
                ' UNIT_PRICE_STOCK is a third name with the same UNIT_PRICE_ start.
                Return "DOCUMENT_ITEMS.UNIT_PRICE_MAIN_MU"
            End Get
        End Property
        Public Shared ReadOnly Property USER_AMOUNT_MAIN_MU(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "USER_AMOUNT_MAIN_MU"
                ' _MAIN_MU ends four names: LI_DOC_AMOUNT_MAIN_MU, UNIT_PRICE_BASE_MAIN_MU,
                ' UNIT_PRICE_MAIN_MU and USER_AMOUNT_MAIN_MU. A search on that suffix returns all
                ' four.
                Return "DOCUMENT_ITEMS.USER_AMOUNT_MAIN_MU"
            End Get
        End Property
        Public Shared ReadOnly Property STOCK_ITEM_COVER_DEFAULT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "STOCK_ITEM_COVER_DEFAULT"
                ' STOCK_ITEM_COVER_DEFAULT(True) gives "DOCUMENT_ITEMS.STOCK_ITEM_COVER_DEFAULT".
                Return "DOCUMENT_ITEMS.STOCK_ITEM_COVER_DEFAULT"
            End Get
        End Property

        ''' <summary>
        ''' Like every other member, this never returns Nothing or an empty string. Both branches
        ''' return fixed, non-empty literals whatever value useTable has.
        ''' </summary>
        Public Shared ReadOnly Property ID_SOURCE_DOCUMENT(Optional ByVal useTable As Boolean = False) As String
            Get
                If Not useTable Then Return "ID_SOURCE_DOCUMENT"
                ' In "DOCUMENT_ITEMS.ID_SOURCE_DOCUMENT", DOCUMENT appears both in the table
                ' prefix and inside the column name. Only the text before the dot is the table.
                Return "DOCUMENT_ITEMS.ID_SOURCE_DOCUMENT"
            End Get
        End Property
    End Class


End Class
