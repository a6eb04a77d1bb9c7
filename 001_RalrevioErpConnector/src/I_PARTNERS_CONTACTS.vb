''' <summary>
''' Describes a partner contact person linked by ParentId, whose detail entries come as a read-only
''' list.
''' </summary>
Public Interface I_PARTNERS_CONTACTS
    Inherits IOrmD

    Property Forname() As String

    Property Surname() As String

    Property Is_Default() As Integer

    ReadOnly Property ContactsData As List(Of I_PARTNERS_CONTACTS_DATA)

    Property ParentId() As Long

    Property ContactId() As Long

End Interface
