' Outcome holder: OK starts True; Text, ErrorID and XMLResult add detail.
Namespace SLSPDatabanking
Friend Class SLSPInternetResult
    Public Property OK As Boolean = True
    Public Property Text As String
    Public Property ErrorID As String

    Public XMLResult As result
End Class

End Namespace
