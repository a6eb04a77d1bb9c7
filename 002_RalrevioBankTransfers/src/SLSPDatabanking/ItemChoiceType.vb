' Lists the alternative reply elements a databanking response can hold, used as an XmlSerializer
' choice identifier. No XML namespace is set, so it applies to unqualified elements.
' IncludeInSchema:=False keeps it out of generated schemas.
Namespace SLSPDatabanking

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute(IncludeInSchema:=False)> _
    Public Enum ItemChoiceType
        logout
        ok
        orders
        ''' <summary>
        ''' Hyphenated element names are not valid VB identifiers, so XmlEnumAttribute supplies the
        ''' exact XML name. Without it the serializer would look for "replyaccountlist" and never
        ''' match the element.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("reply-account-list")> _
        replyaccountlist
        <System.Xml.Serialization.XmlEnumAttribute("reply-fpayment")> _
        replyfpayment
        <System.Xml.Serialization.XmlEnumAttribute("reply-fpayment-conf")> _
        replyfpaymentconf
        <System.Xml.Serialization.XmlEnumAttribute("reply-login")> _
        replylogin
        <System.Xml.Serialization.XmlEnumAttribute("reply-masspayment-add")> _
        replymasspaymentadd
        <System.Xml.Serialization.XmlEnumAttribute("reply-masspayment-cnf")> _
        replymasspaymentcnf
        <System.Xml.Serialization.XmlEnumAttribute("reply-masspayment-conf")> _
        replymasspaymentconf
        <System.Xml.Serialization.XmlEnumAttribute("reply-masspayment-list")> _
        replymasspaymentlist
        <System.Xml.Serialization.XmlEnumAttribute("reply-payment")> _
        replypayment
        <System.Xml.Serialization.XmlEnumAttribute("reply-payment-conf")> _
        replypaymentconf
        <System.Xml.Serialization.XmlEnumAttribute("sign-info")> _
        signinfo
        turnovers
    End Enum

End Namespace
