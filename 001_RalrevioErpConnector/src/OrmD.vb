' Gives child ORM records a two-part key and a name-based field API over BaseOrmD. IdRecord
' prefers the master id whenever it is nonzero. Field calls delegate to the base setter, getter
' and paSetFields map. Custom field names are also collected in their own set.
Imports System.Collections.Generic

''' <summary>
''' Base of secondary child orm record with complex key(IdRecord_Master  and externala identificator). <br/>    
''' </summary>
''' <remarks>for derivate</remarks>
<Serializable> _
Public MustInherit Class OrmD
    Inherits BaseOrmD
    Implements IOrmD

#Region "Members"
    ''' <summary>
    ''' Assigned only by the two-argument constructor; the parameterless one leaves both at 0, so
    ''' IdRecord is then 0.
    ''' </summary>
    Private recordId As Long
    Private recordIdMaster As Long

#End Region

    Public Sub New()
    End Sub
    Public Sub New(recordId As Long, recordIdMaster As Long)
        Me.recordId = recordId
        Me.recordIdMaster = recordIdMaster
    End Sub

#Region "Public Propeties"
    Public MustOverride ReadOnly Property GetDataTableName As String

    Private Sub IOrmD_SetFieldValue(fieldName As String, value As Object) Implements IOrmD.SetFieldValue
        MyBase.SetFieldValue(Of Object)(value, String.Empty, fieldName, Nothing, False, False)
    End Sub

    Private Function IOrmD_GetFieldValue(fieldName As String) As Object Implements IOrmD.GetFieldValue
        Return MyBase.GetFieldValue(Of Object)(String.Empty, fieldName)
    End Function

    Private Function IOrmD_IsFieldSet(fieldName As String) As Boolean Implements IOrmD.IsFieldSet
        ' The lookup uses the upper-cased name, so IsFieldSet("name") and IsFieldSet("NAME") give
        ' the same answer.
        Return paSetFields.ContainsKey(fieldName.ToUpper)
    End Function

    ''' <summary>
    ''' Remove field from list of set fields.
    ''' </summary>
    Public Sub UnsetField(fieldName As String) Implements IOrmD.UnsetField
        ' Removes the name only from paSetFields; it stays in CustomFields if it was added there.
        paSetFields.Remove(fieldName.ToUpper)
    End Sub

    Public Function PresetFieldList() As IEnumerable(Of String) Implements IOrmD.PresetFieldList
        Return paSetFields.Keys
    End Function


#Region "CustomFields"

    ''' <summary>
    ''' Keeps names exactly as passed and case-sensitively, unlike the upper-cased set-field lookup;
    ''' a repeated name is stored once.
    ''' </summary>
    Private paCustomFields As New HashSet(Of String)
    Private Sub IOrmD_SetCustomFieldValue(fieldName As String, value As Object) Implements IOrmD.SetCustomFieldValue
        IOrmD_SetFieldValue(fieldName, value)
        paCustomFields.Add(fieldName)
    End Sub

    Public ReadOnly Property CustomFields As IEnumerable(Of String) Implements IOrmD.CustomFields
        Get
            Return paCustomFields
        End Get
    End Property

#End Region
#Region "Key Property"

    Public ReadOnly Property IdRecord As Long Implements IOrmD.IdRecord
        Get
            Dim ret As Long
            ' Example: recordId 15 with master 7 gives 7, and with master 0 gives 15.
            If recordIdMaster <> 0 Then
                ret = recordIdMaster
            Else
                ret = recordId
            End If
            Return ret
        End Get
    End Property

    Public Function GetRecordId() As Long Implements IOrmD.GetRecordId
        Return recordId
    End Function

    Public Function GetRecordIdMaster() As Long Implements IOrmD.GetRecordIdMaster
        Return recordIdMaster
    End Function

#End Region

#End Region

End Class
