''' <summary>
''' Číslo zapisu
''' </summary>
<Serializable()>
Public Class RecordNumber
    ''' <summary>
    ''' Evidenčné číslo
    ''' </summary>
    Public ReadOnly Ns_Evid_Code As String

    ''' <summary>
    ''' Číslo radu dokladu (konkrétna číselná rada, nie typ dokladu)
    ''' </summary>
    Public ReadOnly Ns_Code As String

    ''' <summary>
    ''' Číslo dokladu
    ''' </summary>
    ''' <remarks>Musí byť zadané</remarks>
    Public ReadOnly Ns_Number As String

    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    ''' <param name="ns_Number">Číslo dokladu</param>
    ''' <param name="ns_Code">Číslo radu dokladu (konkrétna číselná rada, nie typ dokladu)</param>
    ''' <param name="ns_Evid_Code">Evidenčné číslo</param>
    Public Sub New(ByVal ns_Number As String, ByVal ns_Code As String, ByVal ns_Evid_Code As String)
        ' Nothing and empty are rejected, but whitespace is accepted.
        If String.IsNullOrEmpty(ns_Number) Then
            Throw New ArgumentException(String.Format("Parameter {0} musí byť zadaný.", NameOf(ns_Number)))
        End If

        Me.Ns_Number = ns_Number
        ' Ns_Code and Ns_Evid_Code may be empty or Nothing.
        Me.Ns_Code = ns_Code
        Me.Ns_Evid_Code = ns_Evid_Code
    End Sub

    ''' <summary>
    ''' Konštruktor
    ''' </summary>
    ''' <param name="ns_Number">Číslo dokladu</param>
    Public Sub New(ByVal ns_Number As String)
        Me.New(ns_Number, String.Empty, String.Empty)
    End Sub

    ''' <summary>
    ''' String reprezentácia čísla dokladu. Vráti čísla v tvare ns_evid_code-ns_code-ns_number.
    ''' Vynechané (empty) "zložky" čísla tvaru pri výpise neuvedie.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim separator = "-"

        ' Empty or Nothing parts are skipped along with their separators. Evid "", code "B"
        ' and number "7" give "B-7".
        Return String.Join(separator, {Ns_Evid_Code, Ns_Code, Ns_Number}.Where(Function(i) Not String.IsNullOrEmpty(i)))
    End Function

End Class
