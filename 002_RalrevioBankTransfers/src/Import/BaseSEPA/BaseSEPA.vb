' Defines the fixed code lists and choice discriminators that XmlSerializer uses to map
' camt.053.001.02 statement XML onto typed values. Each enum is bound to that XML namespace, so
' the serializer matches element text against member names literally. An unknown code in the input
' makes deserialization fail rather than fall back to a default. The ItemChoiceType enums are
' marked IncludeInSchema:=False and hold no XML data of their own. Their values record which of
' several alternative elements a choice property was read from, and they decide which element name
' is written back.
Namespace Import.BaseSEPA

    ''' <summary>
    ''' Members are read and written by name, so spelling and case must equal the code text in the
    ''' XML. Integer values follow declaration order from 0 and matter only to code that casts, so
    ''' reordering leaves the XML unchanged but shifts those numbers.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")> _
    Public Enum DocumentType5Code
        MSIN
        CNFA
        DNFA
        CINV
        CREN
        DEBN
        HIRI
        SBIN
        CMCN
        SOAC
        DISP
        BOLD
        VCHR
        AROI
        TSUT
    End Enum

    ''' <summary>
    ''' Three statuses: by declaration order BOOK = 0, PDNG = 1 and INFO = 2. A field of this type
    ''' that is never assigned therefore reads as BOOK.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")> _
    Public Enum EntryStatus2Code
        BOOK
        PDNG
        INFO
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")> _
    Public Enum InterestType1Code
        INDY
        OVRN
    End Enum

    ''' <summary>
    ''' IncludeInSchema:=False keeps this enum out of any generated schema. It serves only as an
    ''' XmlSerializer choice identifier, so each member name must equal one alternative element
    ''' name, here Cd or Prtry.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType
        Cd
        Prtry
    End Enum

    ''' <summary>
    ''' The numbered enums with the same Cd/Prtry members are still distinct types. A value of one
    ''' cannot be assigned where another is expected without a cast, even though the members line
    ''' up.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType1
        Cd
        Prtry
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType10
        Cd
        Prtry
    End Enum

    ''' <summary>
    ''' Three alternatives instead of two. The member stored tells which of the three elements the
    ''' paired value came from, and on writing it picks that element's name.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType11
        AmtsdVal
        FaceAmt
        Unit
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType12
        Cd
        Prtry
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType2
        Cd
        Prtry
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType3
        Cd
        Prtry
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType4
        Cd
        Prtry
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType5
        Cd
        Prtry
    End Enum

    ''' <summary>
    ''' Five alternatives. Choosing a member other than the one matching the paired value's meaning
    ''' would write the value under the wrong element name.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType6
        EQAmt
        FrAmt
        FrToAmt
        NEQAmt
        ToAmt
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType7
        Cd
        Prtry
    End Enum

    ''' <summary>
    ''' Dt or DtTm records which of the two element forms was present. The paired value keeps the
    ''' same property either way, so only this identifier distinguishes the two forms on output.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType8
        Dt
        DtTm
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType9
        Cd
        Prtry
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")> _
    Public Enum NamePrefix1Code
        DOCT
        MIST
        MISS
        MADM
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")> _
    Public Enum RemittanceLocationMethod2Code
        FAXI
        EDIC
        URID
        EMAL
        POST
        SMSM
    End Enum

    ''' <summary>
    ''' Eighteen members in three name groups of twelve, four and two. As with the other code lists,
    ''' only the names appear in the XML.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:iso:std:iso:20022:tech:xsd:camt.053.001.02")> _
    Public Enum TaxRecordPeriod1Code
        MM01
        MM02
        MM03
        MM04
        MM05
        MM06
        MM07
        MM08
        MM09
        MM10
        MM11
        MM12
        QTR1
        QTR2
        QTR3
        QTR4
        HLF1
        HLF2
    End Enum

End Namespace
