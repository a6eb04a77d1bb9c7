' XML-serialization classes for the bank's ibxml messages. The root ibxml holds either an error,
' whose items are checker or process entries each with text and id, or a result. A result holds
' exactly one of many reply elements, and ItemElementName records which element name was read. The
' communicator reads result.Item and casts it to the type it expects, for example replyaccountlist
' or turnovers. All values in order and account data stay strings; the importer converts amounts
' and dates itself, for example through ToDecimal and ToDateTime.
Namespace SLSPDatabanking

	''' <summary>
	''' The root element name comes from the class name (ibxml), since XmlRoot gives no name.
	''' AnonymousType means the schema type has no separate name of its own.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
	 System.Xml.Serialization.XmlRootAttribute(IsNullable:=False)> _
	Public Class ibxml

		''' <summary>
		''' Holds either an [error] or a result instance; the XmlElement mappings on Item decide
		''' which type is created from the element name.
		''' </summary>
		Private itemField As Object

		''' <summary>
		''' An "error" element becomes an [error] object and a "result" element becomes a result
		''' object. Callers tell success from failure with TypeOf on this value.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("error", GetType([error])), _
		 System.Xml.Serialization.XmlElementAttribute("result", GetType(result))> _
		Public Property Item() As Object
			Get
				Return Me.itemField
			End Get
			Set(ByVal value As Object)
				Me.itemField = value
			End Set
		End Property
	End Class

	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
	 System.Xml.Serialization.XmlRootAttribute(IsNullable:=False)> _
	Public Class [error]

		''' <summary>
		''' Array because an error element may contain several checker and process children in any
		''' order; each is typed by its element name.
		''' </summary>
		Private itemsField() As Object

		''' <summary>
		''' A checker child becomes a checker instance and a process child becomes a process
		''' instance, both exposing text and id.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("checker", GetType(checker)), _
		 System.Xml.Serialization.XmlElementAttribute("process", GetType(process))> _
		Public Property Items() As Object()
			Get
				Return Me.itemsField
			End Get
			Set(ByVal value As Object())
				Me.itemsField = value
			End Set
		End Property
	End Class

	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
	 System.Xml.Serialization.XmlRootAttribute(IsNullable:=False)> _
	Public Class checker

		''' <summary>
		''' Message text of the check; without an XmlElement name it maps to an element named text.
		''' </summary>
		Private textField As String

		''' <summary>
		''' Identifier of the check, read from an element named id.
		''' </summary>
		Private idField As String

		Public Property text() As String
			Get
				Return Me.textField
			End Get
			Set(ByVal value As String)
				Me.textField = value
			End Set
		End Property

		Public Property id() As String
			Get
				Return Me.idField
			End Get
			Set(ByVal value As String)
				Me.idField = value
			End Set
		End Property
	End Class

	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
	 System.Xml.Serialization.XmlRootAttribute(IsNullable:=False)> _
	Public Class process

		''' <summary>
		''' Same text/id shape as checker, kept as a separate type so callers can tell process
		''' messages apart with TypeOf.
		''' </summary>
		Private textField As String

		Private idField As String

		Public Property text() As String
			Get
				Return Me.textField
			End Get
			Set(ByVal value As String)
				Me.textField = value
			End Set
		End Property

		Public Property id() As String
			Get
				Return Me.idField
			End Get
			Set(ByVal value As String)
				Me.idField = value
			End Set
		End Property
	End Class

	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
	 System.Xml.Serialization.XmlRootAttribute(IsNullable:=False)> _
	Public Class result

		''' <summary>
		''' Exactly one reply payload per result. Its runtime type depends on the element name, as
		''' listed in the attributes on Item.
		''' </summary>
		Private itemField As Object

		''' <summary>
		''' Filled by the serializer on read and used on write to choose the element name. This
		''' matters where the runtime type alone is ambiguous.
		''' </summary>
		Private itemElementNameField As ItemChoiceType

		''' <summary>
		''' Both logout and ok map to String, so the type of Item cannot distinguish them; only
		''' ItemElementName does. Every other reply element maps to its own class.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("logout", GetType(String)), _
		 System.Xml.Serialization.XmlElementAttribute("ok", GetType(String)), _
		 System.Xml.Serialization.XmlElementAttribute("orders", GetType(orders)), _
		 System.Xml.Serialization.XmlElementAttribute("reply-account-list", GetType(replyaccountlist)), _
		 System.Xml.Serialization.XmlElementAttribute("reply-fpayment", GetType(replyfpayment)), _
		 System.Xml.Serialization.XmlElementAttribute("reply-fpayment-conf", GetType(replyfpaymentconf)), _
		 System.Xml.Serialization.XmlElementAttribute("reply-login", GetType(replylogin)), _
		 System.Xml.Serialization.XmlElementAttribute("reply-masspayment-add", GetType(replymasspaymentadd)), _
		 System.Xml.Serialization.XmlElementAttribute("reply-masspayment-cnf", GetType(replymasspaymentcnf)), _
		 System.Xml.Serialization.XmlElementAttribute("reply-masspayment-conf", GetType(replymasspaymentconf)), _
		 System.Xml.Serialization.XmlElementAttribute("reply-masspayment-list", GetType(replymasspaymentlist)), _
		 System.Xml.Serialization.XmlElementAttribute("reply-payment", GetType(replypayment)), _
		 System.Xml.Serialization.XmlElementAttribute("reply-payment-conf", GetType(replypaymentconf)), _
		 System.Xml.Serialization.XmlElementAttribute("sign-info", GetType(signinfo)), _
		 System.Xml.Serialization.XmlElementAttribute("turnovers", GetType(turnovers)), _
		 System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")> _
		Public Property Item() As Object
			Get
				Return Me.itemField
			End Get
			Set(ByVal value As Object)
				Me.itemField = value
			End Set
		End Property

		''' <summary>
		''' Ignored as XML content itself; the serializer reaches it through the XmlChoiceIdentifier
		''' name on Item.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property ItemElementName() As ItemChoiceType
			Get
				Return Me.itemElementNameField
			End Get
			Set(ByVal value As ItemChoiceType)
				Me.itemElementNameField = value
			End Set
		End Property
	End Class

	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
	 System.Xml.Serialization.XmlRootAttribute(IsNullable:=False)> _
	Public Class orders

		''' <summary>
		''' One entry per order child element; Nothing when the element has no order children.
		''' </summary>
		Private orderField() As order

		''' <summary>
		''' Repeated order elements are read flat into this array, with no wrapper element around
		''' them.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("order")> _
		Public Property order() As order()
			Get
				Return Me.orderField
			End Get
			Set(ByVal value As order())
				Me.orderField = value
			End Set
		End Property
	End Class

	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
	 System.Xml.Serialization.XmlRootAttribute(IsNullable:=False)> _
	Public Class order

		''' <summary>
		''' Amount is kept as raw text, so parsing to a number and handling the sign happen in
		''' consuming code.
		''' </summary>
		Private amountField As String

		''' <summary>
		''' Dates are also raw text; the XML element names use hyphens, mapped through XmlElement
		''' attributes on the properties.
		''' </summary>
		Private maturitydateField As String

		Private transdateField As String

		''' <summary>
		''' The counterparty is split into prefix, account and bank parts, each a separate element.
		''' </summary>
		Private counterprefixField As String

		Private counteraccountField As String

		Private counterbankField As String

		Private constantsymbField As String

		Private variablesymbField As String

		Private specsymbField As String

		Private currencyField As String

		''' <summary>
		''' Order type as text; no enumeration is enforced at this layer.
		''' </summary>
		Private typeField As String

		Private statusField As String

		Private noteField As String

		Private signField As String

		Private idField As String

		''' <summary>
		''' Read from the hyphenated element summ-id.
		''' </summary>
		Private summidField As String

		Private processtypeField As String

		Private repeatdayField As String

		''' <summary>
		''' Unlike the other fields, this one is an XML attribute of the order element, not a child
		''' element.
		''' </summary>
		Private itemField As String

		Public Property amount() As String
			Get
				Return Me.amountField
			End Get
			Set(ByVal value As String)
				Me.amountField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("maturity-date")> _
		Public Property maturitydate() As String
			Get
				Return Me.maturitydateField
			End Get
			Set(ByVal value As String)
				Me.maturitydateField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("trans-date")> _
		Public Property transdate() As String
			Get
				Return Me.transdateField
			End Get
			Set(ByVal value As String)
				Me.transdateField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("counter-prefix")> _
		Public Property counterprefix() As String
			Get
				Return Me.counterprefixField
			End Get
			Set(ByVal value As String)
				Me.counterprefixField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("counter-account")> _
		Public Property counteraccount() As String
			Get
				Return Me.counteraccountField
			End Get
			Set(ByVal value As String)
				Me.counteraccountField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("counter-bank")> _
		Public Property counterbank() As String
			Get
				Return Me.counterbankField
			End Get
			Set(ByVal value As String)
				Me.counterbankField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("constant-symb")> _
		Public Property constantsymb() As String
			Get
				Return Me.constantsymbField
			End Get
			Set(ByVal value As String)
				Me.constantsymbField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("variable-symb")> _
		Public Property variablesymb() As String
			Get
				Return Me.variablesymbField
			End Get
			Set(ByVal value As String)
				Me.variablesymbField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("spec-symb")> _
		Public Property specsymb() As String
			Get
				Return Me.specsymbField
			End Get
			Set(ByVal value As String)
				Me.specsymbField = value
			End Set
		End Property

		Public Property currency() As String
			Get
				Return Me.currencyField
			End Get
			Set(ByVal value As String)
				Me.currencyField = value
			End Set
		End Property

		Public Property type() As String
			Get
				Return Me.typeField
			End Get
			Set(ByVal value As String)
				Me.typeField = value
			End Set
		End Property

		Public Property status() As String
			Get
				Return Me.statusField
			End Get
			Set(ByVal value As String)
				Me.statusField = value
			End Set
		End Property

		Public Property note() As String
			Get
				Return Me.noteField
			End Get
			Set(ByVal value As String)
				Me.noteField = value
			End Set
		End Property

		Public Property sign() As String
			Get
				Return Me.signField
			End Get
			Set(ByVal value As String)
				Me.signField = value
			End Set
		End Property

		Public Property id() As String
			Get
				Return Me.idField
			End Get
			Set(ByVal value As String)
				Me.idField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("summ-id")> _
		Public Property summid() As String
			Get
				Return Me.summidField
			End Get
			Set(ByVal value As String)
				Me.summidField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("process-type")> _
		Public Property processtype() As String
			Get
				Return Me.processtypeField
			End Get
			Set(ByVal value As String)
				Me.processtypeField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("repeat-day")> _
		Public Property repeatday() As String
			Get
				Return Me.repeatdayField
			End Get
			Set(ByVal value As String)
				Me.repeatdayField = value
			End Set
		End Property

		''' <summary>
		''' XmlAttribute maps this to an attribute named item on order. The lowercase property name
		''' is distinct from the Item properties of ibxml and result.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()> _
		Public Property item() As String
			Get
				Return Me.itemField
			End Get
			Set(ByVal value As String)
				Me.itemField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Named root reply-account-list, so this class can be deserialized as a standalone document as
	''' well as appearing as a result choice.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
	 System.Xml.Serialization.XmlRootAttribute("reply-account-list", IsNullable:=False)> _
	Public Class replyaccountlist

		''' <summary>
		''' One entry per account-data element. The communicator searches it by accountiban, and the
		''' importer projects it into AccountInfo for the options provider.
		''' </summary>
		Private accountdataField() As accountdata

		''' <summary>
		''' Maps the repeated account-data child elements directly into the array, without a wrapper
		''' element.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("account-data")> _
		Public Property accountdata() As accountdata()
			Get
				Return Me.accountdataField
			End Get
			Set(ByVal value As accountdata())
				Me.accountdataField = value
			End Set
		End Property
	End Class

End Namespace
