<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits Form

    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents Button1 As Button
    Friend WithEvents TextBox3 As TextBox

    Private Sub InitializeComponent()
        Me.TextBox1 = New TextBox()
        Me.TextBox2 = New TextBox()
        Me.DateTimePicker1 = New DateTimePicker()
        Me.DateTimePicker2 = New DateTimePicker()
        Me.Button1 = New Button()
        Me.TextBox3 = New TextBox()
        Me.TextBox1.Location = New System.Drawing.Point(12, 12)
        Me.TextBox1.Size = New System.Drawing.Size(488, 19)
        Me.TextBox2.Location = New System.Drawing.Point(12, 40)
        Me.TextBox2.Size = New System.Drawing.Size(488, 19)
        Me.DateTimePicker1.Format = DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(12, 68)
        Me.DateTimePicker2.Format = DateTimePickerFormat.Short
        Me.DateTimePicker2.Location = New System.Drawing.Point(218, 68)
        Me.Button1.Location = New System.Drawing.Point(425, 66)
        Me.Button1.Text = "検索"
        Me.TextBox3.Location = New System.Drawing.Point(12, 96)
        Me.TextBox3.Multiline = True
        Me.TextBox3.ScrollBars = ScrollBars.Vertical
        Me.TextBox3.Size = New System.Drawing.Size(488, 212)
        Me.ClientSize = New System.Drawing.Size(512, 320)
        Me.Controls.AddRange(New Control() {Me.TextBox1, Me.TextBox2, Me.DateTimePicker1, Me.DateTimePicker2, Me.Button1, Me.TextBox3})
        Me.Text = "AT2chSearcher"
    End Sub
End Class
