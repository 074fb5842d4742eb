' Runs the line-item grid of the voucher form. SetupGridView builds the columns, and
' PopulateDataGridView fills them with one voucher's saved lines from wmstran, joined to icitems
' for the ref code and description. BAdd and BDel then add and remove lines, and clicks, edits and
' F2 pass to Datagridupdate1 only while AddMode is at least VariantType.Null. Rows are filled by
' column position, so the column order set in SetupGridView must match each row array. A separate
' LostFocus handler looks up a typed account code in glaccts for the branch and shows its
' description. Every query names its table by appending sYearTag.
Imports MySql.Data.MySqlClient
Imports System.IO.Path
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class WMSINWUpdt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Store code given to each new line by BAdd. It is a Double, so CStr turns it into text: 5
    ''' becomes "5".
    ''' </summary>
    Dim mlocacode_defa As Double

    ''' <summary>
    ''' corrdesc is cleared first, so a blank or unknown code never leaves an old description
    ''' showing.
    ''' </summary>
    Private Sub corrcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles corrcode.LostFocus
        corrdesc.Text = ""
        Dim mySqlDT As DataTable
        ' A code that is empty or only spaces gives length 0, which is False, so no lookup runs
        ' and the description stays blank.
        If Len(Trim(corrcode.Text)) Then
            ' The typed code goes as a parameter, so a quote or backslash in it stays part of the code. A
            ' non-numeric branch value gives Val 0.
            mQuery = "Select * from glaccts" & sYearTag & " where brancode=" & Val(refbrancode.SelectedValue) & " and acctcode=@acctcode "
            mySqlDT = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mQuery, New MySqlParameter("@acctcode", corrcode.Text))
            ' When several accounts match, only the first row's description is used. A null
            ' description shows as blank.
            If mySqlDT.Rows.Count >= 1 Then
                corrdesc.Text = IIf(IsDBNull(mySqlDT.Rows(0)("acctdesc")), "", mySqlDT.Rows(0)("acctdesc"))
            ElseIf AddMode >= VariantType.Null Then
                MsgBox("Invalid Code, Please re-enter correct one!")
                corrcode.Focus()
            End If
        End If
    End Sub
    Private Sub BAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BAdd.Click
        ' Any error while adding the row is skipped, and focus still moves to the grid.
        On Error Resume Next
        With DataGridView1
            ' The new line is numbered one past the highest number, so it never repeats the number of
            ' a line still there after a delete. With lines 1 and 3, it gets 4.
            .Rows.Add(New Object() {DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) Val(r.Cells("tranno").Value)).DefaultIfEmpty(0).Max + 1})
            ' The new row is the last one, because AllowUserToAddRows is off and no placeholder
            ' row sits below it.
            .Rows(DataGridView1.Rows.Count - 1).Cells("locacode").Value = CStr(mlocacode_defa)
        End With
        On Error GoTo 0
        DataGridView1.Focus()
    End Sub
    Private Sub BDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDel.Click
        On Error Resume Next
        With DataGridView1
            If Not .CurrentRow.IsNewRow Then
                .Rows.Remove(.CurrentRow)
            End If
        End With
        On Error GoTo 0
        RefrTotal()
    End Sub
    ''' <summary>
    ''' Columns.Clear runs before the columns are added, so calling this again rebuilds the grid
    ''' rather than duplicating its columns.
    ''' </summary>
    Private Sub SetupGridView()
        Dim sCol1 As New DataGridViewTextBoxColumn
        With sCol1
            .HeaderText = "#."
            .Name = "tranno"
            .DataPropertyName = "tranno"
            .Width = 35
            ' Line numbers come only from BAdd and PopulateDataGridView, because the column is
            ' read-only.
            .ValueType = GetType(System.Double)
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        Dim sCol1a As New DataGridViewTextBoxColumn
        With sCol1a
            .HeaderText = "Store"
            .Name = "locacode"
            .DataPropertyName = "locacode"
            .ValueType = GetType(System.String)
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Visible = True
        End With
        ' Each ">" button column sits right after the code column it belongs to.
        ' PopulateDataGridView fills these cells with "", so the nine-item row arrays line up with
        ' the columns.
        Dim sCol1b As New DataGridViewButtonColumn
        With sCol1b
            .HeaderText = ">"
            .Text = ">"
            .Name = "h_locacode"
            .DataPropertyName = "h_locacode"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(System.String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Visible = True
        End With
        Dim sCol2 As New DataGridViewTextBoxColumn
        With sCol2
            .HeaderText = "ItemCode"
            .Name = "itemcode"
            .DataPropertyName = "itemcode"
            .ValueType = GetType(System.String)
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim sCol2a As New DataGridViewButtonColumn
        With sCol2a
            .HeaderText = ">"
            .Text = ">"
            .Name = "h_itemcode"
            .DataPropertyName = "h_itemcode"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(System.String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim scol2x As New DataGridViewTextBoxColumn
        With scol2x
            .HeaderText = "Ref ItemCode"
            .ValueType = GetType(System.String)
            .Name = "refitemcode"
            .DataPropertyName = "refitemcode"
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.White
        End With

        Dim scolh_refitemcode1 As New DataGridViewButtonColumn
        With scolh_refitemcode1
            .HeaderText = ">"
            .Text = ">"
            .Name = "h_refitemcode"
            .DataPropertyName = "h_refitemcode"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(System.String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim sCol4 As New DataGridViewTextBoxColumn
        With sCol4
            .HeaderText = "Description"
            .Name = "itemdesc"
            .DataPropertyName = "itemdesc"
            .ValueType = GetType(System.String)
            .Width = 125
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim sCol5 As New DataGridViewNumericTextBoxColumn
        With sCol5
            .HeaderText = "Pieces"
            .Name = "qty"
            .DataPropertyName = "qty"
            ' Accepts decimals up to 15 characters and shows four places, so 1234.5 displays as
            ' 1,234.5000.
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(System.Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With

        With DataGridView1
            ' Rows are added only through BAdd and PopulateDataGridView, never by typing below the
            ' last line.
            .AllowUserToAddRows = False
            ' Deleting goes through BDel.
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            .Columns.Clear()
            .Columns.Add(sCol1)
            .Columns.Add(sCol1a)
            .Columns.Add(sCol1b)
            .Columns.Add(sCol2)
            .Columns.Add(sCol2a)
            .Columns.Add(scol2x)
            .Columns.Add(scolh_refitemcode1)
            .Columns.Add(sCol4)
            .Columns.Add(sCol5)

            .Refresh()

            ' Only one of the two codes can be edited. With "ITEMCODE", itemcode and its button
            ' are editable on white while refitemcode is read-only on lavender. Any other value
            ' reverses this.
            If Inv_Itembase = "ITEMCODE" Then
                .Columns("itemcode").ReadOnly = False
                .Columns("h_itemcode").ReadOnly = False
                .Columns("refitemcode").ReadOnly = True
                .Columns("h_refitemcode").ReadOnly = True
                .Columns("itemcode").DefaultCellStyle.BackColor = Color.White
                .Columns("refitemcode").DefaultCellStyle.BackColor = Color.Lavender
            Else
                .Columns("itemcode").ReadOnly = True
                .Columns("h_itemcode").ReadOnly = True
                .Columns("refitemcode").ReadOnly = False
                .Columns("h_refitemcode").ReadOnly = False
                .Columns("itemcode").DefaultCellStyle.BackColor = Color.Lavender
                .Columns("refitemcode").DefaultCellStyle.BackColor = Color.White
            End If

        End With

    End Sub

    Private Sub PopulateDataGridView()
        ' Rows are cleared before SetupGridView clears the columns.
        DataGridView1.Rows.Clear()
        SetupGridView()
        Dim mySqlDT As DataTable
        ' With a blank voucher number, no query runs and the grid is left with columns and no
        ' rows.
        If Len(Trim(vochno.Text)) Then
            mQuery = "Select b.tranno,b.locacode,b.itemcode,c.refitemcode,c.itemdesc,b.qty "
            mQuery = mQuery & "From wmstran" & sYearTag & " b "
            mQuery = mQuery & "left join icitems" & sYearTag & " c on c.itemcode=b.itemcode "
            ' The branch is built from Val of the text, so non-numeric text becomes 0. Voucher
            ' type and number have their single quotes doubled, so O'Neil is sent as O''Neil.
            mQuery = mQuery & "where b.brancode=" & Val(brancode.Text) & " "
            mQuery = mQuery & "and b.vochtype='" & Replace(vochtype.Text, "'", "''") & "' and b.vochno='" & Replace(vochno.Text, "'", "''") & "' "
            mQuery = mQuery & "order by b.tranno "
            mySqlDT = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mQuery)
            Dim txtval() As String

            For i As Integer = 0 To mySqlDT.Rows.Count() - 1
                ' Lines with a null item code in wmstran are skipped. Since the join is a left
                ' join, an item missing from icitems still loads, with a blank ref code and
                ' description.
                If Not IsDBNull(mySqlDT.Rows(i)("itemcode")) Then
                    ' Lines are renumbered from 1 in the tranno order of the query instead of
                    ' keeping the stored tranno, so stored 2 and 5 show as 1 and 2. Null text
                    ' becomes a single space and a null qty becomes 0. The values follow the
                    ' column order, with "" for each button column.
                    txtval = {i + 1, IIf(IsDBNull(mySqlDT.Rows(i)("locacode")), " ", mySqlDT.Rows(i)("locacode")), "", IIf(IsDBNull(mySqlDT.Rows(i)("itemcode")), " ", mySqlDT.Rows(i)("itemcode")), "", IIf(IsDBNull(mySqlDT.Rows(i)("refitemcode")), " ", mySqlDT.Rows(i)("refitemcode")), "", IIf(IsDBNull(mySqlDT.Rows(i)("itemdesc")), " ", mySqlDT.Rows(i)("itemdesc")), IIf(IsDBNull(mySqlDT.Rows(i)("qty")), 0, mySqlDT.Rows(i)("qty"))}
                    DataGridView1.Rows.Add(txtval)

                End If
            Next
        End If

    End Sub
    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        ' Copies the current line into the locacode, itemcode and itemdesc boxes. Errors such as
        ' having no current row are skipped.
        On Error Resume Next
        If AddMode >= VariantType.Null Then
            locacode.Text = DataGridView1.CurrentRow.Cells("locacode").Value
            itemcode.Text = DataGridView1.CurrentRow.Cells("itemcode").Value
            itemdesc.Text = DataGridView1.CurrentRow.Cells("itemdesc").Value
        End If
        On Error GoTo 0
    End Sub

    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Handling this event keeps the grid's default error dialog from appearing when a cell
        ' gets a value it cannot convert, such as letters in Pieces.
        e.Cancel = True
        Exit Sub
    End Sub
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Header clicks give a RowIndex of -1, which is passed on as it is. A click sends False as
        ' the last argument, and the end of an edit sends True.
        If AddMode >= VariantType.Null Then Datagridupdate1(e.RowIndex, False, False)
    End Sub
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        If AddMode >= VariantType.Null Then Datagridupdate1(e.RowIndex, False, True)
    End Sub
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If AddMode >= VariantType.Null Then
            Select Case e.KeyCode
                Case Keys.F2
                    ' F2 always passes row 0 with both flags True, whatever row is current.
                    Datagridupdate1(0, True, True)
            End Select
        End If
    End Sub
    Private Sub DataGridView1_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridView1.UserDeletedRow
        ' Refreshes the totals after a deleted row, as BDel does.
        RefrTotal()
    End Sub
End Class
