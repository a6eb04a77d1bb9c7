''' <summary>
''' Represents an entity which implements IExternalIdentifier
''' </summary>
<Serializable()>
Public MustInherit Class OrmD_ExternaIdentifier
    Inherits OrmD
    Implements IExternalIdentifier

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal recordId As Int64, ByVal recordIdMaster As Int64)
        MyBase.New(recordId, recordIdMaster)
    End Sub

    ''' <summary>
    ''' Backing value for RecordExternalIdentificator; the getter reads only this field.
    ''' </summary>
    Private paRowIndex As String
    Public Property RecordExternalIdentificator() As String Implements IExternalIdentifier.RecordExternalIdentificator
        Get
            Return paRowIndex
        End Get
        Set(ByVal value As String)
            paRowIndex = value
            ' Also writes the value through IOrmD.SetFieldValue under the property's own name, so
            ' the base row receives it as well.
            CType(Me, IOrmD).SetFieldValue("RecordExternalIdentificator", value)
        End Set
    End Property
End Class
