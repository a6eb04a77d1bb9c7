Imports System.IO
Imports System.Text.Json
Imports System.Text.Json.Serialization
Imports Ralrevio.BankTransfers
Imports Ralrevio.BankTransfers.XchangeObjects

''' <summary>
''' Example of part 002: reads a payment order from payment-order.json, lists the catalogue, writes
''' the order in each export format and as each PDF payment-order form into the output folder
''' (first argument, default ./output) and reads the camt.053 statement shipped beside it.
''' </summary>
Module Program

    Function Main(args As String()) As Integer
        Dim baseDir As String = AppContext.BaseDirectory
        Dim outputDir As String = Path.GetFullPath(If(args.Length > 0, args(0), "output"))
        Directory.CreateDirectory(outputDir)

        Dim options As New JsonSerializerOptions()
        options.Converters.Add(New JsonStringEnumConverter())
        Dim order As PaymentOrder = JsonSerializer.Deserialize(Of PaymentOrder)(File.ReadAllText(Path.Combine(baseDir, "payment-order.json")), options)
        Console.WriteLine($"Payment order {order.AccountNr}: {order.Items.Count} items, {order.Items.Sum(Function(i) i.Amount)} {order.CurrencyCode}")

        Console.WriteLine("Banks and export variants:")
        For Each bank In EBankingManager.GetBanks()
            Console.WriteLine($"  {bank.BankCode,-4} {bank.BankName}: " & String.Join(", ", bank.ExportVariants.Select(Function(v) $"{v.Name} [{v.ExportVariant}, .{v.FileExtension}]")))
        Next
        Console.WriteLine("PDF forms: " & String.Join(", ", EBankingManager.GetPdfExportVariants().Select(Function(v) $"{v.Name} [{v.ExportVariant}]")))

        Dim manager As New EBankingManager(eApplication.Omega, New ConsoleLogger())

        ' One file per export format; the post-office file must be named XXXXNNNN (code and number).
        For Each exportVariant In {eEbankingExportVariant.TatraBanka_SEPA, eEbankingExportVariant.SLSP_SKA,
                                   eEbankingExportVariant.PrimaBanka_ABO, eEbankingExportVariant.VUB_CDF}
            Console.WriteLine($"Export {exportVariant}: {manager.ExportToFile(order, exportVariant, outputDir)}")
        Next
        Console.WriteLine($"Export {eEbankingExportVariant.SlovenskaPosta_Poukazy}: " &
                          manager.ExportToFile(order, eEbankingExportVariant.SlovenskaPosta_Poukazy, outputDir, "HCDU0001.ppe"))

        ' One PDF payment-order form per variant, a page per ItemsPerPage items.
        For Each pdfVariant In EBankingManager.GetPdfExportVariants()
            Dim pdfPath As String = Path.Combine(outputDir, $"{pdfVariant.ExportVariant}.pdf")
            manager.ExportPdf(New List(Of PaymentOrder) From {order}, pdfVariant.ExportVariant, pdfPath)
            Console.WriteLine($"PDF form {pdfVariant.Name}: {pdfPath}")
        Next

        Console.WriteLine("Statements read from camt053-statement.xml:")
        For Each statement In manager.ImportStatements(Path.Combine(baseDir, "camt053-statement.xml"))
            Console.WriteLine($"  {statement.StatementID} {statement.IBAN} {statement.BIC}: {statement.Items.Count} entries")
            For Each entry In statement.Items
                Console.WriteLine($"    {entry.BookingDate:dd.MM.yyyy} {entry.MovementType,-6} {entry.TotalSum,10:0.00} {entry.Currency} {entry.PaymentType} " &
                                  $"VS={entry.VariableSymbol} KS={entry.ConstSymbol} {entry.PartnerName} {entry.PartnerIBAN} {entry.BeneficiaryData}{entry.AdditionalEntryInformation}")
            Next
        Next

        ' SLSP databanking against the bank stand-in (App.config points the server address at it).
        SlspDatabanking.Run(manager, order)
        Return 0
    End Function

    ''' <summary>
    ''' Writes the part's logged errors and events to the console.
    ''' </summary>
    Private Class ConsoleLogger
        Implements ILogger

        Public Sub LogException(ExceptionType As eException, exception As Exception, Optional Description As String = "") Implements ILogger.LogException
            Console.Error.WriteLine($"[{ExceptionType}] {exception.Message} {Description}")
        End Sub

        Public Sub LogEvents(EventDescription As String) Implements ILogger.LogEvents
            Console.WriteLine(EventDescription)
        End Sub

        Public Sub LogEvents(EventType As eEventType) Implements ILogger.LogEvents
            Console.WriteLine(EventType.ToString())
        End Sub
    End Class

End Module
