''' <summary>
''' Describes a stock item or service record that inherits IExternalIdentifier as well as IOrmD,
''' with its kind set by eStockItemsVariant and its VAT class by eVATRatesSYSType. Scalar properties
''' carry names, codes, prices, account codes and partner fields, while nine read-only lists hold
''' related balances, groups, parameters, accessories, enclosures, alternatives, codes, partners and
''' measure units. Several values appear twice under different types, and the interface itself ties
''' none of them together.
''' </summary>
Public Interface I_STOCK_ITEMS
    Inherits IOrmD, IExternalIdentifier

    Property Date_Changed() As Date

    Property Name() As String

    Property Description() As String

    ''' <summary>
    ''' Type can be any eStockItemsVariant member, including groups, devices and free items, not
    ''' only plain stock items.
    ''' </summary>
    Property Type() As eStockItemsVariant

    Property Ns_Code() As String

    Property Ns_Number() As String

    ''' <summary>
    ''' Use_Serial_Number is Boolean while UseSerialNumber at the end is Integer; they are distinct
    ''' members with no declared link.
    ''' </summary>
    Property Use_Serial_Number() As Boolean

    Property Id_Stock_Items_Group_Default() As Long

    Property Common_Mu_Amount() As Decimal

    Property Managerial_Price_Type() As Integer

    Property Managerial_Price() As Decimal

    ''' <summary>
    ''' Vat_Rate is the typed VAT class, and VatRate below is a separate String property, so an
    ''' implementation using both has to keep them consistent itself.
    ''' </summary>
    Property Vat_Rate() As eVATRatesSYSType

    Property Date_Add() As Date

    Property Measure_Units_Default_Name() As String

    Property Info() As String

    Property Id_Default_Image() As Long

    Property Product_Code() As String

    Property Product_Code_Type() As String

    Property Plu() As Long

    Property Account_Stock_Syn() As String

    Property Account_Stock_Anl() As String

    Property Account_Issue_Syn() As String

    Property Account_Issue_Anl() As String

    Property Account_Recive_Syn() As String

    Property Account_Recive_Anl() As String

    Property Account_Profit_Syn() As String

    Property Account_Profit_Anl() As String

    Property Default_Price() As Decimal

    Property Ist_Code() As String

    Property Ist_Dmj() As Decimal

    Property Ist_Weight() As Decimal

    Property Ist_Description() As String

    Property Supplier_Codes() As String

    Property Recycle_Rate_Per_Kg() As Decimal

    Property Recycle_Tax() As Decimal

    Property Weight() As Decimal

    Property Transfer_Of_Tax_Liability() As Integer

    Property Partner_IdRecord As Long

    Property Serial_Number_Device As String

    Property Location_Device As String

    Property Partner_Name As String

    Property Common_Mu_Name As String

    Property Default_Price_Vat As Decimal

    Property Partner_Ns_Number As String

    Property Ia_Name_1 As String

    Property Ia_Name_2 As String

    Property Ia_Name_3 As String

    Property Ia_Name_4 As String

    Property Ia_Name_5 As String

    Property Ia_Name_6 As String

    Property Ist_Country_Code As String

    Property Default_Stock As String

    Property Ist_Country_Name As String

    Property Alcohol_Excise_Tax As Decimal

    Property Alcohol_Volume As Decimal

    Property Alcohol_Percent As Decimal

    Property Ia_Code_1 As String

    Property Ia_Code_2 As String

    Property Ia_Code_3 As String

    Property Ia_Code_4 As String

    Property Ia_Code_5 As String

    Property Ia_Code_6 As String

    ''' <summary>
    ''' These lists are read-only properties, so callers cannot swap the list, but List(Of T) still
    ''' lets them add or remove entries in the list that is returned.
    ''' </summary>
    ReadOnly Property StockItemBalance As List(Of IStockItemBalance)

    ReadOnly Property StockItemGroups As List(Of IStockItemGroup)

    ReadOnly Property StockItemParams As List(Of IStockItemParam)

    ReadOnly Property StockItemAccessories As List(Of IStockItemAndServiceAccessory)

    ReadOnly Property Enclosures As List(Of I_iD_SHARED_ENCLOSURES)

    ReadOnly Property StockItemAlternatives As List(Of IStockItemAndServiceAlternative)

    ReadOnly Property StockItemCodes As List(Of IStockItemCode)

    ReadOnly Property StockItemPartners As List(Of IStockItemPartner)

    ReadOnly Property StockItemMeasureUnits As List(Of IStockItemMeasureUnit)

    Property VatRate() As String
    Property UseSerialNumber() As Integer
End Interface
