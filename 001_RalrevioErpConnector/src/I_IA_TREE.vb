''' <summary>
''' Tree node record with IOrmD field tracking: Id_Parent, Tree_Parents and Tree_Level place it in a
''' hierarchy grouped by [Variant].
''' </summary>
Public Interface I_IA_TREE
    Inherits IOrmD

    Property [Variant] As Integer
    Property Id_Parent As Int64
    Property Tree_Parents As String
    Property Tree_Level As Integer
    Property Name As String
    Property Is_Breakdown As Integer
    Property Code As String
    Property Ns_Code As String
    Property Ns_Evid_Code As String
    Property Ns_Number As String
    Property Ordinal As Integer

End Interface
