''' <summary>
''' The report viewer: a dialog showing the report's HTML in WebBrowser1.
''' </summary>
Public Class ShowHTMLRpt
    Inherits Form
    Friend WebBrowser1 As New WebBrowser

    Public Sub New()
        Text = "Bin Card"
        Size = New Drawing.Size(900, 650)
        StartPosition = FormStartPosition.CenterParent
        WebBrowser1.Dock = DockStyle.Fill
        Controls.Add(WebBrowser1)
    End Sub
End Class
