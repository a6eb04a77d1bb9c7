Imports System.Globalization

Namespace Extensions
''' <summary>
''' Module only ever accessed with Slovak date rules; see the static culture below.
''' </summary>
Public Module DateTimeExtensions

#Region "Constants"

    ''' <summary>
    ''' min. hodnota dátumu pri ktorej ešte možno porovnávať dátumy
    ''' </summary>
    Friend Const MIN_DATE As Date = #1/1/1901#

#End Region

#Region "Functions"

    ''' <summary>
    ''' Skúsi zistiť či je dátum v danej hodnote prázdny
    ''' </summary>
    ''' <param name="value">skúmaný dátum</param>
    ''' <returns>true ak je to prázdny dátum, false ak nie je prazný</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension> _
    Public Function IsEmpty(ByVal value As DateTime) As Boolean
        ' Any date before 1901 counts as empty, so an unassigned Date (1 Jan of year 1) returns
        ' True.
        Return value < MIN_DATE
    End Function

    ''' <summary>
    ''' Premení string na dátum
    ''' </summary>
    ''' <param name="value">text so vstupnou hodnotou</param>
    ''' <returns>dátum</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension>
    Public Function ToDateTime(value As String) As DateTime
        ' Static, so the Slovak culture is built once and reused, with the day read before the
        ' month. Date.Parse throws on Nothing or unreadable text.
        Static formatInfo As IFormatProvider = CultureInfo.CreateSpecificCulture("sk-SK")
        Return Date.Parse(value, formatInfo)
    End Function

#End Region

End Module
End Namespace
