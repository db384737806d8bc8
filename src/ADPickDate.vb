''' <summary>
''' The result of the ADPickDate dialog: OK sets SelectPickDate and the picked date.
''' </summary>
Public Module ADPickDateResult
    Public SelectPickDate As Boolean
    Public sPickDate As Date
End Module

''' <summary>
''' A small modal date dialog.
''' </summary>
Public Class ADPickDate
    Inherits System.Windows.Forms.Form

    Friend WithEvents PickDate As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Location = New Point(12, 12)}
    Friend WithEvents cmdOK As New Button With {.Text = "OK", .Location = New Point(12, 48)}

    Public Sub New()
        Text = "Pick Date"
        ClientSize = New Size(240, 90)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        Controls.AddRange(New Control() {PickDate, cmdOK})
        AcceptButton = cmdOK
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        sPickDate = PickDate.Value.Date
        SelectPickDate = True
        Close()
    End Sub
End Class
