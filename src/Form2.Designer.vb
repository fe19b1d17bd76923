Partial Class Form2
    Inherits Form

    Friend WithEvents WebBrowser1 As WebBrowser

    Private Sub InitializeComponent()
        Me.WebBrowser1 = New WebBrowser()
        Me.WebBrowser1.Dock = DockStyle.Fill
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.WebBrowser1)
    End Sub
End Class
