Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Text

Namespace Extensions
''' <summary>
''' Text helpers of the exporters and PDF fillers. Nothing is read as an empty string.
''' </summary>
Public Module StringExtensions

    ''' <summary>
    ''' Punctuation allowed besides letters, digits and spaces (the SEPA character set).
    ''' </summary>
    Private Const ALLOWED_CHARS As String = "/-?:().,'+ "

    ''' <summary>
    ''' The first length characters, or the whole text when it is shorter.
    ''' </summary>
    <Extension>
    Public Function Left(value As String, length As Integer) As String
        If value Is Nothing Then Return String.Empty
        Return If(value.Length <= length, value, value.Substring(0, Math.Max(0, length)))
    End Function

    ''' <summary>
    ''' Removes accents, so "Žilina" gives "Zilina".
    ''' </summary>
    <Extension>
    Public Function RemoveDiacritics(value As String) As String
        If String.IsNullOrEmpty(value) Then Return String.Empty
        Dim result As New StringBuilder(value.Length)
        For Each c As Char In value.Normalize(NormalizationForm.FormD)
            If CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark Then result.Append(c)
        Next
        Return result.ToString().Normalize(NormalizationForm.FormC)
    End Function

    <Extension>
    Public Function RemoveWhiteSpaces(value As String) As String
        If value Is Nothing Then Return String.Empty
        Return New String(value.Where(Function(c) Not Char.IsWhiteSpace(c)).ToArray())
    End Function

    ''' <summary>
    ''' Cuts or pads the text to exactly Math.Abs(length) characters. A positive length pads on the
    ''' right, a negative one on the left, e.g. "12".TrimToFixedLength(-5, "0"c) gives "00012".
    ''' </summary>
    <Extension>
    Public Function TrimToFixedLength(value As String, length As Integer, Optional padChar As Char = " "c) As String
        Dim width As Integer = Math.Abs(length)
        Dim text As String = value.Left(width)
        Return If(length < 0, text.PadLeft(width, padChar), text.PadRight(width, padChar))
    End Function

    ''' <summary>
    ''' Upper case in groups of four, e.g. "SK3112000000198742637541" gives
    ''' "SK31 1200 0000 1987 4263 7541".
    ''' </summary>
    <Extension>
    Public Function FormatAsIBAN(value As String) As String
        Dim text As String = value.RemoveWhiteSpaces().ToUpperInvariant()
        Dim result As New StringBuilder
        For i As Integer = 0 To text.Length - 1
            If i > 0 AndAlso i Mod 4 = 0 Then result.Append(" "c)
            result.Append(text(i))
        Next
        Return result.ToString()
    End Function

    ''' <summary>
    ''' A payment symbol padded on the left to length, e.g. "308" with 4 and "0" gives "0308". An
    ''' empty symbol stays empty.
    ''' </summary>
    <Extension>
    Public Function FormatAsSymbol(value As String, length As Integer, padChar As Char) As String
        Dim text As String = value.RemoveWhiteSpaces()
        If text.Length = 0 Then Return String.Empty
        Return text.TrimToFixedLength(-length, padChar)
    End Function

    ''' <summary>
    ''' Each line break (CR LF, CR or LF) becomes the replacement character.
    ''' </summary>
    <Extension>
    Public Function RemoveNewLine(value As String, replacement As Char) As String
        If value Is Nothing Then Return String.Empty
        Return value.Replace(vbCrLf, replacement).Replace(vbCr, replacement).Replace(vbLf, replacement)
    End Function

    ''' <summary>
    ''' Characters outside letters, digits and the SEPA punctuation are replaced by the given
    ''' character, or dropped when it is Nothing.
    ''' </summary>
    <Extension>
    Public Function RemoveForbidenChars(value As String, replacement As Char?) As String
        If value Is Nothing Then Return String.Empty
        Dim result As New StringBuilder(value.Length)
        For Each c As Char In value
            If Char.IsLetterOrDigit(c) OrElse ALLOWED_CHARS.Contains(c) Then
                result.Append(c)
            ElseIf replacement.HasValue Then
                result.Append(replacement.Value)
            End If
        Next
        Return result.ToString()
    End Function

    ''' <summary>
    ''' Drops every character that occurs in chars.
    ''' </summary>
    <Extension>
    Public Function RemoveTheseChars(value As String, chars As String) As String
        If value Is Nothing Then Return String.Empty
        If String.IsNullOrEmpty(chars) Then Return value
        Return New String(value.Where(Function(c) Not chars.Contains(c)).ToArray())
    End Function

    ''' <summary>
    ''' Joins the values that are not empty with the separator, e.g. " " with "Main", "" and "5"
    ''' gives "Main 5".
    ''' </summary>
    <Extension>
    Public Function MergeNotEmptyStrings(separator As String, ParamArray values() As String) As String
        Return String.Join(separator, values.Where(Function(v) Not String.IsNullOrEmpty(v)))
    End Function

End Module
End Namespace
