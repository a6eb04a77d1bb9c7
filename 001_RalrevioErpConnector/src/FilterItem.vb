Imports System.Xml.Serialization

''' <summary>
''' Represents filter item.
''' </summary>
<Serializable>
Public Class FilterItem

    ''' <summary>
    ''' Initialize new instance of class <see cref="FilterItem"/>.
    ''' </summary>
    ''' <param name="name">Name of filterItem.</param>
    ''' <param name="value">Value of filter item.</param>
    Public Sub New(ByVal name As String, ByVal value As String)
        ' Name and Value are read-only auto properties, so this constructor is the only place they
        ' are set. Neither argument is checked for Nothing.
        _Name = name
        _Value = value
    End Sub

    ''' <summary>
    ''' Gets name of filter item.
    ''' </summary>
    Public ReadOnly Property Name As String

    ''' <summary>
    ''' Gets value of filter item.
    ''' </summary>
    Public ReadOnly Property Value As String

End Class
