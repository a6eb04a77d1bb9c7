' Reads a bank statement XML file into BankStatement objects. DeserializeXMLFile checks the path,
' deserializes the whole file into the Document type with XmlSerializer, and passes it to
' CreateBankStatements. That method builds one BankStatement per statement and one
' BankStatementItem per entry. Each item is filled by a chain of Parse helpers that all write into
' the same BankStatementItem. ParseBasicEntryInfo must run first because the partner helpers
' branch on the MovementType it sets. Optional XML parts are checked for Nothing, so a missing
' node leaves the matching property at its default.
Imports System.IO
Imports System.Xml.Serialization
Imports Ralrevio.BankTransfers.Import.BaseSEPA
Imports Ralrevio.BankTransfers.XchangeObjects
Imports Ralrevio.BankTransfers.Extensions


Namespace Import
Public Class ImporterXML


    ''' <summary>
    ''' The path checks throw FileNameException before the Try, so they are not wrapped. Any failure
    ''' while opening, deserializing or mapping becomes an ImportException that carries the original
    ''' as its inner exception, and the reader is disposed in Finally on both the success and the
    ''' failure path.
    ''' </summary>
    Public Function DeserializeXMLFile(ByVal path As String) As List(Of BankStatement)
        If String.IsNullOrEmpty(path) Then Throw New FileNameException("Nie je zvolený importný súbor.")
        If Not File.Exists(path) Then Throw New FileNameException("Importný súbor neexistuje.")

        Dim rdr As StreamReader = Nothing
        Try
            rdr = New StreamReader(path)
            Dim xSerDocument As New XmlSerializer(GetType(Document))
            Dim xmlBS As Document = CType(xSerDocument.Deserialize(rdr), Document)
            Return CreateBankStatements(xmlBS)
        Catch ex As Exception
            Throw New ImportException("Nepodarilo sa načítať importný súbor.", ex)
        Finally
            If rdr IsNot Nothing Then rdr.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Produces one BankStatement per Stmt element, in file order. It runs inside
    ''' DeserializeXMLFile's Try, so any exception raised while mapping reaches the caller as
    ''' ImportException.
    ''' </summary>
    Private Function CreateBankStatements(ByVal xmlBS As Document) As List(Of BankStatement)
        Dim result As New List(Of BankStatement)

        For Each oStatement As AccountStatement2 In xmlBS.BkToCstmrStmt.Stmt
            result.Add(CreateBankStatement(oStatement))
        Next

        Return result
    End Function

    Private Function CreateBankStatement(ByVal statement As AccountStatement2) As BankStatement
        Dim bankStmt As New BankStatement
        bankStmt.StatementID = statement.Id
        bankStmt.ElectronicSequenceNumber = statement.ElctrncSeqNb
        bankStmt.IBAN = statement.Acct.Id.Item.ToString
        ' BIC is optional: if the servicer, its institution id or the BIC itself is missing,
        ' BankStatement.BIC keeps its default value.
        If (Not statement.Acct.Svcr Is Nothing _
            AndAlso Not statement.Acct.Svcr.FinInstnId Is Nothing _
            AndAlso Not statement.Acct.Svcr.FinInstnId.BIC Is Nothing) Then
            bankStmt.BIC = statement.Acct.Svcr.FinInstnId.BIC
        End If

        ' The list is presized to the entry count, and items keep the order of Ntry.
        bankStmt.Items = New List(Of BankStatementItem)(statement.Ntry.Count)
        For Each itm As ReportEntry2 In statement.Ntry
            bankStmt.Items.Add(CreateBankStatementItem(itm))
        Next

        Return bankStmt

    End Function

    Private Function CreateBankStatementItem(ByVal item As ReportEntry2) As BankStatementItem
        Dim bsi As New BankStatementItem

        ' Basic entry data is always set. Amount details, partner, references and remittance text
        ' come only from the first transaction of the first detail block, so any other
        ' transactions in a batched entry are ignored. An entry without details gets basic data
        ' only. ParseBasicEntryInfo must precede ParsePartnerInfo, which reads MovementType.
        ParseBasicEntryInfo(bsi, item)

        'ak sú podrobnosti vyplnené
        If item.NtryDtls.Count > 0 AndAlso item.NtryDtls(0).TxDtls.Count > 0 Then
            'ak je iba jedno plnenie
            Dim transactionDetails As EntryTransaction2 = item.NtryDtls(0).TxDtls(0)

            ParseAmountAndCurrencyExrate(bsi, transactionDetails)
            ParsePartnerInfo(bsi, transactionDetails)
            ParseTransactionReferences(bsi, transactionDetails)

            ParseBeneficiaryData(bsi, transactionDetails)

        End If
        Return bsi
    End Function

    Private Sub ParseBasicEntryInfo(ByVal bsi As BankStatementItem, ByVal item As ReportEntry2)

        ' A flag other than CRDT or DBIT leaves MovementType unchanged, and the partner helpers
        ' then write nothing.
        Select Case item.CdtDbtInd
            Case CreditDebitCode.CRDT
                bsi.MovementType = eBSMovementType.Credit

            Case CreditDebitCode.DBIT
                bsi.MovementType = eBSMovementType.Debit

        End Select

        bsi.PaymentType = ParsePaymentType(item.BkTxCd)

        bsi.TotalSum = item.Amt.Value
        bsi.Currency = item.Amt.Ccy

        If item.BookgDt IsNot Nothing Then bsi.BookingDate = item.BookgDt.Item
        If item.ValDt IsNot Nothing Then bsi.ValueDate = item.ValDt.Item
        ' Comparing with Nothing tests for the default Date, so PaymentDate prefers the booking
        ' date and falls back to the value date. For example, with no BookgDt and a ValDt of D,
        ' PaymentDate is D. If both are absent, PaymentDate stays at the default.
        bsi.PaymentDate = If(bsi.BookingDate <> Nothing, bsi.BookingDate, bsi.ValueDate)
        If (item.AddtlNtryInf IsNot Nothing) Then bsi.AdditionalEntryInformation = item.AddtlNtryInf

    End Sub


    ''' <summary>
    ''' Returns None when the proprietary code chain is incomplete or when the prefix taken with
    ''' Left(8) matches none of the listed codes. Several codes can map to the same category.
    ''' </summary>
    Private Function ParsePaymentType(ByVal BkTxCd As BankTransactionCodeStructure4) As eBSPaymentTypes
        If BkTxCd Is Nothing OrElse BkTxCd.Prtry Is Nothing OrElse BkTxCd.Prtry.Cd Is Nothing Then
            Return eBSPaymentTypes.None
        End If

        Select Case BkTxCd.Prtry.Cd.Left(8)
            Case "10000401", "10000402"
                Return eBSPaymentTypes.IncomingInvoicePayment
            Case "10000403"
                Return eBSPaymentTypes.SendInvoicePayment
            Case "30000201"
                Return eBSPaymentTypes.CardPayment
            Case "40000605", "40000606"
                Return eBSPaymentTypes.BankFee
            Case "90000201"
                Return eBSPaymentTypes.CreditInterest

            Case Else
                Return eBSPaymentTypes.None
        End Select
    End Function

    ''' <summary>
    ''' ExchangeRate comes from the counter-value amount, while CurrencyFC and TotalSumFC come from
    ''' the instructed amount. Each is set independently, so an item may carry one without the
    ''' other.
    ''' </summary>
    Private Sub ParseAmountAndCurrencyExrate(ByVal bsi As BankStatementItem, ByVal transactionDetails As EntryTransaction2)

        If transactionDetails.AmtDtls Is Nothing Then Exit Sub

        With transactionDetails.AmtDtls
            If (.CntrValAmt IsNot Nothing) AndAlso (Not .CntrValAmt.CcyXchg Is Nothing) Then
                bsi.ExchangeRate = .CntrValAmt.CcyXchg.XchgRate
            End If

            If (Not .InstdAmt Is Nothing) AndAlso (Not .InstdAmt.Amt Is Nothing) Then
                bsi.CurrencyFC = .InstdAmt.Amt.Ccy
                bsi.TotalSumFC = .InstdAmt.Amt.Value
            End If

        End With
    End Sub

    ''' <summary>
    ''' The partner is the counterparty. On a credit the money came from the debtor, and on a debit
    ''' it went to the creditor, so MovementType selects which side's name, account and agent BIC
    ''' are read.
    ''' </summary>
    Private Sub ParsePartnerInfo(ByVal bsi As BankStatementItem, ByVal transactionDetails As EntryTransaction2)
        If transactionDetails.RltdPties IsNot Nothing Then
            'partner
            Select Case bsi.MovementType
                Case eBSMovementType.Credit
                    ParsePartnerName(bsi, transactionDetails.RltdPties.Dbtr, transactionDetails.RltdPties.DbtrAcct)
                    ParsePartnerIBANOtherIdentification(bsi, transactionDetails.RltdPties.DbtrAcct)

                Case eBSMovementType.Debit
                    ParsePartnerName(bsi, transactionDetails.RltdPties.Cdtr, transactionDetails.RltdPties.CdtrAcct)
                    ParsePartnerIBANOtherIdentification(bsi, transactionDetails.RltdPties.CdtrAcct)

            End Select
        End If

        If transactionDetails.RltdAgts IsNot Nothing Then
            'partner BIC
            Select Case bsi.MovementType
                Case eBSMovementType.Credit
                    ParsePartnerBIC(bsi, transactionDetails.RltdAgts.DbtrAgt)

                Case eBSMovementType.Debit
                    ParsePartnerBIC(bsi, transactionDetails.RltdAgts.CdtrAgt)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' The account identification is either an IBAN string, stored as PartnerIBAN, or a generic
    ''' identification, whose Id goes to OtherIdentification. Any other item type is ignored.
    ''' </summary>
    Private Sub ParsePartnerIBANOtherIdentification(ByVal bsi As BankStatementItem, ByVal cashAccount As CashAccount16)
        If cashAccount Is Nothing OrElse cashAccount.Id Is Nothing OrElse cashAccount.Id.Item Is Nothing Then Exit Sub

        With cashAccount
            If TypeOf .Id.Item Is String Then
                bsi.PartnerIBAN = .Id.Item.ToString
            ElseIf TypeOf .Id.Item Is GenericAccountIdentification1 Then
                bsi.OtherIdentification = CType(.Id.Item, GenericAccountIdentification1).Id
            End If
        End With
    End Sub

    ''' <summary>
    ''' The account name takes priority over the party name. The chosen name is trimmed, and empty
    ''' names are skipped.
    ''' </summary>
    Private Sub ParsePartnerName(ByVal bsi As BankStatementItem, ByVal partyIdentification As PartyIdentification32, ByVal cashAccount As CashAccount16)
        If cashAccount IsNot Nothing AndAlso Not String.IsNullOrEmpty(cashAccount.Nm) Then
            bsi.PartnerName = cashAccount.Nm.Trim
        ElseIf (partyIdentification IsNot Nothing) AndAlso Not String.IsNullOrEmpty(partyIdentification.Nm) Then
            bsi.PartnerName = partyIdentification.Nm.Trim
        End If
    End Sub

    Private Sub ParsePartnerBIC(ByVal bsi As BankStatementItem, ByVal BranchAndFinancialInstitutionIdentification As BranchAndFinancialInstitutionIdentification4)

        If BranchAndFinancialInstitutionIdentification IsNot Nothing AndAlso BranchAndFinancialInstitutionIdentification.FinInstnId IsNot Nothing AndAlso BranchAndFinancialInstitutionIdentification.FinInstnId.BIC IsNot Nothing Then
            bsi.PartnerBIC = BranchAndFinancialInstitutionIdentification.FinInstnId.BIC
        End If

    End Sub

    Private Sub ParseTransactionReferences(ByVal bsi As BankStatementItem, ByVal transactionDetails As EntryTransaction2)

        If transactionDetails.Refs Is Nothing Then Exit Sub

        With transactionDetails.Refs
            If .EndToEndId IsNot Nothing Then
                ' Each segment of EndToEndId split on '/' that starts with VS, KS or SS sets the
                ' variable, constant or specific symbol. The prefix is removed, leading zeros are
                ' trimmed and the result is upper-cased. For example, '/VS0012345/SS00099/KS0308'
                ' gives VariableSymbol 12345, SpecificSymbol 99 and ConstSymbol 308, while the
                ' empty first segment matches nothing. A later segment with the same prefix
                ' overwrites an earlier one.
                Dim EndToEnds() = .EndToEndId.Split("/"c)
                For Each item As String In EndToEnds
                    If item.StartsWith("VS") Then
                        bsi.VariableSymbol = item.Replace("VS", "").TrimStart("0"c).ToUpper
                    ElseIf item.StartsWith("KS") Then
                        bsi.ConstSymbol = item.Replace("KS", "").TrimStart("0"c).ToUpper
                    ElseIf item.StartsWith("SS") Then
                        bsi.SpecificSymbol = item.Replace("SS", "").TrimStart("0"c).ToUpper
                    End If
                Next
                ' The unsplit EndToEndId is kept as PayerReference whether or not any symbol was
                ' found.
                bsi.PayerReference = .EndToEndId
            End If

            If .ChqNb IsNot Nothing Then bsi.ChequeNumber = .ChqNb
            If .InstrId IsNot Nothing Then bsi.InstructionIdentification = .InstrId
        End With

    End Sub

    ''' <summary>
    ''' Only the first unstructured remittance line is used, trimmed. If that line is missing or
    ''' empty, BeneficiaryData stays unset.
    ''' </summary>
    Private Sub ParseBeneficiaryData(ByVal bsi As BankStatementItem, ByVal transactionDetails As EntryTransaction2)
        With transactionDetails
            'Meno prijemcu bereme z tagu "Ustrd" z časti 142.40 Remittance Information

            If .RmtInf IsNot Nothing AndAlso .RmtInf.Ustrd IsNot Nothing AndAlso .RmtInf.Ustrd.Count() > 0 AndAlso Not String.IsNullOrEmpty(.RmtInf.Ustrd(0)) Then
                bsi.BeneficiaryData = .RmtInf.Ustrd(0).Trim
            End If
        End With
    End Sub

End Class
End Namespace
