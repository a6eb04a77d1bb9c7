' Declares the integer-backed enumerations used by the connector's interfaces and callers,
' covering stock and item kinds, VAT rates, document totals, rounding, connection state and
' results, and table keys. Every member has an explicit value, and several enums have gaps or
' numbers out of declaration order, so each member is identified by its number rather than its
' position.
Imports System

#Region " Stoky,tovary "


Public Enum eStocksStockType

    Undefined = 0
    Goods = 1
    Material = 2
    Transport = 3
    Customs = 4
    Consignation = 5
    StockGroup = 6

End Enum


Public Enum eStocksValuationType

    Undefined = 0
    ByAverage = 1
    ByFIFO = 2

End Enum

''' <summary>
''' Misto. Hodnoty z tabulky STOCK_ITEMS, sloupec TYPE a RESULT_TYPE v Getter tables
''' </summary>
Public Enum eStockItemsVariant

    Undefined = 0
    StockItem = 1
    Service = 2
    ServiceGroup = 3
    StockItemGroup = 4
    FreeItem = 5
    Device = 6
    DeviceGroup = 7

End Enum

#End Region

#Region " Daňové sazby "

''' <summary>
''' BreakDown sits at Integer.MinValue + 3, far below the 0 to 6 range of the other members, while
''' Undefined is 0 and so is the default of an unset variable.
''' </summary>
Public Enum eVATRatesSYSType

    BreakDown = -2147483645
    Undefined = 0
    Basic = 1
    Decrease = 2
    Zero = 3
    NotContain = 4
    Decrease2 = 5
    Transferred = 6

End Enum

#End Region

#Region "Celkové ceny dokladů, výpočet"
''' <summary>
''' Neither member is 0, so an uninitialised variable of this type matches no named value; the same
''' holds for eConnectState and eValidCheckValue.
''' </summary>
Public Enum eDocumentTotalPriceCalculation

    NoVat = 1
    Vat = 2

End Enum

#End Region


Public Enum eCompositesMovementType

    Composites = -1
    SubItems = 0
    FromStockItem = 1

End Enum

#Region "Parametre modulov "
Public Enum eParameterFormat

    None = 0
    Number = 1
    Text = 2
    ''' <summary>
    ''' Date and Error further down are bracketed because they are Visual Basic keywords.
    ''' </summary>
    [Date] = 3
    Time = 4
    FromModule = 5

End Enum

#End Region

#Region " Partners "

Public Enum eResultType

    OK = 0
    OKWithWarnings = 1
    OKWithErrors = 2
    [Error] = 3

End Enum

#End Region

#Region " OnixConnector State Machine "
Public Enum eConnectState
    Connected = 1
    Disconnected = 2
    Faulted = 3
End Enum

''' <summary>
''' Init failures occupy 1 to 4 and OpenFirm failures 100 to 106, so each prefix has its own numeric
''' band; OnixResolveError alone is negative and OK is 0.
''' </summary>
Public Enum eConnectResult

    OnixResolveError = -1

    [OK] = 0

    Init_CantConnectToRegisterDB = 1
    Init_CantConnectToSettingsDB = 2
    Init_SettingsDBUpgradeError = 3
    Init_OtherError = 4

    OpenFirm_CantConnect = 100
    OpenFirm_DBVersionGreater = 101
    OpenFirm_DBVersionSmaller = 102
    OpenFirm_AppVersionGreater = 103
    OpenFirm_AppVersionSmaller = 104
    OpenFirm_CantLogOn = 105
    OpenFirm_OtherError = 106

End Enum

#End Region

#Region "Cennik položek "
Public Enum ePartnerCreditSettings

    Disable = 0
    Allow = 1
    Forbid = 2

End Enum

#End Region

#Region " DocumentItems "

#Region " DocItemType const - DOCUMENT_ITEMS_TYPES.CODEc "

''' <summary>
''' These codes reuse the eStockItemsVariant numbers 1, 2, 5 and 6 for the same names, while the
''' group kinds 3, 4 and 7 have no counterpart here.
''' </summary>
Public Enum eDocItemType

    Undefined = 0
    [StockItem] = 1
    [Service] = 2
    [FreeItem] = 5
    [Device] = 6

End Enum

#End Region

#End Region


Public Enum eValidCheckValue

    Checked = 1
    Unchecked = 2

End Enum

''' <summary>
''' Values are not in declaration order: Others is 0 and so is the default, and Citizen is the only
''' negative value.
''' </summary>
Public Enum eDocPartnerType

    Citizen = -2
    Contractor = 1
    Company = 2
    Others = 0

End Enum

#Region " Numbers rounding "

''' <summary>
''' Numeric order does not follow rounding step size: n0d05 is 17 and n1000 is 12, so comparing two
''' members by value says nothing about which step is finer.
''' </summary>
Public Enum eRound_Number

    None = 0
    n0d0001 = 1
    n0d001 = 2
    n0d01 = 3
    n0d05 = 17
    n0d1 = 4
    n0d5 = 5
    n1 = 6
    n5 = 7
    n10 = 8
    n50 = 9
    n100 = 10
    n500 = 11
    n1000 = 12
    n0d00001 = 13
    n0d000001 = 14
    n0d0000001 = 15
    n0d00000001 = 16

End Enum

Public Enum eRound_Type

    Undefined = 0
    Round = 1
    RoundUp = 2
    RoundDown = 3
    NotRound = 4

End Enum

#End Region

''' <summary>
''' IA and SHARED_ENCLOSURES share the value 3, so they compare equal and a stored 3 converts back
''' to only one name; the values also skip 16.
''' </summary>
Public Enum eAllowedFieldTableKeys

    CUSTOM_COLUMNS = 0
    DOCUMENTS = 1
    DOCUMENT_ITEMS = 2
    SHARED_ENCLOSURES = 3
    IA = 3
    PARTNERS = 4
    PARTNERS_ADDRESSES = 5
    PARTNERS_BANKACCOUNTS = 6
    PARTNERS_CONTACTS = 7
    PRICINGLIST = 8
    STOCKS = 9
    STOCK_ITEMS = 10
    STOCK_ITEM_BALANCE = 11
    STOCK_ITEMS_GROUP = 12
    PARAMS_ERP = 13
    STOCK_ITEMS_ACCESSORY = 14
    STOCK_ITEMS_ALTERNATIVE = 15
    BATCH_PROPERTY_VALUES = 17
    STOCK_ITEMS_CODES = 18
    DOCUMENT_TYPES = 19
    STOCK_ITEMS_MU = 20

End Enum
