Imports System.ComponentModel

Namespace Extensions
Public Module EnumExtensions

    ''' <summary>
    ''' Vracia atribút enum-u napr. <c> Dim attrib = eENums.Hodnota1.GetAttribute(Of Attribut)()</c>
    ''' </summary>
    ''' <typeparam name="TAttribute">Typ attribútu ktorý ma byť na enum-e definovaný.</typeparam>
    ''' <param name="value">Hodnota pre ktorú chceme vrátiť atribút.</param>
    ''' <returns>Znovu definovaný atribút.</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetAttribute(Of TAttribute)(value As [Enum]) As TAttribute

        ' GetName returns Nothing for a value with no named member, such as a combined flags
        ' value, and GetField then throws.
        Dim type As Type = value.[GetType]()
        Dim name As String = [Enum].GetName(type, value)
        ' Returns Nothing when the attribute is absent. SingleOrDefault throws if the field
        ' carries more than one attribute of that type.
        Return type.GetField(name).GetCustomAttributes(False).OfType(Of TAttribute)().SingleOrDefault

    End Function

    ''' <summary>
    ''' Vracia <see cref="DescriptionAttribute">Popis</see> enum-u.
    ''' </summary>
    ''' <param name="value">Hodnota popisu enum-u ktorú vraciame.</param>
    ''' <returns>Popis.</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetDescription(value As [Enum]) As String

        Dim type As Type = value.[GetType]()
        Dim name As String = [Enum].GetName(type, value)
        Dim atribute As DescriptionAttribute = type.GetField(name).GetCustomAttributes(False).OfType(Of DescriptionAttribute)().SingleOrDefault
        ' A member without a Description yields an empty string, never Nothing.
        Return If(atribute Is Nothing, String.Empty, atribute.Description)

    End Function

End Module
End Namespace
