Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Partial Public Class WMSINWUpdt
    Inherits System.Windows.Forms.Form

    Dim mtranno As Integer
    Dim mCurrDate As Date

    ''' <summary>
    ''' Saves the voucher in stages: validate the header, make sure a glmast header row exists,
    ''' update it, mark every existing wmstran line as cancelled, insert or update one line per
    ''' usable grid row, then delete the lines still marked. Each database stage runs only while
    ''' mErrMessage is still empty, so the first failing statement stops the stages after it.
    ''' </summary>
    Private Sub cmdsav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSav.Click
        RefrTotal()
        Dim mvalidok As Boolean, m As Integer
        Dim mu_qty As Double
        ' misErrors is reset here, and each check below also requires misErrors <= 0, so only the
        ' first failing check shows its message and the user fixes one problem at a time.
        misErrors = 0

        If misErrors <= 0 And IsDBNull(vochdate.Value) Then
            MsgBox("Date not properly entered!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If

        If misErrors <= 0 And DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Child Transactions exist, save will not process further", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        If misErrors <= 0 And Len(Trim(corrcode.Text)) <= 0 Then
            MsgBox("Invalid Party Code, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If

        If misErrors <= 0 And Len(Trim(trantype.Text)) <= 0 Then
            MsgBox("Invalid Inward Type, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If

        If misErrors <= 0 And Len(Trim(stocktypedesc.Text)) <= 0 Then
            MsgBox("Invalid Stock Type, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If

        If misErrors <= 0 Then
            ' The branch is required only when a reference number has been typed. Val of a missing
            ' or non-numeric SelectedValue gives 0, which fails this check.
            If Len(Trim(refno.Text)) > 0 And Val(refbrancode.SelectedValue) <= 0 Then
                MsgBox("Invalid Document Branch Selected, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
                misErrors = misErrors + 1
            End If
        End If

        ' On any validation failure, focus goes back to the date so the user starts again from the
        ' top of the header.
        If misErrors > 0 Then
            vochdate.Focus()
            Exit Sub
        End If
        ' The period check runs only after every field check has passed, and a False result blocks
        ' the save.
        mvalidok = ChckPerd(vochdate.Value)
        If Not mvalidok Then
            MsgBox("Invalid Date", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        If misErrors > 0 Then
            Exit Sub
        End If

        ' A voucher number is allocated only for a blank box or the "**NEW**" placeholder, so
        ' saving an existing voucher keeps its number. The allocation is based on the date,
        ' voucher type and branch.
        If Len(Trim(vochno.Text)) <= 0 Or vochno.Text = "**NEW**" Then
            vochno.Text = ChckGLVno(vochdate.Value, vochtype.Text, brancode.Text)
        End If

        txtMessage.Text = ""
        misErrors = 0
        mErrMessage = ""
        ' mQuery first holds just a WHERE condition for check_tranexist and is then reused for
        ' full statements.
        mQuery = "brancode=" & Val(brancode.Text) & " and vochtype='" & Trim(vochtype.Text) & "' "
        mQuery = mQuery & "and vochno='" & Trim(vochno.Text) & "' "
        ' A new header is inserted with only its key columns, iscancel 0 and entry user/time. The
        ' update below then fills every other field, so new and existing vouchers take the same
        ' update path.
        If Not check_tranexist(dsnCompType, dsnCompStr, "glmast" & sYearTag & "", mQuery) Then
            mQuery = "Insert Into glmast" & sYearTag & "(brancode,vochtype,vochno,iscancel,cancuser,cancdttm,entruser,entrdttm) "
            mQuery = mQuery & "Values(" & Val(brancode.Text) & ",'" & vochtype.Text & "',"
            mQuery = mQuery & "'" & vochno.Text & "',"
            mQuery = mQuery & "0,'','','" & sUserId & "','" & Format(Now, "yyyy/MM/dd HH:mm") & "'"
            mQuery = mQuery + ")"
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) <= 0 Then
                ' CurRec is set to Null only after a successful header insert. A failed insert
                ' shows the error and ends the save before any line is touched.
                CurRec = VariantType.Null
            Else
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If

        If Len(Trim(mErrMessage)) <= 0 Then
            ' Free-text fields are bound as MySqlParameter values. The dates, stock type, branch
            ' codes, user and timestamps are concatenated into the text.
            mQuery = "Update glmast" & sYearTag & " Set "
            mQuery = mQuery & "vochdate='" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
            mQuery = mQuery & "trantype=@trantype,"
            mQuery = mQuery & "corrcode=@corrcode,"
            mQuery = mQuery & "corrdesc=@corrdesc,"
            mQuery = mQuery & "prtyname=@corrdesc,"
            mQuery = mQuery & "remarks=@remarks,"
            ' If no stock type value is selected, stock type code 1 is written.
            If IsDBNull(stocktypedesc.SelectedValue) Then
                mQuery = mQuery & "stocktypecode=1,"
            Else
                mQuery = mQuery & "stocktypecode=" & Val(stocktypedesc.SelectedValue) & ","
            End If
            mQuery = mQuery & "refno=@refno,"
            ' refdate is always written from the voucher date, not from a separate reference date.
            mQuery = mQuery & "refdate='" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
            mQuery = mQuery & "refbrancode=" & Val(refbrancode.SelectedValue) & ","
            mQuery = mQuery & "transcode=@transcode,"
            mQuery = mQuery & "vehicleno=@vehicleno,"
            mQuery = mQuery & "transcontact=@transcontact,"
            mQuery = mQuery & "fromlocation=@fromlocation,"
            mQuery = mQuery & "tolocation=@tolocation,"
            ' Saving always clears any earlier cancellation of the header, including the
            ' cancelling user and time.
            mQuery = mQuery & "iscancel=0,cancuser='',cancdttm='',"
            mQuery = mQuery & "updtuser='" & sUserId & "',"
            mQuery = mQuery & "updtdttm='" & Format(Now, "yyyy/MM/dd HH:mm") & "' "
            mQuery = mQuery & "where vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' and brancode=" & Val(brancode.Text) & " "
            ' Apostrophes are stripped from remarks and refno before binding, so a remark like
            ' "O'Brien load" is stored as "OBrien load".
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, New MySqlParameter("@trantype", trantype.Text), New MySqlParameter("@corrcode", corrcode.Text), New MySqlParameter("@corrdesc", corrdesc.Text), New MySqlParameter("@remarks", Replace(remarks.Text, "'", "")), New MySqlParameter("@refno", Replace(refno.Text, "'", "")),
                New MySqlParameter("@transcode", transcode.Text), New MySqlParameter("@vehicleno", vehicleno.Text), New MySqlParameter("@transcontact", transcontact.Text), New MySqlParameter("@fromlocation", fromlocation.Text), New MySqlParameter("@tolocation", tolocation.Text))
        End If
        If Len(Trim(mErrMessage)) <= 0 Then
            ' Every existing line of this voucher is flagged iscancel=1 first. Rows rewritten in
            ' the loop reset the flag to 0, and the delete further down removes whatever stays at
            ' 1. For example, stored tranno 1, 2 and 3 with a grid now holding 1 and 3 leaves 2
            ' flagged, so 2 is deleted.
            mQuery = "update wmstran" & sYearTag & " set iscancel=1 Where vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' and brancode=" & Val(brancode.Text) & " "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
        End If
        Dim up5 As String = ""
        If Len(Trim(mErrMessage)) <= 0 Then
            ' mtranno is reset before the loop and then takes each written row's tranno in turn.
            mtranno = 0
            ' Grid rows with a null itemcode or a null qty are skipped. They stay flagged as
            ' cancelled, so any stored line with their tranno is deleted later.
            For m = 0 To DataGridView1.Rows.Count - 1
                If IsDBNull(DataGridView1.Rows(m).Cells("itemcode").Value) Then
                    Continue For
                End If

                mu_qty = 0
                If IsDBNull(DataGridView1.Rows(m).Cells("qty").Value) Then
                    Continue For
                Else
                    ' Quantities are stored as absolute values, so -5 and 5 both save as 5.
                    mu_qty = Math.Abs(Val(DataGridView1.Rows(m).Cells("qty").Value))
                End If

                ' Rows with a blank item code or a quantity of 0 are also skipped and end up
                ' deleted in the same way as null rows.
                If Len(Trim(DataGridView1.Rows(m).Cells("itemcode").Value)) <> 0 And mu_qty <> 0 Then
                    ' The line key is the tranno column of the grid row. Val turns a blank into 0,
                    ' and two rows carrying the same tranno write to the same record, so the later
                    ' row wins.
                    mtranno = Val(DataGridView1.Rows(m).Cells("tranno").Value)

                    mQuery = "brancode=" & Val(brancode.Text) & " and vochtype='" & Trim(vochtype.Text) & "' "
                    mQuery = mQuery & "and vochno='" & Trim(vochno.Text) & "' "
                    mQuery = mQuery & "and tranno=" & mtranno & " "
                    ' A missing line is first inserted as a key row with zero quantities and
                    ' iscancel 0. The update that follows then sets all of its fields.
                    If Not check_tranexist(dsnCompType, dsnCompStr, "wmstran" & sYearTag & "", mQuery) Then
                        mQuery = "Insert Into wmstran" & sYearTag & "(brancode,vochtype,vochno,vochdate,tranno,consqty,retqty,balqty,iscancel) "
                        mQuery = mQuery & "Values(" & Val(brancode.Text) & ",'" & vochtype.Text & "','" & vochno.Text & "',"
                        mQuery = mQuery & "'" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                        mQuery = mQuery & mtranno & ",0,0,0,0"
                        mQuery = mQuery + ")"
                        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                        If Len(Trim(mErrMessage)) > 0 Then
                            ' Leaving the loop on an error keeps mErrMessage filled. The
                            ' cancelled-line delete is then skipped, and the later lines remain
                            ' flagged iscancel=1.
                            Exit For
                        End If
                    End If

                    ' The update overwrites every field of the line, so an existing line ends up
                    ' exactly matching its grid row.
                    mQuery = "update wmstran" & sYearTag & " set "
                    mQuery = mQuery & "vochdate='" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                    If IsDBNull(DataGridView1.Rows(m).Cells("locacode").Value) Then
                        mQuery = mQuery & "locacode=0,"
                    Else
                        mQuery = mQuery & "locacode=" & Val(DataGridView1.Rows(m).Cells("locacode").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(m).Cells("itemcode").Value) Then
                        mQuery = mQuery & "itemcode='',"
                    Else
                        mQuery = mQuery & "itemcode=@itemcode,"
                    End If

                    If IsDBNull(DataGridView1.Rows(m).Cells("itemdesc").Value) Then
                        mQuery = mQuery & "itemdesc='',"
                    Else
                        mQuery = mQuery & "itemdesc=@itemdesc,"
                    End If

                    If IsDBNull(DataGridView1.Rows(m).Cells("qty").Value) Then
                        mQuery = mQuery & "qty=0,"
                    Else
                        mQuery = mQuery & "qty=" & Math.Abs(Val(DataGridView1.Rows(m).Cells("qty").Value)) & ","
                    End If

                    ' The line takes its stock type from the header combo, using the same fallback
                    ' to 1 as the header.
                    If IsDBNull(stocktypedesc.SelectedValue) Then
                        mQuery = mQuery & "stocktypecode=1,"
                    Else
                        mQuery = mQuery & "stocktypecode=" & Val(stocktypedesc.SelectedValue) & ","
                    End If

                    ' Every inward line is written as a stock debit: drcrtype 'D', sign 1, drqty
                    ' and costqty equal to the quantity, and crqty 0.
                    mQuery = mQuery & "calccost=1,"
                    mQuery = mQuery & "costqty=" & Math.Abs(Val(DataGridView1.Rows(m).Cells("qty").Value)) & ","
                    mQuery = mQuery & "stcktran=1,"
                    mQuery = mQuery & "drcrtype='D',drcrsign=1,"
                    mQuery = mQuery & "drqty=" & Math.Abs(Val(DataGridView1.Rows(m).Cells("qty").Value)) & ","
                    mQuery = mQuery & "crqty=0,"
                    mQuery = mQuery & "iscancel=0 "

                    mQuery = mQuery & "where brancode=" & Val(brancode.Text) & " and vochtype='" & Trim(vochtype.Text) & "' "
                    mQuery = mQuery & "and vochno='" & Trim(vochno.Text) & "' "
                    mQuery = mQuery & "and tranno=" & mtranno & " "
                    ' Appending "" turns a DBNull or Nothing cell into an empty string before
                    ' Trim, so the parameter value is never null.
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, New MySqlParameter("@itemcode", Trim(DataGridView1.Rows(m).Cells("itemcode").Value & "")), New MySqlParameter("@itemdesc", Trim(DataGridView1.Rows(m).Cells("itemdesc").Value & "")))
                    If Len(Trim(mErrMessage)) > 0 Then
                        Exit For
                    End If
                End If
            Next
        End If

        If Len(Trim(mErrMessage)) <= 0 Then
            If Len(up5) > 0 Then
                Dim mySqlStr2 As String = ""
                mySqlStr2 = exec_sql(dsnCompType, dsnCompStr, up5)
                If Len(Trim(mySqlStr2)) > 0 Then
                    mQuery = "update wmstran set iscancel=0 "
                    mQuery = mQuery & "Where brancode=" & Val(brancode.Text) & " and  vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                    If Len(Trim(mErrMessage)) > 0 Then
                        MsgBox(mQuery & " - " & mErrMessage)
                        Exit Sub
                    End If
                    MsgBox(mySqlStr2 & " - " & up5)
                    Exit Sub
                End If
            End If
        End If

        If Len(Trim(mErrMessage)) <= 0 Then
            ' This removes only the lines still flagged from the earlier mark step, meaning lines
            ' no longer in the grid or skipped in the loop.
            mQuery = "Delete From wmstran" & sYearTag & " Where iscancel=1 and vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "
            mQuery = mQuery & "and brancode=" & Val(brancode.Text) & " "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If

        ' On failure, the message is kept in txtMessage as well as shown. On success, the voucher
        ' date is kept in mCurrDate, AddMode and CurRec are reset, and RefrForm and ActiForm
        ' redraw the form.
        If Len(Trim(mErrMessage)) > 0 Then
            misErrors = misErrors + 1
            txtMessage.Text = mErrMessage
            MsgBox("Saving Failed ...... " & Trim(mErrMessage))
        Else
            mCurrDate = vochdate.Value
            AddMode = VariantType.Empty
            CurRec = VariantType.Null
            RefrForm()
            ActiForm()
        End If
    End Sub

    ''' <summary>
    ''' Reverting discards unsaved edits by clearing CurRec and AddMode and letting InitReco reload
    ''' the voucher.
    ''' </summary>
    Private Sub cmdrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRev.Click
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty
        InitReco()
    End Sub

    ''' <summary>
    ''' HelpShow lists voucher numbers for this form, voucher type and branch. An empty result means
    ''' nothing was picked, so the current record is left alone.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        TabControl1.SelectedTab = TabPage1
        Dim mhelpstr As String = ""
        mhelpstr = HelpShow("vochno", Name, vochtype.Text, "vochno", brancode.Text, "")
        If Len(Trim(mhelpstr)) = 0 Then
            Exit Sub
        End If
        vochno.Text = mhelpstr
        AddMode = VariantType.Empty
        InitReco()
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        TabControl1.SelectedTab = TabPage1
        Dim mu_cur As String = ""
        Dim mu1tab As DataTable
        ' This finds the nearest lower voucher number by the database's string ordering, so a
        ' current "0005" gives "0004". The current number is passed as a parameter.
        mQuery = "select max(vochno) as vochno From glmast" & sYearTag & " "
        mQuery = mQuery & "Where vochtype='" & vochtype.Text & "' "
        mQuery = mQuery & "and vochno<@vochno and brancode=" & Val(brancode.Text) & " "
        ' When sReportLimitDays is non-zero, only vouchers dated within that many days before now
        ' can be reached. For example, with 30, anything older than 30 days is skipped.
        If Not (sReportLimitDays = 0) Then
            Dim mstartdate As Date
            mstartdate = Now.AddDays(-sReportLimitDays)
            mQuery = mQuery & "and vochdate>='" & Format(mstartdate, sDtQuery) & "' "
        End If
        mu1tab = getdata(dsnCompType, dsnCompStr, mQuery, New MySqlParameter("@vochno", vochno.Text))
        If mu1tab.Rows.Count <= 0 Then
            Exit Sub
        Else
            ' MAX returns one row holding NULL when no lower number exists. That NULL becomes ""
            ' here, so the check below leaves the form unchanged.
            mu_cur = IIf(IsDBNull(mu1tab.Rows(0).Item("vochno")), "", mu1tab.Rows(0).Item("vochno"))
        End If
        If Not (Len(Trim(mu_cur)) = 0) Then
            vochno.Text = mu_cur
            AddMode = VariantType.Empty
            InitReco()
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        TabControl1.SelectedTab = TabPage1
        Dim mu_cur As String = ""
        Dim mu1tab As DataTable
        ' This mirrors cmdPrev_Click but uses MIN and ">" to step to the nearest higher voucher
        ' number under the same branch and date-window limits.
        mQuery = "select min(vochno) as vochno From glmast" & sYearTag & " "
        mQuery = mQuery & "Where vochtype='" & vochtype.Text & "' "
        mQuery = mQuery & "and vochno>@vochno and brancode=" & Val(brancode.Text) & " "
        If Not (sReportLimitDays = 0) Then
            Dim mstartdate As Date
            mstartdate = Now.AddDays(-sReportLimitDays)
            mQuery = mQuery & "and vochdate>='" & Format(mstartdate, sDtQuery) & "' "
        End If
        mu1tab = getdata(dsnCompType, dsnCompStr, mQuery, New MySqlParameter("@vochno", vochno.Text))
        If mu1tab.Rows.Count <= 0 Then
            Exit Sub
        Else
            mu_cur = IIf(IsDBNull(mu1tab.Rows(0).Item("vochno")), "", mu1tab.Rows(0).Item("vochno"))
        End If
        If Not (Len(Trim(mu_cur)) = 0) Then
            vochno.Text = mu_cur
            AddMode = VariantType.Empty
            InitReco()
        End If
    End Sub

    Private Sub h_corrcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_corrcode.Click
        ' VariantType.Empty is 0 and Null is 1, so the lookup is blocked only while AddMode is
        ' Empty.
        If AddMode >= VariantType.Null Then
            ' The party lookup is scoped to the selected reference branch, with CInt(Val(...))
            ' giving 0 when none is selected. Whatever HelpShow returns replaces the typed code,
            ' including an empty result.
            corrcode.Text = HelpShow("acctcode", Name, corrcode.Text, "acctcode", CInt(Val(refbrancode.SelectedValue)), "")
            corrcode.Focus()
        End If
    End Sub

    Private Sub corrcode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles corrcode.KeyDown
        If AddMode >= VariantType.Null Then
            ' F2 in the party code box opens the same lookup as the h_corrcode button, under the
            ' same AddMode condition.
            If e.KeyCode = Keys.F2 Then
                corrcode.Text = HelpShow("acctcode", Name, corrcode.Text, "acctcode", CInt(Val(refbrancode.SelectedValue)), "")
                corrcode.Focus()
            End If
        End If
    End Sub
End Class
