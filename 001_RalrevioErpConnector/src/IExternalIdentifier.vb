''' <summary>
''' Interface for table with Primary key (IdRecord) and Feed-In or Import
'''  used for mapping booking Number (and Identificator) to IdRecord, , it is unique secondary key (with exception for NULL identificator)<br />
''' </summary>
Public Interface IExternalIdentifier
    ''' <summary>
    ''' A unique secondary key mapped to IdRecord. Records whose identifier is Nothing are exempt
    ''' from uniqueness.
    ''' </summary>
    Property RecordExternalIdentificator As String
End Interface
