''' <summary>
''' SQL identifiers for IA unit.
''' </summary>
Public Class IaSqlIdentifiers
    ''' <summary>
    ''' Property Ia maps to table IA_TREE, not IA.
    ''' </summary>
    Private Shared _Ia As String = "IA_TREE"

    ''' <summary>
    ''' Gets IA table identifier.
    ''' </summary>
    Public Shared ReadOnly Property Ia As String
        Get
            Return _Ia
        End Get
    End Property
End Class
