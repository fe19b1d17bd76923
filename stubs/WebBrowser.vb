' Stand-in for the WebBrowser control, which has no engine under Mono on Debian: it downloads
' and parses the page and, like the real one, raises DocumentCompleted from the message loop.
Public Class WebBrowser
    Inherits Control

    Public Event DocumentCompleted As WebBrowserDocumentCompletedEventHandler
    Public Property Document As HtmlDocument
    Dim m_url As Uri
    Dim WithEvents m_timer As New Timer With {.Interval = 1}

    Public Sub Navigate(ByVal url As String)
        m_url = New Uri(url)
        m_timer.Start()
    End Sub

    Private Sub m_timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timer.Tick
        m_timer.Stop()
        Dim page As New HtmlAgilityPack.HtmlDocument()
        ' Downloads synchronously and runs no scripts, unlike the real control, so Document shows
        ' the served markup, not a script-altered page.
        page.LoadHtml(New System.Net.WebClient().DownloadString(m_url))
        Document = New HtmlDocument(page)
        RaiseEvent DocumentCompleted(Me, New WebBrowserDocumentCompletedEventArgs(m_url))
    End Sub
End Class

Public Class HtmlDocument
    Inherits HtmlElement

    Public ReadOnly Property Body As HtmlElement

    Public Sub New(ByVal page As HtmlAgilityPack.HtmlDocument)
        MyBase.New(page.DocumentNode)
        Body = New HtmlElement(page.DocumentNode.SelectSingleNode("//body"))
    End Sub
End Class

Public Class HtmlElement
    Dim m_node As HtmlAgilityPack.HtmlNode
    ''' <summary>
    ''' Read-only snapshots, unlike the real control's settable, live InnerHtml and InnerText.
    ''' </summary>
    Public ReadOnly Property InnerHtml As String
    Public ReadOnly Property InnerText As String

    Public Sub New(ByVal node As HtmlAgilityPack.HtmlNode)
        m_node = node
        InnerHtml = node.InnerHtml
        InnerText = HtmlAgilityPack.HtmlEntity.DeEntitize(node.InnerText)
    End Sub

    Public Function GetAttribute(ByVal name As String) As String
        Return m_node.GetAttributeValue(name, "")
    End Function

    Public Function GetElementsByTagName(ByVal tagName As String) As HtmlElementCollection
        Return New HtmlElementCollection(m_node.Descendants(tagName).Select(Function(node) New HtmlElement(node)).ToList())
    End Function
End Class

Public Class HtmlElementCollection
    Inherits ObjectModel.ReadOnlyCollection(Of HtmlElement)

    Public Sub New(ByVal elements As List(Of HtmlElement))
        MyBase.New(elements)
    End Sub
End Class
