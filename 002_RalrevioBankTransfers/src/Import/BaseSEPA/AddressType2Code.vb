Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace Import.BaseSEPA
    '''<remarks/>
    <GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
     SerializableAttribute(),
     XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
    Public Enum AddressType2Code

        '''<remarks/>
        ADDR

        '''<remarks/>
        PBOX

        '''<remarks/>
        HOME

        '''<remarks/>
        BIZZ

        '''<remarks/>
        MLTO

        '''<remarks/>
        DLVY
    End Enum
End Namespace
