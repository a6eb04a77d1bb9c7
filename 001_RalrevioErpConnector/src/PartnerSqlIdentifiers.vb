''' <summary>
''' Fixed identifier strings for partners and their address, bank account, contact and contact data
''' tables.
''' </summary>
Public Class PartnerSqlIdentifiers
    Public Shared ReadOnly Property Partners As String = "PARTNERS"
    Public Shared ReadOnly Property Addresses As String = "ADDRESSES"
    Public Shared ReadOnly Property BankAccounts As String = "BANKACCOUNTS"
    Public Shared ReadOnly Property Contacts As String = "CONTACTS"
    Public Shared ReadOnly Property ContactsData As String = "CONTACTSDATA"
End Class
