Imports System.IO
Imports Ralrevio.BankTransfers.XchangeObjects
Imports Xunit

''' <summary>
''' The catalogue from the enum attributes and the camt.053 import.
''' </summary>
Public Class CatalogueAndImportTests

    <Fact>
    Public Sub Catalogue_ListsBanksWithTheirVariantsAndThePdfForms()
        Dim banks = EBankingManager.GetBanks()
        ' Both totals, 18 banks here and 26 export variants below, change whenever a bank or a
        ' variant is added to the catalogue or removed from it, so the two numbers must be updated
        ' together.
        Assert.Equal(18, banks.Count)
        Dim slsp = banks.Single(Function(b) b.BankType = eEbankingBankType.SLSP)
        Assert.Equal(("Slovenská sporiteľňa", "0900"), (slsp.BankName, slsp.BankCode))
        ' Each variant is formatted as ExportVariant/Name/FileExtension and compared in catalogue
        ' order. The databanking variant has an empty extension, which gives the trailing slash.
        Assert.Equal({"SLSP_SEPA/SEPA XML/xml", "SLSP_DATABANKING/Databanking/", "SLSP_SKA/Zahraničný (MultiCash)/ska"},
                     slsp.ExportVariants.Select(Function(v) $"{v.ExportVariant}/{v.Name}/{v.FileExtension}"))
        Dim posta = banks.Single(Function(b) b.BankType = eEbankingBankType.SlovenskaPosta)
        ' A bank without a code gives an empty string. Nothing would fail this assertion.
        Assert.Equal("", posta.BankCode)
        Assert.Equal("ppe", posta.ExportVariants.Single().FileExtension)
        Assert.Equal(26, banks.Sum(Function(b) b.ExportVariants.Count))

        Dim forms = EBankingManager.GetPdfExportVariants()
        ' The PDF forms are a separate list of 12. Like the post, the foreign-payment form
        ' ZahranicnyPP has an empty bank code.
        Assert.Equal(12, forms.Count)
        Assert.Contains(forms, Function(f) f.ExportVariant = ePdfExportVariant.CSOB AndAlso f.Name = "ČSOB" AndAlso f.BankCode = "7500")
        Assert.Contains(forms, Function(f) f.ExportVariant = ePdfExportVariant.ZahranicnyPP AndAlso f.BankCode = "")
    End Sub

    <Fact>
    Public Sub Camt053_ReadsStatementsAndEntries()
        ' The statement is read from the test output directory, so the build has to copy
        ' camt053-statement.xml there.
        Dim statements = NewManager().ImportStatements(Path.Combine(AppContext.BaseDirectory, "camt053-statement.xml"))
        Dim statement = Assert.Single(statements)
        ' ElectronicSequenceNumber is compared as the Decimal 240, not as text.
        Assert.Equal(("2026-240", "SK3111000000002612345678", "TATRSKBX", 240D), (statement.StatementID, statement.IBAN, statement.BIC, statement.ElectronicSequenceNumber))
        Assert.Equal(3, statement.Items.Count)

        Dim credit = statement.Items(0)
        Assert.Equal((eBSMovementType.Credit, eBSPaymentTypes.IncomingInvoicePayment, 320D, "EUR"), (credit.MovementType, credit.PaymentType, credit.TotalSum, credit.Currency))
        ' An absent specific symbol comes back as an empty string.
        Assert.Equal(("20260045", "", "308"), (credit.VariableSymbol, credit.SpecificSymbol, credit.ConstSymbol))
        Assert.Equal(("Penzión Pod Skalou", "SK4402000000000012345678", "SUBASKBX"), (credit.PartnerName, credit.PartnerIBAN, credit.PartnerBIC))
        Assert.Equal(("Úhrada faktúry 20260045", New Date(2026, 12, 14)), (credit.BeneficiaryData, credit.PaymentDate))

        ' A debit takes the creditor as partner, and the instructed amount as foreign currency.
        Dim debit = statement.Items(1)
        Assert.Equal((eBSMovementType.Debit, "Bergbau Werkzeuge GmbH", "COBADEFFXXX"), (debit.MovementType, debit.PartnerName, debit.PartnerBIC))
        ' The foreign-currency side is checked as 1333.15 USD at the rate 1.0751, together with
        ' the instruction id HORSKA/0002.
        Assert.Equal(("USD", 1333.15D, 1.0751D, "HORSKA/0002"), (debit.CurrencyFC, debit.TotalSumFC, debit.ExchangeRate, debit.InstructionIdentification))

        ' An entry without details keeps its basic data.
        Dim fee = statement.Items(2)
        ' A missing partner name is also an empty string here.
        Assert.Equal((eBSPaymentTypes.BankFee, 2.5D, "Poplatok za vedenie účtu", ""), (fee.PaymentType, fee.TotalSum, fee.AdditionalEntryInformation, fee.PartnerName))
    End Sub

    <Fact>
    Public Sub Camt053_BadOrMissingFileIsReported()
        Dim bad = Path.Combine(NewOutputDir(), "bad.xml")
        ' The amount "abc" is not a number, so reading the statement must fail with
        ' ImportException, and the underlying error must be kept as InnerException.
        File.WriteAllText(bad, "<Document xmlns=""urn:iso:std:iso:20022:tech:xsd:camt.053.001.02""><BkToCstmrStmt><Stmt><Ntry><Amt Ccy=""EUR"">abc</Amt></Ntry></Stmt></BkToCstmrStmt></Document>")
        Dim ex = Assert.Throws(Of ImportException)(Function() NewManager().ImportStatements(bad))
        Assert.NotNull(ex.InnerException)
        ' A missing file is reported as FileNameException, a different type from the one for a
        ' file that cannot be read.
        Assert.Throws(Of FileNameException)(Function() NewManager().ImportStatements(Path.Combine(NewOutputDir(), "missing.xml")))
    End Sub

End Class
