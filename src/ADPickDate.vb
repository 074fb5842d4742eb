''' <summary>A modal date picker. OK sets SelectPickDate and puts the date in sPickDate.</summary>
Public Class ADPickDate
    Inherits Form

    Friend WithEvents dtpPick As New DateTimePicker
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button

    Public Sub New()
        Text = "Pick Date"
        ClientSize = New Size(260, 80)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        dtpPick.SetBounds(10, 10, 240, 24)
        cmdOK.SetBounds(90, 45, 75, 26)
        cmdOK.Text = "OK"
        cmdCancel.SetBounds(175, 45, 75, 26)
        cmdCancel.Text = "Cancel"
        Controls.AddRange(New Control() {dtpPick, cmdOK, cmdCancel})
        ' With AcceptButton set to cmdOK, pressing Enter runs cmdOK_Click, so Enter also records
        ' the date and sets SelectPickDate.
        AcceptButton = cmdOK
        CancelButton = cmdCancel
    End Sub

    ''' <summary>
    ''' This never clears SelectPickDate, so callers such as Datagridupdate1 set it to False before
    ''' showing the picker.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        SelectPickDate = True
        ' Taking .Date drops the time of day, so the caller always gets midnight of the chosen
        ' day.
        sPickDate = dtpPick.Value.Date
        DialogResult = DialogResult.OK
    End Sub
End Class
