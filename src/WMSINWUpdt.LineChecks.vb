' Validates the line being edited in the form's grid against the location and item master tables,
' fills the line from the matched record, keeps a quantity total, and writes the grid out as CSV.
' Datagridupdate1 runs in order: an optional lookup for the current column, then a check of that
' column, then RefrTotal. These methods share state with the rest of the form: the mQuery buffer,
' the year-suffixed table names from sYearTag, the dsnCompType and dsnCompStr connection values,
' mlocacode_defa and mtranno. The header boxes locacode, itemcode and itemdesc mirror whichever
' grid row was last checked.
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports System.Security.Cryptography
Imports itextsharp
Imports itextsharp.text.pdf
Imports itextsharp.text

Partial Public Class WMSINWUpdt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the current cell of DataGridView1 by its column name. M_RowIndex is the edited row,
    ''' which is compared with the last grid row. MIs_HelpKey first opens a lookup for the cell.
    ''' MIsEdit is not read here. Each check clears txtMessage and then re-sets it, so only the
    ''' latest problem stays visible.
    ''' </summary>
    Private Sub Datagridupdate1(ByVal M_RowIndex As Double, ByVal MIs_HelpKey As Boolean, ByVal MIsEdit As Boolean)
        Dim mDt1, mDt2, mDt3, mDt4, mdt6, mdt7 As DataTable

        ' Works only when AddMode is at least VariantType.Null, whose value is 1, the grid is
        ' editable and it has rows. Otherwise neither validation nor the total refresh happens.
        If Me.AddMode >= VariantType.Null And DataGridView1.ReadOnly = False And DataGridView1.RowCount > 0 Then
            txtMessage.Text = " "
            ' With the help key, the cell's value is replaced by whatever HelpShow returns for
            ' that column. Every lookup is scoped to the branch in brancode.
            If MIs_HelpKey = True Then
                With DataGridView1
                    If UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "ACCTCODE" Then
                        DataGridView1.CurrentRow.Cells("acctcode").Value = HelpShow("acctcode", Me.Name, "", "acctcode", Val(brancode.Text), "")
                    ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "REFDATE" Then
                        ' Cleared first so that a flag left from an earlier pick is not reused.
                        ' The cell is written only if the flag is true after the picker dialog
                        ' closes.
                        SelectPickDate = False
                        Dim aPickDate As ADPickDate = New ADPickDate
                        With aPickDate
                            .ShowDialog()
                        End With
                        If SelectPickDate = True Then
                            ' Stored as text such as 20240105, so the date sorts and compares as a
                            ' string.
                            DataGridView1.CurrentRow.Cells("REFDATE").Value = Format(sPickDate, "yyyyMMdd")
                        End If
                    ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "PROJCODE" Then
                        DataGridView1.CurrentRow.Cells("projcode").Value = HelpShow("projcode", Me.Name, "", "projcode", Val(brancode.Text), "")
                    ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "LOCACODE" Then
                        DataGridView1.CurrentRow.Cells("locacode").Value = HelpShow("locacode", Me.Name, "", "locacode", Val(brancode.Text), "")
                    ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "ITEMCODE" Then
                        DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Me.Name, "", "itemcode", Val(brancode.Text), "")
                    ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "REFITEMCODE" Then
                        DataGridView1.CurrentRow.Cells("refitemcode").Value = HelpShow("refitemcode", Me.Name, "", "refitemcode", Val(brancode.Text), "")
                    ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "PKNGUNIT" Then
                        DataGridView1.CurrentRow.Cells("pkngunit").Value = HelpShow("unitcode", Me.Name, "", "unitdesc", Val(brancode.Text), "")
                    ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "PCTRCODE" Then
                        DataGridView1.CurrentRow.Cells("PCTRCODE").Value = HelpShow("PCTRCODE", Me.Name, "", "PCTRCODE", Val(brancode.Text), "")
                    End If
                    .Focus()

                End With
            End If

            ' This second pass runs whether or not a lookup was just made, so a code picked
            ' through help is validated like a typed one.
            With DataGridView1
                If UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "LOCACODE" Then

                    ' Typing "?" into the cell is a shortcut to the same lookup the help key
                    ' opens.
                    If DataGridView1.CurrentRow.Cells("locacode").Value = "?" Then
                        DataGridView1.CurrentRow.Cells("locacode").Value = HelpShow("locacode", Me.Name, "", "locacode", CInt(brancode.Text), "")
                    End If

                    ' The location must be in this branch, not cancelled and not inactive, where a
                    ' null flag counts as not set. Val turns the cell into a number, so "12A" is
                    ' looked up as 12, and an empty cell as 0.
                    mQuery = "Select * from icloca" & sYearTag & " "
                    mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text) & " "
                    mQuery = mQuery & "and (inactive is null or inactive<=0) "
                    mQuery = mQuery & "and locacode=" & Val(DataGridView1.CurrentRow.Cells("locacode").Value) & " "

                    mDt1 = getdata(dsnCompType, dsnCompStr, mQuery)

                    txtMessage.Text = " "
                    ' No match is flagged only when the cell has text, so clearing a code is
                    ' silently allowed.
                    If mDt1.Rows.Count <= 0 Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 Then
                            txtMessage.Text = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    Else
                        ' A matched row with a null code is rejected too, except on the grid's
                        ' last row.
                        If IsDBNull(mDt1.Rows(0)("locacode")) Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 And M_RowIndex <> .Rows.Count - 1 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        End If
                    End If
                    ' Set even when the code failed the check. It keeps the numeric form of
                    ' whatever was entered, for example 12 for "12A".
                    mlocacode_defa = Val(DataGridView1.CurrentRow.Cells("locacode").Value)

                ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "H_LOCACODE" Then
                    ' The H_ column always opens the lookup, with no "?" needed, and then
                    ' validates the result exactly as LOCACODE does.
                    DataGridView1.CurrentRow.Cells("locacode").Value = HelpShow("locacode", Me.Name, "", "locacode", CInt(brancode.Text), "")
                    mQuery = "Select * from icloca" & sYearTag & " "
                    mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text) & " "
                    mQuery = mQuery & "and (inactive is null or inactive<=0) "
                    mQuery = mQuery & "and locacode=" & Val(DataGridView1.CurrentRow.Cells("locacode").Value) & " "
                    mDt2 = getdata(dsnCompType, dsnCompStr, mQuery)
                    txtMessage.Text = " "
                    If mDt2.Rows.Count <= 0 Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 Then
                            txtMessage.Text = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    Else
                        If IsDBNull(mDt2.Rows(0)("locacode")) Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 And M_RowIndex <> .Rows.Count - 1 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        End If
                    End If
                    mlocacode_defa = Val(DataGridView1.CurrentRow.Cells("locacode").Value)

                ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "ITEMCODE" Then
                    If DataGridView1.CurrentRow.Cells("itemcode").Value = "?" Then
                        DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Me.Name, "", "itemcode", Val(brancode.Text), "")
                    End If

                    mQuery = "Select a.* "
                    mQuery = mQuery & "from icitems" & sYearTag & " a "
                    mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
                    mQuery = mQuery & "and (a.inactive is null or a.inactive<=0) "
                    ' The code goes into a quoted literal. Backslashes are doubled and then single
                    ' quotes are doubled, so O'K\1 becomes O''K\\1.
                    mQuery = mQuery & "and a.itemcode='" & Replace(Replace(DataGridView1.CurrentRow.Cells("itemcode").Value & "", "\", "\\"), "'", "''") & "' "

                    mDt3 = getdata(dsnCompType, dsnCompStr, mQuery)
                    txtMessage.Text = " "
                    ' Description and reference code are blanked before the result is read, so a
                    ' failed or empty match leaves no values from a previous item on the line.
                    DataGridView1.CurrentRow.Cells("itemdesc").Value = " "
                    DataGridView1.CurrentRow.Cells("refitemcode").Value = ""
                    If mDt3.Rows.Count <= 0 Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 Then
                            txtMessage.Text = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    Else
                        If IsDBNull(mDt3.Rows(0)("itemcode")) Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 And M_RowIndex <> .Rows.Count - 1 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        Else
                            ' Only the first matching row is used. Null description or reference
                            ' code become empty strings, and the reference code is trimmed.
                            DataGridView1.CurrentRow.Cells("itemdesc").Value = IIf(IsDBNull(mDt3.Rows(0)("ItemDesc")) = True, "", mDt3.Rows(0)("ItemDesc"))
                            DataGridView1.CurrentRow.Cells("refitemcode").Value = ""
                            If IsDBNull(mDt3.Rows(0)("refitemcode")) Then
                            Else
                                DataGridView1.CurrentRow.Cells("refitemcode").Value = Trim(mDt3.Rows(0)("refitemcode"))
                            End If
                        End If


                    End If
                    ' Copies the line into the header boxes, so they follow the last item checked.
                    If AddMode >= VariantType.Null Then
                        locacode.Text = DataGridView1.CurrentRow.Cells("locacode").Value
                        itemcode.Text = DataGridView1.CurrentRow.Cells("itemcode").Value
                        itemdesc.Text = DataGridView1.CurrentRow.Cells("itemdesc").Value
                    End If
                ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "H_ITEMCODE" Then
                    ' Help column variant: the lookup opens unconditionally, and then the same
                    ' item check as ITEMCODE fills description and reference code.
                    DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Me.Name, "", "itemcode", Val(brancode.Text), "")
                    mQuery = "Select a.* "
                    mQuery = mQuery & "from icitems" & sYearTag & " a "
                    mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
                    mQuery = mQuery & "and (a.inactive is null or a.inactive<=0) "
                    mQuery = mQuery & "and a.itemcode='" & Replace(Replace(DataGridView1.CurrentRow.Cells("itemcode").Value & "", "\", "\\"), "'", "''") & "' "
                    mDt4 = getdata(dsnCompType, dsnCompStr, mQuery)
                    txtMessage.Text = " "
                    DataGridView1.CurrentRow.Cells("itemdesc").Value = " "
                    DataGridView1.CurrentRow.Cells("refitemcode").Value = ""
                    If mDt4.Rows.Count <= 0 Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 Then
                            txtMessage.Text = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    Else
                        If IsDBNull(mDt4.Rows(0)("itemcode")) Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 And M_RowIndex <> .Rows.Count - 1 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        Else
                            DataGridView1.CurrentRow.Cells("itemdesc").Value = IIf(IsDBNull(mDt4.Rows(0)("ItemDesc")) = True, "", mDt4.Rows(0)("ItemDesc"))
                            DataGridView1.CurrentRow.Cells("refitemcode").Value = ""
                            If IsDBNull(mDt4.Rows(0)("refitemcode")) Then
                            Else
                                DataGridView1.CurrentRow.Cells("refitemcode").Value = Trim(mDt4.Rows(0)("refitemcode"))
                            End If
                        End If


                    End If
                    If AddMode >= VariantType.Null Then
                        locacode.Text = DataGridView1.CurrentRow.Cells("locacode").Value
                        itemcode.Text = DataGridView1.CurrentRow.Cells("itemcode").Value
                        itemdesc.Text = DataGridView1.CurrentRow.Cells("itemdesc").Value
                    End If
                ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "REFITEMCODE" Then
                    If DataGridView1.CurrentRow.Cells("refitemcode").Value = "?" Then
                        DataGridView1.CurrentRow.Cells("refitemcode").Value = HelpShow("refitemcode", Me.Name, "", "refitemcode", Val(brancode.Text), "")
                    End If
                    ' Looks the item up by its reference code instead of its item code. If several
                    ' items share that reference code, the first row returned wins.
                    mQuery = "Select a.* "
                    mQuery = mQuery & "from icitems" & sYearTag & " a "
                    mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
                    mQuery = mQuery & "and (a.inactive is null or a.inactive<=0) "
                    mQuery = mQuery & "and a.refitemcode='" & Replace(Replace(DataGridView1.CurrentRow.Cells("refitemcode").Value & "", "\", "\\"), "'", "''") & "' "
                    ' A blank reference code, as a cancelled lookup leaves, matches no item.
                    mQuery = mQuery & "and a.refitemcode<>'' "

                    mdt6 = getdata(dsnCompType, dsnCompStr, mQuery)
                    txtMessage.Text = " "
                    ' The item code is cleared here, in place of the reference code, so a
                    ' reference code that matches nothing leaves the line with no item code.
                    DataGridView1.CurrentRow.Cells("itemdesc").Value = " "
                    DataGridView1.CurrentRow.Cells("itemcode").Value = ""
                    If mdt6.Rows.Count <= 0 Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("refitemcode").Value)) > 0 Then
                            txtMessage.Text = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    Else
                        If IsDBNull(mdt6.Rows(0)("refitemcode")) Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("refitemcode").Value)) > 0 And M_RowIndex <> .Rows.Count - 1 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        Else
                            DataGridView1.CurrentRow.Cells("itemdesc").Value = IIf(IsDBNull(mdt6.Rows(0)("ItemDesc")) = True, "", mdt6.Rows(0)("ItemDesc"))
                            DataGridView1.CurrentRow.Cells("itemcode").Value = ""
                            If IsDBNull(mdt6.Rows(0)("itemcode")) Then
                            Else
                                ' The item code found through the reference code is written back
                                ' trimmed, which completes the line from either code.
                                DataGridView1.CurrentRow.Cells("itemcode").Value = Trim(mdt6.Rows(0)("itemcode"))
                            End If
                        End If
                    End If
                    If AddMode >= VariantType.Null Then
                        locacode.Text = DataGridView1.CurrentRow.Cells("locacode").Value
                        itemcode.Text = DataGridView1.CurrentRow.Cells("itemcode").Value
                        itemdesc.Text = DataGridView1.CurrentRow.Cells("itemdesc").Value
                    End If
                ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "H_REFITEMCODE" Then
                    ' Always opens the reference-code lookup and then repeats the REFITEMCODE
                    ' check.
                    DataGridView1.CurrentRow.Cells("refitemcode").Value = HelpShow("refitemcode", Me.Name, "", "refitemcode", Val(brancode.Text), "")
                    mQuery = "Select a.* "
                    mQuery = mQuery & "from icitems" & sYearTag & " a "
                    mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
                    mQuery = mQuery & "and (a.inactive is null or a.inactive<=0) "
                    mQuery = mQuery & "and a.refitemcode='" & Replace(Replace(DataGridView1.CurrentRow.Cells("refitemcode").Value & "", "\", "\\"), "'", "''") & "' "
                    ' A blank reference code, as a cancelled lookup leaves, matches no item.
                    mQuery = mQuery & "and a.refitemcode<>'' "

                    mdt7 = getdata(dsnCompType, dsnCompStr, mQuery)
                    txtMessage.Text = " "
                    DataGridView1.CurrentRow.Cells("itemdesc").Value = " "
                    DataGridView1.CurrentRow.Cells("itemcode").Value = ""
                    If mdt7.Rows.Count <= 0 Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("refitemcode").Value)) > 0 Then
                            txtMessage.Text = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    Else
                        If IsDBNull(mdt7.Rows(0)("refitemcode")) Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("refitemcode").Value)) > 0 And M_RowIndex <> .Rows.Count - 1 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        Else
                            DataGridView1.CurrentRow.Cells("itemdesc").Value = IIf(IsDBNull(mdt7.Rows(0)("ItemDesc")) = True, "", mdt7.Rows(0)("ItemDesc"))
                            DataGridView1.CurrentRow.Cells("itemcode").Value = ""
                            If IsDBNull(mdt7.Rows(0)("itemcode")) Then
                            Else
                                DataGridView1.CurrentRow.Cells("itemcode").Value = Trim(mdt7.Rows(0)("itemcode"))
                            End If
                        End If
                    End If
                    If AddMode >= VariantType.Null Then
                        locacode.Text = DataGridView1.CurrentRow.Cells("locacode").Value
                        itemcode.Text = DataGridView1.CurrentRow.Cells("itemcode").Value
                        itemdesc.Text = DataGridView1.CurrentRow.Cells("itemdesc").Value
                    End If

                ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "QTY" Then
                    ' A negative quantity such as "-3" is rejected. Exit Sub skips RefrTotal, so
                    ' the total keeps its earlier value until a valid edit. Zero and blank
                    ' quantities pass.
                    If Val(.CurrentRow.Cells("qty").Value) < 0 Then
                        txtMessage.Text = "Negative Quantity is not allowed!"
                        .CurrentCell.Selected = True
                        Beep()
                        Exit Sub
                    End If
                End If
            End With
            ' Runs after every accepted check, not only quantity edits, because code changes can
            ' also come with quantity edits on other lines.
            RefrTotal()
        End If

    End Sub

    ''' <summary>
    ''' Recounts the whole grid on each call. mtranno counts every row, and tqty sums absolute
    ''' quantities. Rows with quantities 5, -2 and null give tqty 7 and mtranno 3.
    ''' </summary>
    Private Sub RefrTotal()
        Dim du As Integer
        ' A row that throws while being read is skipped and the loop continues, so the total may
        ' leave out that row instead of stopping.
        On Error Resume Next

        With Me
            tqty.Text = 0
            mtranno = 0
            For du = 0 To .DataGridView1.Rows.Count - 1
                mtranno = mtranno + 1
                If IsDBNull(.DataGridView1.Rows(du).Cells("qty").Value) = False Then
                    ' Math.Abs means a negative quantity, if one gets into the grid, still adds to
                    ' the total rather than reducing it.
                    tqty.Text = Val(tqty.Text) + Math.Abs(Val(.DataGridView1.Rows(du).Cells("qty").Value))
                End If
            Next
        End With

        ' Restores normal error handling before returning.
        On Error GoTo 0

    End Sub

    Private Sub WMSINWUpdt_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub


    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    Private Sub cmdext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExt.Click
        Close()
    End Sub


    Private Sub ExportToExcelToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        ' Export to Excel: the grid's text columns and lines as CSV, which Excel opens.
        Dim aCols As List(Of DataGridViewTextBoxColumn) = DataGridView1.Columns.OfType(Of DataGridViewTextBoxColumn).ToList
        ' Makes one CSV field. Null or Nothing becomes an empty string. A value containing a
        ' comma, a double quote, CR or LF is wrapped in quotes, with inner quotes doubled, so He
        ' said "hi", is written as "He said ""hi"",".
        Dim CsvField As Func(Of Object, String) =
            Function(v)
                Dim s As String = v & ""
                If s.IndexOfAny(("," & Chr(34) & vbCrLf).ToCharArray) < 0 Then Return s
                Return Chr(34) & Replace(s, Chr(34), Chr(34) & Chr(34)) & Chr(34)
            End Function
        ' The suggested file name joins the trimmed voucher type and number, for example a type of
        ' RV and a number of 105 give RV105.csv.
        Using sfd As New SaveFileDialog With {.Filter = "CSV (Excel) (*.csv)|*.csv", .DefaultExt = "csv", .FileName = Trim(vochtype.Text) & Trim(vochno.Text) & ".csv"}
            ' Cancelling the dialog writes nothing.
            If sfd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim sb As New System.Text.StringBuilder
            ' The header line uses the columns' header text, in the same column order as the data
            ' lines below. Only text box columns are included, so other column types are left out
            ' of both.
            sb.AppendLine(String.Join(",", aCols.Select(Function(c) CsvField(c.HeaderText))))
            For Each row As DataGridViewRow In DataGridView1.Rows
                ' Every grid row is written. Each field is read by column index, which keeps the
                ' line aligned with the header.
                sb.AppendLine(String.Join(",", aCols.Select(Function(c) CsvField(row.Cells(c.Index).Value))))
            Next
            ' The whole file is built in memory and replaces any existing file of that name.
            System.IO.File.WriteAllText(sfd.FileName, sb.ToString)
        End Using
    End Sub

    ''' <summary>
    ''' Closes the form, like the exit button.
    ''' </summary>
    Private Sub ExitToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem2.Click
        Close()
    End Sub

    ''' <summary>
    ''' Another menu entry that closes the form.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub


End Class
