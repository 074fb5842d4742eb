' When the transporter code box loses focus, looks up that account in the year-tagged accounts
' table for the form's branch and shows its description.
Imports MySql.Data.MySqlClient
Partial Public Class WMSINWUpdt
  Inherits System.Windows.Forms.Form

  Private Sub transcode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles transcode.LostFocus
    Dim dt As DataTable

    ' Cleared first so a blank, unknown or null-described code never leaves a stale name.
    transname.Text = ""
    If Len(Trim(transcode.Text)) <> 0 Then
      ' Val turns a non-numeric branch code into 0, and the account code is escaped before
      ' quoting.
      mQuery = "Select * from glaccts" & sYearTag & " where brancode=" & Val(brancode.Text) & " and acctcode='" & MySqlHelper.EscapeString(transcode.Text) & "' "

      dt = getdata(dsnCompType, dsnCompStr, mQuery)
      If dt.Rows.Count >= 1 Then
        transname.Text = IIf(IsDBNull(dt.Rows(0)("acctdesc")) = True, "", dt.Rows(0)("acctdesc"))
      ElseIf AddMode >= VariantType.Null Then
        MsgBox("Invalid Code, Please re-enter Transporter one!")
        transcode.Focus()
      End If

    Else
      Exit Sub
    End If

  End Sub

  Private Sub stocktypedesc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stocktypedesc.SelectedIndexChanged

  End Sub

  Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

  End Sub
End Class
