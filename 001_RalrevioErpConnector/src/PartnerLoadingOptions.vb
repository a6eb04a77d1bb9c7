''' <summary>
''' Podmienky pre načítanie zoznamu partnerov
''' </summary>
Public Class PartnerLoadingOptions
    Inherits BaseTableLoadingOptions

    ''' <summary>
    ''' Request keys recognised by GetModulTableNames, compared there with current-culture
    ''' case-insensitive matching.
    ''' </summary>
    Public Shared ReadOnly Property Addresses As String = "ADDRESSES"
    Public Shared ReadOnly Property BankAccounts As String = "BANKACCOUNTS"
    Public Shared ReadOnly Property Contacts As String = "CONTACTS"

    ''' <summary>
    ''' Maps one key to the data table names to load. For example, "contacts" yields the contacts
    ''' and contacts-data tables, the AllTables key yields all four, and an unknown key yields an
    ''' empty list rather than an error. The table argument must not be Nothing.
    ''' </summary>
    Public Overrides Function GetModulTableNames(ByVal table As String) As IEnumerable(Of String)
        Dim result = New List(Of String)

        If table.Equals(Addresses, StringComparison.CurrentCultureIgnoreCase) Then
            result.Add(D_PARTNERS_ADDRESSES.DataTableName)

        ElseIf table.Equals(BankAccounts, StringComparison.CurrentCultureIgnoreCase) Then
            result.Add(D_PARTNERS_BANKACCOUNTS.DataTableName)

        ElseIf table.Equals(Contacts, StringComparison.CurrentCultureIgnoreCase) Then
            result.Add(D_PARTNERS_CONTACTS.DataTableName)
            result.Add(D_PARTNERS_CONTACTS_DATA.DataTableName)
        ElseIf table.Equals(WebApiLoadingOptions.AllTables, StringComparison.CurrentCultureIgnoreCase) Then
            result.Add(D_PARTNERS_ADDRESSES.DataTableName)
            result.Add(D_PARTNERS_BANKACCOUNTS.DataTableName)
            result.Add(D_PARTNERS_CONTACTS.DataTableName)
            result.Add(D_PARTNERS_CONTACTS_DATA.DataTableName)
        End If

        Return result
    End Function

End Class
