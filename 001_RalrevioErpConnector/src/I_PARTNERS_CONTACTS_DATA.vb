''' <summary>
''' Describes one typed detail entry belonging to a partner contact.
''' </summary>
Public Interface I_PARTNERS_CONTACTS_DATA
    Inherits IOrmD

    Property Id_Partners_Contacts() As Long

    Property Type() As Integer

    Property Data() As String

    Property Tel_Number() As String

End Interface
