Imports Ralrevio.BankTransfers.Extensions
Imports Ralrevio.BankTransfers.XchangeObjects

Namespace XchangeObjects
''' <summary>
''' Položka platobného príkazu
''' </summary>
Public Class PaymentOrderItem

#Region "Public properties"

    ''' <summary>
    ''' Číslo cieľového účtu
    ''' </summary>
    ''' <returns></returns>
    Public Property AccountNr As String

    ''' <summary>
    ''' Swift kód banky príjemcu
    ''' </summary>
    ''' <remarks>
    ''' A unique code allocated to a financial institution by SWIFT 
    ''' </remarks>
    ''' <example>
    ''' JZBASKBX
    ''' </example>
    Public Property BIC As String

    ''' <summary>
    ''' Meno príjemcu
    ''' </summary>
    Public Property BeneficiaryName As String

    ''' <summary>
    ''' Adresa príjemcu
    ''' </summary>
    Public Property BeneficiaryAddress As Address

    ''' <summary>
    ''' Kód štátu protistrany
    ''' </summary>
    Public Property BeneficiaryStateCode As String

    ''' <summary>
    ''' Názov protiúčtu
    ''' </summary>
    Public Property BeneficiaryAccountName As String

    ''' <summary>
    ''' Názov banky protistrany
    ''' </summary>
    Public Property BankName As String

    ''' <summary>
    ''' Adresa banky protistrany
    ''' </summary>
    Public Property BankAddress As Address

    ''' <summary>
    ''' Kód štátu banky protistrany
    ''' </summary>
    Public Property BankStateCode As String

    ''' <summary>
    ''' Suma prevodu
    ''' </summary>
    Public Property Amount As Decimal

    ''' <summary>
    ''' Variabilný symbol
    ''' </summary>
    Public Property VariableSymbol As String

    ''' <summary>
    ''' Špecifický symbol
    ''' </summary>
    Public Property SpecificSymbol As String

    ''' <summary>
    ''' Konštantný symbol
    ''' </summary>
    Public Property ConstantSymbol As String


    ''' <summary>
    ''' Referencia platiteľa
    ''' </summary>
    Public Property PayersReference As String


    ''' <summary>
    ''' Správa pre prijímateľa
    ''' </summary>
    Public Property RemittanceInformation As String


    ''' <summary>
    ''' Informácia pre odosielateľa
    ''' </summary>
    Public Property InformationForSender As String

    ''' <summary>
    ''' Bankové poplatky
    ''' </summary>
    Public Property BankCharges As eBankCharges

    ''' <summary>
    ''' Kód účelu použitia
    ''' </summary>
    Public Property PaymentPurposeCode As String

    ''' <summary>
    ''' Popis účelu použitia
    ''' </summary>
    Public Property PaymentPurposeDescription As String


    ''' <summary>
    ''' Účel platby
    ''' </summary>
    Public ReadOnly Property PaymentPurpose As String
        Get
            ' Built from the code and the description with " - " as separator on every read, and
            ' nothing is stored. For example, "SALA" and "Salary" give "SALA - Salary".
            Return StringExtensions.MergeNotEmptyStrings(" - ", PaymentPurposeCode, PaymentPurposeDescription)
        End Get
    End Property


    ''' <summary>
    ''' Určuje o koľko dní od importu bude posunutý dátum splatnosti - používa sa v prípade, že splatnosť platby nastane v deň importu
    ''' </summary>
    Public Property MaturityDateOffset As Integer

    ''' <summary>
    ''' After construction this is never Nothing; it starts as an empty list.
    ''' </summary>
    Public Property PaymentSpecifics As List(Of String)

#End Region

#Region "Construction"

    ''' <summary>
    ''' Strings start empty and both addresses as new objects, so exporters need no null checks.
    ''' Amount is left at 0.
    ''' </summary>
    Public Sub New()


        AccountNr = String.Empty
        BIC = String.Empty
        BeneficiaryName = String.Empty
        BeneficiaryAddress = New Address
        BeneficiaryStateCode = String.Empty
        BeneficiaryAccountName = String.Empty
        BankName = String.Empty
        BankAddress = New Address
        BankStateCode = String.Empty
        VariableSymbol = String.Empty
        SpecificSymbol = String.Empty
        ConstantSymbol = String.Empty
        PayersReference = String.Empty
        RemittanceInformation = String.Empty
        InformationForSender = String.Empty
        ' Set explicitly, so the starting value does not depend on the order of the eBankCharges
        ' members.
        BankCharges = eBankCharges.Undefined
        PaymentPurposeCode = String.Empty
        PaymentPurposeDescription = String.Empty
        ' 0 means the maturity date is not moved.
        MaturityDateOffset = 0
        PaymentSpecifics = New List(Of String)
    End Sub

#End Region

End Class
End Namespace
