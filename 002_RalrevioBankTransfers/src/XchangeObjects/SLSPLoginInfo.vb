' Holds login settings: client ID, verification type and value, and an exchange-rate flag.
Namespace XchangeObjects
Public Class SLSPLoginInfo
    Public Property ClientID As String
    Public Property VerificationType As eVerificationType
    Public Property VerificationValue As String
    Public Property IndividualExchangeRate As Boolean
End Class
End Namespace
