Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Import.BaseSEPA
  ''' <summary>
  ''' Maps the camt.053.001.02 schema for XmlSerializer. Element names come from property names and
  ''' the namespace, so renaming a property or changing the namespace stops those elements from
  ''' being read. Only Document carries XmlRoot, so reading starts from this class.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  <XmlRootAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IsNullable:=False)>
  Public Class Document

    ''' <summary>
    ''' Backing store for the one BkToCstmrStmt child. It stays Nothing when the root holds no such
    ''' element, so callers must check it before reaching any statement.
    ''' </summary>
    Private bkToCstmrStmtField As BankToCustomerStatementV02

    ''' <summary>
    ''' XmlSerializer reads and writes only through public properties, so this property needs both
    ''' its getter and its setter for the element to be mapped at all.
    ''' </summary>
    Public Property BkToCstmrStmt() As BankToCustomerStatementV02
      Get
        Return Me.bkToCstmrStmtField
      End Get
      Set(ByVal value As BankToCustomerStatementV02)
        Me.bkToCstmrStmtField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Class for the element found directly under Document: one group header followed by any number
  ''' of account statements.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class BankToCustomerStatementV02

    ''' <summary>
    ''' Stays Nothing when GrpHdr is absent from the input, because a missing element leaves a
    ''' reference field unset.
    ''' </summary>
    Private grpHdrField As GroupHeader42

    ''' <summary>
    ''' Filled from the Stmt elements in the order they appear. If no Stmt element is present, code
    ''' that loops over it should allow for Nothing rather than count on an empty array.
    ''' </summary>
    Private stmtField() As AccountStatement2

    ''' <summary>
    ''' When writing, a Nothing value makes XmlSerializer leave out the GrpHdr element rather than
    ''' write an empty one.
    ''' </summary>
    Public Property GrpHdr() As GroupHeader42
      Get
        Return Me.grpHdrField
      End Get
      Set(ByVal value As GroupHeader42)
        Me.grpHdrField = value
      End Set
    End Property

    ''' <summary>
    ''' No wrapper element: each repeated Stmt element under BkToCstmrStmt becomes one array entry.
    ''' </summary>
    <XmlElementAttribute("Stmt")>
    Public Property Stmt() As AccountStatement2()
      Get
        ' Returns the stored array itself, so changes made to its entries show up the next time
        ' this object is serialized.
        Return Me.stmtField
      End Get
      Set(ByVal value As AccountStatement2())
        ' Replaces the whole reference. Assigning Nothing drops every Stmt element on the next
        ' write.
        Me.stmtField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Header data read from the GrpHdr element: an identifier, a creation timestamp, an optional
  ''' recipient, paging data and one free-text line.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class GroupHeader42

    ''' <summary>
    ''' Holds the MsgId text as read. XmlSerializer applies no schema length or pattern check, so
    ''' any string can arrive here.
    ''' </summary>
    Private msgIdField As String

    ''' <summary>
    ''' A Date is a value type, so a missing CreDtTm element leaves the default date rather than
    ''' Nothing.
    ''' </summary>
    Private creDtTmField As Date

    ''' <summary>
    ''' Nothing when the input has no MsgRcpt element.
    ''' </summary>
    Private msgRcptField As PartyIdentification32

    Private msgPgntnField As Pagination

    Private addtlInfField As String

    Public Property MsgId() As String
      Get
        Return Me.msgIdField
      End Get
      Set(ByVal value As String)
        Me.msgIdField = value
      End Set
    End Property

    ''' <summary>
    ''' Maps to an xs:dateTime element. The property has no Specified companion and cannot be
    ''' Nothing, so every header written from this class carries a CreDtTm element, even when the
    ''' value was never set.
    ''' </summary>
    Public Property CreDtTm() As Date
      Get
        Return Me.creDtTmField
      End Get
      Set(ByVal value As Date)
        Me.creDtTmField = value
      End Set
    End Property

    ''' <summary>
    ''' Uses the same PartyIdentification32 shape as Orgtr in ReturnReasonInformation10, so a change
    ''' to that class alters both elements.
    ''' </summary>
    Public Property MsgRcpt() As PartyIdentification32
      Get
        Return Me.msgRcptField
      End Get
      Set(ByVal value As PartyIdentification32)
        Me.msgRcptField = value
      End Set
    End Property

    ''' <summary>
    ''' Nothing when MsgPgntn is absent; it must be checked before its members are read.
    ''' </summary>
    Public Property MsgPgntn() As Pagination
      Get
        Return Me.msgPgntnField
      End Get
      Set(ByVal value As Pagination)
        Me.msgPgntnField = value
      End Set
    End Property

    ''' <summary>
    ''' Holds a single string, unlike the AddtlInf array in ReturnReasonInformation10. Only one
    ''' AddtlInf element under GrpHdr maps to this property.
    ''' </summary>
    Public Property AddtlInf() As String
      Get
        Return Me.addtlInfField
      End Get
      Set(ByVal value As String)
        Me.addtlInfField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Party data made of a name, a postal address, an identifier, a country of residence and contact
  ''' details. Each member is a string or a reference, so any of them can be Nothing after reading.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class PartyIdentification32

    Private nmField As String

    Private pstlAdrField As PostalAddress6

    Private idField As Party6Choice

    ''' <summary>
    ''' Kept as plain text. Nothing here checks that the value is a real country code.
    ''' </summary>
    Private ctryOfResField As String

    Private ctctDtlsField As ContactDetails2

    Public Property Nm() As String
      Get
        Return Me.nmField
      End Get
      Set(ByVal value As String)
        Me.nmField = value
      End Set
    End Property

    Public Property PstlAdr() As PostalAddress6
      Get
        Return Me.pstlAdrField
      End Get
      Set(ByVal value As PostalAddress6)
        Me.pstlAdrField = value
      End Set
    End Property

    ''' <summary>
    ''' Nothing when the party carries no Id element, which is common when only a name is given.
    ''' </summary>
    Public Property Id() As Party6Choice
      Get
        Return Me.idField
      End Get
      Set(ByVal value As Party6Choice)
        Me.idField = value
      End Set
    End Property

    Public Property CtryOfRes() As String
      Get
        Return Me.ctryOfResField
      End Get
      Set(ByVal value As String)
        Me.ctryOfResField = value
      End Set
    End Property

    Public Property CtctDtls() As ContactDetails2
      Get
        Return Me.ctctDtlsField
      End Get
      Set(ByVal value As ContactDetails2)
        Me.ctctDtlsField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Address with optional structured parts plus free address lines. Any mix of the two may come
  ''' in, and each part missing from the input stays Nothing.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class PostalAddress6

    ''' <summary>
    ''' Written only when AdrTpSpecified is True. On read, XmlSerializer sets AdrTpSpecified when
    ''' the element was present.
    ''' </summary>
    Private adrTpField As AddressType2Code

    ''' <summary>
    ''' Companion flag for AdrTp. When it is False after reading, the input had no AdrTp, and AdrTp
    ''' holds only the enum's default value, which must not be taken as real data.
    ''' </summary>
    Private adrTpFieldSpecified As Boolean

    Private deptField As String

    Private subDeptField As String

    Private strtNmField As String

    Private bldgNbField As String

    Private pstCdField As String

    Private twnNmField As String

    Private ctrySubDvsnField As String

    Private ctryField As String

    ''' <summary>
    ''' Entries keep the order of the AdrLine elements in the input.
    ''' </summary>
    Private adrLineField() As String

    ''' <summary>
    ''' If the text of an AdrTp element matches no member of AddressType2Code, deserialization fails
    ''' instead of skipping the value.
    ''' </summary>
    Public Property AdrTp() As AddressType2Code
      Get
        Return Me.adrTpField
      End Get
      Set(ByVal value As AddressType2Code)
        ' Setting AdrTp does not set AdrTpSpecified. Code that builds an address must set both, or
        ' the type is dropped on write.
        Me.adrTpField = value
      End Set
    End Property

    ''' <summary>
    ''' Ignored as an element. XmlSerializer pairs it with AdrTp through the "Specified" suffix, so
    ''' the two names must stay in step.
    ''' </summary>
    <XmlIgnoreAttribute()>
    Public Property AdrTpSpecified() As Boolean
      Get
        Return Me.adrTpFieldSpecified
      End Get
      Set(ByVal value As Boolean)
        Me.adrTpFieldSpecified = value
      End Set
    End Property

    Public Property Dept() As String
      Get
        Return Me.deptField
      End Get
      Set(ByVal value As String)
        Me.deptField = value
      End Set
    End Property

    Public Property SubDept() As String
      Get
        Return Me.subDeptField
      End Get
      Set(ByVal value As String)
        Me.subDeptField = value
      End Set
    End Property

    Public Property StrtNm() As String
      Get
        Return Me.strtNmField
      End Get
      Set(ByVal value As String)
        Me.strtNmField = value
      End Set
    End Property

    Public Property BldgNb() As String
      Get
        Return Me.bldgNbField
      End Get
      Set(ByVal value As String)
        Me.bldgNbField = value
      End Set
    End Property

    Public Property PstCd() As String
      Get
        Return Me.pstCdField
      End Get
      Set(ByVal value As String)
        Me.pstCdField = value
      End Set
    End Property

    Public Property TwnNm() As String
      Get
        Return Me.twnNmField
      End Get
      Set(ByVal value As String)
        Me.twnNmField = value
      End Set
    End Property

    Public Property CtrySubDvsn() As String
      Get
        Return Me.ctrySubDvsnField
      End Get
      Set(ByVal value As String)
        Me.ctrySubDvsnField = value
      End Set
    End Property

    ''' <summary>
    ''' Plain text with no check on its format.
    ''' </summary>
    Public Property Ctry() As String
      Get
        Return Me.ctryField
      End Get
      Set(ByVal value As String)
        Me.ctryField = value
      End Set
    End Property

    ''' <summary>
    ''' Each repeated AdrLine element adds one entry; there is no wrapper element.
    ''' </summary>
    <XmlElementAttribute("AdrLine")>
    Public Property AdrLine() As String()
      Get
        Return Me.adrLineField
      End Get
      Set(ByVal value As String())
        Me.adrLineField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Three independent string elements. Nothing here ties Cd, Nb and Prtry together, so any
  ''' combination of them may be present after reading.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class CorporateAction1

    Private cdField As String

    Private nbField As String

    Private prtryField As String

    Public Property Cd() As String
      Get
        Return Me.cdField
      End Get
      Set(ByVal value As String)
        Me.cdField = value
      End Set
    End Property

    Public Property Nb() As String
      Get
        Return Me.nbField
      End Get
      Set(ByVal value As String)
        Me.nbField = value
      End Set
    End Property

    Public Property Prtry() As String
      Get
        Return Me.prtryField
      End Get
      Set(ByVal value As String)
        Me.prtryField = value
      End Set
    End Property
  End Class


  ''' <summary>
  ''' Holds a return reason given either as a code or as a proprietary text.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class ReturnReason5Choice

    ''' <summary>
    ''' Holds the text of whichever of Cd or Prtry appeared. On its own it cannot tell a code from
    ''' proprietary text.
    ''' </summary>
    Private itemField As String

    ''' <summary>
    ''' If neither Cd nor Prtry is present, Item stays Nothing and this field keeps its enum
    ''' default. Check Item before trusting this value.
    ''' </summary>
    Private itemElementNameField As ItemChoiceType12

    ''' <summary>
    ''' Reads either a Cd or a Prtry element into the same string. ItemElementName records which one
    ''' it was and must be set to match before writing.
    ''' </summary>
    <XmlElementAttribute("Cd", GetType(String)),
     XmlElementAttribute("Prtry", GetType(String)),
     XmlChoiceIdentifierAttribute("ItemElementName")>
    Public Property Item() As String
      Get
        Return Me.itemField
      End Get
      Set(ByVal value As String)
        Me.itemField = value
      End Set
    End Property

    ''' <summary>
    ''' Ignored as an element. It is named in XmlChoiceIdentifier, so renaming it breaks the
    ''' Cd/Prtry choice.
    ''' </summary>
    <XmlIgnoreAttribute()>
    Public Property ItemElementName() As ItemChoiceType12
      Get
        Return Me.itemElementNameField
      End Get
      Set(ByVal value As ItemChoiceType12)
        Me.itemElementNameField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Return details for an entry: the original bank transaction code, the originator, the reason
  ''' and any number of free-text lines.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class ReturnReasonInformation10

    ''' <summary>
    ''' Nothing when no OrgnlBkTxCd element is present.
    ''' </summary>
    Private orgnlBkTxCdField As BankTransactionCodeStructure4

    Private orgtrField As PartyIdentification32

    Private rsnField As ReturnReason5Choice

    Private addtlInfField() As String

    Public Property OrgnlBkTxCd() As BankTransactionCodeStructure4
      Get
        Return Me.orgnlBkTxCdField
      End Get
      Set(ByVal value As BankTransactionCodeStructure4)
        Me.orgnlBkTxCdField = value
      End Set
    End Property

    Public Property Orgtr() As PartyIdentification32
      Get
        Return Me.orgtrField
      End Get
      Set(ByVal value As PartyIdentification32)
        Me.orgtrField = value
      End Set
    End Property

    ''' <summary>
    ''' Nothing when the return carries no Rsn element. Rsn.Item must be checked in turn.
    ''' </summary>
    Public Property Rsn() As ReturnReason5Choice
      Get
        Return Me.rsnField
      End Get
      Set(ByVal value As ReturnReason5Choice)
        Me.rsnField = value
      End Set
    End Property

    ''' <summary>
    ''' Each repeated AddtlInf element adds one entry, the same as AdrLine.
    ''' </summary>
    <XmlElementAttribute("AddtlInf")>
    Public Property AddtlInf() As String()
      Get
        Return Me.addtlInfField
      End Get
      Set(ByVal value As String())
        Me.addtlInfField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Bank transaction code that can hold a domain-structured form and a proprietary form side by
  ''' side. Both may be present or either may be absent, since nothing here makes them exclusive.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class BankTransactionCodeStructure4

    ''' <summary>
    ''' Nothing when the code is given only in proprietary form.
    ''' </summary>
    Private domnField As BankTransactionCodeStructure5

    ''' <summary>
    ''' Nothing when the code is given only in domain form.
    ''' </summary>
    Private prtryField As ProprietaryBankTransactionCodeStructure1

    Public Property Domn() As BankTransactionCodeStructure5
      Get
        Return Me.domnField
      End Get
      Set(ByVal value As BankTransactionCodeStructure5)
        Me.domnField = value
      End Set
    End Property

    Public Property Prtry() As ProprietaryBankTransactionCodeStructure1
      Get
        Return Me.prtryField
      End Get
      Set(ByVal value As ProprietaryBankTransactionCodeStructure1)
        Me.prtryField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Top level of the structured code: a domain code string plus a nested family level.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class BankTransactionCodeStructure5

    Private cdField As String

    ''' <summary>
    ''' Nothing when Fmly is absent, so reading Fmly.Cd needs a check first.
    ''' </summary>
    Private fmlyField As BankTransactionCodeStructure6

    Public Property Cd() As String
      Get
        Return Me.cdField
      End Get
      Set(ByVal value As String)
        Me.cdField = value
      End Set
    End Property

    Public Property Fmly() As BankTransactionCodeStructure6
      Get
        Return Me.fmlyField
      End Get
      Set(ByVal value As BankTransactionCodeStructure6)
        Me.fmlyField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Family level of the structured code: a family code and a sub-family code, both kept as plain
  ''' strings.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class BankTransactionCodeStructure6

    Private cdField As String

    Private subFmlyCdField As String

    Public Property Cd() As String
      Get
        Return Me.cdField
      End Get
      Set(ByVal value As String)
        Me.cdField = value
      End Set
    End Property

    Public Property SubFmlyCd() As String
      Get
        Return Me.subFmlyCdField
      End Get
      Set(ByVal value As String)
        Me.subFmlyCdField = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Proprietary transaction code together with the string naming its issuer.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class ProprietaryBankTransactionCodeStructure1

    Private cdField As String

    Private issrField As String

    Public Property Cd() As String
      Get
        Return Me.cdField
      End Get
      Set(ByVal value As String)
        Me.cdField = value
      End Set
    End Property

    Public Property Issr() As String
      Get
        Return Me.issrField
      End Get
      Set(ByVal value As String)
        Me.issrField = value
      End Set
    End Property
  End Class


  ''' <summary>
  ''' Tax record built from a period and an amount, each read from its own child element.
  ''' </summary>
  <GeneratedCodeAttribute("xsd", "4.0.30319.17929")>
  <SerializableAttribute()>
  <DebuggerStepThroughAttribute()>
  <DesignerCategoryAttribute("code")>
  <XmlTypeAttribute(Namespace:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
  Public Class TaxRecordDetails1

    Private prdField As TaxPeriod1

    ''' <summary>
    ''' Nothing when the record has no Amt element.
    ''' </summary>
    Private amtField As ActiveOrHistoricCurrencyAndAmount

    Public Property Prd() As TaxPeriod1
      Get
        Return Me.prdField
      End Get
      Set(ByVal value As TaxPeriod1)
        Me.prdField = value
      End Set
    End Property

    Public Property Amt() As ActiveOrHistoricCurrencyAndAmount
      Get
        Return Me.amtField
      End Get
      Set(ByVal value As ActiveOrHistoricCurrencyAndAmount)
        Me.amtField = value
      End Set
    End Property
  End Class

End Namespace
