''' <summary>
''' HelpShow opens a modal lookup of the rows for a key and returns the chosen row's return field,
''' or "" when the window is cancelled.
''' </summary>
Public Module HelpModule
    ''' <summary>
    ''' The key, in any case, chooses the query. sText is the voucher type for VOCHNO, and sParty
    ''' narrows the WMS keys to one party. A key outside the cases, such as "projcode", returns ""
    ''' without opening a window.
    ''' </summary>
    Public Function HelpShow(ByVal sKey As String, ByVal sFormName As String, ByVal sText As String, ByVal sReturnField As String, ByVal sBranch As String, ByVal sParty As String) As String
        Dim sQuery As String
        Dim aParams As New List(Of MySqlParameter)
        ' @brancode is added for every key, including those whose query never uses it. Val("12A")
        ' gives 12.
        aParams.Add(New MySqlParameter("@brancode", Val(sBranch)))
        Select Case UCase(sKey)
            Case "VOCHNO"
                sQuery = "select vochno, vochdate, trantype, corrcode, prtyname, refno from glmast" & sYearTag & " where brancode=@brancode and vochtype=@vochtype order by vochno"
                aParams.Add(New MySqlParameter("@vochtype", Trim(sText)))
            Case "ACCTCODE"
                sQuery = "select acctcode, acctdesc from glaccts" & sYearTag & " where brancode=@brancode order by acctcode"
            Case "LOCACODE"
                sQuery = "select locacode, locadesc from icloca" & sYearTag & " where brancode=@brancode and (iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) order by locacode"
            Case "ITEMCODE", "REFITEMCODE"
                ' Only these two labels reach here, so the sort column is itemcode or refitemcode,
                ' matching the key.
                sQuery = "select itemcode, refitemcode, itemdesc from icitems" & sYearTag & " where (iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) order by " & LCase(sKey)
            Case "BRANCODE"
                sQuery = "select brancode, brandesc from adbranches order by brancode"
            Case "WMS_GRNNO", "WMS_INVNO"
                ' Because vochno is renamed to refno, callers of these keys must pass "refno" as
                ' the return field.
                sQuery = "select vochno as refno, vochdate, corrcode, prtyname from glmast" & sYearTag & " where brancode=@brancode and vochtype=@vochtype"
                ' WMS_GRNNO lists vouchers of type PUR, and WMS_INVNO lists vouchers of type SRT.
                aParams.Add(New MySqlParameter("@vochtype", IIf(UCase(sKey) = "WMS_GRNNO", "PUR", "SRT")))
                If Len(Trim(sParty)) > 0 Then
                    sQuery &= " and corrcode=@corrcode"
                    aParams.Add(New MySqlParameter("@corrcode", Trim(sParty)))
                End If
                sQuery &= " order by vochno"
            Case Else
                Return ""
        End Select
        ' The result is read before Using disposes the form.
        Using frm As New HelpForm(sKey, getdata(dsnCompType, dsnCompStr, sQuery, aParams.ToArray), sReturnField)
            frm.ShowDialog()
            Return frm.sResult
        End Using
    End Function
End Module

''' <summary>The lookup window: a search box over a list, with OK and Cancel.</summary>
Public Class HelpForm
    Inherits Form

    Friend WithEvents txtSearch As New TextBox
    Friend WithEvents dgvList As New DataGridView
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button
    ''' <summary>
    ''' This stays "" unless OK finds a current row that has the return field.
    ''' </summary>
    Public sResult As String = ""
    Private ReadOnly dvList As DataView
    Private ReadOnly sReturnField As String

    Public Sub New(ByVal sKey As String, ByVal dtList As DataTable, ByVal sField As String)
        Text = "Help - " & sKey
        Size = New Size(640, 420)
        StartPosition = FormStartPosition.CenterParent
        ' Filtering through RowFilter changes this view, and the grid is bound to it, so the grid
        ' shows only matching rows.
        dvList = dtList.DefaultView
        sReturnField = sField
        txtSearch.Dock = DockStyle.Top
        dgvList.Dock = DockStyle.Fill
        dgvList.ReadOnly = True
        dgvList.AllowUserToAddRows = False
        dgvList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvList.DataSource = dvList
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        cmdCancel.Text = "Cancel"
        cmdOK.Text = "OK"
        pnlButtons.Controls.AddRange(New Control() {cmdCancel, cmdOK})
        Controls.AddRange(New Control() {dgvList, txtSearch, pnlButtons})
        ActiveControl = txtSearch
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChanged
        ' Quotes are doubled for the filter literal, and * and % are wrapped in brackets so they
        ' match literally, so "50%" becomes "50[%]".
        Dim sLike As String = Replace(txtSearch.Text, "'", "''")
        For Each sChar As String In New String() {"[", "]", "*", "%"}
            sLike = Replace(sLike, sChar, "[" & sChar & "]")
        Next
        Dim aFilter As New List(Of String)
        For Each col As DataColumn In dvList.Table.Columns
            ' Every column is converted to text, so numbers and dates can be searched too. The
            ' conditions are joined with "or", so a match in any column keeps the row.
            aFilter.Add("Convert([" & col.ColumnName & "], 'System.String') like '%" & sLike & "%'")
        Next
        ' Empty search text clears the filter and shows all rows again.
        dvList.RowFilter = IIf(Len(txtSearch.Text) = 0 Or aFilter.Count = 0, "", String.Join(" or ", aFilter))
    End Sub

    ''' <summary>
    ''' Enter and Escape are caught at form level, so pressing Enter while typing in the search box
    ''' picks the highlighted row.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If keyData = Keys.Enter Then
            cmdOK.PerformClick()
            Return True
        ElseIf keyData = Keys.Escape Then
            cmdCancel.PerformClick()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' A double-click on the list takes the same path as OK.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click, dgvList.DoubleClick
        ' When no row is current, for example because the filter hides every row, the form still
        ' closes with OK and sResult stays "".
        If dgvList.CurrentRow IsNot Nothing AndAlso dvList.Table.Columns.Contains(sReturnField) Then
            Dim oValue As Object = CType(dgvList.CurrentRow.DataBoundItem, DataRowView)(sReturnField)
            sResult = IIf(IsDBNull(oValue), "", oValue.ToString)
        End If
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' Cancel leaves sResult at "", which HelpShow returns.
        DialogResult = DialogResult.Cancel
    End Sub
End Class
