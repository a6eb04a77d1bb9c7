Imports System.Globalization
Namespace Extensions
Public Module DecimalExtensions
    
    ''' <summary>
    ''' Truncates toward zero, so -3.7 gives -3. Values outside the Long range throw
    ''' OverflowException.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function GetIntegralPart(value As Decimal) As Long
        Return Math.Truncate(value)
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function GetDecimalPart(value As Decimal, decimalPlaces As Integer) As String
        ' The sign is dropped, so -12.34 gives the same digits as 12.34.
        value = Math.Abs(value)
        ' Truncates rather than rounds, and pads with zeros. With 2 places, 12.345 gives 34.5,
        ' which becomes "34", and 12.05 gives "05".
        Return GetIntegralPart((value - GetIntegralPart(value)) * 10 ^ decimalPlaces).ToString(New String("0", decimalPlaces))
    End Function

    ''' <summary>
    ''' Uses Slovak grouping and a decimal comma. The format rounds to decimalPlaces, and zero or
    ''' negative places give a whole number.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function FormatCurrency(value As Decimal, decimalPlaces As Integer) As String
        Dim format As String
        If (decimalPlaces > 0) Then
            format = "#,##0." & New String("0", decimalPlaces)
        Else
            format = "#,##0"
        End If
        Return value.ToString(format, CultureInfo.CreateSpecificCulture("sk-SK"))
    End Function

#Region "RoundEx"

    ''' <summary>
    ''' Druh zaokrúhľovania
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum eRoundType
        ''' <summary>Normálne komerčné zaokrúhľovanie</summary>
        Natural = 0
        ''' <summary>zaokrúhlenie nadol. (-123.5 -> -124)</summary>
        RoundDown = 1
        ''' <summary>zaokrúhlenie nahor. (-123.5 -> -123)</summary>
        RoundUp = 2
    End Enum

    ''' <summary>
    ''' Rozšírené zaokrúhľovanie na požadovaný počet desatinných miest.
    ''' </summary>
    ''' <param name="value">Hodnota v ktorej sa má vykonať zaokrúhlenie.</param>
    ''' <param name="decimals">Počet desatinných miest.</param>
    ''' <param name="roundType">Spôsob zaokrúhlenia. - liší sa v tom kam sa zaokrúhľuje -.5 hodnota.</param>
    ''' <returns>Zaokrúhlené číslo.</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function RoundEx(ByVal value As Decimal, ByVal decimals As Integer, roundType As eRoundType) As Decimal
        Dim result As Decimal
        Dim powerBase As Decimal 'základ umocňovania

        ' Zero or negative decimals give base 1, so Ceiling and Floor round to whole numbers.
        ' Math.Round below throws for decimals that are negative or above 28.
        If decimals > 0 Then
            powerBase = CDec(10 ^ decimals)
        Else
            powerBase = 1
        End If

        If (roundType = eRoundType.Natural) Then
            ' Halves go away from zero, so 2.345 gives 2.35 and -2.345 gives -2.35.
            result = Math.Round(value, decimals, MidpointRounding.AwayFromZero)
        ElseIf (roundType = eRoundType.RoundUp) Then
            ' Every fraction moves, not only halves. To 2 places, 1.231 gives 1.24; to 1 place,
            ' -123.45 gives -1234.5, then -1234, then -123.4.
            result = Math.Ceiling(value * powerBase) / powerBase
        ElseIf (roundType = eRoundType.RoundDown) Then
            result = Math.Floor(value * powerBase) / powerBase
        End If

        ' A roundType outside the three values leaves result at 0.
        Return result
    End Function

#End Region

    ''' <summary>
    ''' Premená string na Decimal.
    ''' </summary>
    ''' <param name="value">Hodnota, ktorá je string.</param>
    ''' <returns>Decimal hodnota zo vstupnej hodnoty.</returns>
    <Runtime.CompilerServices.Extension>
    Public Function ToDecimal(ByVal value As String) As Decimal
        Dim returnValue As Decimal = 0

        ' Invariant culture, so a comma is not read as a decimal point. Unparsable text or Nothing
        ' returns 0, which looks the same as a real zero.
        Decimal.TryParse(value, NumberStyles.Number, CultureInfo.InvariantCulture, returnValue)

        Return returnValue
    End Function

End Module
End Namespace
