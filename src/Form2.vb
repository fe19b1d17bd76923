''' <summary>
''' Stores the words for subclasses, starts the browser loading the given page, and on each load
''' completion calls the empty overridable DocumentCompleted hook for subclasses to handle.
''' </summary>
Public Class Form2

    Protected m_words() As String

    Public Sub New(ByVal url As String, ByVal words() As String)

        InitializeComponent()

        m_words = words
        WebBrowser1.Navigate(url)

    End Sub

    Protected Overridable Sub DocumentCompleted()
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        DocumentCompleted()
    End Sub

End Class
