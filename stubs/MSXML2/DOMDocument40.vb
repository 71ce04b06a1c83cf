' Stand-in for the MSXML 4.0 COM library (MSXML2), which is not to be had here: the DOM members that the
' settings screen (001 frmSettings) calls to read the accounting host's qbXML responses, on System.Xml.
Namespace MSXML2

    Public Class DOMDocument40

        Private ReadOnly _document As New System.Xml.XmlDocument()

        ''' <summary>Loading is always synchronous here; the flag is only kept.</summary>
        Public Property [async]() As Boolean = True

        ''' <summary>Returns False, leaving the document as it was, when the text is not well-formed XML.</summary>
        Public Function loadXML(ByVal bstrXML As String) As Boolean
            Try
                _document.LoadXml(bstrXML)
                Return True
            Catch ex As System.Xml.XmlException
                Return False
            End Try
        End Function

        Public Function getElementsByTagName(ByVal tagName As String) As IXMLDOMNodeList
            Return New IXMLDOMNodeList(_document.GetElementsByTagName(tagName))
        End Function

    End Class

    Public Class IXMLDOMNodeList
        Implements IEnumerable

        Private ReadOnly _nodes As System.Xml.XmlNodeList

        Friend Sub New(ByVal nodes As System.Xml.XmlNodeList)
            _nodes = nodes
        End Sub

        ''' <summary>Nothing when index is out of range, as with MSXML.</summary>
        Public Function item(ByVal index As Integer) As IXMLDOMNode
            If index < 0 OrElse index >= _nodes.Count Then Return Nothing
            Return New IXMLDOMNode(_nodes(index))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New Generic.List(Of IXMLDOMNode)
            For Each node As System.Xml.XmlNode In _nodes
                list.Add(New IXMLDOMNode(node))
            Next
            Return list.GetEnumerator()
        End Function

    End Class

    Public Class IXMLDOMNode

        Private ReadOnly _node As System.Xml.XmlNode

        Friend Sub New(ByVal node As System.Xml.XmlNode)
            _node = node
        End Sub

        ''' <summary>Nothing for nodes that cannot have attributes (text, comments...).</summary>
        Public ReadOnly Property attributes() As IXMLDOMNamedNodeMap
            Get
                If _node.Attributes Is Nothing Then Return Nothing
                Return New IXMLDOMNamedNodeMap(_node.Attributes)
            End Get
        End Property

        Public ReadOnly Property childNodes() As IXMLDOMNodeList
            Get
                Return New IXMLDOMNodeList(_node.ChildNodes)
            End Get
        End Property

        Public ReadOnly Property nodeName() As String
            Get
                Return _node.Name
            End Get
        End Property

        ''' <summary>The text of the node and all its descendants.</summary>
        Public ReadOnly Property text() As String
            Get
                Return _node.InnerText
            End Get
        End Property

        ''' <summary>The value of an attribute or text node; Nothing (null) for an element.</summary>
        Public ReadOnly Property nodeValue() As Object
            Get
                Return _node.Value
            End Get
        End Property

    End Class

    Public Class IXMLDOMNamedNodeMap

        Private ReadOnly _attributes As System.Xml.XmlAttributeCollection

        Friend Sub New(ByVal attributes As System.Xml.XmlAttributeCollection)
            _attributes = attributes
        End Sub

        ''' <summary>Nothing when there is no attribute of that name.</summary>
        Public Function getNamedItem(ByVal name As String) As IXMLDOMNode
            Dim attribute As System.Xml.XmlAttribute = _attributes(name)
            If attribute Is Nothing Then Return Nothing
            Return New IXMLDOMNode(attribute)
        End Function

    End Class

End Namespace
