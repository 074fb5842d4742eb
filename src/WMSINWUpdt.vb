' Shows a saved voucher header from the year-tagged glmast table, found by branch, voucher type
' and voucher number, in this form's boxes and combo boxes. Load sets the title, access flags and
' defaults, binds the lookup lists, then calls InitReco. InitReco checks that the voucher exists
' and records the result in CurRec. RefrForm then clears or fills the fields, looks up the account
' descriptions and relabels the captions before refreshing the grid and totals. AddMode and CurRec
' are the shared state that steers these steps, and ProcessCmdKey turns Enter into Tab for
' data-entry controls.
Imports MySql.Data.MySqlClient
Partial Public Class WMSINWUpdt
    Inherits System.Windows.Forms.Form

    Friend WithEvents h_refno As System.Windows.Forms.Button
    Friend WithEvents cmdPick As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents trantype As System.Windows.Forms.ComboBox
    Friend WithEvents stocktypedesc As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents transcontact As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents vehicleno As System.Windows.Forms.TextBox
    Friend WithEvents h_transcode As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents transcode As System.Windows.Forms.TextBox
    Friend WithEvents transname As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tolocation As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents fromlocation As System.Windows.Forms.TextBox
    Friend WithEvents refbrancode As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label

    ''' <summary>
    ''' Compares the active control's upper-cased type name against a fixed list; for those controls
    ''' Enter sends a Tab, which moves focus to the next control, and returns True so the key goes
    ''' no further. All other keys and controls go to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' WParam holds the bare virtual key code, so Enter matches here whatever modifiers are
        ' held.
        Dim mKeyCode As Keys = msg.WParam.ToInt32()
        Dim sControlType As String
        Dim wasHandled As Boolean
        Select Case mKeyCode
            Case Keys.Enter
                sControlType = Me.ActiveControl.GetType.Name.Trim.ToUpper
                Select Case sControlType
                    Case ("NumericUpDown").ToUpper
                        SendKeys.Send("{tab}")
                        wasHandled = True
                    Case ("TextBox").ToUpper
                        SendKeys.Send("{tab}")
                        wasHandled = True
                    Case ("RadioButton").ToUpper
                        SendKeys.Send("{tab}")
                        wasHandled = True
                    Case ("DateTimePicker").ToUpper
                        SendKeys.Send("{tab}")
                        wasHandled = True
                    Case ("ComboBox").ToUpper
                        SendKeys.Send("{tab}")
                        wasHandled = True
                    Case ("Checkbox").ToUpper
                        SendKeys.Send("{tab}")
                        wasHandled = True
                    Case ("TabControl").ToUpper
                        SendKeys.Send("{tab}")
                        wasHandled = True
                    ' For a SplitContainer, Enter is swallowed silently: no Tab is sent, the base
                    ' handler is not called, and False is returned.
                    Case "Splitcontainer".ToUpper
                        'Do nothing
                    Case Else
                        wasHandled = MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                wasHandled = MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return wasHandled
    End Function
    ''' <summary>
    ''' Runs once when the form opens and ends with InitReco, which loads the linked voucher if
    ''' there is one or otherwise leaves a blank form.
    ''' </summary>
    Private Sub WMSINWUpdt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mmRs As DataTable
        Dim DLLname As String
        Dim sVersion As String = ""
        DLLname = Me.GetType.Assembly.GetName.Name
        DLLname = DLLname + ".dll"
        ' If the assembly's DLL is not in sComponentPath, sVersion stays empty and the title ends
        ' with "Rel. ".
        If System.IO.File.Exists(sComponentPath + "\" & DLLname) = True Then
            Dim fvi As Object
            fvi = FileVersionInfo.GetVersionInfo(sComponentPath + "\" & DLLname)
            sVersion = fvi.FileVersion.ToString
        End If

        Text = sMenudesc + " @ " + sCompName + " (" + sUserId + ") Rel. " + sVersion
        'config permission
        AlowAdd = Mid(sAccess, 1, 1) = "1"
        AlowEdt = Mid(sAccess, 2, 1) = "1"
        AlowDel = Mid(sAccess, 3, 1) = "1"
        AlowPrnt = Mid(sAccess, 4, 1) = "1"

        ' These markers use only two values: Empty means browse mode or no record, and Null means
        ' add mode (AddMode) or a found record (CurRec).
        ActiInit = VariantType.Empty
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty
        ' The voucher type comes from the menu parameter and is part of every glmast key used
        ' below.
        vochtype.Text = sFormpara

        mCurrDate = Now
        KeyPreview = True

        cmdSwBranch.Visible = True
        cmdSwBranch.Text = sBranCode & " - " + sBranDesc
        brancode.Text = sBranCode
        ' The default location is 1 unless the branch's adsetup row has a non-null defaloca; Val
        ' turns non-numeric text into 0.
        mlocacode_defa = 1
        mmRs = getdata(dsnCompType, dsnCompStr, "select * from adsetup where brancode=" & Val(brancode.Text) & "")
        If mmRs.Rows.Count <= 0 Then
        Else
            If IsDBNull(mmRs.Rows(0).Item("defaloca")) Then
            Else
                mlocacode_defa = Val(mmRs.Rows(0).Item("defaloca"))
            End If
        End If
        ' These are the PURCHASES captions; RefrForm sets them again from whatever trantype is
        ' loaded.
        trantype.Text = "PURCHASES"
        txtrefno.Text = "GRN Number"
        txtcorrcode.Text = "Vendor Id"

        ' The lists must be bound before a voucher is read, because RefrForm selects entries by
        ' SelectedValue.
        BindStockTypes()
        BindBranches()

        CurRec = VariantType.Empty
        AddMode = VariantType.Empty

        ' A linked document opens that voucher in its own branch; otherwise RefrRows clears the
        ' number, so InitReco finds nothing and the form starts blank.
        If Len(Trim(sLinkDoc)) <> 0 Then
            TabControl1.SelectedTab = TabPage1
            brancode.Text = sLinkBranch
            vochno.Text = sLinkDoc
        Else
            brancode.Text = sBranCode
            RefrRows()
        End If
        ' AddMode is reset so that InitReco takes the lookup path.
        AddMode = VariantType.Empty
        InitReco()
    End Sub
    ''' <summary>
    ''' Binds the branch table's DefaultView and selects the first branch; an empty table leaves the
    ''' combo with nothing selected.
    ''' </summary>
    Private Sub BindBranches()
        Dim mybranch As DataTable
        mybranch = DLLModule.dtbranches
        refbrancode.DisplayMember = "brandesc"
        refbrancode.ValueMember = "brancode"
        refbrancode.DataSource = mybranch.DefaultView
        ' Setting the index to -1 first clears any selection left from an earlier bind.
        refbrancode.SelectedIndex = -1
        If mybranch.Rows.Count > 0 Then
            refbrancode.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Binds the stock types in the same way as the branches and selects the first type when the
    ''' list has any rows.
    ''' </summary>
    Private Sub BindStockTypes()
        Dim dtstcktpes As DataTable
        dtstcktpes = ICModule.GetStockTypes
        stocktypedesc.DisplayMember = "stocktypedesc"
        stocktypedesc.ValueMember = "stocktypecode"
        stocktypedesc.DataSource = dtstcktpes.DefaultView
        stocktypedesc.SelectedIndex = -1
        If dtstcktpes.Rows.Count > 0 Then
            stocktypedesc.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Clearing the voucher number is enough for InitReco and RefrForm to treat the form as having
    ''' no record.
    ''' </summary>
    Private Sub RefrRows()
        vochno.Text = ""
    End Sub
    ''' <summary>
    ''' In browse mode it sets CurRec to Null only when glmast has a row for this branch, type and
    ''' number. The form is then redrawn and its controls are activated to match.
    ''' </summary>
    Private Sub InitReco()
        Dim mmRs As DataTable
        If AddMode = VariantType.Empty Then
            '-------------------------------------------------------if not to add mode
            CurRec = VariantType.Empty
            AddMode = VariantType.Empty
            If Len(Trim(vochno.Text)) <> 0 Then

                mQuery = "select a.* "
                mQuery = mQuery & "from glmast" & sYearTag & " a "
                mQuery = mQuery & "where "
                ' The branch goes through Val, so a non-numeric branch becomes 0; the text keys
                ' are escaped before they are quoted.
                mQuery = mQuery & "a.brancode=" & Val(brancode.Text) & " "
                mQuery = mQuery & "and a.vochtype='" & MySqlHelper.EscapeString(Trim(vochtype.Text)) & "' and a.vochno='" & MySqlHelper.EscapeString(Trim(vochno.Text)) & "' "
                mQuery = mQuery & "order by a.brancode,a.vochtype,a.vochno "
                mmRs = getdata(dsnCompType, dsnCompStr, mQuery)
                If (mmRs.Rows.Count >= 1) Then
                    CurRec = VariantType.Null
                End If
            End If
        End If
        RefrForm()
        ActiForm()
    End Sub
    ''' <summary>
    ''' Fills the header fields and then always looks up the descriptions and captions and refreshes
    ''' the grid and totals.
    ''' </summary>
    Private Sub RefrForm()
        Dim mmRs As DataTable
        Dim mmRs2 As DataTable
        ' And binds tighter than Or, so this reads as AddMode Empty, or AddMode Null with CurRec
        ' Empty. In add mode with a found record, the clear and load step is skipped.
        If AddMode = VariantType.Empty Or AddMode = VariantType.Null And CurRec = VariantType.Empty Then
            '-------------------------------------------------------if not to add mode
            isCancel.Visible = False

            txtMessage.Text = ""
            corrcode.Text = ""
            corrdesc.Text = ""
            remarks.Text = ""
            refno.Text = ""

            tqty.Text = 0

            transcontact.Text = ""
            vehicleno.Text = ""
            transcode.Text = ""
            transname.Text = ""
            fromlocation.Text = ""
            tolocation.Text = ""

            ' VariantType.Empty is 0 and Null is 1, so this tests for no record. "**NEW**" appears
            ' only in add mode, and browse mode with no record just stays cleared.
            If CurRec <= VariantType.Empty Then
                If AddMode = VariantType.Null Then
                    vochno.Text = "**NEW**"
                    vochdate.Value = Format(mCurrDate, sDTDefaultFMT)
                    BindBranches()
                    ' A new voucher starts with the reference branch set to the working branch.
                    refbrancode.SelectedValue = Val(brancode.Text)
                End If
            Else
                If Len(Trim(vochno.Text)) <> 0 Then

                    mQuery = "select a.* "
                    mQuery = mQuery & "from glmast" & sYearTag & " a "
                    mQuery = mQuery & "where a.brancode=" & Val(brancode.Text) & " "
                    mQuery = mQuery & "and a.vochtype='" & MySqlHelper.EscapeString(Trim(vochtype.Text)) & "' and a.vochno='" & MySqlHelper.EscapeString(Trim(vochno.Text)) & "' "
                    mQuery = mQuery & "order by a.brancode,a.vochtype,a.vochno "
                    mmRs = getdata(dsnCompType, dsnCompStr, mQuery)

                    If (mmRs.Rows.Count >= 1) Then
                        ' The cancelled marker shows only when iscancel is non-null and above 0;
                        ' for example, 1 shows it, while 0 or NULL hides it.
                        isCancel.Visible = If(IsDBNull(mmRs.Rows(0).Item("iscancel")), False, If(mmRs.Rows(0).Item("iscancel") <= 0, False, True))

                        vochno.Text = IIf(IsDBNull(mmRs.Rows(0).Item("vochno")), "", mmRs.Rows(0).Item("vochno"))
                        ' Unlike the other columns, vochdate is used without a null check.
                        vochdate.Value = Format(mmRs.Rows(0).Item("vochdate"), sDTDefaultFMT)


                        corrcode.Text = IIf(IsDBNull(mmRs.Rows(0).Item("corrcode")), "", mmRs.Rows(0).Item("corrcode"))

                        refno.Text = IIf(IsDBNull(mmRs.Rows(0).Item("refno")), "", mmRs.Rows(0).Item("refno"))

                        remarks.Text = IIf(IsDBNull(mmRs.Rows(0).Item("remarks")), "", mmRs.Rows(0).Item("remarks"))

                        ' When a column is NULL, its control keeps the value it had before, not
                        ' the cleared value above.
                        If IsDBNull(mmRs.Rows(0).Item("trantype")) Then
                        Else
                            trantype.Text = Trim(mmRs.Rows(0).Item("trantype"))
                        End If
                        If IsDBNull(mmRs.Rows(0).Item("stocktypecode")) Then
                        Else
                            stocktypedesc.SelectedValue = Val(mmRs.Rows(0).Item("stocktypecode"))
                        End If
                        If IsDBNull(mmRs.Rows(0).Item("transcode")) Then
                        Else
                            transcode.Text = mmRs.Rows(0).Item("transcode")
                        End If
                        If IsDBNull(mmRs.Rows(0).Item("vehicleno")) Then
                        Else
                            vehicleno.Text = mmRs.Rows(0).Item("vehicleno")
                        End If
                        If IsDBNull(mmRs.Rows(0).Item("transcontact")) Then
                        Else
                            transcontact.Text = mmRs.Rows(0).Item("transcontact")
                        End If
                        If IsDBNull(mmRs.Rows(0).Item("fromlocation")) Then
                        Else
                            fromlocation.Text = mmRs.Rows(0).Item("fromlocation")
                        End If
                        If IsDBNull(mmRs.Rows(0).Item("tolocation")) Then
                        Else
                            tolocation.Text = mmRs.Rows(0).Item("tolocation")
                        End If
                        If IsDBNull(mmRs.Rows(0).Item("refbrancode")) Then
                        Else
                            refbrancode.SelectedValue = Val(mmRs.Rows(0).Item("refbrancode"))
                        End If
                    End If
                End If
            End If
        End If
        '-------------------------------------------------------End if AddMode
        corrdesc.Text = ""
        ' The party name is looked up in the branch chosen in refbrancode. The transporter name
        ' below uses the working branch instead.
        mQuery = "Select acctdesc from glaccts" & sYearTag & " where brancode=" & Val(refbrancode.SelectedValue) & " and acctcode='" & MySqlHelper.EscapeString(corrcode.Text) & "' "
        mmRs2 = getdata(dsnCompType, dsnCompStr, mQuery)
        If (mmRs2.Rows.Count >= 1) Then
            corrdesc.Text = IIf(IsDBNull(mmRs2.Rows(0).Item("acctdesc")), "", mmRs2.Rows(0).Item("acctdesc"))
        End If

        transname.Text = ""
        mQuery = "Select * from glaccts" & sYearTag & " where brancode=" & Val(brancode.Text) & " and acctcode='" & MySqlHelper.EscapeString(transcode.Text) & "' "
        mmRs2 = getdata(dsnCompType, dsnCompStr, mQuery)
        If (mmRs2.Rows.Count >= 1) Then
            transname.Text = IIf(IsDBNull(mmRs2.Rows(0).Item("acctdesc")), "", mmRs2.Rows(0).Item("acctdesc"))
        End If

        ' Only these three types change the captions; any other trantype keeps the current
        ' captions.
        Select Case UCase(trantype.Text)
            Case "PURCHASES"
                txtrefno.Text = "GRN Number"
                txtcorrcode.Text = "Vendor Id"
            Case "SALES RETURNS"
                txtrefno.Text = "Inv Number"
                txtcorrcode.Text = "Customer Id"
            Case "OTHERS"
                txtrefno.Text = "Ref Number"
                txtcorrcode.Text = "Ref Id"
        End Select

        ' The grid and totals are refreshed on every call, including when the form has just been
        ' cleared.
        PopulateDataGridView()

        RefrTotal()
    End Sub
End Class
