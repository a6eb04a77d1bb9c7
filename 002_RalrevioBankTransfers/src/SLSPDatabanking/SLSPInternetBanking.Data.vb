' Maps XML documents to and from plain .NET objects through
' System.Xml.Serialization.XmlSerializer. Each class is one element type, each private field backs
' one public property, and each property maps to a child element. That element takes its name from
' the property's XmlElementAttribute or, without one, from the property name itself. Every leaf
' value is held as a String, so amounts, dates and flags pass through as raw text and any parsing
' happens in the calling code. Container types nest others: replyfpayment holds an eokinfo and an
' fpaymentinfo, array properties hold repeated masspaymentlist, list, turnover and signdetail
' elements, and replypayment and replymasspaymentcnf expose their eokinfo and identifier through
' ICertificationData.
Namespace SLSPDatabanking
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="account-data", IsNullable:=False)>
Partial Public Class accountdata

    ''' <summary>
    ''' Fields of the account-data root, one per child element. All are Strings with no initializer,
    ''' so each stays Nothing when its element is absent from the input, and XmlSerializer leaves a
    ''' Nothing field out when the object is written back.
    ''' </summary>
    Private accountidField As String

    Private accountibanField As String

    Private accounttypeField As String

    Private accountnameField As String

    Private accountnamewwwField As String

    ''' <summary>
    ''' accountprefix and accountnumber are separate elements; nothing in this class joins them or
    ''' checks them against accountiban.
    ''' </summary>
    Private accountprefixField As String

    Private accountnumberField As String

    ''' <summary>
    ''' currency, balance, disp_balance_eur, rate, prohibitions, pledge, rezervations, blocking and
    ''' date carry no XmlElementAttribute, so their element names equal the property names exactly,
    ''' e.g. &lt;disp_balance_eur&gt; with underscores rather than hyphens.
    ''' </summary>
    Private currencyField As String

    ''' <summary>
    ''' Held as text, not a number: a value such as 1234.56 arrives as the string "1234.56" and must
    ''' be parsed by the caller, where the culture used decides whether the dot is read as a decimal
    ''' separator.
    ''' </summary>
    Private balanceField As String

    Private minbalanceField As String

    Private disp_balance_eurField As String

    Private rateField As String

    Private disponiblebalanceField As String

    Private prohibitionsField As String

    Private pledgeField As String

    Private rezervationsField As String

    Private blockingField As String

    Private dateField As String

    ''' <summary>
    ''' last-turnover is a single text element; it is not typed as the turnover class further down,
    ''' and no link between the two is made here.
    ''' </summary>
    Private lastturnoverField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("account-id")>
    Public Property accountid() As String
        Get
            ' Maps to <account-id>: the XmlElementAttribute on this property supplies the
            ' hyphenated element name, which a VB identifier cannot contain.
            Return Me.accountidField
        End Get
        Set
            ' Setters here and throughout only assign the field, with no trimming, validation or
            ' change notification, so an empty string and Nothing are stored exactly as given.
            Me.accountidField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("account-iban")>
    Public Property accountiban() As String
        Get
            Return Me.accountibanField
        End Get
        Set
            Me.accountibanField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("account-type")>
    Public Property accounttype() As String
        Get
            Return Me.accounttypeField
        End Get
        Set
            Me.accounttypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("account-name")>
    Public Property accountname() As String
        Get
            Return Me.accountnameField
        End Get
        Set
            Me.accountnameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("account-name-www")>
    Public Property accountnamewww() As String
        Get
            Return Me.accountnamewwwField
        End Get
        Set
            Me.accountnamewwwField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("account-prefix")>
    Public Property accountprefix() As String
        Get
            Return Me.accountprefixField
        End Get
        Set
            Me.accountprefixField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("account-number")>
    Public Property accountnumber() As String
        Get
            Return Me.accountnumberField
        End Get
        Set
            Me.accountnumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property currency() As String
        Get
            Return Me.currencyField
        End Get
        Set
            Me.currencyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property balance() As String
        Get
            Return Me.balanceField
        End Get
        Set
            Me.balanceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("min-balance")>
    Public Property minbalance() As String
        Get
            Return Me.minbalanceField
        End Get
        Set
            Me.minbalanceField = value
        End Set
    End Property

    '''<remarks/>
    Public Property disp_balance_eur() As String
        Get
            Return Me.disp_balance_eurField
        End Get
        Set
            Me.disp_balance_eurField = value
        End Set
    End Property

    '''<remarks/>
    Public Property rate() As String
        Get
            Return Me.rateField
        End Get
        Set
            Me.rateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("disponible-balance")>
    Public Property disponiblebalance() As String
        Get
            Return Me.disponiblebalanceField
        End Get
        Set
            Me.disponiblebalanceField = value
        End Set
    End Property

    '''<remarks/>
    Public Property prohibitions() As String
        Get
            Return Me.prohibitionsField
        End Get
        Set
            Me.prohibitionsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property pledge() As String
        Get
            Return Me.pledgeField
        End Get
        Set
            Me.pledgeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property rezervations() As String
        Get
            Return Me.rezervationsField
        End Get
        Set
            Me.rezervationsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property blocking() As String
        Get
            Return Me.blockingField
        End Get
        Set
            Me.blockingField = value
        End Set
    End Property

    '''<remarks/>
    Public Property [date]() As String
        Get
            ' The brackets escape the Date keyword; the serializer uses the bare name, so this
            ' property maps to the element <date>, and its text is kept without any date parsing.
            Return Me.dateField
        End Get
        Set
            Me.dateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("last-turnover")>
    Public Property lastturnover() As String
        Get
            Return Me.lastturnoverField
        End Get
        Set
            Me.lastturnoverField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="reply-fpayment", IsNullable:=False)>
Partial Public Class replyfpayment

    ''' <summary>
    ''' Root type for &lt;reply-fpayment&gt;. The object holds one nested eokinfo and one
    ''' fpaymentinfo, each read from a child element, plus a plain id string.
    ''' </summary>
    Private eokinfoField As eokinfo

    Private fpaymentinfoField As fpaymentinfo

    Private idField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("eok-info")>
    Public Property eokinfo() As eokinfo
        Get
            ' Returns the nested eokinfo object as it is; it is Nothing when the <eok-info> child
            ' is missing, so callers must check before reading fields such as amount.
            Return Me.eokinfoField
        End Get
        Set
            Me.eokinfoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("fpayment-info")>
    Public Property fpaymentinfo() As fpaymentinfo
        Get
            ' The <fpayment-info> child is read with the fpaymentinfo type. When a type appears
            ' nested, its own XmlRootAttribute is not used, so the element name here comes only
            ' from the attribute on this property.
            Return Me.fpaymentinfoField
        End Get
        Set
            Me.fpaymentinfoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property id() As String
        Get
            ' No attribute, so the element name is the lowercase property name id.
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="eok-info", IsNullable:=False)>
Partial Public Class eokinfo

    ''' <summary>
    ''' Fields of eokinfo. The type serves as the root of an &lt;eok-info&gt; document and as the
    ''' nested eok-info child of replyfpayment, replypayment and replymasspaymentcnf, with the same
    ''' element names in each place.
    ''' </summary>
    Private fromaccountField As String

    Private toaccountField As String

    Private specsymbField As String

    ''' <summary>
    ''' Kept as raw text, like every amount in this document. Comparing two amounts as strings would
    ''' put "100" before "20", so parse them before any arithmetic or comparison.
    ''' </summary>
    Private amountField As String

    Private operationcodeField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("from-account")>
    Public Property fromaccount() As String
        Get
            Return Me.fromaccountField
        End Get
        Set
            Me.fromaccountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("to-account")>
    Public Property toaccount() As String
        Get
            Return Me.toaccountField
        End Get
        Set
            Me.toaccountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("spec-symb")>
    Public Property specsymb() As String
        Get
            ' Mapped to <spec-symb> by attribute; list and turnover declare the same element name
            ' on their own specsymb properties.
            Return Me.specsymbField
        End Get
        Set
            Me.specsymbField = value
        End Set
    End Property

    '''<remarks/>
    Public Property amount() As String
        Get
            Return Me.amountField
        End Get
        Set
            Me.amountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("operation-code")>
    Public Property operationcode() As String
        Get
            Return Me.operationcodeField
        End Get
        Set
            Me.operationcodeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="fpayment-info", IsNullable:=False)>
Partial Public Class fpaymentinfo

    ''' <summary>
    ''' Fields of fpaymentinfo, the &lt;fpayment-info&gt; payload. Each of its 29 String fields
    ''' backs one property, and only the eight beneficiary and bankben properties carry
    ''' XmlElementAttribute names.
    ''' </summary>
    Private indrateField As String

    Private trnpriorityField As String

    ''' <summary>
    ''' A flag held as a String, so no Boolean conversion happens; whatever text the input carries
    ''' is stored unchanged.
    ''' </summary>
    Private confirmfaxflagField As String

    Private confirmfaxField As String

    Private amountField As String

    ''' <summary>
    ''' No attribute, so this maps to an element literally named matur_date, unlike the hyphenated
    ''' maturity-date of turnover.
    ''' </summary>
    Private matur_dateField As String

    Private acctidbenField As String

    Private biccodeField As String

    Private cccodeField As String

    Private currencyField As String

    Private trnlabelField As String

    Private trntypeField As String

    Private contactpersonField As String

    Private contactpersontelField As String

    Private beneficiarynameField As String

    Private beneficiarystreetField As String

    Private beneficiarytownField As String

    Private beneficiarycountryField As String

    Private bankbennameField As String

    Private bankbenstreetField As String

    Private bankbentownField As String

    Private bankbencountryField As String

    ''' <summary>
    ''' The four trnpurpose and three addinfos properties are separate numbered elements, not an
    ''' array. Each maps to its own element name such as &lt;trnpurpose1&gt;, and serialization
    ''' writes them in declaration order.
    ''' </summary>
    Private trnpurpose1Field As String

    Private trnpurpose2Field As String

    Private trnpurpose3Field As String

    Private trnpurpose4Field As String

    Private addinfos1Field As String

    Private addinfos2Field As String

    Private addinfos3Field As String

    '''<remarks/>
    Public Property indrate() As String
        Get
            Return Me.indrateField
        End Get
        Set
            Me.indrateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property trnpriority() As String
        Get
            Return Me.trnpriorityField
        End Get
        Set
            Me.trnpriorityField = value
        End Set
    End Property

    '''<remarks/>
    Public Property confirmfaxflag() As String
        Get
            Return Me.confirmfaxflagField
        End Get
        Set
            Me.confirmfaxflagField = value
        End Set
    End Property

    '''<remarks/>
    Public Property confirmfax() As String
        Get
            Return Me.confirmfaxField
        End Get
        Set
            Me.confirmfaxField = value
        End Set
    End Property

    '''<remarks/>
    Public Property amount() As String
        Get
            Return Me.amountField
        End Get
        Set
            Me.amountField = value
        End Set
    End Property

    '''<remarks/>
    Public Property matur_date() As String
        Get
            Return Me.matur_dateField
        End Get
        Set
            Me.matur_dateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property acctidben() As String
        Get
            Return Me.acctidbenField
        End Get
        Set
            Me.acctidbenField = value
        End Set
    End Property

    '''<remarks/>
    Public Property biccode() As String
        Get
            Return Me.biccodeField
        End Get
        Set
            Me.biccodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property cccode() As String
        Get
            Return Me.cccodeField
        End Get
        Set
            Me.cccodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property currency() As String
        Get
            Return Me.currencyField
        End Get
        Set
            Me.currencyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property trnlabel() As String
        Get
            Return Me.trnlabelField
        End Get
        Set
            Me.trnlabelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property trntype() As String
        Get
            Return Me.trntypeField
        End Get
        Set
            Me.trntypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property contactperson() As String
        Get
            Return Me.contactpersonField
        End Get
        Set
            Me.contactpersonField = value
        End Set
    End Property

    '''<remarks/>
    Public Property contactpersontel() As String
        Get
            Return Me.contactpersontelField
        End Get
        Set
            Me.contactpersontelField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("beneficiary-name")>
    Public Property beneficiaryname() As String
        Get
            ' The attribute maps this to <beneficiary-name>. The street, town and country
            ' properties below follow the same beneficiary- prefix, and the bankben- properties
            ' repeat the pattern.
            Return Me.beneficiarynameField
        End Get
        Set
            Me.beneficiarynameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("beneficiary-street")>
    Public Property beneficiarystreet() As String
        Get
            Return Me.beneficiarystreetField
        End Get
        Set
            Me.beneficiarystreetField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("beneficiary-town")>
    Public Property beneficiarytown() As String
        Get
            Return Me.beneficiarytownField
        End Get
        Set
            Me.beneficiarytownField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("beneficiary-country")>
    Public Property beneficiarycountry() As String
        Get
            Return Me.beneficiarycountryField
        End Get
        Set
            Me.beneficiarycountryField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("bankben-name")>
    Public Property bankbenname() As String
        Get
            Return Me.bankbennameField
        End Get
        Set
            Me.bankbennameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("bankben-street")>
    Public Property bankbenstreet() As String
        Get
            Return Me.bankbenstreetField
        End Get
        Set
            Me.bankbenstreetField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("bankben-town")>
    Public Property bankbentown() As String
        Get
            Return Me.bankbentownField
        End Get
        Set
            Me.bankbentownField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("bankben-country")>
    Public Property bankbencountry() As String
        Get
            Return Me.bankbencountryField
        End Get
        Set
            Me.bankbencountryField = value
        End Set
    End Property

    '''<remarks/>
    Public Property trnpurpose1() As String
        Get
            Return Me.trnpurpose1Field
        End Get
        Set
            Me.trnpurpose1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property trnpurpose2() As String
        Get
            Return Me.trnpurpose2Field
        End Get
        Set
            Me.trnpurpose2Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property trnpurpose3() As String
        Get
            Return Me.trnpurpose3Field
        End Get
        Set
            Me.trnpurpose3Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property trnpurpose4() As String
        Get
            Return Me.trnpurpose4Field
        End Get
        Set
            Me.trnpurpose4Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property addinfos1() As String
        Get
            Return Me.addinfos1Field
        End Get
        Set
            Me.addinfos1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property addinfos2() As String
        Get
            Return Me.addinfos2Field
        End Get
        Set
            Me.addinfos2Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property addinfos3() As String
        Get
            Return Me.addinfos3Field
        End Get
        Set
            Me.addinfos3Field = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="reply-fpayment-conf", IsNullable:=False)>
Partial Public Class replyfpaymentconf

    ''' <summary>
    ''' Root type for &lt;reply-fpayment-conf&gt; with a payment-result element and a text element.
    ''' replymasspaymentconf and replypaymentconf declare the same two members under other root
    ''' names, so each root element must be read with its matching class.
    ''' </summary>
    Private paymentresultField As String

    Private textField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("payment-result")>
    Public Property paymentresult() As String
        Get
            ' The result stays as text, so any success check must compare the string itself, and
            ' an absent element yields Nothing rather than an empty string.
            Return Me.paymentresultField
        End Get
        Set
            Me.paymentresultField = value
        End Set
    End Property

    '''<remarks/>
    Public Property text() As String
        Get
            Return Me.textField
        End Get
        Set
            Me.textField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="reply-login", IsNullable:=False)>
Partial Public Class replylogin

    ''' <summary>
    ''' Root type for &lt;reply-login&gt;, holding three text elements, title, name and surname,
    ''' each named after its property because none carries an attribute.
    ''' </summary>
    Private titleField As String

    Private nameField As String

    Private surnameField As String

    '''<remarks/>
    Public Property title() As String
        Get
            Return Me.titleField
        End Get
        Set
            Me.titleField = value
        End Set
    End Property

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property surname() As String
        Get
            Return Me.surnameField
        End Get
        Set
            Me.surnameField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="reply-masspayment-add", IsNullable:=False)>
Partial Public Class replymasspaymentadd

    ''' <summary>
    ''' Array of masspaymentlist entries. With XmlElementAttribute on an array property, each entry
    ''' is its own &lt;masspayment-list&gt; child directly under the root, with no wrapping element,
    ''' so three such children give an array of length 3.
    ''' </summary>
    Private masspaymentlistField() As masspaymentlist

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("masspayment-list")>
    Public Property masspaymentlist() As masspaymentlist()
        Get
            ' Returns the array reference itself, so changes to its elements are seen through this
            ' object. The field has no initializer and is Nothing on a new instance.
            Return Me.masspaymentlistField
        End Get
        Set
            Me.masspaymentlistField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="masspayment-list", IsNullable:=False)>
Partial Public Class masspaymentlist

    ''' <summary>
    ''' Fields of masspaymentlist, which is the element type of replymasspaymentadd.masspaymentlist
    ''' and also the root of a standalone &lt;masspayment-list&gt; document. id, status and amount
    ''' map to elements of those names.
    ''' </summary>
    Private idField As String

    Private statusField As String

    Private amountField As String

    '''<remarks/>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property status() As String
        Get
            ' Status is free text here; this class enforces no set of allowed values.
            Return Me.statusField
        End Get
        Set
            Me.statusField = value
        End Set
    End Property

    '''<remarks/>
    Public Property amount() As String
        Get
            Return Me.amountField
        End Get
        Set
            Me.amountField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="reply-masspayment-cnf", IsNullable:=False)>
Partial Public Class replymasspaymentcnf
    Implements ICertificationData


    ''' <summary>
    ''' Root type for &lt;reply-masspayment-cnf&gt;. It implements ICertificationData, so code
    ''' written against that interface can read EokInfo and ID from this reply and from replypayment
    ''' alike.
    ''' </summary>
    Private eokinfoField As eokinfo

    Private idField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("eok-info")>
    Public Property EokInfo() As eokinfo Implements ICertificationData.EokInfo
        Get
            ' The Implements clause binds this property to ICertificationData.EokInfo, while the
            ' XmlElementAttribute still maps it to <eok-info>, so the PascalCase property name
            ' does not change the XML.
            Return Me.eokinfoField
        End Get
        Set
            Me.eokinfoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ID() As String Implements ICertificationData.ID
        Get
            ' Without an attribute the element name is the property name. XmlSerializer matches
            ' names case-sensitively, so this maps to <ID>, not to the lowercase <id> used by
            ' replyfpayment and replymasspaymentlist.
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="reply-masspayment-conf", IsNullable:=False)>
Partial Public Class replymasspaymentconf

    ''' <summary>
    ''' Root type for &lt;reply-masspayment-conf&gt;. The -conf suffix sets it apart from the -cnf
    ''' root of replymasspaymentcnf, which carries eok-info and an identifier instead of a result.
    ''' </summary>
    Private paymentresultField As String

    Private textField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("payment-result")>
    Public Property paymentresult() As String
        Get
            Return Me.paymentresultField
        End Get
        Set
            Me.paymentresultField = value
        End Set
    End Property

    '''<remarks/>
    Public Property text() As String
        Get
            Return Me.textField
        End Get
        Set
            Me.textField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="reply-masspayment-list", IsNullable:=False)>
Partial Public Class replymasspaymentlist

    ''' <summary>
    ''' Root type for &lt;reply-masspayment-list&gt;: one id element and any number of &lt;list&gt;
    ''' children, each deserialized into a list instance.
    ''' </summary>
    Private idField As String

    Private listField() As list

    '''<remarks/>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("list")>
    Public Property list() As list()
        Get
            ' The property, its element and its type all share the name list. The As clause refers
            ' to the type, and the repeated <list> elements fill this array in document order.
            Return Me.listField
        End Get
        Set
            Me.listField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(IsNullable:=False)>
Partial Public Class list

    ''' <summary>
    ''' Fields of list. Its XmlRootAttribute sets no ElementName, so as a root it defaults to the
    ''' class name list, which matches the element name replymasspaymentlist uses for its entries.
    ''' </summary>
    Private idField As String

    Private statusField As String

    ''' <summary>
    ''' counter-prefix, counter-account and counter-bank are separate text elements. This class does
    ''' not join them into one account string, so a caller that needs one must combine them itself.
    ''' </summary>
    Private counterprefixField As String

    Private counteraccountField As String

    Private counterbankField As String

    ''' <summary>
    ''' spec-symb, constant-symb and variable-symb are three separate text elements, with the same
    ''' names turnover uses; eokinfo has only spec-symb.
    ''' </summary>
    Private specsymbField As String

    Private constantsymbField As String

    Private variablesymbField As String

    Private amountField As String

    ''' <summary>
    ''' maturity-type, maturity-day and repeat-days arrive as text: a repeat-days value of 30 is
    ''' held as the string "30" and must be parsed before use.
    ''' </summary>
    Private maturitytypeField As String

    Private maturitydayField As String

    Private repeatdaysField As String

    Private trnpriorityField As String

    Private currencyField As String

    Private noticeField As String

    Private bankmessageField As String

    '''<remarks/>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    Public Property status() As String
        Get
            Return Me.statusField
        End Get
        Set
            Me.statusField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("counter-prefix")>
    Public Property counterprefix() As String
        Get
            Return Me.counterprefixField
        End Get
        Set
            Me.counterprefixField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("counter-account")>
    Public Property counteraccount() As String
        Get
            Return Me.counteraccountField
        End Get
        Set
            Me.counteraccountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("counter-bank")>
    Public Property counterbank() As String
        Get
            Return Me.counterbankField
        End Get
        Set
            Me.counterbankField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("spec-symb")>
    Public Property specsymb() As String
        Get
            Return Me.specsymbField
        End Get
        Set
            Me.specsymbField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("constant-symb")>
    Public Property constantsymb() As String
        Get
            Return Me.constantsymbField
        End Get
        Set
            Me.constantsymbField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("variable-symb")>
    Public Property variablesymb() As String
        Get
            Return Me.variablesymbField
        End Get
        Set
            Me.variablesymbField = value
        End Set
    End Property

    '''<remarks/>
    Public Property amount() As String
        Get
            Return Me.amountField
        End Get
        Set
            Me.amountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("maturity-type")>
    Public Property maturitytype() As String
        Get
            Return Me.maturitytypeField
        End Get
        Set
            Me.maturitytypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("maturity-day")>
    Public Property maturityday() As String
        Get
            Return Me.maturitydayField
        End Get
        Set
            Me.maturitydayField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("repeat-days")>
    Public Property repeatdays() As String
        Get
            Return Me.repeatdaysField
        End Get
        Set
            Me.repeatdaysField = value
        End Set
    End Property

    '''<remarks/>
    Public Property trnpriority() As String
        Get
            Return Me.trnpriorityField
        End Get
        Set
            Me.trnpriorityField = value
        End Set
    End Property

    '''<remarks/>
    Public Property currency() As String
        Get
            Return Me.currencyField
        End Get
        Set
            Me.currencyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property notice() As String
        Get
            Return Me.noticeField
        End Get
        Set
            Me.noticeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("bank-message")>
    Public Property bankmessage() As String
        Get
            Return Me.bankmessageField
        End Get
        Set
            Me.bankmessageField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="reply-payment", IsNullable:=False)>
Partial Public Class replypayment
    Implements ICertificationData


    ''' <summary>
    ''' Root type for &lt;reply-payment&gt;, with the same two members and the same mapping as
    ''' replymasspaymentcnf: eok-info through an attribute and ID through the property name.
    ''' </summary>
    Private eokinfoField As eokinfo

    Private idField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("eok-info")>
    Public Property EokInfo() As eokinfo Implements ICertificationData.EokInfo
        Get
            Return Me.eokinfoField
        End Get
        Set
            Me.eokinfoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ID() As String Implements ICertificationData.ID
        Get
            ' Maps to <ID>, for the same case-sensitive reason as in replymasspaymentcnf.
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="reply-payment-conf", IsNullable:=False)>
Partial Public Class replypaymentconf

    ''' <summary>
    ''' Root type for &lt;reply-payment-conf&gt;, a third class with the payment-result and text
    ''' pair. It differs from replyfpaymentconf and replymasspaymentconf only in its
    ''' XmlRootAttribute.
    ''' </summary>
    Private paymentresultField As String

    Private textField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("payment-result")>
    Public Property paymentresult() As String
        Get
            Return Me.paymentresultField
        End Get
        Set
            Me.paymentresultField = value
        End Set
    End Property

    '''<remarks/>
    Public Property text() As String
        Get
            Return Me.textField
        End Get
        Set
            Me.textField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="sign-info", IsNullable:=False)>
Partial Public Class signinfo

    ''' <summary>
    ''' Array of signdetail. XmlArrayItemAttribute without an XmlArrayAttribute makes the serializer
    ''' use a wrapper element named after the property, &lt;signs&gt;, holding one
    ''' &lt;sign-detail&gt; per entry.
    ''' </summary>
    Private signsField() As signdetail

    Private idField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("sign-detail", IsNullable:=False)>
    Public Property signs() As signdetail()
        Get
            ' Reading <signs> with two <sign-detail> children gives an array of two signdetail
            ' objects; a document without the <signs> wrapper leaves this property Nothing.
            Return Me.signsField
        End Get
        Set
            Me.signsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(ElementName:="sign-detail", IsNullable:=False)>
Partial Public Class signdetail

    ''' <summary>
    ''' Fields of signdetail. The type is used as array items by signinfo.signs and signs.signdetail
    ''' and as the root of a &lt;sign-detail&gt; document, and its name, surname and date map by
    ''' property name.
    ''' </summary>
    Private nameField As String

    Private surnameField As String

    Private dateField As String

    '''<remarks/>
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property surname() As String
        Get
            Return Me.surnameField
        End Get
        Set
            Me.surnameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property [date]() As String
        Get
            ' Bracketed as in accountdata: the element is <date>, and its text is stored without
            ' date parsing.
            Return Me.dateField
        End Get
        Set
            Me.dateField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(IsNullable:=False)>
Partial Public Class turnovers

    ''' <summary>
    ''' Root type whose element name defaults to turnovers. Each &lt;turnover&gt; child becomes one
    ''' entry of this array, in document order, with no extra wrapper between the root and the
    ''' entries.
    ''' </summary>
    Private turnoverField() As turnover

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("turnover")>
    Public Property turnover() As turnover()
        Get
            Return Me.turnoverField
        End Get
        Set
            Me.turnoverField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(IsNullable:=False)>
Partial Public Class turnover

    ''' <summary>
    ''' Fields of turnover. 23 of them map to child elements, and transid maps to an XML attribute,
    ''' so transid is read from the turnover start tag rather than from a child.
    ''' </summary>
    Private amountField As String

    Private maturitydateField As String

    ''' <summary>
    ''' trans-date and maturity-date are two separate text elements. Neither is parsed, so ordering
    ''' turnovers by date requires the caller to parse them first.
    ''' </summary>
    Private transdateField As String

    Private counterprefixField As String

    Private counteraccountField As String

    Private counterbankField As String

    Private counternameField As String

    ''' <summary>
    ''' counter-iban and counter-bic exist on turnover but not on list, which has only
    ''' counter-prefix, counter-account and counter-bank.
    ''' </summary>
    Private counteribanField As String

    Private counterbicField As String

    Private constantsymbField As String

    Private variablesymbField As String

    Private specsymbField As String

    Private referencepayerField As String

    Private descriptionField As String

    Private noteField As String

    Private typeField As String

    Private stornoField As String

    Private rateField As String

    ''' <summary>
    ''' Text like the amount. This class computes and checks no relation between balance and amount.
    ''' </summary>
    Private balanceField As String

    Private currencyField As String

    Private statementField As String

    ''' <summary>
    ''' message1 and message2 are two separate elements, like the numbered fields of fpaymentinfo.
    ''' </summary>
    Private message1Field As String

    Private message2Field As String

    Private transidField As String

    '''<remarks/>
    Public Property amount() As String
        Get
            Return Me.amountField
        End Get
        Set
            Me.amountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("maturity-date")>
    Public Property maturitydate() As String
        Get
            Return Me.maturitydateField
        End Get
        Set
            Me.maturitydateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("trans-date")>
    Public Property transdate() As String
        Get
            Return Me.transdateField
        End Get
        Set
            Me.transdateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("counter-prefix")>
    Public Property counterprefix() As String
        Get
            Return Me.counterprefixField
        End Get
        Set
            Me.counterprefixField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("counter-account")>
    Public Property counteraccount() As String
        Get
            Return Me.counteraccountField
        End Get
        Set
            Me.counteraccountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("counter-bank")>
    Public Property counterbank() As String
        Get
            Return Me.counterbankField
        End Get
        Set
            Me.counterbankField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("counter-name")>
    Public Property countername() As String
        Get
            Return Me.counternameField
        End Get
        Set
            Me.counternameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("counter-iban")>
    Public Property counteriban() As String
        Get
            Return Me.counteribanField
        End Get
        Set
            Me.counteribanField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("counter-bic")>
    Public Property counterbic() As String
        Get
            Return Me.counterbicField
        End Get
        Set
            Me.counterbicField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("constant-symb")>
    Public Property constantsymb() As String
        Get
            Return Me.constantsymbField
        End Get
        Set
            Me.constantsymbField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("variable-symb")>
    Public Property variablesymb() As String
        Get
            Return Me.variablesymbField
        End Get
        Set
            Me.variablesymbField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("spec-symb")>
    Public Property specsymb() As String
        Get
            Return Me.specsymbField
        End Get
        Set
            Me.specsymbField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("reference-payer")>
    Public Property referencepayer() As String
        Get
            Return Me.referencepayerField
        End Get
        Set
            Me.referencepayerField = value
        End Set
    End Property

    '''<remarks/>
    Public Property description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property note() As String
        Get
            Return Me.noteField
        End Get
        Set
            Me.noteField = value
        End Set
    End Property

    '''<remarks/>
    Public Property type() As String
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property storno() As String
        Get
            Return Me.stornoField
        End Get
        Set
            Me.stornoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property rate() As String
        Get
            Return Me.rateField
        End Get
        Set
            Me.rateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property balance() As String
        Get
            Return Me.balanceField
        End Get
        Set
            Me.balanceField = value
        End Set
    End Property

    '''<remarks/>
    Public Property currency() As String
        Get
            Return Me.currencyField
        End Get
        Set
            Me.currencyField = value
        End Set
    End Property

    '''<remarks/>
    Public Property statement() As String
        Get
            Return Me.statementField
        End Get
        Set
            Me.statementField = value
        End Set
    End Property

    '''<remarks/>
    Public Property message1() As String
        Get
            Return Me.message1Field
        End Get
        Set
            Me.message1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property message2() As String
        Get
            Return Me.message2Field
        End Get
        Set
            Me.message2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property transid() As String
        Get
            ' XmlAttributeAttribute with no name uses the property name, so this reads the transid
            ' attribute of the <turnover> element; a child element named transid would not be
            ' matched.
            Return Me.transidField
        End Get
        Set
            Me.transidField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute(IsNullable:=False)>
Partial Public Class signs

    ''' <summary>
    ''' Root type named signs by default, whose repeated &lt;sign-detail&gt; children fill this
    ''' array. It gives the same XML shape as the signs wrapper of signinfo, but as a standalone
    ''' document.
    ''' </summary>
    Private signdetailField() As signdetail

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("sign-detail")>
    Public Property signdetail() As signdetail()
        Get
            Return Me.signdetailField
        End Get
        Set
            Me.signdetailField = value
        End Set
    End Property
End Class

End Namespace
