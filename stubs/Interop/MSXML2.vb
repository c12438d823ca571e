' Stands in for MSXML 4.0 (COM library MSXML2, ProgId MSXML2.DOMDocument.4.0): the DOM members
' frmImportXML calls, over System.Xml. Load is always synchronous; validateOnParse checks the DTD a
' file declares (schemas named by xsi:schemaLocation are not fetched).
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Xml

Namespace MSXML2

    <ProgId("MSXML2.DOMDocument.4.0")>
    Public Class DOMDocument
        Private ReadOnly oDoc As New XmlDocument
        Private oNamespaces As New XmlNamespaceManager(oDoc.NameTable)
        Public async As Boolean = True
        Public validateOnParse As Boolean = True

        ' Like MSXML, a file that fails to parse (or to validate) gives False and an empty document.
        Public Function load(ByVal xmlSource As Object) As Boolean
            Dim oSettings As New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Parse}
            If validateOnParse Then oSettings.ValidationType = ValidationType.DTD
            Try
                Using oReader = XmlReader.Create(CStr(xmlSource), oSettings)
                    oDoc.Load(oReader)
                End Using
                Return True
            Catch
                oDoc.RemoveAll()
                Return False
            End Try
        End Function

        ' Only "SelectionNamespaces" is used: declarations such as "xmlns:lx='uri'" for the XPath queries.
        Public Sub setProperty(ByVal name As String, ByVal value As Object)
            If name <> "SelectionNamespaces" Then Throw New ArgumentException("Unknown property: " & name)
            oNamespaces = New XmlNamespaceManager(oDoc.NameTable)
            For Each oMatch As Match In Regex.Matches(CStr(value), "xmlns(?::([\w.-]+))?\s*=\s*(['""])(.*?)\2")
                oNamespaces.AddNamespace(oMatch.Groups(1).Value, oMatch.Groups(3).Value)
            Next
        End Sub

        Public Function selectNodes(ByVal queryString As String) As IXMLDOMNodeList
            Return New IXMLDOMNodeList(oDoc.SelectNodes(queryString, oNamespaces))
        End Function

        Public Function selectSingleNode(ByVal queryString As String) As IXMLDOMNode
            Return IXMLDOMNode.Wrap(oDoc.SelectSingleNode(queryString, oNamespaces))
        End Function

        Public Function getElementsByTagName(ByVal tagName As String) As IXMLDOMNodeList
            Return New IXMLDOMNodeList(oDoc.GetElementsByTagName(tagName))
        End Function
    End Class

    Public Class IXMLDOMNodeList
        Implements IEnumerable
        Private ReadOnly oList As XmlNodeList

        Friend Sub New(ByVal list As XmlNodeList)
            oList = list
        End Sub

        Public ReadOnly Property length As Integer
            Get
                Return oList.Count
            End Get
        End Property

        ' Out of range gives Nothing, as in MSXML.
        Default Public ReadOnly Property item(ByVal index As Integer) As IXMLDOMNode
            Get
                Return IXMLDOMNode.Wrap(oList(index))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim oNodes As New List(Of IXMLDOMNode)
            For Each oNode As XmlNode In oList
                oNodes.Add(IXMLDOMNode.Wrap(oNode))
            Next
            Return oNodes.GetEnumerator()
        End Function
    End Class

    Public Class IXMLDOMNode
        Protected ReadOnly oNode As XmlNode

        Friend Sub New(ByVal node As XmlNode)
            oNode = node
        End Sub

        ' An element node is an IXMLDOMElement, so a node variable can be cast to one as with the interop.
        Friend Shared Function Wrap(ByVal node As XmlNode) As IXMLDOMNode
            If node Is Nothing Then Return Nothing
            If TypeOf node Is XmlElement Then Return New IXMLDOMElement(node)
            Return New IXMLDOMNode(node)
        End Function

        Public ReadOnly Property childNodes As IXMLDOMNodeList
            Get
                Return New IXMLDOMNodeList(oNode.ChildNodes)
            End Get
        End Property

        Public Function hasChildNodes() As Boolean
            Return oNode.HasChildNodes
        End Function

        ' The local name of an element or attribute; "" for text, comments and the like.
        Public ReadOnly Property baseName As String
            Get
                Return If(oNode.LocalName.StartsWith("#"), "", oNode.LocalName)
            End Get
        End Property

        ' The text of the node and its descendants (comments left out), trimmed as MSXML does
        ' while preserveWhiteSpace is off.
        Public ReadOnly Property text As String
            Get
                Return oNode.InnerText.Trim()
            End Get
        End Property

        Public ReadOnly Property xml As String
            Get
                Return oNode.OuterXml
            End Get
        End Property
    End Class

    Public Class IXMLDOMElement
        Inherits IXMLDOMNode

        Friend Sub New(ByVal node As XmlNode)
            MyBase.New(node)
        End Sub

        ' A missing attribute gives Null (DBNull), as in MSXML; callers append "" to it.
        Public Function getAttribute(ByVal name As String) As Object
            Dim oElem = DirectCast(oNode, XmlElement)
            Return If(oElem.HasAttribute(name), CObj(oElem.GetAttribute(name)), DBNull.Value)
        End Function
    End Class

End Namespace
