''' <summary>
''' SQL identifiers for Enclosures unit.
''' </summary>
Public Class EnclosureSqlIdentifiers
    Private Shared _SharedEnclosures As String = "SHARED_ENCLOSURES"
    ''' <summary>
    ''' Same string as DocumentSqlIdentifiers.Enclosures, held separately.
    ''' </summary>
    Private Shared _Enclosures As String = "ENCLOSURES"

    ''' <summary>
    ''' Gets SharedEnclosures table identifier.
    ''' </summary>
    Public Shared ReadOnly Property SharedEnclosures As String
        Get
            Return _SharedEnclosures
        End Get
    End Property

    ''' <summary>
    ''' Gets Enclosures table identifier.
    ''' </summary>
    Public Shared ReadOnly Property Enclosures As String
        Get
            Return _Enclosures
        End Get
    End Property
End Class
