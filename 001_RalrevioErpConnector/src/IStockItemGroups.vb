''' <summary>
''' Flat group record. Id_Parent links each group to its parent by id, so the rows form a tree.
''' Date_Changed holds the last change.
''' </summary>
Public Interface IStockItemGroups
    ''' <summary>
    ''' ID záznamu.
    ''' </summary>
    Property IdRecord As Int64

    ''' <summary>
    ''' Číslo záznamu.
    ''' </summary>
    Property Ns_Number As String

    ''' <summary>
    ''' Kód.
    ''' </summary>
    Property Ns_Code As String

    ''' <summary>
    ''' Názov.
    ''' </summary>
    Property Name As String

    ''' <summary>
    ''' ID nadradeného IA záznamu.
    ''' </summary>
    Property Id_Parent As Int64

    ''' <summary>
    ''' Nejaká poznámka.
    ''' </summary>
    Property Info As String


#Region "Date_Changed"

    ''' <summary>
    ''' Dátum poslednej zmeny.
    ''' </summary>
    Property Date_Changed As Date


#End Region


End Interface
