Imports Ralrevio.BankTransfers.XchangeObjects


''' <summary>
''' Fake logger, used when no logger is specified.
''' </summary>
Friend Class FakeLogger

	Implements ILogger

	''' <summary>
	''' All members do nothing, so logged exceptions and events are discarded. Callers still
	''' throw after logging.
	''' </summary>
	Public Sub LogException(ExceptionType As XchangeObjects.eException, exception As System.Exception, Optional Description As String = "") Implements XchangeObjects.ILogger.LogException
	End Sub

	Public Sub LogEvents(EventDescription As String) Implements XchangeObjects.ILogger.LogEvents
	End Sub

	Public Sub LogEvents(EventType As XchangeObjects.eEventType) Implements XchangeObjects.ILogger.LogEvents
	End Sub

End Class


''' <summary>
''' Fake progress, used when no progress is specified.
''' </summary>
Friend Class FakeProgressBar

	Implements IProgressBar

	''' <summary>
	''' All members do nothing, so callers can report progress without checking for a missing
	''' progress bar.
	''' </summary>
	Public Sub Close() Implements XchangeObjects.IProgressBar.Close
	End Sub

	Public Sub Initialize(ticksCount As Integer, Text As String) Implements XchangeObjects.IProgressBar.Initialize
	End Sub

	Public Sub Tick() Implements XchangeObjects.IProgressBar.Tick
	End Sub

End Class
