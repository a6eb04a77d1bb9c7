
' Exposes one group of document item columns as typed properties, each backed by the inherited
' GetFieldValue and SetFieldValue helpers rather than by private fields, so the row data held by
' the base class is the only state these members touch. Every column appears twice: a public
' Overridable property, and a private explicit implementation of the matching I_DOCUMENT_ITEMS
' member that forwards to it with Nothing, True and False. The public property's optional
' arguments (a parameter object, a raise-data-change flag and a from-user flag) reach
' SetFieldValue on writes only, and reads ignore them. Because the forwarding goes through Me,
' overriding a public property in a derived class also changes what interface callers read and
' write. String and Decimal columns follow the same pattern, differing only in the type argument.
Partial Class D_DOCUMENT_ITEMS
	Inherits OrmD_ExternaIdentifier
	Implements I_DOCUMENT_ITEMS
#Region "Properties"
	''' <summary>
	''' The getter passes only the table name and the column key, so param, raiseDataChange and
	''' isFromUser have no effect on the value returned. On assignment, all three follow the value
	''' into SetFieldValue. A write with no arguments raises the data change and counts as not from
	''' the user, which matches the values the interface wrapper passes explicitly.
	''' </summary>
	Public Overridable Property Account_Dal_Syn(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			' The column key comes from ColumnNames.ACCOUNT_DAL_SYN called with False, and the
			' setter builds it the same way. Any change to the key lookup has to be made in both
			' accessors, or reads and writes would address different columns.
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_DAL_SYN(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.ACCOUNT_DAL_SYN(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Code that holds only an I_DOCUMENT_ITEMS reference reaches the column through this private
	''' wrapper, which cannot choose the flags. Every interface write therefore raises the data
	''' change and is marked as not from the user. The attribute carries the same spelling as the
	''' public property.
	''' </summary>
	<OrmRealDBName("Account_Dal_Syn")>Private Property I_DOCUMENT_ITEMS_Account_Dal_Syn As String Implements I_DOCUMENT_ITEMS.Account_Dal_Syn
		Get
			Return Me.Account_Dal_Syn(Nothing, True, False)
		End Get
		 Set
			 Me.Account_Dal_Syn(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Same shape as Account_Dal_Syn but bound to the ACCOUNT_DAL_ANL key. If an accessor is copied
	''' from the other property and the key is left unchanged, both properties end up reading and
	''' writing one column.
	''' </summary>
	Public Overridable Property Account_Dal_Anl(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.ACCOUNT_DAL_ANL(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.ACCOUNT_DAL_ANL(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' The interface member name, the wrapper's suffix and the attribute text all match the public
	''' property here, so a rename has to touch all four places together with I_DOCUMENT_ITEMS.
	''' </summary>
	<OrmRealDBName("Account_Dal_Anl")>Private Property I_DOCUMENT_ITEMS_Account_Dal_Anl As String Implements I_DOCUMENT_ITEMS.Account_Dal_Anl
		Get
			Return Me.Account_Dal_Anl(Nothing, True, False)
		End Get
		 Set
			 Me.Account_Dal_Anl(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' String column. It uses the same Of String argument in the getter, the setter and the
	''' interface wrapper.
	''' </summary>
	Public Overridable Property Ist_Code(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IST_CODE(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IST_CODE(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Forwards with fixed flags, so a caller that needs to suppress the data change must use the
	''' public property and pass raiseDataChange as False.
	''' </summary>
	<OrmRealDBName("Ist_Code")>Private Property I_DOCUMENT_ITEMS_Ist_Code As String Implements I_DOCUMENT_ITEMS.Ist_Code
		Get
			Return Me.Ist_Code(Nothing, True, False)
		End Get
		 Set
			 Me.Ist_Code(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' The first Decimal column in this group. The getter, the setter and the interface member are
	''' all typed Decimal, so changing the type means editing all three together with
	''' I_DOCUMENT_ITEMS.
	''' </summary>
	Public Overridable Property Ist_Weight(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
		Get
			Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.IST_WEIGHT(False))
		End Get
		Set
			SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.IST_WEIGHT(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' The getter dispatches through Me to the Overridable property, so a derived class that
	''' overrides Ist_Weight changes what interface callers receive as well.
	''' </summary>
	<OrmRealDBName("Ist_Weight")>Private Property I_DOCUMENT_ITEMS_Ist_Weight As Decimal Implements I_DOCUMENT_ITEMS.Ist_Weight
		Get
			Return Me.Ist_Weight(Nothing, True, False)
		End Get
		 Set
			 Me.Ist_Weight(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Decimal column read and written through the IST_DMJ key, following the same pattern as
	''' Ist_Weight.
	''' </summary>
	Public Overridable Property Ist_Dmj(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
		Get
			Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.IST_DMJ(False))
		End Get
		Set
			SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.IST_DMJ(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Interface wrapper for Ist_Dmj, with the same fixed flags as every other wrapper in this
	''' class.
	''' </summary>
	<OrmRealDBName("Ist_Dmj")>Private Property I_DOCUMENT_ITEMS_Ist_Dmj As Decimal Implements I_DOCUMENT_ITEMS.Ist_Dmj
		Get
			Return Me.Ist_Dmj(Nothing, True, False)
		End Get
		 Set
			 Me.Ist_Dmj(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' String column. As with the other getters, whatever GetFieldValue returns for a missing value
	''' is passed straight to the caller without conversion.
	''' </summary>
	Public Overridable Property Ist_Description(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IST_DESCRIPTION(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IST_DESCRIPTION(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' The attribute text, the wrapper suffix and the interface member all spell Ist_Description.
	''' </summary>
	<OrmRealDBName("Ist_Description")>Private Property I_DOCUMENT_ITEMS_Ist_Description As String Implements I_DOCUMENT_ITEMS.Ist_Description
		Get
			Return Me.Ist_Description(Nothing, True, False)
		End Get
		 Set
			 Me.Ist_Description(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Declared as String despite the name, so callers that compare or sort it get text order,
	''' where "10" sorts before "9".
	''' </summary>
	Public Overridable Property Stock_Items_Ns_Number(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.STOCK_ITEMS_NS_NUMBER(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.STOCK_ITEMS_NS_NUMBER(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Interface access to Stock_Items_Ns_Number, with the same fixed forwarding flags.
	''' </summary>
	<OrmRealDBName("Stock_Items_Ns_Number")>Private Property I_DOCUMENT_ITEMS_Stock_Items_Ns_Number As String Implements I_DOCUMENT_ITEMS.Stock_Items_Ns_Number
		Get
			Return Me.Stock_Items_Ns_Number(Nothing, True, False)
		End Get
		 Set
			 Me.Stock_Items_Ns_Number(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' String column addressed by the STOCK_CODE key. It is independent of Stock_Items_Ns_Number,
	''' and writing one does not touch the other in this code.
	''' </summary>
	Public Overridable Property Stock_Code(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.STOCK_CODE(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.STOCK_CODE(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Interface wrapper for Stock_Code.
	''' </summary>
	<OrmRealDBName("Stock_Code")>Private Property I_DOCUMENT_ITEMS_Stock_Code As String Implements I_DOCUMENT_ITEMS.Stock_Code
		Get
			Return Me.Stock_Code(Nothing, True, False)
		End Get
		 Set
			 Me.Stock_Code(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' First of six numbered name columns. Each public Ia_Tree_Name_n property reads its own
	''' IA_TREE_NAME_n key, and the interface exposes them under the shorter Ia_Name_n names.
	''' </summary>
	Public Overridable Property Ia_Tree_Name_1(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_NAME_1(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_NAME_1(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' The interface member is Ia_Name_1, while the wrapper forwards to Ia_Tree_Name_1 and its
	''' attribute carries Ia_Tree_Name_1. A search for the interface name will not find the column
	''' key, and a rename on either side has to keep this pairing.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Name_1")>Private Property I_DOCUMENT_ITEMS_Ia_Name_1 As String Implements I_DOCUMENT_ITEMS.Ia_Name_1
		Get
			Return Me.Ia_Tree_Name_1(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Name_1(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Second name column. Only the number in the property name and in the key changes from
	''' Ia_Tree_Name_1.
	''' </summary>
	Public Overridable Property Ia_Tree_Name_2(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_NAME_2(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_NAME_2(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Maps interface member Ia_Name_2 onto Ia_Tree_Name_2.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Name_2")>Private Property I_DOCUMENT_ITEMS_Ia_Name_2 As String Implements I_DOCUMENT_ITEMS.Ia_Name_2
		Get
			Return Me.Ia_Tree_Name_2(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Name_2(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Third name column, bound to IA_TREE_NAME_3.
	''' </summary>
	Public Overridable Property Ia_Tree_Name_3(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_NAME_3(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_NAME_3(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Maps Ia_Name_3 onto Ia_Tree_Name_3. Pairing it with a different number would silently swap
	''' the levels that interface callers see.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Name_3")>Private Property I_DOCUMENT_ITEMS_Ia_Name_3 As String Implements I_DOCUMENT_ITEMS.Ia_Name_3
		Get
			Return Me.Ia_Tree_Name_3(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Name_3(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Fourth name column, bound to IA_TREE_NAME_4.
	''' </summary>
	Public Overridable Property Ia_Tree_Name_4(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_NAME_4(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_NAME_4(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Maps Ia_Name_4 onto Ia_Tree_Name_4.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Name_4")>Private Property I_DOCUMENT_ITEMS_Ia_Name_4 As String Implements I_DOCUMENT_ITEMS.Ia_Name_4
		Get
			Return Me.Ia_Tree_Name_4(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Name_4(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Fifth name column, bound to IA_TREE_NAME_5.
	''' </summary>
	Public Overridable Property Ia_Tree_Name_5(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_NAME_5(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_NAME_5(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Maps Ia_Name_5 onto Ia_Tree_Name_5.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Name_5")>Private Property I_DOCUMENT_ITEMS_Ia_Name_5 As String Implements I_DOCUMENT_ITEMS.Ia_Name_5
		Get
			Return Me.Ia_Tree_Name_5(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Name_5(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Sixth and last name column, bound to IA_TREE_NAME_6.
	''' </summary>
	Public Overridable Property Ia_Tree_Name_6(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_NAME_6(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_NAME_6(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Maps Ia_Name_6 onto Ia_Tree_Name_6.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Name_6")>Private Property I_DOCUMENT_ITEMS_Ia_Name_6 As String Implements I_DOCUMENT_ITEMS.Ia_Name_6
		Get
			Return Me.Ia_Tree_Name_6(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Name_6(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Decimal column. Nothing here computes it from other properties, so it holds exactly what was
	''' last assigned through SetFieldValue.
	''' </summary>
	Public Overridable Property Deducted_Invoices(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
		Get
			Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.DEDUCTED_INVOICES(False))
		End Get
		Set
			SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.DEDUCTED_INVOICES(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Interface wrapper for Deducted_Invoices.
	''' </summary>
	<OrmRealDBName("Deducted_Invoices")>Private Property I_DOCUMENT_ITEMS_Deducted_Invoices As Decimal Implements I_DOCUMENT_ITEMS.Deducted_Invoices
		Get
			Return Me.Deducted_Invoices(Nothing, True, False)
		End Get
		 Set
			 Me.Deducted_Invoices(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Decimal column stored separately from Deducted_Invoices. Neither setter updates the other,
	''' so callers that need the two amounts to agree must assign both.
	''' </summary>
	Public Overridable Property Deducted_Vat(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
		Get
			Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.DEDUCTED_VAT(False))
		End Get
		Set
			SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.DEDUCTED_VAT(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Interface wrapper for Deducted_Vat.
	''' </summary>
	<OrmRealDBName("Deducted_Vat")>Private Property I_DOCUMENT_ITEMS_Deducted_Vat As Decimal Implements I_DOCUMENT_ITEMS.Deducted_Vat
		Get
			Return Me.Deducted_Vat(Nothing, True, False)
		End Get
		 Set
			 Me.Deducted_Vat(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' A separate column from Ist_Weight. The two weights are read and written independently, and
	''' setting one leaves the other unchanged.
	''' </summary>
	Public Overridable Property Stock_Item_Weight(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As Decimal
		Get
			Return GetFieldValue(Of Decimal)(DataTableName, ColumnNames.STOCK_ITEM_WEIGHT(False))
		End Get
		Set
			SetFieldValue(Of Decimal)(value, DataTableName, ColumnNames.STOCK_ITEM_WEIGHT(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Interface wrapper for Stock_Item_Weight.
	''' </summary>
	<OrmRealDBName("Stock_Item_Weight")>Private Property I_DOCUMENT_ITEMS_Stock_Item_Weight As Decimal Implements I_DOCUMENT_ITEMS.Stock_Item_Weight
		Get
			Return Me.Stock_Item_Weight(Nothing, True, False)
		End Get
		 Set
			 Me.Stock_Item_Weight(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' The six code columns mirror the six name columns by number. Nothing in this class keeps a
	''' code and the name with the same number consistent, so setting Ia_Tree_Code_2 leaves
	''' Ia_Tree_Name_2 untouched.
	''' </summary>
	Public Overridable Property Ia_Tree_Code_1(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_CODE_1(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_CODE_1(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Maps interface member Ia_Code_1 onto Ia_Tree_Code_1, with the same shortened naming as the
	''' name wrappers.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Code_1")>Private Property I_DOCUMENT_ITEMS_Ia_Code_1 As String Implements I_DOCUMENT_ITEMS.Ia_Code_1
		Get
			Return Me.Ia_Tree_Code_1(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Code_1(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Second code column, bound to IA_TREE_CODE_2.
	''' </summary>
	Public Overridable Property Ia_Tree_Code_2(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_CODE_2(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_CODE_2(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Maps Ia_Code_2 onto Ia_Tree_Code_2.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Code_2")>Private Property I_DOCUMENT_ITEMS_Ia_Code_2 As String Implements I_DOCUMENT_ITEMS.Ia_Code_2
		Get
			Return Me.Ia_Tree_Code_2(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Code_2(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Third code column, bound to IA_TREE_CODE_3.
	''' </summary>
	Public Overridable Property Ia_Tree_Code_3(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_CODE_3(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_CODE_3(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Maps Ia_Code_3 onto Ia_Tree_Code_3.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Code_3")>Private Property I_DOCUMENT_ITEMS_Ia_Code_3 As String Implements I_DOCUMENT_ITEMS.Ia_Code_3
		Get
			Return Me.Ia_Tree_Code_3(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Code_3(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Fourth code column, bound to IA_TREE_CODE_4.
	''' </summary>
	Public Overridable Property Ia_Tree_Code_4(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_CODE_4(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_CODE_4(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Maps Ia_Code_4 onto Ia_Tree_Code_4.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Code_4")>Private Property I_DOCUMENT_ITEMS_Ia_Code_4 As String Implements I_DOCUMENT_ITEMS.Ia_Code_4
		Get
			Return Me.Ia_Tree_Code_4(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Code_4(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Fifth code column, bound to IA_TREE_CODE_5.
	''' </summary>
	Public Overridable Property Ia_Tree_Code_5(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_CODE_5(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_CODE_5(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' Maps Ia_Code_5 onto Ia_Tree_Code_5.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Code_5")>Private Property I_DOCUMENT_ITEMS_Ia_Code_5 As String Implements I_DOCUMENT_ITEMS.Ia_Code_5
		Get
			Return Me.Ia_Tree_Code_5(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Code_5(Nothing, True, False) = value
		End Set
	End Property
	''' <summary>
	''' Sixth code column, bound to IA_TREE_CODE_6.
	''' </summary>
	Public Overridable Property Ia_Tree_Code_6(Optional ByVal param As Object = Nothing,
		Optional raiseDataChange As Boolean = True, Optional isFromUser As Boolean = False) As String
		Get
			Return GetFieldValue(Of String)(DataTableName, ColumnNames.IA_TREE_CODE_6(False))
		End Get
		Set
			SetFieldValue(Of String)(value, DataTableName, ColumnNames.IA_TREE_CODE_6(False), param,
				raiseDataChange, isFromUser)
		End Set
	End Property
	''' <summary>
	''' The last wrapper in the group. Like the others, it dispatches through Me, so an override of
	''' Ia_Tree_Code_6 in a derived class is also what interface callers of Ia_Code_6 get.
	''' </summary>
	<OrmRealDBName("Ia_Tree_Code_6")>Private Property I_DOCUMENT_ITEMS_Ia_Code_6 As String Implements I_DOCUMENT_ITEMS.Ia_Code_6
		Get
			Return Me.Ia_Tree_Code_6(Nothing, True, False)
		End Get
		 Set
			 Me.Ia_Tree_Code_6(Nothing, True, False) = value
		End Set
	End Property
#End Region

End Class
