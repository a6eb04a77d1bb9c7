''' <summary>
''' Číslo zápisu s číslom druhu dokladu.
''' </summary>
<Serializable()>
Public Class DocumentNumber
    Inherits RecordNumber

    Public ReadOnly DocumentTypeId As Long

    Public Sub New(ByVal documentTypeId As Long, ByVal ns_Number As String, ByVal ns_Code As String, ByVal ns_Evid_Code As String)
        ' The base constructor runs first, so an empty ns_Number is rejected before
        ' documentTypeId is checked.
        MyBase.New(ns_Number, ns_Code, ns_Evid_Code)

        ' Zero and negative values are rejected.
        If documentTypeId <= 0 Then
            Throw New ArgumentException(String.Format("Parameter {0} musí byť zadaný.", NameOf(documentTypeId)))
        End If
        Me.DocumentTypeId = documentTypeId
    End Sub

    Public Sub New(ByVal documentTypeId As Long, ByVal ns_Number As String)
        Me.New(documentTypeId, ns_Number, String.Empty, String.Empty)
    End Sub

    ''' <summary>
    ''' String reprezentácia čísla dokladu. Vráti čísla v tvare documentType ns_evid_code-ns_code-ns_number
    ''' </summary>
    Public Overrides Function ToString() As String
        ' Type 5 with parts "A", "B", "7" gives "5 A-B-7".
        Return $"{DocumentTypeId} {MyBase.ToString}"
    End Function

End Class
