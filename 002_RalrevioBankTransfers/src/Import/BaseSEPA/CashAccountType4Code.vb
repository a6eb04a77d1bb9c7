Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace Import.BaseSEPA
    '''<remarks/>
    <GeneratedCodeAttribute("xsd", "4.0.30319.17929"),
     SerializableAttribute(),
     XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")>
    Public Enum CashAccountType4Code

        '''<remarks/>
        CASH

        '''<remarks/>
        [CHAR]

        '''<remarks/>
        COMM

        '''<remarks/>
        TAXE

        '''<remarks/>
        CISH

        '''<remarks/>
        TRAS

        '''<remarks/>
        SACC

        '''<remarks/>
        CACC

        '''<remarks/>
        SVGS

        '''<remarks/>
        ONDP

        '''<remarks/>
        MGLD

        '''<remarks/>
        NREX

        '''<remarks/>
        MOMA

        '''<remarks/>
        LOAN

        '''<remarks/>
        SLRY

        '''<remarks/>
        ODFT
    End Enum
End Namespace
