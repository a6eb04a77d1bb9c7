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

''' <summary>Keeps the exception types logged through the part's ILogger.</summary>
Friend Class RecordingLogger
    Implements ILogger

    Public ReadOnly Logged As New List(Of eException)

    Public Sub LogException(ExceptionType As eException, exception As Exception, Optional Description As String = "") Implements ILogger.LogException
        Logged.Add(ExceptionType)
    End Sub

    Public Sub LogEvents(EventDescription As String) Implements ILogger.LogEvents
    End Sub

    Public Sub LogEvents(EventType As eEventType) Implements ILogger.LogEvents
    End Sub
End Class
