Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace Import.BaseSEPA
    '''<remarks/>
    <GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
     SerializableAttribute(),
     XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
    Public Enum BalanceType12Code

        '''<remarks/>
        XPCD

        '''<remarks/>
        OPAV

        '''<remarks/>
        ITAV

        '''<remarks/>
        CLAV

        '''<remarks/>
        FWAV

        '''<remarks/>
        CLBD

        '''<remarks/>
        ITBD

        '''<remarks/>
        OPBD

        '''<remarks/>
        PRCD

        '''<remarks/>
        INFO
    End Enum
End Namespace
