' Stand-in of the host library's packets: a dbValues or dbPacket wraps one XML element. Paths are
' "a\b\c" (empty parts are skipped, "#n" is the n-th child), and names match without regard to
' case.
Imports System.Xml

Public Class dbValues
    Protected m_Element As XmlElement

    Public Sub New()
        Me.New("Packet")
    End Sub

    Public Sub New(sName As String)
        m_Element = New XmlDocument().CreateElement(XmlConvert.EncodeLocalName(sName))
    End Sub

    Friend Sub New(xElement As XmlElement)
        m_Element = xElement
    End Sub

    Default Public Property Value(sPath As String, Optional oDefault As Object = "") As Object
        Get
            Dim x As XmlElement = Find(sPath, False)
            If x Is Nothing Then Return oDefault
            Return x.InnerText
        End Get
        Set(oValue As Object)
            ' A path that names nothing ("" or "\") holds no value.
            If sPath.Replace("\", "") = "" Then Exit Property
            Find(sPath, True).InnerText = CStr(oValue)
        End Set
    End Property

    Public Sub Rename(sName As String)
        If String.Equals(m_Element.Name, sName, StringComparison.OrdinalIgnoreCase) Then Exit Sub
        Dim x As XmlElement = m_Element.OwnerDocument.CreateElement(XmlConvert.EncodeLocalName(sName))
        While m_Element.HasChildNodes
            x.AppendChild(m_Element.FirstChild)
        End While
        If m_Element.ParentNode IsNot Nothing Then m_Element.ParentNode.ReplaceChild(x, m_Element)
        m_Element = x
    End Sub

    ''' <summary>The element at the path, created on the way when bCreate is set, else Nothing.</summary>
    Protected Function Find(sPath As String, bCreate As Boolean) As XmlElement
        Dim x As XmlElement = m_Element
        For Each sName As String In sPath.Split("\"c)
            If sName = "" Then Continue For
            Dim xNext As XmlElement = Nothing
            Dim n As Integer = 0
            For Each xChild As XmlNode In x.ChildNodes
                If xChild.NodeType <> XmlNodeType.Element Then Continue For
                n += 1
                If sName = "#" & n OrElse String.Equals(xChild.Name, sName, StringComparison.OrdinalIgnoreCase) OrElse
                    String.Equals(xChild.Name, XmlConvert.EncodeLocalName(sName), StringComparison.OrdinalIgnoreCase) Then
                    xNext = xChild
                    Exit For
                End If
            Next
            If xNext Is Nothing Then
                If Not bCreate Then Return Nothing
                xNext = x.AppendChild(x.OwnerDocument.CreateElement(XmlConvert.EncodeLocalName(sName)))
            End If
            x = xNext
        Next
        Return x
    End Function
End Class

Public Class dbPacket
    Inherits dbValues

    ''' <summary>The value that ToString shows, as in a combo box.</summary>
    Public ToStringName As String = ""

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(sName As String)
        MyBase.New(sName)
    End Sub

    ''' <summary>A packet with one value, given as "Key=value".</summary>
    Public Sub New(sName As String, sValue As String)
        MyBase.New(sName)
        Dim i As Integer = InStr(sValue, "=")
        Value(Left(sValue, i - 1)) = Mid(sValue, i + 1)
    End Sub

    Friend Sub New(xElement As XmlElement)
        MyBase.New(xElement)
    End Sub

    ''' <summary>The sub-packet at the path; one that is missing reads as an empty packet.</summary>
    Public Property SubPacket(sPath As String, Optional bCreate As Boolean = False) As dbPacket
        Get
            Dim x As XmlElement = Find(sPath, bCreate)
            If x Is Nothing Then Return New dbPacket
            Return New dbPacket(x)
        End Get
        Set(oPacket As dbPacket)
            Dim x As XmlElement = Find(sPath, True)
            Dim xNew As New dbPacket(CType(m_Element.OwnerDocument.ImportNode(oPacket.m_Element, True), XmlElement))
            xNew.Rename(x.Name)
            x.ParentNode.ReplaceChild(xNew.m_Element, x)
        End Set
    End Property

    Public ReadOnly Property SubPackets As List(Of dbPacket)
        Get
            Dim l As New List(Of dbPacket)
            For Each x As XmlNode In m_Element.ChildNodes
                If x.NodeType = XmlNodeType.Element Then l.Add(New dbPacket(CType(x, XmlElement)))
            Next
            Return l
        End Get
    End Property

    Public Function HasValue(sPath As String) As Boolean
        Return Find(sPath, False) IsNot Nothing
    End Function

    Public Function HasSubPacket(sPath As String) As Boolean
        Return Find(sPath, False) IsNot Nothing
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return SubPackets.Count
        End Get
    End Property

    ''' <summary>False for an empty packet, as one made from a reply that was not XML.</summary>
    Public ReadOnly Property Valid As Boolean
        Get
            Return m_Element.HasChildNodes
        End Get
    End Property

    Public ReadOnly Property Id As String
        Get
            Return Value("Id")
        End Get
    End Property

    ''' <summary>Each value of oPacket replaces the one of the same name, or is added.</summary>
    Public Sub Merge(oPacket As dbPacket)
        For Each p As dbPacket In oPacket.SubPackets
            Dim x As XmlElement = Find(p.m_Element.Name, False)
            Dim xNew As XmlNode = m_Element.OwnerDocument.ImportNode(p.m_Element, True)
            If x Is Nothing Then m_Element.AppendChild(xNew) Else m_Element.ReplaceChild(xNew, x)
        Next
    End Sub

    Public Sub Append(oPacket As dbPacket)
        m_Element.AppendChild(m_Element.OwnerDocument.ImportNode(oPacket.m_Element, True))
    End Sub

    Public Sub Remove(sPath As String)
        Dim x As XmlElement = Find(sPath, False)
        If x IsNot Nothing Then x.ParentNode.RemoveChild(x)
    End Sub

    Public ReadOnly Property OuterXml As String
        Get
            Return m_Element.OuterXml
        End Get
    End Property

    Public ReadOnly Property InnerText As String
        Get
            Return m_Element.InnerText
        End Get
    End Property

    ''' <summary>The same element, as values.</summary>
    Public ReadOnly Property XmlElement As dbValues
        Get
            Return New dbPacket(m_Element)
        End Get
    End Property

    Public Overrides Function ToString() As String
        If ToStringName = "" Then Return OuterXml
        Return Value(ToStringName)
    End Function
End Class

Public Class dbResult
    Public Success As Boolean
    Public ErrorText As String
    Public Packet As dbPacket

    Public Sub New(bSuccess As Boolean, sErrorText As String, Optional oPacket As dbPacket = Nothing)
        Success = bSuccess
        ErrorText = sErrorText
        Packet = If(oPacket, New dbPacket)
    End Sub

    Public ReadOnly Property Value(sPath As String) As Object
        Get
            Return Packet.Value(sPath)
        End Get
    End Property
End Class

Public Module UCDatabase
    ''' <summary>The packet of an XML text; text that is not XML gives an empty packet.</summary>
    Public Function StringToPacket(sXml As String) As dbPacket
        Dim xDoc As New XmlDocument
        Try
            xDoc.LoadXml(sXml)
        Catch ex As XmlException
            Return New dbPacket
        End Try
        Return New dbPacket(xDoc.DocumentElement)
    End Function
End Module
