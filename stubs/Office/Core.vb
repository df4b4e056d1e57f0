' Stand-in for Office's shared object model (Microsoft.Office.Core), which no registry serves: the
' ribbon's interfaces, which the host program implements, and a document's custom XML parts, kept
' over System.Xml (white space between elements is not kept).
Imports System.Xml

Namespace Microsoft.Office.Core

    Public Interface IRibbonExtensibility
        Function GetCustomUI(ByVal RibbonID As String) As String
    End Interface

    Public Interface IRibbonUI
        Sub Invalidate()
        Sub InvalidateControl(ByVal ControlID As String)
    End Interface

    Public Interface IRibbonControl
        ReadOnly Property Id As String
    End Interface

    ''' <summary>
    ''' A document's custom XML parts, or the ones of them that SelectByNamespace picked.
    ''' </summary>
    Public Class CustomXMLParts
        Implements IEnumerable

        Private ReadOnly owner As List(Of CustomXMLPart)
        Private ReadOnly parts As List(Of CustomXMLPart)

        Public Sub New()
            Me.New(New List(Of CustomXMLPart), Nothing)
        End Sub

        Private Sub New(ByVal owner As List(Of CustomXMLPart), ByVal parts As List(Of CustomXMLPart))
            Me.owner = owner
            Me.parts = If(parts, owner)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return parts.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As CustomXMLPart
            Get
                Return parts(Index - 1)
            End Get
        End Property

        Public Function Add(ByVal XML As String) As CustomXMLPart
            Dim part As New CustomXMLPart(XML, owner)
            owner.Add(part)
            Return part
        End Function

        Public Function SelectByNamespace(ByVal NamespaceURI As String) As CustomXMLParts
            Return New CustomXMLParts(owner, owner.FindAll(Function(p) p.NamespaceURI = NamespaceURI))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return parts.GetEnumerator()
        End Function
    End Class

    Public Class CustomXMLPart
        Private ReadOnly owner As List(Of CustomXMLPart)
        Private ReadOnly document As New XmlDocument()

        Friend Sub New(ByVal xml As String, ByVal owner As List(Of CustomXMLPart))
            document.LoadXml(xml)
            Me.owner = owner
        End Sub

        Public ReadOnly Property NamespaceURI As String
            Get
                Return document.DocumentElement.NamespaceURI
            End Get
        End Property

        Public ReadOnly Property XML As String
            Get
                Return document.OuterXml
            End Get
        End Property

        Public Sub Delete()
            owner.Remove(Me)
        End Sub

        ''' <summary>
        ''' As in Office, the prefix ns0 stands for the namespace of the part's root element.
        ''' </summary>
        Public Function SelectSingleNode(ByVal XPath As String) As CustomXMLNode
            Dim names As New XmlNamespaceManager(document.NameTable)
            names.AddNamespace("ns0", NamespaceURI)
            Return CustomXMLNode.Wrap(document.SelectSingleNode(XPath, names))
        End Function
    End Class

    Public Class CustomXMLNode
        Private ReadOnly node As XmlNode

        Private Sub New(ByVal node As XmlNode)
            Me.node = node
        End Sub

        Friend Shared Function Wrap(ByVal node As XmlNode) As CustomXMLNode
            Return If(node Is Nothing, Nothing, New CustomXMLNode(node))
        End Function

        Public ReadOnly Property Text As String
            Get
                Return node.InnerText
            End Get
        End Property

        Public ReadOnly Property BaseName As String
            Get
                Return node.LocalName
            End Get
        End Property

        Public Function HasChildNodes() As Boolean
            Return node.HasChildNodes
        End Function

        Public ReadOnly Property ChildNodes As CustomXMLNodes
            Get
                Return New CustomXMLNodes(node.ChildNodes)
            End Get
        End Property

        Public ReadOnly Property NextSibling As CustomXMLNode
            Get
                Return Wrap(node.NextSibling)
            End Get
        End Property

        Public ReadOnly Property Attributes As CustomXMLNodes
            Get
                Return New CustomXMLNodes(node.Attributes)
            End Get
        End Property
    End Class

    Public Class CustomXMLNodes
        Private ReadOnly nodes As New List(Of XmlNode)

        Friend Sub New(ByVal nodes As IEnumerable)
            Me.nodes.AddRange(nodes.Cast(Of XmlNode)())
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return nodes.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As CustomXMLNode
            Get
                Return CustomXMLNode.Wrap(nodes(Index - 1))
            End Get
        End Property
    End Class
End Namespace
