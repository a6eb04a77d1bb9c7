''' <summary>
''' Interface of secondary child orm entity.<br />
'''  Secondary entity is defined by IdRecord_Master (FK to primary table) and ExternalIdentifier<br />
'''  IdRecord(in secondary table)is then IdRecord_Master or null.
''' </summary>
Public Interface IOrmD

    ''' <summary>
    ''' Sets a field by name with an untyped value.
    ''' </summary>
    Sub SetFieldValue(fieldName As String, value As Object)

    Function GetFieldValue(fieldName As String) As Object

    ''' <summary>
    ''' In OrmD the name is matched regardless of case.
    ''' </summary>
    Function IsFieldSet(fieldName As String) As Boolean

    ''' <summary>
    ''' Remove field from list of set fields.
    ''' </summary>
    Sub UnsetField(fieldName As String)

    ''' <summary>
    ''' Return list of preseted fields.
    ''' </summary>
    Function PresetFieldList() As IEnumerable(Of String)


    ''' <summary>
    ''' Returns the master id when it is nonzero, otherwise the record's own id.
    ''' </summary>
    ReadOnly Property IdRecord As Int64

    Function GetRecordId() As Int64

    Function GetRecordIdMaster() As Int64

    ReadOnly Property CustomFields() As IEnumerable(Of String)

    ''' <summary>
    ''' Sets the field and also adds its name to CustomFields.
    ''' </summary>
    Sub SetCustomFieldValue(fieldName As String, value As Object)

End Interface
