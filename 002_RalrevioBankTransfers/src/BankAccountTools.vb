Imports Ralrevio.BankTransfers.Extensions

''' <summary>
''' Reads a 24-character IBAN: country and check digits in 0-3, bank code in 4-7, prefix in 8-13
''' and account number in 14-23.
''' </summary>
Friend Class BankAccountTools
	''' <summary>
	''' Vrati cast struktury bankoveho uctu a doplni 0 tam kde to nie je
	''' </summary>
	''' <param name="IBAN">IBAN cislo</param>
	''' <remarks>http://cs.wikipedia.org/wiki/International_Bank_Account_Number</remarks>
	Friend Shared Sub GetBankAccountFROMIBAN(ByVal IBAN As String, ByRef accountNrPrefix As String, ByRef accountNr As String, ByRef bankCode As String)
		If Not String.IsNullOrEmpty(IBAN) Then
			' Null, empty or shorter input gives zero-filled parts of 6, 10 and 4 characters.
			' Longer input keeps only the first 24 characters, and spaces are not removed, so
			' they shift every part.
			If IBAN.Length < 24 Then

				accountNrPrefix = New String("0"c, 6)
				accountNr = New String("0"c, 10)
				bankCode = New String("0"c, 4)

			Else
				bankCode = IBAN.Substring(4, 4)
				accountNrPrefix = IBAN.Substring(8, 6)
				accountNr = IBAN.Substring(14, 10)
			End If
		Else
			accountNrPrefix = New String("0"c, 6)
			accountNr = New String("0"c, 10)
			bankCode = New String("0"c, 4)
		End If
	End Sub

End Class
