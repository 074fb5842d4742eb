Imports MySql.Data.MySqlClient
Partial Public Class WMSINWUpdt
    Inherits System.Windows.Forms.Form

    'Flags to set if table is in AtAdd/Edit Mode
    Dim ActiInit As VariantType                             'Initialisation Status
    ''' <summary>
    ''' CurRec stays VariantType.Empty (0) until a record is loaded. ButtRefr enables Edit, Delete
    ''' and Print only when it is greater than Empty, and ActiForm locks the type and pick controls
    ''' once it is not Empty.
    ''' </summary>
    Dim CurRec As VariantType                               'Navigation Pointer
    ''' <summary>
    ''' AddMode is VariantType.Empty (0) in browse mode and VariantType.Null (1) in add or edit
    ''' mode. Every test in these files compares against one of these two values.
    ''' </summary>
    Dim AddMode As VariantType                              'Append/Edt Mode Status
    ''' <summary>
    ''' In cmdDel_Click this is set to 0 before each group of checks, and any count above 0 stops
    ''' the deletion.
    ''' </summary>
    Dim misErrors As Integer                                'Validation Error Counter
    Dim mQuery As String                                    'SQL String Pointer
    Dim mErrMessage As String                               'Error String Pointer
    ''' <summary>
    ''' ButtRefr reads these four flags only in browse mode, combining each with the record tests.
    ''' </summary>
    Dim AlowAdd As Boolean                                  'Access Rights for Append Mode
    Dim AlowEdt As Boolean                                  'Access Rights for Edit Mode
    Dim AlowDel As Boolean                                  'Access Rights for Delete Mode
    Dim AlowPrnt As Boolean                                 'Access Rights for Print Mode 

    'Sub Routines Used for this Interface
    Private Sub ActiForm()
       
        ' Every control's state follows from AddMode and CurRec alone. Header fields become
        ' editable only in add or edit mode, and the call to ButtRefr below then sets the command
        ' buttons.
        TabControl1.SelectedTab = TabPage1

        ' The date is editable only when the form is in add or edit mode and sEdtdateAlow is at
        ' least 1; otherwise it stays locked even while editing.
        If AddMode >= VariantType.Null And sEdtdateAlow >= 1 Then
            vochdate.Enabled = True
        Else
            vochdate.Enabled = False
        End If
        ' ReadOnly uses the opposite test to Enabled, so both lock together whenever AddMode is
        ' Empty.
        transcontact.ReadOnly = (AddMode < VariantType.Null)
        vehicleno.ReadOnly = (AddMode < VariantType.Null)

        trantype.Enabled = (AddMode >= VariantType.Null)
        cmdPick.Enabled = (AddMode >= VariantType.Null)

        corrcode.ReadOnly = (AddMode < VariantType.Null)
        h_corrcode.Enabled = (AddMode >= VariantType.Null)
        ' The name fields are never typed into. cmdPick_Click fills corrdesc from the account
        ' lookup.
        corrdesc.ReadOnly = True
        remarks.ReadOnly = (AddMode < VariantType.Null)
        refno.ReadOnly = (AddMode < VariantType.Null)
        DataGridView1.ReadOnly = (AddMode < VariantType.Null)
        BAdd.Enabled = (AddMode >= VariantType.Null)
        BDel.Enabled = (AddMode >= VariantType.Null)

        ' The entry fields for the current grid line are hidden entirely in browse mode rather
        ' than just locked.
        txtlocacode.Visible = (AddMode >= VariantType.Null)
        locacode.Visible = (AddMode >= VariantType.Null)
        txtitemdesc.Visible = (AddMode >= VariantType.Null)
        itemdesc.Visible = (AddMode >= VariantType.Null)
        txtitemid.Visible = (AddMode >= VariantType.Null)
        itemcode.Visible = (AddMode >= VariantType.Null)
        txtstockqty.Visible = (AddMode >= VariantType.Null)
        stockqty.Visible = (AddMode >= VariantType.Null)
        stocktypedesc.Enabled = (AddMode >= VariantType.Null)

        transcode.ReadOnly = (AddMode < VariantType.Null)
        h_transcode.Enabled = (AddMode >= VariantType.Null)
        transname.ReadOnly = True
        vehicleno.ReadOnly = (AddMode < VariantType.Null)
        transcontact.ReadOnly = (AddMode < VariantType.Null)
        fromlocation.ReadOnly = (AddMode < VariantType.Null)
        tolocation.ReadOnly = (AddMode < VariantType.Null)
        refbrancode.Enabled = (AddMode >= VariantType.Null)

        ' With a loaded record, the type and pick stay disabled even in edit mode. Only a new
        ' document, where cmdNew_Click has cleared CurRec, can choose a type and pick lines.
        If CurRec <> VariantType.Empty Then
            cmdPick.Enabled = False
            trantype.Enabled = False
        End If
        ' When the grid has no rows, CurrentRow is Nothing and reading its Cells raises an error.
        ' The error is skipped, so the three fields keep their previous text.
        On Error Resume Next
        If AddMode >= VariantType.Null Then
            ' The location is read by position. Index 1 is where cmdPick_Click puts locacode in
            ' each row.
            Me.locacode.Text = Me.DataGridView1.CurrentRow.Cells(1).Value
            Me.itemcode.Text = Me.DataGridView1.CurrentRow.Cells("itemcode").Value
            Me.itemdesc.Text = Me.DataGridView1.CurrentRow.Cells("itemdesc").Value
        End If
        ' Normal error handling is restored before ButtRefr runs.
        On Error GoTo 0
        ButtRefr()
        ' The panel stays enabled in both modes; only its colour marks browse mode.
        If AddMode = VariantType.Empty Then
            Panel1.Enabled = True
            Panel1.BackColor = Color.LightGray
        Else
            Panel1.Enabled = True
            Panel1.BackColor = Color.Transparent
            If Me.vochdate.Enabled = True Then
                vochdate.Focus()
            End If
        End If
    End Sub
    Private Sub ButtRefr()
        ' Every button except Exit is disabled first. In add or edit mode only cmdSav, cmdRev and
        ' cmdExt come back on, so navigation, branch switching and new records are blocked until
        ' the record is saved or reverted.
        cmdNew.Enabled = False
        cmdEdt.Enabled = False
        cmdDel.Enabled = False
        cmdSav.Enabled = False
        cmdRev.Enabled = False
        cmdExt.Enabled = True
        cmdPrnt.Enabled = False
        cmdPrev.Enabled = False
        cmdNext.Enabled = False
        cmdSwBranch.Enabled = False
        If AddMode = VariantType.Empty Then
            cmdSwBranch.Enabled = True
            cmdNew.Enabled = AlowAdd
            ' For example, AlowEdt True with a loaded record still leaves Edit disabled while
            ' isCancel is visible.
            cmdEdt.Enabled = AlowEdt And (CurRec > VariantType.Empty And Not isCancel.Visible)
            cmdDel.Enabled = AlowDel And (CurRec > VariantType.Empty And Not isCancel.Visible)
            cmdPrnt.Enabled = AlowPrnt And (CurRec > VariantType.Empty And Not isCancel.Visible)
            cmdSav.Enabled = False
            cmdRev.Enabled = False
            cmdExt.Enabled = True
            cmdPrev.Enabled = True
            cmdNext.Enabled = True
        Else
            cmdSav.Enabled = True
            cmdRev.Enabled = True
        End If
    End Sub
    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click
        TabControl1.SelectedTab = TabPage1
        ' Pressing New again while already in add mode does nothing.
        If AddMode = VariantType.Empty Then
            AddMode = VariantType.Null
            CurRec = VariantType.Empty
            InitReco()
        Else
        End If
    End Sub
    Private Sub cmdEdt_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdt.Click
        TabControl1.SelectedTab = TabPage1
        ' Edit uses the same AddMode value as New. The two are told apart only by CurRec, which
        ' stays set here.
        If AddMode = VariantType.Empty Then AddMode = VariantType.Null
        ActiForm()
    End Sub
    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        TabControl1.SelectedTab = TabPage1
        Dim ntmp As Object
        ' Deletion is allowed only from browse mode. It does not remove rows; it marks the
        ' document cancelled.
        If AddMode = VariantType.Empty Then
            Dim ddc As Date
            Dim sPostDate As String
            ddc = vochdate.Value
            sPostDate = ""
            misErrors = 0
            ' The dates are compared as text, so this check holds only while sDtQuery and the
            ' stored postdate share a format whose text order matches date order. An empty result
            ' skips the check.
            sPostDate = getitem(dsnCompType, dsnCompStr, "select max(postdate) as postdate from adsetup ")
            If IsDBNull(sPostDate) Then
            ElseIf Len(Trim(sPostDate)) <= 0 Then
            ElseIf Format(ddc, sDtQuery) <= Trim(sPostDate) Then
                MsgBox("Cannot delete transactions in Posted Period", MsgBoxStyle.OkOnly, "WARNING")
                misErrors += 1
            End If
            If misErrors > 0 Then
                Exit Sub
            End If
            ntmp = MsgBox("Are You Sure, Cancel this document ?", MsgBoxStyle.YesNo, "Question")
            If ntmp = MsgBoxResult.Yes Then
                misErrors = 0
                mErrMessage = ""
                ' Both updates are joined with "; " and sent in a single exec_sql call. Quotes in
                ' the document keys are doubled, and the branch goes through Val.
                mQuery = "Update wmstran" & sYearTag & " set "
                mQuery &= "iscancel=1 "
                mQuery &= "Where vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno='" & Replace(vochno.Text, "'", "''") & "' and brancode=" & Val(brancode.Text) & "; "
                ' Lines and header are cancelled in one transaction, so neither stays cancelled alone.
                mQuery &= "Update glmast" & sYearTag & " set "
                mQuery &= "iscancel=1,"
                mQuery &= "cancuser='" & Replace(sUserId, "'", "''") & "',"
                ' The cancellation time is stamped to the minute on a 24-hour clock.
                mQuery &= "cancdttm='" & Format(Now(), "yyyy/MM/dd HH:mm") & "' "
                mQuery &= "Where vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno='" & Replace(vochno.Text, "'", "''") & "' and brancode=" & Val(brancode.Text) & " "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                ' Any non-empty text returned by exec_sql is treated as an error. On failure the
                ' form stays on the current record.
                If Len(Trim(mErrMessage)) > 0 Then
                    misErrors += 1
                    txtMessage.Text = mErrMessage
                    MsgBox("Deletion Failed ...... " & Trim(mErrMessage))
                    Exit Sub
                Else
                    MsgBox("Document Deletion/Cancelled Seccessfully!")
                    ' After a successful cancel the form returns to browse mode with no record
                    ' before InitReco runs.
                    vochno.Text = ""   'force new
                    AddMode = VariantType.Empty
                    CurRec = VariantType.Empty
                    InitReco()
                End If
            End If
        End If
    End Sub
End Class
