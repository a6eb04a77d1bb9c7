''' <summary>
''' Contract for a single document line, the element type of I_DOCUMENTS.Items and of what its
''' AddItem overloads return. Through IOrmD each value can also be set, read and tracked by field
''' name, and IExternalIdentifier adds the external identifier string. Most amounts come in parallel
''' plain, _Vat, _Lc and _Vat_Lc forms, and property and analytic slots are fixed at six, numbered 1
''' to 6. Date, Int64, Decimal and enum members are value types and cannot hold Nothing, so an unset
''' one reads as its type default.
''' </summary>
Public Interface I_DOCUMENT_ITEMS
    Inherits IOrmD
    Inherits IExternalIdentifier

    Property Stock_Items_Name As String
    ''' <summary>
    ''' Stock key as a non-nullable Int64, so a line without a stock holds 0; Stock_Name here and
    ''' Stock_Code further down are kept beside it as text.
    ''' </summary>
    Property Id_Stocks As Int64
    Property Stock_Name As String
    Property Plu As Int64
    Property Ordinal As Int32
    ''' <summary>
    ''' Is_Composite is an Int32, while Is_Sub_Item further down is a Boolean, so the two flags are
    ''' read and compared differently.
    ''' </summary>
    Property Is_Composite As Int32
    ''' <summary>
    ''' Date_Manufacture, Date_Expiration, Serial_Number and Date_Expiration_For_Buyer share their
    ''' names, apart from underscores, with columns of IBalance; an unset Date here reads as
    ''' Date.MinValue, not Nothing.
    ''' </summary>
    Property Date_Manufacture As Date
    Property Date_Expiration As Date

    Property Serial_Number As String

    Property Properties_Text As String

    Property User_Amount As Decimal

#Region "Description"
    ''' <summary>
    ''' Názov.
    ''' </summary>
    ''' <returns>String</returns>
    Property Description As String

#End Region

#Region "Price_Issued_Stock"

    ''' <summary>
    ''' Cena za jednotku.
    ''' </summary>
    ''' <returns>Decimal</returns>
    Property Price_Issued_Stock As Decimal

#End Region

    Property Date_Expiration_For_Buyer As Date
    Property Id_Stock_Items As Int64

#Region "Price_Issued_Stock_Sum"
    ''' <summary>
    ''' Cena celkom.
    ''' </summary>
    ''' <returns>Decimal</returns>
    Property Price_Issued_Stock_Sum As Decimal

#End Region

    ''' <summary>
    ''' Cena prislušenstva.
    ''' </summary>
    ''' <returns>Decimal</returns>
    Property Price_Manager_Sum As Decimal

    ''' <summary>
    ''' Názov vlastnosti 1.
    ''' </summary>
    ''' <returns>String</returns>
    Property Value_Name_1 As String

    ''' <summary>
    ''' Názov vlastnosti 2.
    ''' </summary>
    ''' <returns>String</returns>
    Property Value_Name_2 As String

    ''' <summary>
    ''' Názov vlastnosti 3.
    ''' </summary>
    ''' <returns>String</returns>
    Property Value_Name_3 As String

    ''' <summary>
    ''' Názov vlastnosti 4.
    ''' </summary>
    ''' <returns>String</returns>
    Property Value_Name_4 As String

    ''' <summary>
    ''' Názov vlastnosti 5.
    ''' </summary>
    ''' <returns>String</returns>
    Property Value_Name_5 As String

    ''' <summary>
    ''' Názov vlastnosti 6.
    ''' </summary>
    ''' <returns>String</returns>
    Property Value_Name_6 As String

    ''' <summary>
    ''' Typ polozky DMan.
    ''' </summary>
    Property Item_Type As eDocItemType

    ''' <summary>
    ''' Jednotková účtovná cena.
    ''' </summary>
    Property Unit_Price_Lc As Decimal

    ''' <summary>
    ''' Príznaky zamknutia ceny veckch označených polí.
    ''' </summary>
    Property Price_Locking_Flags As Integer

    ''' <summary>
    ''' Rounding is set in two independent pairs, one for the unit price and one for the sum, each a
    ''' type (eRound_Type) plus a number (eRound_Number).
    ''' </summary>
    Property Unit_Price_Rounding_Type As eRound_Type

    Property Unit_Price_Rounding_Number As eRound_Number

    Property Sum_Rounding_Type As eRound_Type

    Property Sum_Rounding_Number As eRound_Number

    Property Amount_Unit As Decimal

    ''' <summary>
    ''' Unit_Price_Vat_Lc, Unit_Price_Base_Lc and Unit_Price_Base_Vat_Lc complete the _Lc set
    ''' started by Unit_Price_Lc; Unit_Price_Base, Unit_Price_Base_Vat, Unit_Price and
    ''' Unit_Price_Vat further down are the same amounts without the suffix.
    ''' </summary>
    Property Unit_Price_Vat_Lc As Decimal

    Property Unit_Price_Base_Lc As Decimal

    Property Unit_Price_Base_Vat_Lc As Decimal

#Region "Measure_Unit"

    Property Measure_Unit As String

#End Region

    Property Stock_Items_Mu_Coefficient As Decimal
    ''' <summary>
    ''' Id_Linked_Item, Id_Source_Document, Id_Item_Ancestor and ParentId are separate Int64 links;
    ''' each reads 0 when not set, because Int64 cannot be Nothing.
    ''' </summary>
    Property Id_Linked_Item As Int64
    Property Cover_Is_Compulsory As Int32

#Region "Doc_Discount_Lc"

    Property Doc_Discount_Lc As Decimal

#End Region

#Region "Date_Reservation"

    Property Date_Reservation As Date

#End Region

    Property Reservated_Amount As Decimal

#Region "Doc_Discount_Vat_Lc"

    Property Doc_Discount_Vat_Lc As Decimal


#End Region

    Property Stock_Item_Code As String

#Region "Account_Md_Syn"
    ''' <summary>
    ''' Four account strings cover the Md and Dal sides, each split into Syn and Anl parts; no
    ''' format is enforced on any of them here.
    ''' </summary>
    Property Account_Md_Syn As String

#End Region

#Region "Account_Md_Anl"

    Property Account_Md_Anl As String

#End Region

#Region "Account_Dal_Syn"

    Property Account_Dal_Syn As String


#End Region

    Property Account_Dal_Anl As String
    ''' <summary>
    ''' Ist_Code, Ist_Weight, Ist_Dmj and Ist_Description form one group, with weight and Ist_Dmj as
    ''' Decimal; Stock_Item_Weight further down is a separate Decimal.
    ''' </summary>
    Property Ist_Code As String

#Region "Ist_Weight"

    Property Ist_Weight As Decimal

#End Region

#Region "Ist_Dmj"

    Property Ist_Dmj As Decimal

#End Region

    Property Ist_Description As String
    Property Stock_Items_Ns_Number As String
    Property Stock_Code As String
    ''' <summary>
    ''' Six analytic name slots pair by number with Ia_Code_1 to Ia_Code_6 below, the same layout as
    ''' Ia_Name_N/Ia_Code_N on I_PARTNERS and Doc_Ia_Name_N/Doc_Ia_Code_N on I_DOCUMENTS.
    ''' </summary>
    Property Ia_Name_1 As String
    Property Ia_Name_2 As String
    Property Ia_Name_3 As String
    Property Ia_Name_4 As String
    Property Ia_Name_5 As String
    Property Ia_Name_6 As String

#Region "Deducted_Invoices"
    ''' <summary>
    ''' Odpočítané faktúry.
    ''' </summary>
    Property Deducted_Invoices As Decimal
#End Region

    Property Deducted_Vat As Decimal
    Property Stock_Item_Weight As Decimal
    Property Ia_Code_1 As String
    Property Ia_Code_2 As String
    Property Ia_Code_3 As String
    Property Ia_Code_4 As String
    Property Ia_Code_5 As String
    Property Ia_Code_6 As String

    ''' <summary>
    ''' Pv_Accept is an Int32 on the line, while I_DOCUMENTS holds Pv_Accept_Composites as a string
    ''' at document level.
    ''' </summary>
    Property Pv_Accept As Int32
    Property Is_Sub_Item As Boolean
    Property Item_Name As String
    Property Default_Measure_Ean_Code As String


    Property Real_Accounting_Balance As Decimal

#Region "Id_Source_Document"

    Property Id_Source_Document As Int64

#End Region

    ''' <summary>
    ''' Value_Transfer_Name_1 to 6 follow Value_Name_1 to 6 slot for slot, as Doc_Transfer_Ia_*
    ''' follow Doc_Ia_* on I_DOCUMENTS.
    ''' </summary>
    Property Value_Transfer_Name_1 As String
    Property Value_Transfer_Name_2 As String
    Property Value_Transfer_Name_3 As String
    Property Value_Transfer_Name_4 As String
    Property Value_Transfer_Name_5 As String
    Property Value_Transfer_Name_6 As String

#Region "Product_Code_Type"
    Property Product_Code_Type As String
#End Region

    Property Unit_Price_Base As Decimal
    Property Unit_Price_Base_Vat As Decimal

    ''' <summary>
    ''' The discount is a percent plus plain and _Vat amounts held as independent members, so code
    ''' that sets one must keep the others consistent itself.
    ''' </summary>
    Property Unit_Discount_Percent As Decimal
    Property Unit_Discount As Decimal
    Property Unit_Discount_Vat As Decimal
    Property Unit_Price As Decimal
    Property Unit_Price_Vat As Decimal

#Region "Sum"
    ''' <summary>
    ''' Line Sum and Sum_Vat share their names with the document totals on I_DOCUMENTS, which also
    ''' carries Sum_Lc and Sum_Vat_Lc.
    ''' </summary>
    Property Sum As Decimal
#End Region

#Region "Sum_Vat"

    Property Sum_Vat As Decimal


#End Region

    Property Price_Manager As Decimal

#Region "Vat_Rate_SysCode"

    Property Vat_Rate_SysCode As String
#End Region

    Property Id_Item_Ancestor As Int64

#Region "Supplier_Code"
    ''' <summary>
    ''' Supplier_Code, Supplier_Stock_Item_Code, Supplier_Stock_Item_Name and Supplier_Measure_Unit
    ''' have the same shape as PartnerStockItemCode, PartnerStockItemName and PartnerMeasureUnit on
    ''' IStockItemPartner.
    ''' </summary>
    Property Supplier_Code As String
#End Region

#Region "Supplier_Stock_Item_Code"
    Property Supplier_Stock_Item_Code As String
#End Region

    Property Price_Catalog_Code As String
    Property Supplier_Stock_Item_Name As String
    Property Supplier_Measure_Unit As String
    Property ParentId As Int64


End Interface
