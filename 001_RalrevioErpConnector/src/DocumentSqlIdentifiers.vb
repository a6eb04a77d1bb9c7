''' <summary>
''' SQL identifiers for Documents unit.
''' </summary>
Public Class DocumentSqlIdentifiers
    ''' <summary>
    ''' These fields are read only through the properties below; nothing in this class writes them.
    ''' DocumetTypes is spelled this way in the public property name as well.
    ''' </summary>
    Private Shared _DocumetTypes As String = "DOCUMENT_TYPES"
    Private Shared _Documents As String = "DOCUMENTS"
    Private Shared _DocumentsPartnerData As String = "DOCUMENT_PARTNER_DATA"
    Private Shared _DocumentsCustomColumns As String = "DOCUMENT_CUSTOM_COLUMNS"
    Private Shared _DocumentsIa As String = "DOCUMENT_IA"
    Private Shared _DocumentsContact As String = "DOCUMENT_CONTACT"
    ''' <summary>
    ''' Same string as DocumentLoadingOptions.DocItems. The two are separate fields, so a change to
    ''' one does not reach the other.
    ''' </summary>
    Private Shared _DocItems As String = "DOCITEMS"
    Private Shared _DocItemsCustomColumns As String = "DOCITEMS_CUSTOM_COLUMNS"
    ''' <summary>
    ''' Same string as EnclosureSqlIdentifiers.Enclosures and DocumentLoadingOptions.Enclosures,
    ''' each held in its own field.
    ''' </summary>
    Private Shared _Enclosures As String = "ENCLOSURES"

    ''' <summary>
    ''' Gets DocumentTypes table identifier.
    ''' </summary>
    Public Shared ReadOnly Property DocumetTypes As String
        Get
            Return _DocumetTypes
        End Get
    End Property

    ''' <summary>
    ''' Gets Documents table identifier.
    ''' </summary>
    Public Shared ReadOnly Property Documents As String
        Get
            Return _Documents
        End Get
    End Property

    ''' <summary>
    ''' Gets DocumentsPartnerData table identifier.
    ''' </summary>
    Public Shared ReadOnly Property DocumentsPartnerData As String
        Get
            Return _DocumentsPartnerData
        End Get
    End Property

    ''' <summary>
    ''' Gets DocumentsCustomColumns table identifier.
    ''' </summary>
    Public Shared ReadOnly Property DocumentsCustomColumns As String
        Get
            Return _DocumentsCustomColumns
        End Get
    End Property

    ''' <summary>
    ''' Gets DocumentsIA table identifier.
    ''' </summary>
    Public Shared ReadOnly Property DocumentsIa As String
        Get
            Return _DocumentsIa
        End Get
    End Property

    ''' <summary>
    ''' Gets DocumentsContact table identifier.
    ''' </summary>
    Public Shared ReadOnly Property DocumentsContact As String
        Get
            Return _DocumentsContact
        End Get
    End Property

    ''' <summary>
    ''' Gets DocItems table identifier.
    ''' </summary>
    Public Shared ReadOnly Property DocItems As String
        Get
            Return _DocItems
        End Get
    End Property

    ''' <summary>
    ''' Gets DocItemsCustomColumns table identifier.
    ''' </summary>
    Public Shared ReadOnly Property DocItemsCustomColumns As String
        Get
            Return _DocItemsCustomColumns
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
