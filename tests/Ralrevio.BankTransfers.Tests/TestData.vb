Imports System.IO
Imports System.Text.Json
Imports System.Text.Json.Serialization
Imports Ralrevio.BankTransfers.XchangeObjects

''' <summary>
''' The example's payment order (three items: domestic, foreign with a day offset, domestic) and a
''' fresh output folder per test.
''' </summary>
Friend Module TestData

    Friend Function LoadOrder() As PaymentOrder
        Dim options As New JsonSerializerOptions()
        options.Converters.Add(New JsonStringEnumConverter())
        Return JsonSerializer.Deserialize(Of PaymentOrder)(File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "payment-order.json")), options)
    End Function

    Friend Function NewOutputDir() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "bt-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Friend Function NewManager() As EBankingManager
        Return New EBankingManager(eApplication.Omega)
    End Function

End Module
