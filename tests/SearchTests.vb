' Needs stubs/site served on 127.0.0.1:8642, as the README's test command does.
Public Class SearchTests
    Const Site As String = "http://127.0.0.1:8642/"

    Private Function Search(ByVal ParamArray words() As String) As String
        Dim pageSearch As New AT2chSearcher.PageSearch(Site, words, #1/10/2026#, #1/20/2026#)
        ' ShowDialog returns only once the dialog closes, so getURLList reads the finished result.
        pageSearch.ShowDialog()
        Return pageSearch.getURLList()
    End Function

    <Fact>
    Public Sub ListsThreadsInPeriodHoldingEveryWord()
        Assert.Equal(Site & "1.html" & vbCrLf & Site & "3.html" & vbCrLf, Search("apple", "banana"))
    End Sub

    <Fact>
    Public Sub WithNoWordsEveryThreadInPeriodMatches()
        ' With no words all three served threads qualify, so 2.html is left out above only because
        ' it lacks one of the words.
        Assert.Equal(Site & "1.html" & vbCrLf & Site & "2.html" & vbCrLf & Site & "3.html" & vbCrLf, Search())
    End Sub
End Class
