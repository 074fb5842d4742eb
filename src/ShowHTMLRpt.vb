''' <summary>The report window: the report's HTML in WebBrowser1.</summary>
Public Class ShowHTMLRpt
    Inherits Form

    Friend WebBrowser1 As New WebBrowser With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Report"
        Size = New Size(900, 700)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(WebBrowser1)
    End Sub
End Class
