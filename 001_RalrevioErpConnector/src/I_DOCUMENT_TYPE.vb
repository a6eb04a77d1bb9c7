''' <summary>
''' One document type, with the name of its sales or purchase cycle.
''' </summary>
Public Interface I_DOCUMENT_TYPE

    ''' <summary>
    ''' ID záznamu.
    ''' </summary>
    Property Id As Int64

    ''' <summary>
    ''' Názov typu dokladu.
    ''' </summary>
    ''' <returns>String</returns>
    Property Name As String

    ''' <summary>
    ''' Názov predaj/nákup.
    ''' </summary>
    Property BussinesCycleName As String

End Interface
