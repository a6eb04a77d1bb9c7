Imports System.Xml.Serialization

Namespace Import.BaseSEPA
  ' The statement part of camt.053.001.02 for XmlSerializer: element names as in ISO 20022, only
  ' the members that ImporterXML reads. Elements without a member here are skipped on reading,
  ' and a repeated element that is absent gives an empty list.

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class AccountStatement2
    ''' <summary>
    ''' Read as a decimal by XmlSerializer: an absent element leaves 0, and text that is not a
    ''' number makes deserialization throw.
    ''' </summary>
    Public Property Id As String
    Public Property ElctrncSeqNb As Decimal
    Public Property Acct As CashAccount20
    ''' <summary>
    ''' XmlElement on the list makes each Ntry element directly under the statement one item, with
    ''' no wrapping element; without it the serializer would expect a container element and find no
    ''' entries.
    ''' </summary>
    <XmlElement("Ntry")>
    Public Property Ntry As New List(Of ReportEntry2)
  End Class

  ''' <summary>
  ''' The statement's own account: its Id and, under Svcr, the servicing bank's BIC.
  ''' </summary>
  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class CashAccount20
    Public Property Id As AccountIdentification4Choice
    Public Property Svcr As BranchAndFinancialInstitutionIdentification4
  End Class

  ''' <summary>
  ''' A counterparty account as it appears under RltdPties, with the holder's name in Nm.
  ''' </summary>
  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class CashAccount16
    Public Property Id As AccountIdentification4Choice
    Public Property Nm As String
  End Class

  ''' <summary>
  ''' Item holds the IBAN text or a GenericAccountIdentification1 for Othr.
  ''' </summary>
  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class AccountIdentification4Choice
    ''' <summary>
    ''' The element name decides the runtime type: IBAN yields a String and Othr a
    ''' GenericAccountIdentification1, so readers must test the type before use; with neither
    ''' element Item stays Nothing.
    ''' </summary>
    <XmlElement("IBAN", GetType(String)),
     XmlElement("Othr", GetType(GenericAccountIdentification1))>
    Public Property Item As Object
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class GenericAccountIdentification1
    Public Property Id As String
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class BranchAndFinancialInstitutionIdentification4
    ''' <summary>
    ''' Any level of the Svcr, FinInstnId, BIC path may be absent and then stays Nothing, so a
    ''' reader of the BIC must check each step.
    ''' </summary>
    Public Property FinInstnId As FinancialInstitutionIdentification7
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class FinancialInstitutionIdentification7
    Public Property BIC As String
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class ReportEntry2
    ''' <summary>
    ''' Per ISO 20022 the amount is unsigned; whether it was credited or debited comes from
    ''' CdtDbtInd.
    ''' </summary>
    Public Property Amt As ActiveOrHistoricCurrencyAndAmount
    Public Property CdtDbtInd As CreditDebitCode
    Public Property BookgDt As DateAndDateTimeChoice
    Public Property ValDt As DateAndDateTimeChoice
    Public Property BkTxCd As BankTransactionCodeStructure4
    ''' <summary>
    ''' Unwrapped like Ntry; one entry may hold several TxDtls, e.g. a batch booked as a single
    ''' entry.
    ''' </summary>
    <XmlElement("NtryDtls")>
    Public Property NtryDtls As New List(Of EntryDetails1)
    Public Property AddtlNtryInf As String
  End Class

  ''' <summary>
  ''' An amount with its currency in the Ccy attribute.
  ''' </summary>
  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class ActiveOrHistoricCurrencyAndAmount
    ''' <summary>
    ''' For an Amt element with Ccy="EUR" and text 12.50, Ccy comes from the attribute and Value
    ''' from the element text; the text is parsed culture-independently, so a decimal comma makes
    ''' reading fail.
    ''' </summary>
    <XmlAttribute()>
    Public Property Ccy As String
    <XmlText()>
    Public Property Value As Decimal
  End Class

  ''' <summary>
  ''' A date given either as Dt or as DtTm.
  ''' </summary>
  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class DateAndDateTimeChoice
    ''' <summary>
    ''' Dt is read as an xs:date with the time at midnight, DtTm as a full xs:dateTime;
    ''' XmlChoiceIdentifier records in ItemElementName which of the two was present.
    ''' </summary>
    <XmlElement("Dt", GetType(Date), DataType:="date"),
     XmlElement("DtTm", GetType(Date)),
     XmlChoiceIdentifier("ItemElementName")>
    Public Property Item As Date
    ''' <summary>
    ''' Filled by the serializer through the choice identifier, not read as an element of its own.
    ''' </summary>
    <XmlIgnore()>
    Public Property ItemElementName As ItemChoiceType8
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class EntryDetails1
    ''' <summary>
    ''' Unwrapped list: each TxDtls is one transaction of the entry.
    ''' </summary>
    <XmlElement("TxDtls")>
    Public Property TxDtls As New List(Of EntryTransaction2)
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class EntryTransaction2
    Public Property Refs As TransactionReferences2
    Public Property AmtDtls As AmountAndCurrencyExchange3
    Public Property RltdPties As TransactionParty2
    Public Property RltdAgts As TransactionAgents2
    Public Property RmtInf As RemittanceInformation5
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class TransactionReferences2
    Public Property InstrId As String
    Public Property EndToEndId As String
    Public Property ChqNb As String
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class AmountAndCurrencyExchange3
    ''' <summary>
    ''' InstdAmt is the amount as instructed and CntrValAmt its counter-value; each may carry the
    ''' exchange rate used.
    ''' </summary>
    Public Property InstdAmt As AmountAndCurrencyExchangeDetails3
    Public Property CntrValAmt As AmountAndCurrencyExchangeDetails3
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class AmountAndCurrencyExchangeDetails3
    Public Property Amt As ActiveOrHistoricCurrencyAndAmount
    Public Property CcyXchg As CurrencyExchange5
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class CurrencyExchange5
    Public Property XchgRate As Decimal
  End Class

  ''' <summary>
  ''' Which party is the counterparty depends on the entry's CdtDbtInd: on a credit it is the
  ''' debtor, on a debit the creditor.
  ''' </summary>
  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class TransactionParty2
    Public Property Dbtr As PartyIdentification32
    Public Property DbtrAcct As CashAccount16
    Public Property Cdtr As PartyIdentification32
    Public Property CdtrAcct As CashAccount16
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class TransactionAgents2
    Public Property DbtrAgt As BranchAndFinancialInstitutionIdentification4
    Public Property CdtrAgt As BranchAndFinancialInstitutionIdentification4
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class RemittanceInformation5
    ''' <summary>
    ''' Each Ustrd element becomes one line of remittance text, in document order.
    ''' </summary>
    <XmlElement("Ustrd")>
    Public Property Ustrd As New List(Of String)
  End Class

  ' Types that the given classes name but ImporterXML never reads: no members.

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class Pagination
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class ContactDetails2
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class PersonIdentification5
  End Class

  <XmlType([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class TaxPeriod1
  End Class
End Namespace
