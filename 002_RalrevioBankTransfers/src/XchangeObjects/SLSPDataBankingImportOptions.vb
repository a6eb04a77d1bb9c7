Namespace XchangeObjects
'''<summary>
''' SLSPDataBankingImportOptions class
''' </summary>
Public Class SLSPDataBankingImportOptions

    ''' <summary>
    ''' iban
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Property IBAN As String


    ''' <summary>
    ''' periodfrom
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Property PeriodFrom As Date = Date.MinValue


    ''' <summary>
    ''' periodto
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Property PeriodTo As Date = Date.MinValue


    ''' <summary>
    ''' movmenttype
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Property Movements As eMovementsType = eMovementsType.All

End Class
End Namespace
