''' <summary>The report window: the report's HTML in WebBrowser1.</summary>
Public Class ShowHTMLRpt
    Inherits Form

    Friend WebBrowser1 As New ReportBrowser With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Report"
        Size = New Size(900, 700)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(WebBrowser1)
    End Sub
End Class

''' <summary>
''' The report's browser. It keeps the HTML it is given, because a browser with no engine (Mono's)
''' reads DocumentText back as "".
''' </summary>
Public Class ReportBrowser
    Inherits WebBrowser

    Private sHtml As String = ""

    Public Shadows Property DocumentText As String
        Get
            Return sHtml
        End Get
        Set(ByVal value As String)
            sHtml = value
            MyBase.DocumentText = value
        End Set
    End Property
End Class
