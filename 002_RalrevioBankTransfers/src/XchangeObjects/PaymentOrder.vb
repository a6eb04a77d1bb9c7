Namespace XchangeObjects
''' <summary>
''' Platobný príkaz
''' </summary>
Public Class PaymentOrder

#Region "Public properties"

    ''' <summary>
    ''' Zdrojové číslo účtu
    ''' </summary>
    Public Property AccountNr As String

    ''' <summary>
    ''' Názov účtu
    ''' </summary>
    Public Property AccountName As String

    ''' <summary>
    ''' Súhrnná mena
    ''' </summary>
    Public Property CurrencyCode As String

    ''' <summary>
    ''' Mena zdrojového účtu
    ''' </summary>
    Public Property AccountCurrencyCode As String

    ''' <summary>
    ''' Názov banky, kde je vedený účet
    ''' </summary>
    Public Property BankName As String

    ''' <summary>
    ''' Pobočka banky, kde je vedený účet
    ''' </summary>
    Public Property BankBranch As String

    ''' <remarks>
    ''' A unique code allocated to a financial institution by SWIFT 
    ''' </remarks>
    ''' <example>
    ''' JZBASKBX
    ''' </example>
    Public Property BIC As String

    ''' <summary>
    ''' Dátum splatnosti
    ''' </summary>
    Public Property MaturityDate As Date

    ''' <summary>
    ''' Dátum vystavenia
    ''' </summary>
    Public Property DateOfIssue As Date

    ''' <summary>
    ''' Miesto vystavenia
    ''' </summary>
    Public Property PlaceOfIssue As String

    ''' <summary>
    ''' Názov odosielateľa
    ''' </summary>
    Public Property SubmitterName As String

    ''' <summary>
    ''' Adresa odosielateľa
    ''' </summary>
    Public Property SubmitterAddress As Address

    ''' <summary>
    ''' Kód krajiny
    ''' </summary>
    Public Property SubmitterStateCode As String

    ''' <summary>
    ''' Osobné identifikačné číslo
    ''' </summary>
    Public Property SubmitterPIN As String

    ''' <summary>
    ''' Identifikačná karta
    ''' </summary>
    Public Property SubmitterIdCard As String

    ''' <summary>
    ''' Telefónne číslo
    ''' </summary>
    Public Property SubmitterPhoneNr As String

    ''' <summary>
    ''' Číslo klienta(?) - možnosť zadávania rozsahu 
    ''' </summary>
    Public Property ClientNumber As String

    ''' <summary>
    ''' Položky zahrnuté v príkaze
    ''' </summary>
    Public Property Items As List(Of PaymentOrderItem)

    ''' <summary>
    ''' Určuje, či bol príkaz generovaný v cudzine, napr. zahraničnou filiálkou
    ''' </summary>
    Public Property IsForeign As Boolean

    ''' <summary>
    ''' Čislo fyzického klienta
    ''' </summary>
    Public Property IndividualClientNumber As String

    ''' <summary>
    ''' Číslo zmluvného partnera
    ''' </summary>
    Public Property CustomerNumber As String

#End Region

#Region "Construction"

    ''' <summary>
    ''' Every string starts as an empty string and the address and item list as new objects, so
    ''' exporters can read them without null checks. MaturityDate and DateOfIssue stay
    ''' Date.MinValue, IsForeign stays False, and SubmitterStateCode is left as Nothing.
    ''' </summary>
    Public Sub New()

        AccountNr = String.Empty
        AccountName = String.Empty
        CurrencyCode = String.Empty
        AccountCurrencyCode = String.Empty
        BankName = String.Empty
        BankBranch = String.Empty
        BIC = String.Empty
        PlaceOfIssue = String.Empty
        SubmitterName = String.Empty
        SubmitterAddress = New Address
        SubmitterPIN = String.Empty
        SubmitterIdCard = String.Empty
        SubmitterPhoneNr = String.Empty
        ClientNumber = String.Empty
        ' Starts empty. Items are added to this list, and an order with zero items is not rejected
        ' here.
        Items = New List(Of PaymentOrderItem)
        IndividualClientNumber = String.Empty
        CustomerNumber = String.Empty

    End Sub

#End Region

End Class
End Namespace
