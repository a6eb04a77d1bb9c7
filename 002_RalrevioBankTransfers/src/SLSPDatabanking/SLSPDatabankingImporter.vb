Imports Ralrevio.BankTransfers.XchangeObjects
Imports Ralrevio.BankTransfers.Extensions

Namespace SLSPDatabanking

	Friend Class SLSPDataBankingImporter

		Private Property paSLSPInternet As SLSPDatabankingStandardCommunicator
		Private Property paImportOptionsProvider As ISLSPDatabankingImportOptionsProvider

		Public Sub New(ByVal AuthentificationProvider As ISLSPDatabankingAuthentification, ByVal ImportOptionsProvider As ISLSPDatabankingImportOptionsProvider, ByVal Logger As ILogger)
			paSLSPInternet = New SLSPDatabankingStandardCommunicator(AuthentificationProvider, Logger)
			paImportOptionsProvider = ImportOptionsProvider
		End Sub

		Public Function RequestImportOptions(ByVal SLSPAccounts As replyaccountlist, ByVal progressBar As IProgressBar) As SLSPDataBankingImportOptions
			Dim _Accounts = From acc In SLSPAccounts.accountdata Select New AccountInfo With {.IBAN = acc.accountiban, _
																							  .DisponibleBalance = acc.disponiblebalance.ToDecimal, _
																							  .Currency = acc.currency}

			Dim _Options = paImportOptionsProvider.RequestImportOptions(_Accounts)
			If _Options Is Nothing Then Throw New SLSPDataBankingException(eException.SLSPImportOptionsNotSet)
			' Nothing here is the default date. An empty end becomes now and an empty start
			' becomes the end, so leaving both empty gives a single-day period ending now.
			If _Options.PeriodTo = Nothing Then _Options.PeriodTo = Now
			If _Options.PeriodFrom = Nothing Then _Options.PeriodFrom = _Options.PeriodTo
			Return _Options
		End Function

		Public Function Import(Optional ByVal progressBar As IProgressBar = Nothing) As BankStatement
			Dim _Closing As Boolean = True
			Try
				' Later steps call the progress bar without checking for Nothing, so a placeholder
				' stands in.
				progressBar = If(progressBar, New FakeProgressBar)

				paSLSPInternet.SLSPLogin(progressBar)
				Dim _SLSPAccounts = paSLSPInternet.SLSPGetListOfAccounts(progressBar)
				Dim _Options = RequestImportOptions(_SLSPAccounts, progressBar)
				Dim _ActiveAccount = paSLSPInternet.SLSPSetCurrentAccount(_Options.IBAN, _SLSPAccounts, progressBar)

				Return ImportCore(_Options, _ActiveAccount, progressBar)
			Catch ex As SLSPDataBankingException
				' InternetNotAvailable is raised before any session exists, so only then is logout
				' skipped; success and every other failure still log out.
				_Closing = ex.ExType <> eException.InternetNotAvailable
				paSLSPInternet.Logger.LogException(ex.ExType, ex, ex.Message)
				Throw
			Finally
				If _Closing Then
					paSLSPInternet.SLSPLogOut()
				End If
			End Try
		End Function

		Private Function ImportCore(ByVal options As SLSPDataBankingImportOptions, ByVal activeAccount As accountdata, ByVal progressBar As IProgressBar) As BankStatement
			Dim _Count As Integer

			Dim _SLSPResult As SLSPInternetResult

			progressBar.Initialize(4, String.Format("Načítavam výpis z bankového účtu ({0})...", options.IBAN))
			progressBar.Tick()

			' Spravime objekt bankoveho vypisu
			Dim _BankStatement = CreateBankStatement(activeAccount)

			Try
				' Requests repeat until a round adds no items or the service answers e2000. Any
				' other error aborts the whole import, so no partial statement is returned.
				Do

					' Kolko poloziek je v bankovom vypise, zapamatame
					_Count = _BankStatement.Items.Count

					' Tu sa natiahnu transakcie zo SLSP systemu
					_SLSPResult = paSLSPInternet.ImportBankStatement(options, _Count <> 0)

					' Ak sa vratila chyba, koncime
					If Not _SLSPResult.OK Then
						'ak sa vratila hlaska, ze su uz nacitane vsetky zaznamy, tak je to v poriadku a moze sa ist dalej
						If _SLSPResult.ErrorID = "e2000" Then
							Exit Do
						Else
							Throw New SLSPDataBankingException(eException.SLSPImportBankStatements, _SLSPResult)
						End If
					End If

					' Transakcie z XML sa spracuju do bankoveho vypisu
					ParseBankStatementItems(_SLSPResult, _BankStatement)

					'Budeme iterovat, pokial budu stale pribudat polozky
				Loop While _BankStatement.Items.Count <> _Count

				Return _BankStatement

			Finally
				progressBar.Close()
			End Try
		End Function

		Private Function CreateBankStatement(ByVal activeAccount As accountdata) As BankStatement
			Dim _BankStatement As New BankStatement

			' Every statement gets this fixed BIC whatever the account.
			_BankStatement.BIC = "GIBASKBX"
			_BankStatement.IBAN = activeAccount.accountiban
			_BankStatement.Items = New List(Of BankStatementItem)
			_BankStatement.StatementID = activeAccount.accountid

			Return _BankStatement
		End Function

		Private Sub ParseBankStatementItems(ByVal result As SLSPInternetResult, ByVal BankStatement As BankStatement)
			' The reply must carry turnovers; any other element makes the cast throw.
			For Each _Turnover In CType(result.XMLResult.Item, turnovers).turnover
				ParseBankStatementItem(_Turnover, BankStatement)
			Next
		End Sub

		Private Sub ParseBankStatementItem(ByVal item As turnover, ByVal BankStatement As BankStatement)
			Dim _Item As New BankStatementItem()

			' ChequeNumber, InstructionIdentification, OtherIdentification su pre SLSP aktualne nenaplnene
			_Item.ChequeNumber = ""
			_Item.InstructionIdentification = ""
			_Item.OtherIdentification = ""

			_Item.BeneficiaryData = item.message1 + item.message2 ' nazov+ucel platby
			_Item.AdditionalEntryInformation = item.description
			_Item.BookingDate = item.transdate.ToDateTime()
			_Item.ValueDate = item.maturitydate.ToDateTime()
			' Falls back to the value date only when the booking date is the default date.
			_Item.PaymentDate = If(_Item.BookingDate <> Nothing, _Item.BookingDate, _Item.ValueDate) ' preberame transdate (datum transakcie)

			_Item.TotalSum = item.amount.ToDecimal ' Podla SLSP uctuje vzdy v domacej mene 
			_Item.TotalSumFC = _Item.TotalSum ' Podla SLSP uctuje vzdy v domacej mene
			' A missing or empty rate counts as 1.
			_Item.ExchangeRate = If(String.IsNullOrEmpty(item.rate), Decimal.One, item.rate.ToDecimal)
			_Item.Currency = item.currency ' Podla SLSP uctuje vzdy v domacej mene
			_Item.CurrencyFC = item.currency ' Podla SLSP uctuje vzdy v domacej mene

			_Item.ConstSymbol = item.constantsymb
			_Item.VariableSymbol = item.variablesymb
			_Item.SpecificSymbol = item.specsymb

			_Item.PayerReference = item.referencepayer ' Dovod (naprasene). Do 20.04 v tomto atribute chodili Informacie pre beneficienta. Po 20.04 sa z tohto atributu stratili

			_Item.PartnerIBAN = item.counteriban
			_Item.PartnerBIC = item.counterbic
			_Item.PartnerName = item.countername

			' Naplnime TotalSum, MovementType, TotalSumFC,
			If _Item.TotalSum < Decimal.Zero Then
				_Item.MovementType = eBSMovementType.Debit
				_Item.TotalSum = Decimal.Negate(_Item.TotalSum)
				_Item.TotalSumFC = Decimal.Negate(_Item.TotalSumFC) ' Podla SLSP uctuje vzdy v domacej mene
			Else
				_Item.MovementType = eBSMovementType.Credit
			End If

			' type is text: 1 becomes BankFee, 2 becomes CardPayment, anything else None.
			' Non-numeric text makes the conversion throw.
			Select Case CType(item.type, Integer)
				Case 1
					_Item.PaymentType = eBSPaymentTypes.BankFee
				Case 2
					_Item.PaymentType = eBSPaymentTypes.CardPayment
				Case Else
					_Item.PaymentType = eBSPaymentTypes.None
			End Select

			' nastavenie id transakcie
			_Item.TransactionID = item.transid

			BankStatement.Items.Add(_Item)
		End Sub

	End Class

End Namespace
