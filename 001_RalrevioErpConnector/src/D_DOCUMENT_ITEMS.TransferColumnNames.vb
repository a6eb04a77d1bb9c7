
'''<summary>
'''Class representing table D_DOCUMENT_ITEMS.
'''Documents item
''' </summary>
Partial Public Class D_DOCUMENT_ITEMS
    Inherits Connector.OrmD_ExternaIdentifier
    Implements I_DOCUMENT_ITEMS

    ''' <summary>
    '''Sealed class that contains name of columns of the DOCUMENT_ITEMS.
    '''Documents item
    ''' </summary>
    Partial Public NotInheritable Class ColumnNames
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 1
        ''' </summary>
        Public Shared ReadOnly Property ID_VALUE_TRANSFER_1(Optional useTable As Boolean = False) As String
            Get
                ' useTable defaults to False, so a plain call returns the bare column name.
                ' For example, ID_VALUE_TRANSFER_1 gives "ID_VALUE_TRANSFER_1", and
                ' ID_VALUE_TRANSFER_1(True) gives "DOCUMENT_ITEMS.ID_VALUE_TRANSFER_1". Ask
                ' for the qualified form whenever another table in the same statement could
                ' have a column with the same name.
                If (Not useTable) Then
                    Return "ID_VALUE_TRANSFER_1"
                End If
                ' The prefix is the table name DOCUMENT_ITEMS, not the class name
                ' D_DOCUMENT_ITEMS. The qualified form only resolves when the statement refers
                ' to the table by that name; it does not work through an alias.
                Return "DOCUMENT_ITEMS.ID_VALUE_TRANSFER_1"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Definition of batch property transfer 1
        ''' </summary>
        Public Shared ReadOnly Property ID_BATCH_PROPERTY_TRANSFER_1(Optional useTable As Boolean = False) As String
            Get
                ' The batch property definition columns are numbered to match the value
                ' columns. Slot 1 here goes with ID_VALUE_TRANSFER_1 and
                ' PROPERTY_VALUE_TRANSFER_NAME_1. The shared digit is the only link between
                ' the three, so keep the numbers aligned when editing any of them.
                If (Not useTable) Then
                    Return "ID_BATCH_PROPERTY_TRANSFER_1"
                End If
                Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_TRANSFER_1"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 2
        ''' </summary>
        Public Shared ReadOnly Property ID_VALUE_TRANSFER_2(Optional useTable As Boolean = False) As String
            Get
                ' Each of the six transfer slots is a separate property, and there is no
                ' indexed accessor. Code that walks slots 1 to 6 has to name every property.
                ' Adding a seventh slot needs a new value, batch definition and name property
                ' to keep the three groups in step.
                If (Not useTable) Then
                    Return "ID_VALUE_TRANSFER_2"
                End If
                Return "DOCUMENT_ITEMS.ID_VALUE_TRANSFER_2"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 3
        ''' </summary>
        Public Shared ReadOnly Property ID_VALUE_TRANSFER_3(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID_VALUE_TRANSFER_3"
                End If
                Return "DOCUMENT_ITEMS.ID_VALUE_TRANSFER_3"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 4
        ''' </summary>
        Public Shared ReadOnly Property ID_VALUE_TRANSFER_4(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID_VALUE_TRANSFER_4"
                End If
                Return "DOCUMENT_ITEMS.ID_VALUE_TRANSFER_4"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 5
        ''' </summary>
        Public Shared ReadOnly Property ID_VALUE_TRANSFER_5(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID_VALUE_TRANSFER_5"
                End If
                Return "DOCUMENT_ITEMS.ID_VALUE_TRANSFER_5"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 6
        ''' </summary>
        Public Shared ReadOnly Property ID_VALUE_TRANSFER_6(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID_VALUE_TRANSFER_6"
                End If
                Return "DOCUMENT_ITEMS.ID_VALUE_TRANSFER_6"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent ID definition of property batch transfer 2
        ''' </summary>
        Public Shared ReadOnly Property ID_BATCH_PROPERTY_TRANSFER_2(Optional useTable As Boolean = False) As String
            Get
                ' This is slot 2 of the batch definition group. It pairs with
                ' ID_VALUE_TRANSFER_2 and PROPERTY_VALUE_TRANSFER_NAME_2 by number only, even
                ' though it sits after all six value columns.
                If (Not useTable) Then
                    Return "ID_BATCH_PROPERTY_TRANSFER_2"
                End If
                Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_TRANSFER_2"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent ID definition of property batch transfer 3
        ''' </summary>
        Public Shared ReadOnly Property ID_BATCH_PROPERTY_TRANSFER_3(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID_BATCH_PROPERTY_TRANSFER_3"
                End If
                Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_TRANSFER_3"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent ID definition of property batch transfer 4
        ''' </summary>
        Public Shared ReadOnly Property ID_BATCH_PROPERTY_TRANSFER_4(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID_BATCH_PROPERTY_TRANSFER_4"
                End If
                Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_TRANSFER_4"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent ID definition of property batch transfer 5
        ''' </summary>
        Public Shared ReadOnly Property ID_BATCH_PROPERTY_TRANSFER_5(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID_BATCH_PROPERTY_TRANSFER_5"
                End If
                Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_TRANSFER_5"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent ID definition of property batch transfer 6
        ''' </summary>
        Public Shared ReadOnly Property ID_BATCH_PROPERTY_TRANSFER_6(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID_BATCH_PROPERTY_TRANSFER_6"
                End If
                Return "DOCUMENT_ITEMS.ID_BATCH_PROPERTY_TRANSFER_6"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 1 name
        ''' </summary>
        Public Shared ReadOnly Property PROPERTY_VALUE_TRANSFER_NAME_1(Optional useTable As Boolean = False) As String
            Get
                ' The name columns carry the digit at the end
                ' (PROPERTY_VALUE_TRANSFER_NAME_1), while the value and definition columns
                ' carry it the same way but with a different stem. Do not derive one column
                ' name from another by string replacement.
                If (Not useTable) Then
                    Return "PROPERTY_VALUE_TRANSFER_NAME_1"
                End If
                Return "DOCUMENT_ITEMS.PROPERTY_VALUE_TRANSFER_NAME_1"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 2 name
        ''' </summary>
        Public Shared ReadOnly Property PROPERTY_VALUE_TRANSFER_NAME_2(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "PROPERTY_VALUE_TRANSFER_NAME_2"
                End If
                Return "DOCUMENT_ITEMS.PROPERTY_VALUE_TRANSFER_NAME_2"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 3 name
        ''' </summary>
        Public Shared ReadOnly Property PROPERTY_VALUE_TRANSFER_NAME_3(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "PROPERTY_VALUE_TRANSFER_NAME_3"
                End If
                Return "DOCUMENT_ITEMS.PROPERTY_VALUE_TRANSFER_NAME_3"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 4 name
        ''' </summary>
        Public Shared ReadOnly Property PROPERTY_VALUE_TRANSFER_NAME_4(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "PROPERTY_VALUE_TRANSFER_NAME_4"
                End If
                Return "DOCUMENT_ITEMS.PROPERTY_VALUE_TRANSFER_NAME_4"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 5 name
        ''' </summary>
        Public Shared ReadOnly Property PROPERTY_VALUE_TRANSFER_NAME_5(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "PROPERTY_VALUE_TRANSFER_NAME_5"
                End If
                Return "DOCUMENT_ITEMS.PROPERTY_VALUE_TRANSFER_NAME_5"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property value transfer 6 name
        ''' </summary>
        Public Shared ReadOnly Property PROPERTY_VALUE_TRANSFER_NAME_6(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "PROPERTY_VALUE_TRANSFER_NAME_6"
                End If
                Return "DOCUMENT_ITEMS.PROPERTY_VALUE_TRANSFER_NAME_6"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Property values for transfer
        ''' </summary>
        Public Shared ReadOnly Property PROPERTIES_TEXT_TRANSFER(Optional useTable As Boolean = False) As String
            Get
                ' This column is a single unnumbered column that stands beside the six
                ' numbered slots. It is not a seventh slot.
                If (Not useTable) Then
                    Return "PROPERTIES_TEXT_TRANSFER"
                End If
                Return "DOCUMENT_ITEMS.PROPERTIES_TEXT_TRANSFER"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Link on composite - enter the ID of the parent video line
        ''' </summary>
        Public Shared ReadOnly Property ID_COMPOSITE_MAIN_PARENT(Optional useTable As Boolean = False) As String
            Get
                ' This column points at another row of the same table. In a self-join both
                ' sides share the table name, so the qualified form cannot tell them apart;
                ' the statement needs aliases and the bare names.
                If (Not useTable) Then
                    Return "ID_COMPOSITE_MAIN_PARENT"
                End If
                Return "DOCUMENT_ITEMS.ID_COMPOSITE_MAIN_PARENT"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Items stock groups
        ''' </summary>
        Public Shared ReadOnly Property STOCK_ITEMS_GROUPS(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "STOCK_ITEMS_GROUPS"
                End If
                Return "DOCUMENT_ITEMS.STOCK_ITEMS_GROUPS"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Stock state item
        ''' </summary>
        Public Shared ReadOnly Property RESERVATION_STATE_ITEM(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "RESERVATION_STATE_ITEM"
                End If
                Return "DOCUMENT_ITEMS.RESERVATION_STATE_ITEM"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Transfer of components
        ''' </summary>
        Public Shared ReadOnly Property STOCK_ITEM_COMP_MOVE_SUBITEMS(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "STOCK_ITEM_COMP_MOVE_SUBITEMS"
                End If
                Return "DOCUMENT_ITEMS.STOCK_ITEM_COMP_MOVE_SUBITEMS"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Calculation result
        ''' </summary>
        Public Shared ReadOnly Property CALCULATION_RESULT(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "CALCULATION_RESULT"
                End If
                Return "DOCUMENT_ITEMS.CALCULATION_RESULT"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Price list that will be sent items
        ''' </summary>
        Public Shared ReadOnly Property PRICING_CATALOG_ID_STOCK_ITEMS(Optional useTable As Boolean = False) As String
            Get
                ' PRICING_CATALOG_ID_STOCK_ITEMS and ID_PRICING_CMB are two distinct columns
                ' with different names. Pick the one the query actually needs rather than
                ' treating them as interchangeable.
                If (Not useTable) Then
                    Return "PRICING_CATALOG_ID_STOCK_ITEMS"
                End If
                Return "DOCUMENT_ITEMS.PRICING_CATALOG_ID_STOCK_ITEMS"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Priceguide ID
        ''' </summary>
        Public Shared ReadOnly Property ID_PRICING_CMB(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "ID_PRICING_CMB"
                End If
                Return "DOCUMENT_ITEMS.ID_PRICING_CMB"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Component name of stock products
        ''' </summary>
        Public Shared ReadOnly Property COMP_ALT_NAME(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "COMP_ALT_NAME"
                End If
                Return "DOCUMENT_ITEMS.COMP_ALT_NAME"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent documentation
        ''' </summary>
        Public Shared ReadOnly Property DOCUMENTATION_AVAL(Optional useTable As Boolean = False) As String
            Get
                ' DOCUMENTATION_AVAL is returned exactly as spelled. The bare and qualified
                ' forms must both change together if the column is ever renamed.
                If (Not useTable) Then
                    Return "DOCUMENTATION_AVAL"
                End If
                Return "DOCUMENT_ITEMS.DOCUMENTATION_AVAL"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Product code type
        ''' </summary>
        Public Shared ReadOnly Property PRODUCT_CODE_TYPE(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "PRODUCT_CODE_TYPE"
                End If
                Return "DOCUMENT_ITEMS.PRODUCT_CODE_TYPE"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Max weight of transport items
        ''' </summary>
        Public Shared ReadOnly Property IST_WEIGHT_STOCK_ITEMS(Optional useTable As Boolean = False) As String
            Get
                ' The returned strings are used verbatim as column names, so they must match
                ' the database spelling exactly. IST_WEIGHT_STOCK_ITEMS and
                ' IST_COUNTRY_STOCK_ITEMS are returned as they stand; changing them here
                ' without changing the table breaks every query that uses them.
                If (Not useTable) Then
                    Return "IST_WEIGHT_STOCK_ITEMS"
                End If
                Return "DOCUMENT_ITEMS.IST_WEIGHT_STOCK_ITEMS"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Transport Countries
        ''' </summary>
        Public Shared ReadOnly Property IST_COUNTRY_STOCK_ITEMS(Optional useTable As Boolean = False) As String
            Get
                If (Not useTable) Then
                    Return "IST_COUNTRY_STOCK_ITEMS"
                End If
                Return "DOCUMENT_ITEMS.IST_COUNTRY_STOCK_ITEMS"
            End Get
        End Property
        ''' <summary>
        '''Column name of the column in table DOCUMENT_ITEMS that represent Deposit return
        ''' </summary>
        Public Shared ReadOnly Property IS_RETURNABLE_COVER(Optional useTable As Boolean = False) As String
            Get
                ' The last column in this class follows the same pattern as the others. Both
                ' literals in each property have to be edited together, because nothing builds
                ' one from the other.
                If (Not useTable) Then
                    Return "IS_RETURNABLE_COVER"
                End If
                Return "DOCUMENT_ITEMS.IS_RETURNABLE_COVER"
            End Get
        End Property
    End Class
End Class
