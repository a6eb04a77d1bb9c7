' Wraps the lower-level bank session calls (CreateSession, LogIn, GetListOfAccounts,
' SetActiveAccount, CertificatePayment, LogOut) with progress-bar feedback, and turns any result
' whose OK is false into an SLSPDataBankingException carrying a specific eException code.
' SLSPLogin must succeed before the account list is read or an account is made active, because it
' creates the session and sends credentials. Credentials, the signing type and certification codes
' come from the authentication provider. The Logger property always yields an instance, so callers
' such as the importer can log without checking for Nothing.
Imports Ralrevio.BankTransfers.XchangeObjects

Namespace SLSPDatabanking

	Friend Class SLSPDatabankingStandardCommunicator
		Inherits SLSPInternet

		Public Property AuthentificationProvider As ISLSPDatabankingAuthentification

		''' <summary>
		''' Backing field for Logger; stays Nothing after the parameterless constructor until the
		''' getter or setter runs.
		''' </summary>
		Private paLogger As ILogger

		Public Property Logger As ILogger
			Get
				' Lazily falls back to a FakeLogger, so reading Logger never returns Nothing even
				' when no logger was ever assigned.
				If paLogger Is Nothing Then paLogger = New FakeLogger
				Return paLogger
			End Get
			Set(ByVal value As ILogger)
				paLogger = value
			End Set
		End Property

		''' <summary>
		''' Leaves AuthentificationProvider Nothing; SLSPLogin and SLSPGetSigningType dereference
		''' it, so it must be set through the property before those are called.
		''' </summary>
		Public Sub New()

		End Sub

		Public Sub New(ByVal AuthentificationProvider As ISLSPDatabankingAuthentification, ByVal Logger As ILogger)
			Me.AuthentificationProvider = AuthentificationProvider
			Me.Logger = If(Logger, New FakeLogger)
		End Sub


		' prihlasenie sa do systemu. Najskor existujuca session a pod.
		Public Sub SLSPLogin(ByVal progressBar As IProgressBar)

			'Internetová brána je potrebná pre zobrazenie certifikačnej stránky v prípade HW certfikátu,
			'pre kontrolu aktualizácií komponentu a pre prípadný download komponentu.
			'Preto, ak nemáme vytvorené pripojenie na internet, rovno vyhodíme výnimku.
			If Not CheckForInternetConnection() Then Throw New SLSPDataBankingException(eException.InternetNotAvailable)

			' Each remote step uses the same one-step pattern of Initialize, Tick, call, Close.
			' Close runs before the result is checked, so the bar is already closed when a failure
			' is turned into an exception.
			progressBar.Initialize(1, "Inicializujem spojenie so službami SLSP")
			progressBar.Tick()

			Dim _Result As SLSPInternetResult = CreateSession()
			progressBar.Close()

			If Not _Result.OK Then Throw New SLSPDataBankingException(eException.SLSPCantCreateSession)

			' A Nothing login info stops the login before any credentials are sent and reports
			' SLSPLoginDataNotSet rather than a server-side login failure.
			Dim _LoginInfo = AuthentificationProvider.GetLoginInfo(False)
			If _LoginInfo Is Nothing Then Throw New SLSPDataBankingException(eException.SLSPLoginDataNotSet)

			progressBar.Initialize(1, "Odosielam prihlasovacie údaje do systému SLSP")
			progressBar.Tick()

			_Result = LogIn(_LoginInfo)
			progressBar.Close()

			If Not _Result.OK Then Throw New SLSPDataBankingException(eException.SLSPLoginFailed)
		End Sub

		' odhlasenie sa zo systemu. Pozn. Nemusi sa volat...
		Public Sub SLSPLogOut()
			' The importer calls this from its Finally block unless the failure was
			' InternetNotAvailable.
			LogOut()

		End Sub

		' Zisti zoznam pristupnych uctov
		Public Function SLSPGetListOfAccounts(ByVal progressBar As IProgressBar) As replyaccountlist
			progressBar.Initialize(1, "Zisťujem zoznam dostupných bankových účtov")
			progressBar.Tick()

			Dim _Result As SLSPInternetResult = GetListOfAccounts()
			progressBar.Close()

			If Not _Result.OK Then Throw New SLSPDataBankingException(eException.SLSPCantGetAccountList, _Result)

			' The cast assumes a successful reply carries a reply-account-list element; any other
			' element type in result.Item gives an InvalidCastException here.
			Return CType(_Result.XMLResult.Item, replyaccountlist)

		End Function

		'Vyhľadá účet na základe IBANu a nastaví ho ako aktívny
		Public Sub SLSPSetCurrentAccount(ByVal IBAN As String, ByVal progressBar As IProgressBar)
			' Convenience overload that fetches the account list again (one extra server round
			' trip) and discards the returned accountdata.
			Dim _SLSPAccounts As replyaccountlist = SLSPGetListOfAccounts(progressBar)
			SLSPSetCurrentAccount(IBAN, _SLSPAccounts, progressBar)
		End Sub

		' Nastavy aktivny ucet
		Public Function SLSPSetCurrentAccount(ByVal IBAN As String, ByVal SLSPAccounts As replyaccountlist, ByVal progressBar As IProgressBar) As accountdata

			' The first account whose IBAN string equals the requested one wins, so later
			' duplicates are ignored. No match raises SLSPPaymentAccountNotInBank before the
			' server is contacted.
			Dim _accountdata = SLSPAccounts.accountdata.FirstOrDefault(Function(a As accountdata) a.accountiban = IBAN)
			If _accountdata Is Nothing Then Throw New SLSPDataBankingException(eException.SLSPPaymentAccountNotInBank, String.Format("Vybraný IBAN {0} sa nenachádza medzi dostupnými účtami SLSP.", IBAN))

			progressBar.Initialize(1, "Nastavujem aktívny účet")
			progressBar.Tick()

			Dim _Result As SLSPInternetResult = SetActiveAccount(_accountdata)
			progressBar.Close()

			If Not _Result.OK Then Throw New SLSPDataBankingException(eException.SLSPCantSetActiveAccount, _Result)

			Return _accountdata
		End Function

		''' <summary>
		''' Undefined is treated as "not chosen" and rejected, so callers only ever receive a
		''' concrete signing type.
		''' </summary>
		Public Function SLSPGetSigningType() As ePaymentSigningType
			Dim _SigningType As ePaymentSigningType = AuthentificationProvider.GetSigningType()
			If _SigningType = ePaymentSigningType.Undefined Then Throw New SLSPDataBankingException(eException.SLSPSigningTypeNotSet)
			Return _SigningType
		End Function



		''' <summary>
		''' Returns Nothing instead of throwing when the result holds a different element; the bulk
		''' caller maps that to SLSPGetCertificationDataBulk.
		''' </summary>
		Private Function GetCertificationDataBulk(ByVal Result As result) As replymasspaymentcnf
			If TypeOf Result.Item Is replymasspaymentcnf Then
				Return CType(Result.Item, replymasspaymentcnf)
			End If
			Return Nothing
		End Function

		''' <summary>
		''' Same pattern for single payments; Nothing leads the caller to
		''' SLSPGetCertificationDataSimple.
		''' </summary>
		Private Function GetCertificationDataSimple(ByVal Result As result) As replypayment
			If TypeOf Result.Item Is replypayment Then
				Return CType(Result.Item, replypayment)
			End If
			Return Nothing
		End Function


		'Certifikácia
		Private Sub SLSPCertificatePayment(ByVal CertificationData As ICertificationData, ByVal SigningType As ePaymentSigningType, ByVal AuthentificationProvider As ISLSPDatabankingAuthentification, ByVal progressBar As IProgressBar, ByVal TransactionID As String)
			' The provider computes the code from the reply data and signing type. A null or empty
			' code aborts before CertificatePayment is sent.
			Dim _CertificationCode As String = AuthentificationProvider.GetCertificationCode(CertificationData, SigningType)
			If String.IsNullOrEmpty(_CertificationCode) Then Throw New SLSPDataBankingException(eException.SLSPCertificationDataNotSet)

			progressBar.Initialize(1, "Certifikujem príkaz na úhradu")
			progressBar.Tick()

			Dim _Result As SLSPInternetResult = CertificatePayment(SigningType, _CertificationCode, TransactionID)
			progressBar.Close()

			If Not _Result.OK Then Throw New SLSPDataBankingException(eException.SLSPCertificatePayment, _Result)
		End Sub

		Public Sub SLSPCertificatePaymentSimple(ByVal Result As SLSPInternetResult, ByVal SigningType As ePaymentSigningType, ByVal AuthentificationProvider As ISLSPDatabankingAuthentification, ByVal progressBar As IProgressBar)
			' PrepareForSigning skips certification entirely: no code is requested and no
			' certification call is made.
			If SigningType = ePaymentSigningType.PrepareForSigning Then Exit Sub

			Dim _CertificationData = GetCertificationDataSimple(Result.XMLResult)
			If _CertificationData Is Nothing Then Throw New SLSPDataBankingException(eException.SLSPGetCertificationDataSimple, Result)

			' For a single payment, the ID from reply-payment identifies the transaction being
			' certified. The bulk variant below passes Nothing instead.
			SLSPCertificatePayment(_CertificationData, SigningType, AuthentificationProvider, progressBar, _CertificationData.ID)
		End Sub

		Public Sub SLSPCertificatePaymentBulk(ByVal Result As SLSPInternetResult, ByVal SigningType As ePaymentSigningType, ByVal AuthentificationProvider As ISLSPDatabankingAuthentification, ByVal progressBar As IProgressBar)
			If SigningType = ePaymentSigningType.PrepareForSigning Then Exit Sub

			Dim _CertificationData = GetCertificationDataBulk(Result.XMLResult)
			If _CertificationData Is Nothing Then Throw New SLSPDataBankingException(eException.SLSPGetCertificationDataBulk, Result)

			SLSPCertificatePayment(_CertificationData, SigningType, AuthentificationProvider, progressBar, Nothing)
		End Sub

	End Class

End Namespace
