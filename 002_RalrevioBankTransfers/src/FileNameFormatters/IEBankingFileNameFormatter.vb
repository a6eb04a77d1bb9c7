Imports Ralrevio.BankTransfers.XchangeObjects

Namespace FileNameFormatters
    ''' <summary>
    ''' Formats file name for exported payment orders
    ''' </summary>
    Friend Interface IEBankingFileNameFormatter
        ''' <summary>
        ''' Create file name
        ''' </summary>
        ''' <param name="atDate">Date at which payment order is exported</param>
        ''' <param name="exportVariant">Export variant (<see cref="eEbankingExportVariant"/>) used for export</param>
        ''' <returns>
        ''' File name formatted to conform to required format
        ''' </returns>
        Function GetFileName(ByVal atDate As DateTime, ByVal exportVariant As eEbankingExportVariant) As String

        ''' <summary>
        ''' Maximum file name length
        ''' </summary>
        ReadOnly Property FileNameMaxLength As Integer

    End Interface
End Namespace
