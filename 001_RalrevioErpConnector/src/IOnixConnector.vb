Imports System

''' <summary>
''' Inherits IDisposable, so dispose it, for example with Using, when finished.
''' </summary>
Public Interface IOnixConnector
    Inherits IDisposable

    ''' <summary>
    ''' Vracia hlavnú verziu knižnice Onix.
    ''' </summary>
    ReadOnly Property VersionMajor As Integer

    ''' <summary>
    ''' Vracia vedľajšiu verziu knižnice Onix.
    ''' </summary>
    ReadOnly Property VersionMinor As Integer

    ''' <summary>
    ''' State of the current database connection.
    ''' </summary>
    ReadOnly Property DBConnectionState As eConnectState

#Region "DB connections"

    ''' <summary>
    ''' Pripája do DB.
    ''' </summary>
    Function ConnectDB(params As ConnectDBParams) As ConnectionDBResult

    ''' <summary>
    ''' Pripája WebApi 
    ''' </summary>
    Function ConnectDB(params As ConnectDBParamsWebApi) As ConnectionDBResult

    ''' <summary>
    ''' Closes the connection opened by ConnectDB.
    ''' </summary>
    Sub DisconnectDB()

#End Region

    ''' <summary>
    ''' Sub-connectors, one per entity area.
    ''' </summary>
    ReadOnly Property Documents() As IDocumentsConnector
    ReadOnly Property Stocks() As IStocksConnector
    ReadOnly Property Partners() As IPartnersConnector
    ReadOnly Property StockItems() As IStockItemsConnector
    ReadOnly Property Enclosures() As IEnclosuresConnector
    ReadOnly Property PricingLists() As IPricingListsConnector
    ReadOnly Property InternalAccounting() As IInternalAccountingConnector
    ReadOnly Property StockItemGroups() As IStockItemGroupsConnector

End Interface
