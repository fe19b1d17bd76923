''' <summary>
''' Button1 takes a URL, space-separated search words and a date range, and opens a PageSearch
''' dialog. When that dialog closes, the URLs it matched fill TextBox3. PageSearch scans the loaded
''' listing page for rows dated inside the range. For each such row it opens a FindOfPage dialog,
''' which checks whether the linked page's text contains every word. Both dialogs inherit from
''' Form2, use its WebBrowser1 and m_words, override its DocumentCompleted, and close themselves
''' when finished.
''' </summary>
Public Class Form1

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' The dates go without their time of day, so both ends of the period are inclusive.
        Dim pageSearch As New PageSearch(TextBox1.Text, Split(TextBox2.Text, " "), DateTimePicker1.Value.Date, DateTimePicker2.Value.Date)
        pageSearch.ShowDialog()
        ' This is read only after ShowDialog returns, so it holds every match found while the
        ' dialog ran.
        TextBox3.Text = pageSearch.getURLList()
    End Sub

End Class

Public Class PageSearch
    Inherits Form2

    Dim m_startDate, m_endDate As Date
    Dim m_resultList As New List(Of String)


    Public Sub New(ByVal url As String, ByVal words() As String, ByVal startDate As Date, ByVal endDate As Date)

        MyBase.New(url, words)

        m_startDate = startDate
        m_endDate = endDate

    End Sub

    Protected Overrides Sub DocumentCompleted()
        Dim htmlCode As String = WebBrowser1.Document.Body.InnerHtml

        ' On this marker, End stops the whole program, not just this dialog.
        If htmlCode.IndexOf("<!--AT2S-->") <> -1 Then
            MessageBox.Show("にくちゃんねる様の判断により現在探索を停止中です")
            End
        End If

        Dim tables As HtmlElementCollection = WebBrowser1.Document.GetElementsByTagName("table")

        For tableNo As Integer = 0 To tables.Count - 1
            Dim table As HtmlElement = tables(tableNo)
            Dim tableWidth As String = table.GetAttribute("width")
            Dim spacing As String = table.GetAttribute("cellspacing")
            Dim cellPadding As String = table.GetAttribute("cellpadding")

            ' A table is treated as the thread list only when all three attributes have exactly
            ' these values.
            If (tableWidth = "100%") And (spacing = "0") And (cellPadding = "0") Then
                Dim tds As HtmlElementCollection = table.GetElementsByTagName("td")

                For tdNo As Integer = 0 To tds.Count - 1
                    Dim cellText As String = tds(tdNo).InnerText
                    ' The cell's second space-separated token must parse as a date, or Date.Parse
                    ' throws.
                    Dim dateStr As String = Split(cellText, " ")(1)
                    Dim threadDate As Date = Date.Parse(dateStr)
                    ' The cell's second anchor supplies the thread link.
                    Dim link As HtmlElement = tds(tdNo).GetElementsByTagName("a")(1)
                    Dim href As String = link.GetAttribute("href")

                    ' The range is inclusive at both ends: with a range of 1 to 3 May, a thread
                    ' dated 3 May is kept.
                    If (m_startDate.CompareTo(threadDate) <= 0) And (m_endDate.CompareTo(threadDate) >= 0) Then
                        Dim pageFinder As New FindOfPage(href, m_words)
                        ' The dialog is modal, so threads are checked one at a time, in table
                        ' order.
                        pageFinder.ShowDialog()
                        If pageFinder.getResult() Then
                            m_resultList.Add(href)
                        End If
                    End If

                Next
            End If

        Next

        Beep()
        Me.Close()
    End Sub

    Public Function getURLList() As String
        Dim urls As String = ""

        For Each url As String In m_resultList
            ' Each URL ends with CRLF, so the result shows one URL per line.
            urls += url + vbCrLf
        Next

        Return urls
    End Function

End Class

Public Class FindOfPage
    Inherits Form2

    ''' <summary>
    ''' This starts True and turns False only when a word is missing.
    ''' </summary>
    Dim m_result As Boolean = True

    Public Sub New(ByVal url As String, ByVal words() As String)

        MyBase.New(url, words)

    End Sub

    Protected Overrides Sub DocumentCompleted()
        Dim pageText As String = WebBrowser1.Document.Body.InnerText

        For wordNo As Integer = 0 To m_words.Length - 1
            ' The match is case-sensitive, and the loop stops at the first missing word.
            If pageText.IndexOf(m_words(wordNo)) = -1 Then
                m_result = False
                Exit For
            End If
        Next
        Me.Close()
    End Sub

    Public Function getResult() As Boolean
        Return m_result
    End Function
End Class
