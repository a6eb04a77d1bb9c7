Namespace Ralrevio.Erp.Orm

    ''' <summary>
    ''' Base of the ERP's serializable data records: a store of the fields that were set, keyed by
    ''' the upper-cased column name. The table name only labels the call.
    ''' </summary>
    <Serializable>
    Public MustInherit Class BaseOrmD

        ''' <summary>
        ''' Values of the fields set so far, keyed by the upper-cased column name.
        ''' </summary>
        Protected paSetFields As New Dictionary(Of String, Object)

        ''' <summary>
        ''' Returns the stored value converted to T, or T's default when the field was never set.
        ''' </summary>
        Public Function GetFieldValue(Of T)(tableName As String, columnName As String) As T
            Dim value As Object = Nothing
            If Not paSetFields.TryGetValue(columnName.ToUpper, value) OrElse value Is Nothing OrElse value Is DBNull.Value Then
                Return Nothing
            End If
            If TypeOf value Is T Then Return DirectCast(value, T)

            Dim target As Type = If(Nullable.GetUnderlyingType(GetType(T)), GetType(T))
            If target.IsEnum Then
                If TypeOf value Is String Then Return DirectCast([Enum].Parse(target, DirectCast(value, String), True), T)
                Return DirectCast([Enum].ToObject(target, value), T)
            End If
            Return DirectCast(Convert.ChangeType(value, target, Globalization.CultureInfo.InvariantCulture), T)
        End Function

        ''' <summary>
        ''' Stores the value and marks the field as set. param, raiseDataChange and isFromUser are
        ''' the ERP's edit context; a plain record has nobody to notify.
        ''' </summary>
        Public Sub SetFieldValue(Of T)(value As T, tableName As String, columnName As String, param As Object, raiseDataChange As Boolean, isFromUser As Boolean)
            paSetFields(columnName.ToUpper) = value
        End Sub

    End Class

    ''' <summary>
    ''' Name of the database column behind a record's property.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field, AllowMultiple:=False, Inherited:=True)>
    Public NotInheritable Class OrmRealDBNameAttribute
        Inherits Attribute

        Public ReadOnly Property Name As String

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

End Namespace
