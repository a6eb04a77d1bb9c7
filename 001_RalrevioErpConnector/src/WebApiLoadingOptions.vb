''' <summary>
''' Podmienky načítania dát cez WebApi
''' </summary>
<Serializable()>
Public Class WebApiLoadingOptions
    ''' <summary>
    ''' Wildcard table key. An entry equal to it, ignoring case, lets CanLoadTable accept every
    ''' table, and PartnerLoadingOptions expands it to all partner subtables.
    ''' </summary>
    Public Const AllTables As String = "ALL"

    Public ReadOnly Property Tables As IEnumerable(Of String)

    Public Property Filters As IEnumerable(Of FilterItem)

    Public Property Fields As IDictionary(Of eAllowedFieldTableKeys, IEnumerable(Of String))

    Public Property ReturnHtmlFormat As Boolean = False

    Public Sub New(tables As IEnumerable(Of String))
        Me._Tables = tables
    End Sub

    ''' <summary>
    ''' Leaves Tables as Nothing, so CanLoadTable returns False for every table.
    ''' </summary>
    Public Sub New(filters As IEnumerable(Of FilterItem))
        Me.Filters = filters
    End Sub

    Public Sub New(tables As IEnumerable(Of String),
                   filters As IEnumerable(Of FilterItem),
                   fields As IDictionary(Of eAllowedFieldTableKeys, IEnumerable(Of String)),
                   returnHtmlFormat As Boolean)
        Me.New(tables, filters, fields)
        Me.ReturnHtmlFormat = returnHtmlFormat
    End Sub

    Public Sub New(tables As IEnumerable(Of String),
                   filters As IEnumerable(Of FilterItem),
                   fields As IDictionary(Of eAllowedFieldTableKeys, IEnumerable(Of String)))
        Me._Tables = tables
        Me.Filters = filters
        Me.Fields = fields
    End Sub

    ''' <summary>
    ''' True when Tables holds the wildcard or the given name, ignoring case. For example, {"all"}
    ''' accepts "EAN", {"EAN"} rejects "CODES", and Nothing accepts nothing.
    ''' </summary>
    Public Function CanLoadTable(ByVal table As String) As Boolean
        Return (Tables IsNot Nothing AndAlso Tables.Any(Function(t) t.Equals(AllTables, StringComparison.CurrentCultureIgnoreCase) OrElse t.Equals(table, StringComparison.CurrentCultureIgnoreCase)))
    End Function

End Class
