''' <summary>
''' One balance row for a stock item in one stock. The row is split by up to six property values,
''' each a text and an id paired by number, and by serial number. The three dates are plain Date,
''' not nullable. A missing date therefore arrives as the default Date value, not as Nothing.
''' </summary>
Public Interface IBalance

    ''' <summary>
    ''' ID skladu.
    ''' </summary>
    Property StockId As Int64

    ''' <summary>
    ''' Nazov skladu.
    ''' </summary>
    Property StockName As String

    ''' <summary>
    ''' ID skladovej polozky.
    ''' </summary>
    Property StockItemId As Int64

    ''' <summary>
    ''' Nazov vlastnosti skladovej polozky 1.
    ''' </summary>
    Property PropertyText1 As String

    ''' <summary>
    ''' Nazov vlastnosti skladovej polozky 2.
    ''' </summary>
    Property PropertyText2 As String

    ''' <summary>
    ''' Nazov vlastnosti skladovej polozky 3.
    ''' </summary>
    Property PropertyText3 As String

    ''' <summary>
    ''' Nazov vlastnosti skladovej polozky 4.
    ''' </summary>
    Property PropertyText4 As String

    ''' <summary>
    ''' Nazov vlastnosti skladovej polozky 5.
    ''' </summary>
    Property PropertyText5 As String

    ''' <summary>
    ''' Nazov vlastnosti skladovej polozky 6.
    ''' </summary>
    Property PropertyText6 As String

    ''' <summary>
    ''' ID vlastnosti 1 skladovej polozky.
    ''' </summary>
    Property PropertyId1 As Int64

    ''' <summary>
    ''' ID vlastnosti 2 skladovej polozky.
    ''' </summary>
    Property PropertyId2 As Int64

    ''' <summary>
    ''' ID vlastnosti 3 skladovej polozky.
    ''' </summary>
    Property PropertyId3 As Int64

    ''' <summary>
    ''' ID vlastnosti 4 skladovej polozky.
    ''' </summary>
    Property PropertyId4 As Int64

    ''' <summary>
    ''' ID vlastnosti 5 skladovej polozky.
    ''' </summary>
    Property PropertyId5 As Int64

    ''' <summary>
    ''' ID vlastnosti 6 skladovej polozky.
    ''' </summary>
    Property PropertyId6 As Int64

    ''' <summary>
    ''' Zostatok.
    ''' </summary>
    Property Balance As Decimal

    ''' <summary>
    ''' Seriove cislo.
    ''' </summary>
    Property SerialNumber As String

    ''' <summary>
    ''' Datum vyroby.
    ''' </summary>
    Property DateManufacture As Date

    ''' <summary>
    ''' Datum exspiracie.
    ''' </summary>
    Property DateExpiration As Date

    ''' <summary>
    ''' Datum exs. pre kupujuceho.
    ''' </summary>
    Property DateExpirationForBuyer As Date

End Interface
