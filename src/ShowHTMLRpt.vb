''' <summary>
''' Shows a report's HTML in a browser control that fills the window.
''' </summary>
Public Class ShowHTMLRpt
    Inherits System.Windows.Forms.Form

    Friend WithEvents WebBrowser1 As New WebBrowser With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Print"
        Size = New Size(900, 700)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(WebBrowser1)
    End Sub
End Class
