' Builds, loads, queries and saves one XmlDocument that lives as long as the helper. Every element
' it creates takes the namespace held in NamespaceURI at that moment, so set the namespace before
' building nodes. CreateDocument or Load must run before any AppendChild or AppendCommentChild
' call that relies on the default parent, because that default is the document's root element.
' Nodes returned by CreateNode are detached until the caller appends them, while the AppendChild
' methods create and attach in one step.
Imports System.Xml

Friend Class XMLHelper

#Region " Constructors "

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal NamespaceURI As String)
        Me.New()
        paNameSpaceURI = NamespaceURI
    End Sub

    ''' <summary>
    ''' The namespace is stored before CreateDocument runs so that the root element is created in
    ''' that namespace.
    ''' </summary>
    Public Sub New(ByVal NamespaceURI As String, ByVal RootNodeName As String, Optional ByVal DocumentComment As String = "")
        Me.New()
        paNameSpaceURI = NamespaceURI
        CreateDocument(RootNodeName, DocumentComment)
    End Sub

#End Region

#Region " Properties "

#Region " NamespaceURI "

    ''' <summary>
    ''' Every CreateNode overload reads this field, so changing it affects only elements created
    ''' afterwards, not ones already in the document.
    ''' </summary>
    Private paNameSpaceURI As String

    Public Property NamespaceURI() As String
        Get
            Return paNameSpaceURI
        End Get
        Set(ByVal value As String)
            paNameSpaceURI = value
        End Set
    End Property

#End Region

#Region " XMLDocument "

    ''' <summary>
    ''' Created with the helper and never replaced. CreateDocument and Load reuse this same
    ''' instance, so a reference taken from Document stays valid.
    ''' </summary>
    Private paDocument As New XmlDocument

    Public ReadOnly Property Document() As XmlDocument
        Get
            Return paDocument
        End Get
    End Property

#End Region

#End Region

#Region "GetDocumentRootNode()"
    ''' <summary>
    ''' Returns Nothing until CreateDocument or Load has produced a root element.
    ''' </summary>
    Public Function GetDocumentRootNode() As XmlElement
        Return paDocument.DocumentElement
    End Function
#End Region

#Region "AppendChild()"
    ''' <summary>
    ''' With no parent given, the element goes under the root, which must exist or the call fails
    ''' with a NullReferenceException. Value is turned into text with ToString, so it must not be
    ''' Nothing.
    ''' </summary>
    Public Sub AppendChild(ByVal Name As String, ByVal Value As Object, Optional ByVal ParentNode As XmlNode = Nothing, Optional ByVal Attributes As Dictionary(Of String, Object) = Nothing)
        If ParentNode Is Nothing Then ParentNode = GetDocumentRootNode()
        ParentNode.AppendChild(CreateNode(Name, Value, Attributes))
    End Sub

    Public Sub AppendChild(ByVal Name As String, ByVal Value As Integer, Optional ByVal ParentNode As XmlNode = Nothing, Optional ByVal Attributes As Dictionary(Of String, Object) = Nothing)
        If ParentNode Is Nothing Then ParentNode = GetDocumentRootNode()
        ' CObj routes the call to the CreateNode overload that takes an Object value together with
        ' attributes.
        ParentNode.AppendChild(CreateNode(Name, CObj(Value), Attributes))
    End Sub

    Public Sub AppendChild(ByVal Name As String, ByVal Value As String, Optional ByVal ParentNode As XmlNode = Nothing, Optional ByVal Attributes As Dictionary(Of String, Object) = Nothing)
        If ParentNode Is Nothing Then ParentNode = GetDocumentRootNode()
        ParentNode.AppendChild(CreateNode(Name, CObj(Value), Attributes))
    End Sub

#End Region

#Region " Attributes "
    ''' <summary>
    ''' Does nothing when Attributes is Nothing; otherwise it writes each entry in dictionary
    ''' enumeration order.
    ''' </summary>
    Public Sub AppendAttributes(ByVal node As XmlNode, ByVal Attributes As Dictionary(Of String, Object))
        If Attributes IsNot Nothing Then
            For Each i As KeyValuePair(Of String, Object) In Attributes
                AppendAttribute(node, i.Key, i.Value, Nothing)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The attribute is skipped when Value equals DefaultValue, so with the default empty string an
    ''' empty Value writes nothing. Attributes are created without a namespace, and SetNamedItem
    ''' replaces any existing attribute of the same name.
    ''' </summary>
    Public Sub AppendAttribute(ByVal node As XmlNode, ByVal Name As String, ByVal Value As String, Optional ByVal DefaultValue As String = "")
        If Not (Value.Equals(DefaultValue)) Then
            Dim xa As XmlAttribute = paDocument.CreateAttribute(Name)
            xa.Value = Value
            node.Attributes.SetNamedItem(xa)
        End If
    End Sub

    ''' <summary>
    ''' Zero is skipped by default: Value 5 writes "5", while Value 0 writes no attribute at all.
    ''' </summary>
    Public Sub AppendAttribute(ByVal node As XmlNode, ByVal Name As String, ByVal Value As Integer, Optional ByVal DefaultValue As Integer = 0)
        If Not (Value.Equals(DefaultValue)) Then
            Dim xa As XmlAttribute = paDocument.CreateAttribute(Name)
            xa.Value = Value.ToString
            node.Attributes.SetNamedItem(xa)
        End If
    End Sub

    ''' <summary>
    ''' Equals is called on Value itself, so Value must not be Nothing. With the default of Nothing,
    ''' every other value is written.
    ''' </summary>
    Public Sub AppendAttribute(ByVal node As XmlNode, ByVal Name As String, ByVal Value As Object, Optional ByVal DefaultValue As Object = Nothing)
        If Not (Value.Equals(DefaultValue)) Then
            Dim xa As XmlAttribute = paDocument.CreateAttribute(Name)
            xa.Value = Value.ToString
            node.Attributes.SetNamedItem(xa)
        End If
    End Sub
#End Region

#Region " CreateNode "

    ''' <summary>
    ''' Creates a detached element in the current namespace; the caller must append it somewhere.
    ''' </summary>
    Public Function CreateNode(ByVal Name As String, Optional ByVal Attributes As Dictionary(Of String, Object) = Nothing) As XmlNode
        CreateNode = paDocument.CreateNode(XmlNodeType.Element, Name, paNameSpaceURI)
        AppendAttributes(CreateNode, Attributes)
    End Function

    Public Function CreateNode(ByVal Name As String, ByVal Value As Object, Optional ByVal Attributes As Dictionary(Of String, Object) = Nothing) As XmlNode
        CreateNode = paDocument.CreateNode(XmlNodeType.Element, Name, paNameSpaceURI)
        CreateNode.InnerText = Value.ToString
        AppendAttributes(CreateNode, Attributes)
    End Function

    ''' <summary>
    ''' Pass attributes only for element nodes, because other node types return no attribute
    ''' collection for AppendAttributes to write into.
    ''' </summary>
    Public Function CreateNode(ByVal Name As String, ByVal XmlNodeType As XmlNodeType, Optional ByVal Attributes As Dictionary(Of String, Object) = Nothing) As XmlNode
        CreateNode = paDocument.CreateNode(XmlNodeType, Name, paNameSpaceURI)
        AppendAttributes(CreateNode, Attributes)
    End Function

    Public Function CreateNode(ByVal Name As String, ByVal Value As String) As XmlNode
        CreateNode = paDocument.CreateNode(XmlNodeType.Element, Name, paNameSpaceURI)
        CreateNode.InnerText = Value
    End Function

    Public Function CreateNode(ByVal Name As String, ByVal Value As Integer) As XmlNode
        CreateNode = paDocument.CreateNode(XmlNodeType.Element, Name, paNameSpaceURI)
        CreateNode.InnerText = Value.ToString
    End Function
#End Region

#Region " CreateCommentNode() "
    Public Sub AppendCommentChild(ByVal Value As String, Optional ByVal ParentNode As XmlNode = Nothing)
        If ParentNode Is Nothing Then ParentNode = GetDocumentRootNode()
        ParentNode.AppendChild(paDocument.CreateComment(Value))
    End Sub
    Public Function CreateCommentNode(ByVal Value As String) As XmlNode
        CreateCommentNode = paDocument.CreateComment(Value)
    End Function
#End Region

#Region " CreateDocument "

    ''' <summary>
    ''' Clears any existing content first, so calling this again starts a fresh document. Nodes are
    ''' then added in order: the xml declaration, the comment only when DocumentComment is
    ''' non-empty, and finally the root element, which becomes DocumentElement.
    ''' </summary>
    Public Sub CreateDocument(ByVal RootNodeName As String, Optional ByVal DocumentComment As String = "")
        If paDocument.ChildNodes.Count > 0 Then
            paDocument.RemoveAll()
        End If

        paDocument.AppendChild(paDocument.CreateProcessingInstruction("xml", "version = """ & "1.0" & """ encoding=""UTF-8"""))

        If DocumentComment.Length > 0 Then
            paDocument.AppendChild(CreateCommentNode(DocumentComment))
        End If

        paDocument.AppendChild(CreateNode(RootNodeName))
    End Sub

#End Region

#Region " Load "
    Public Sub Load(ByVal Filename As String)
        ' Clearing the resolver stops the load from fetching external DTDs or entities that the
        ' file references.
        paDocument.XmlResolver = Nothing
        paDocument.Load(Filename)
    End Sub
#End Region

#Region " Save "
    Public Sub Save(ByVal Filename As String)
        paDocument.Save(Filename)
    End Sub

    Public Sub Save(ByVal outputStream As System.IO.Stream)
        paDocument.Save(outputStream)
    End Sub
#End Region

#Region " GetNode "
    Public Function GetNode(ByVal Name As String) As System.Xml.XmlNode
        ' GetElementsByTagName searches the whole document by qualified name in document order.
        ' Only the first match is returned, or Nothing when there is none.
        Dim nodes As XmlNodeList = paDocument.GetElementsByTagName(Name)
        If nodes.Count > 0 Then
            Return nodes.Item(0)
        End If
        Return Nothing
    End Function
#End Region

#Region " GetNodeValue "
    Public Function GetNodeValue(ByVal Name As String) As String
        Dim result As XmlNode = GetNode(Name)
        ' A missing element and an empty one both yield an empty string.
        If result IsNot Nothing Then Return result.InnerText
        Return ""
    End Function
#End Region

End Class
