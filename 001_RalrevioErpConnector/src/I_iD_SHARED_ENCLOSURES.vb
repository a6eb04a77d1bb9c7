''' <summary>
''' Describes a file enclosure attached to its owner by ParentId, with an Integer default marker.
''' </summary>
Public Interface I_iD_SHARED_ENCLOSURES
    Inherits IOrmD

    Property Name() As String

    Property Description() As String

    Property Extension() As String

    Property Is_Default() As Integer

    Property ParentId() As Long
End Interface
