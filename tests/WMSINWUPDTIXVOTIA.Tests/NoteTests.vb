''' <summary>
''' Drives the inward stock-note screen end to end against a freshly reloaded test database,
''' checking both what the controls show and what lands in the glmast header and wmstran line
''' tables. Each test opens the form through the harness, which configures it as the menu would,
''' then clicks buttons, raises focus and key events and types into grid cells. A Dialogs object
''' created alongside the form answers each modal window in the order its answers were queued and
''' records what each one said, so its Seen list doubles as a transcript of the messages and lookups
''' a step raised.
''' </summary>
Public Class NoteTests
    <Fact>
    Public Sub NewNote_EntersHeaderAndLinesAndSaves()
        ' Three answers are queued: Nothing cancels the lookup opened from the party help button,
        ' T001 is picked in the transporter lookup opened by F2, and ITM002 is picked in the item
        ' lookup that typing "?" opens.
        Using frm As WMSINWUpdt = OpenForm(), dlg As New Dialogs(Nothing, "T001", "ITM002")
            frm.cmdNew.PerformClick()
            Assert.Equal("**NEW**", frm.vochno.Text)
            frm.trantype.Text = "OTHERS"
            Assert.Equal("Ref Id", frm.txtcorrcode.Text)
            frm.corrcode.Text = "V002"
            Raise(frm.corrcode, "OnLostFocus", EventArgs.Empty)
            Assert.Equal("Northwind Traders", frm.corrdesc.Text)
            ' Cancelling this lookup leaves the party code empty, as the next assertion shows.
            frm.h_corrcode.PerformClick()
            Assert.Equal("", frm.corrcode.Text)
            frm.corrcode.Text = "V001"
            Raise(frm.corrcode, "OnLostFocus", EventArgs.Empty)
            frm.refbrancode.SelectedIndex = 1
            frm.stocktypedesc.SelectedIndex = 1
            Raise(frm.transcode, "OnKeyDown", New KeyEventArgs(Keys.F2))
            Assert.Equal("T001", frm.transcode.Text)
            Raise(frm.transcode, "OnLostFocus", EventArgs.Empty)
            Assert.Equal("Speedy Transport", frm.transname.Text)
            frm.vehicleno.Text = "KA-01-1234"
            frm.transcontact.Text = "Ravi"
            frm.fromlocation.Text = "Port"
            frm.tolocation.Text = "Depot"
            frm.remarks.Text = "first inward"

            Dim grid As DataGridView = frm.DataGridView1
            frm.BAdd.PerformClick()
            ' A freshly added line already carries store 2.
            Assert.Equal("2", grid.Rows(0).Cells("locacode").Value & "")
            TypeCell(grid, 0, "itemcode", "ITM001")
            Assert.Equal("Steel Bolts M8", grid.Rows(0).Cells("itemdesc").Value)
            Assert.Equal("R-100", grid.Rows(0).Cells("refitemcode").Value)
            TypeCell(grid, 0, "qty", "5")
            Assert.Equal("5", frm.tqty.Text)
            frm.BAdd.PerformClick()
            ' A "?" in the item cell opens the item lookup instead of being taken as a code.
            TypeCell(grid, 1, "itemcode", "?")
            Assert.Equal("Copper Wire 2mm", grid.Rows(1).Cells("itemdesc").Value)
            TypeCell(grid, 1, "qty", "-3")
            ' A negative quantity is reported in the message box on the form rather than in a
            ' dialog, and the total keeps only the 5 of the first line.
            Assert.Equal("Negative Quantity is not allowed!", frm.txtMessage.Text)
            Assert.Equal("5", frm.tqty.Text)
            TypeCell(grid, 1, "qty", "4")
            ' Once the second line is corrected the total becomes 5 + 4 = 9.
            Assert.Equal("9", frm.tqty.Text)
            frm.BAdd.PerformClick()
            grid.CurrentCell = grid.Rows(2).Cells("itemcode")
            ' Deleting the empty third line removes it without changing the total.
            frm.BDel.PerformClick()
            Assert.Equal(2, grid.Rows.Count)
            Assert.Equal("9", frm.tqty.Text)

            frm.cmdSav.PerformClick()
            ' The save itself raises no message, so the only windows seen are the three lookups
            ' answered above.
            Assert.Equal(New String() {"Help - acctcode", "Help - acctcode", "Help - itemcode"}, dlg.Seen.ToArray)
            Assert.Equal("00000001", frm.vochno.Text)
            Assert.False(frm.cmdSav.Enabled)
            Assert.True(frm.cmdEdt.Enabled)
            Assert.Equal(2, grid.Rows.Count)
            Dim head As DataRow = Query("select * from glmast where vochtype='INW' and vochno='00000001'").Rows(0)
            ' Index 1 of both the document-branch and stock-type lists is stored as code 2, and a
            ' new note is stored with iscancel 0.
            Assert.Equal("OTHERS|V001|Acme Supplies|2|2|T001|KA-01-1234|Ravi|Port|Depot|first inward|0",
                String.Join("|", New Object() {head("trantype"), head("corrcode"), head("prtyname"), head("refbrancode"), head("stocktypecode"), head("transcode"), head("vehicleno"), head("transcontact"), head("fromlocation"), head("tolocation"), head("remarks"), head("iscancel")}))
            Dim lines As DataTable = Query("select tranno, locacode, itemcode, qty from wmstran where vochno='00000001' order by tranno")
            ' Quantities come back from the table with four decimal places, so 5 is read as
            ' 5.0000.
            Assert.Equal("1 2 ITM001 5.0000|2 2 ITM002 4.0000", String.Join("|", lines.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray))))
        End Using
    End Sub

    <Fact>
    Public Sub NewNote_RefusesUnknownCodesAndStoresQuotesAndTheHour()
        ' Extra rows give an item whose description holds an apostrophe and an account whose code
        ' holds a backslash; in MySQL the doubled backslash stores a single one, so the stored
        ' code is V\9.
        Using frm As WMSINWUpdt = OpenForm("insert into icitems (itemcode,refitemcode,itemdesc) values ('ITM004','R-400','Men''s Boots'); insert into glaccts (brancode,acctcode,acctdesc) values (1,'V\\9','Back Slash Co');"), dlg As New Dialogs()
            frm.cmdNew.PerformClick()
            frm.corrcode.Text = "V\9"
            Raise(frm.corrcode, "OnLostFocus", EventArgs.Empty)
            ' The description is kept here because the later lookups overwrite it.
            Dim sBackSlashDesc As String = frm.corrdesc.Text
            ' Each unknown code is refused and takes the focus back until it is corrected.
            frm.corrcode.Text = "V999"
            Raise(frm.corrcode, "OnLostFocus", EventArgs.Empty)
            frm.corrcode.Text = "V001"
            Assert.Equal("Back Slash Co", sBackSlashDesc)
            frm.transcode.Text = "X9"
            Raise(frm.transcode, "OnLostFocus", EventArgs.Empty)
            ' Exactly two refusals are seen, one for the unknown party code and one for the
            ' unknown transporter code.
            Assert.Equal({"Invalid Code, Please re-enter correct one!", "Invalid Code, Please re-enter Transporter one!"}, dlg.Seen.ToArray)
            frm.transcode.Text = "T001"
            frm.vehicleno.Text = "KA'01"
            frm.fromlocation.Text = "St. John's Wharf"
            frm.BAdd.PerformClick()
            TypeCell(frm.DataGridView1, 0, "itemcode", "ITM004")
            TypeCell(frm.DataGridView1, 0, "qty", "2")
            frm.cmdSav.PerformClick()
            ' No further message during the save means the quoted values and the quoted item
            ' description went through.
            Assert.Equal(2, dlg.Seen.Count)
            Dim head As DataRow = Query("select * from glmast where vochtype='INW' and vochno='00000001'").Rows(0)
            Assert.Equal("KA'01|St. John's Wharf", head("vehicleno") & "|" & head("fromlocation"))
            Assert.Equal("Men's Boots", Query("select itemdesc from wmstran where vochno='00000001'").Rows(0)(0))
            For Each sStamp As String In {head("entrdttm"), head("updtdttm")}
                ' Both stamps are stored as text to the minute and must lie within two minutes
                ' before and one minute after the test's own clock.
                Assert.InRange((Date.ParseExact(sStamp, "yyyy/MM/dd HH:mm", Nothing) - Now).TotalMinutes, -2, 1)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Save_RefusesIncompleteNotes()
        Using frm As WMSINWUpdt = OpenForm(), dlg As New Dialogs()
            frm.cmdNew.PerformClick()
            frm.corrcode.Text = "V001"
            ' A refusal counts only when the save shows exactly the given message, writes no INW
            ' header and leaves the save button enabled.
            Dim SaveSays As Func(Of String, Boolean) =
                Function(sMessage)
                    dlg.Seen.Clear()
                    frm.cmdSav.PerformClick()
                    Return dlg.Seen.SequenceEqual({sMessage}) And Query("select * from glmast where vochtype='INW'").Rows.Count = 0 And frm.cmdSav.Enabled
                End Function
            ' The header is otherwise acceptable here, so the first refusal comes from the empty
            ' grid.
            Assert.True(SaveSays("No Child Transactions exist, save will not process further"))
            frm.BAdd.PerformClick()
            TypeCell(frm.DataGridView1, 0, "itemcode", "ITM001")
            TypeCell(frm.DataGridView1, 0, "qty", "2")
            frm.corrcode.Text = ""
            Assert.True(SaveSays("Invalid Party Code, Document cannot be Saved!"))
            frm.corrcode.Text = "V001"
            frm.trantype.Text = ""
            Assert.True(SaveSays("Invalid Inward Type, Document cannot be Saved!"))
            frm.trantype.Text = "PURCHASES"
            frm.stocktypedesc.SelectedIndex = -1
            Assert.True(SaveSays("Invalid Stock Type, Document cannot be Saved!"))
            frm.stocktypedesc.SelectedIndex = 0
            frm.refno.Text = "GRN-1"
            frm.refbrancode.SelectedIndex = -1
            Assert.True(SaveSays("Invalid Document Branch Selected, Document cannot be Saved!"))
            frm.refbrancode.SelectedIndex = 0
            ' A date a year ahead is refused.
            frm.vochdate.Value = Today.AddYears(1)
            Assert.True(SaveSays("Invalid Date"))
            ' No refused save has used up a note number.
            Assert.Equal("**NEW**", frm.vochno.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Edit_SavesHeaderAndExactlyTheGridLines()
        Using frm As WMSINWUpdt = OpenStoredNote(), dlg As New Dialogs()
            frm.cmdEdt.PerformClick()
            ' Entering edit mode loads the first grid line into the line-entry fields.
            Assert.Equal("1 ITM001 Steel Bolts M8", frm.locacode.Text & " " & frm.itemcode.Text & " " & frm.itemdesc.Text)
            frm.remarks.Text = "changed"
            frm.vehicleno.Text = "KA-99"
            Dim grid As DataGridView = frm.DataGridView1
            grid.CurrentCell = grid.Rows(0).Cells("itemcode")
            frm.BDel.PerformClick()
            frm.BAdd.PerformClick()
            ' After the first line is deleted, the remaining ITM002 line is row 0, so the added
            ' line is row 1.
            TypeCell(grid, 1, "itemcode", "ITM003")
            TypeCell(grid, 1, "qty", "7")
            frm.cmdSav.PerformClick()
            Assert.Empty(dlg.Seen)
            Assert.False(frm.cmdSav.Enabled)
            Dim head As DataRow = Query("select * from glmast where vochtype='INW' and vochno='00000001'").Rows(0)
            Assert.Equal("changed KA-99", head("remarks") & " " & head("vehicleno"))
            ' Val evens out the stored four-decimal quantity and the grid's value so the two lists
            ' can be compared.
            Dim stored = Query("select itemcode, qty from wmstran where vochno='00000001' order by tranno").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & Val(r(1)))
            Dim shown = grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("itemcode").Value & " " & Val(r.Cells("qty").Value))
            Assert.Equal({"ITM002 4", "ITM003 7"}, stored.ToArray)
            ' The stored lines, in their line-number order, must match the grid row for row, so
            ' the deleted line is gone from the table as well.
            Assert.Equal(stored.ToArray, shown.ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub Revert_ShowsTheStoredNoteAgain()
        Using frm As WMSINWUpdt = OpenStoredNote()
            frm.cmdEdt.PerformClick()
            frm.remarks.Text = "changed"
            ' Revert must undo both the header change and the deleted line.
            frm.BDel.PerformClick()
            frm.cmdRev.PerformClick()
            Assert.Equal("stored 00000001", frm.remarks.Text)
            Assert.Equal(2, frm.DataGridView1.Rows.Count)
            Assert.Equal("9", frm.tqty.Text)
            Assert.False(frm.cmdSav.Enabled)
            Assert.True(frm.remarks.ReadOnly)
        End Using
    End Sub

    <Fact>
    Public Sub Delete_CancelsOnlyOutsideThePostedPeriod()
        ' Note 00000002 is four months old and is the one refused as posted, while note 00000001,
        ' dated today, can be cancelled.
        Dim sSql As String = NoteSql("00000001", "curdate()", "1,ITM001,5", "2,ITM002,4") & NoteSql("00000002", "curdate() - interval 4 month", "1,ITM001,1")
        ' Answers in order: OK to the posted-period refusal, 00000001 in the find lookup, Yes and
        ' OK for the failing cancel, then Yes and OK for the cancel that works, and 00000001 again
        ' for the final find.
        Using frm As WMSINWUpdt = OpenForm(sSql, args:={"1", "00000002"}), dlg As New Dialogs(DialogResult.OK, "00000001", DialogResult.Yes, DialogResult.OK, DialogResult.Yes, DialogResult.OK, "00000001")
            frm.cmdDel.PerformClick()
            Assert.Equal(0, Query("select * from glmast where iscancel=1").Rows.Count)
            frm.cmdFind.PerformClick()
            ' A user name too long for cancuser fails the header's update: the lines stay as they were.
            sUserId = "STORES.SUPERVISOR.NORTH"
            frm.cmdDel.PerformClick()
            ' Entries 0 and 1 are the refusal and the lookup, 2 is the confirmation, so 3 is the
            ' failure message.
            Assert.StartsWith("Deletion Failed", dlg.Seen(3))
            Assert.Equal(0, Query("select * from wmstran where iscancel=1").Rows.Count)
            ' The confirmation and failure of the failed attempt are dropped so the list below
            ' reads as one successful path.
            dlg.Seen.RemoveRange(2, 2)
            sUserId = "TESTER"
            frm.cmdDel.PerformClick()
            Assert.Equal({"Cannot delete transactions in Posted Period", "Help - vochno", "Are You Sure, Cancel this document ?", "Document Deletion/Cancelled Seccessfully!"}, dlg.Seen.ToArray)
            Assert.Equal("", frm.vochno.Text)
            Assert.Equal("", frm.corrcode.Text)
            Assert.Equal(0, frm.DataGridView1.Rows.Count)
            ' Only the cancelled note has iscancel 1, and it records the user who cancelled it.
            Assert.Equal("00000001 TESTER", String.Join(" ", Query("select vochno, cancuser from glmast where iscancel=1").Rows(0).ItemArray))
            ' Every line of the cancelled note is marked cancelled too.
            Assert.Equal("1 1", String.Join(" ", Query("select iscancel from wmstran where vochno='00000001'").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
            frm.cmdFind.PerformClick()
            ' A cancelled note shows its cancel marker and can no longer be edited or deleted.
            Assert.True(frm.isCancel.Visible)
            Assert.False(frm.cmdEdt.Enabled)
            Assert.False(frm.cmdDel.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Browse_WalksTheBranchNotesAndFinds()
        ' Notes 1 to 3 belong to branch 1 and type INW; note 4 of branch 2 and note 5 of type OUT
        ' must never be reached by browsing.
        Dim sSql As String = NoteSql("00000001", "curdate()", "1,ITM001,5") & NoteSql("00000002", "curdate()", "1,ITM002,2") & NoteSql("00000003", "curdate()", "1,ITM003,1") &
            "insert into glmast (brancode,vochtype,vochno,vochdate) values (2,'INW','00000004',curdate()),(1,'OUT','00000005',curdate());"
        Using frm As WMSINWUpdt = OpenForm(sSql), dlg As New Dialogs("00000003")
            ' From an empty form the first Next lands on the lowest note number.
            frm.cmdNext.PerformClick()
            Assert.Equal("00000001", frm.vochno.Text)
            frm.cmdNext.PerformClick()
            Assert.Equal("00000002", frm.vochno.Text)
            Assert.Equal("ITM002", frm.DataGridView1.Rows(0).Cells("itemcode").Value)
            frm.cmdPrev.PerformClick()
            Assert.Equal("00000001", frm.vochno.Text)
            ' Prev on the first note stays put.
            frm.cmdPrev.PerformClick()
            Assert.Equal("00000001", frm.vochno.Text)
            frm.cmdFind.PerformClick()
            Assert.Equal("00000003", frm.vochno.Text)
            Assert.Equal("Acme Supplies", frm.corrdesc.Text)
            ' Next on note 3 stays put, since notes 4 and 5 belong to another branch or type.
            frm.cmdNext.PerformClick()
            Assert.Equal("00000003", frm.vochno.Text)
            ' A typed number ending in a quote is still used to browse, and Prev lands on the
            ' highest note number below it.
            frm.vochno.Text = "00000002'"
            frm.cmdPrev.PerformClick()
            Assert.Equal("00000002", frm.vochno.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LinkedNote_OpensOnLoad()
        ' The branch and note number passed as arguments open that note as soon as the form loads,
        ' with every code description filled in.
        Using frm As WMSINWUpdt = OpenForm(NoteSql("00000007", "curdate()", "1,ITM001,5"), args:={"1", "00000007"})
            Assert.Equal("00000007", frm.vochno.Text)
            Assert.Equal("Acme Supplies", frm.corrdesc.Text)
            Assert.Equal("Speedy Transport", frm.transname.Text)
            Assert.Equal("Good Stock", frm.stocktypedesc.Text)
            Assert.Equal("GRN Number", frm.txtrefno.Text)
            Assert.Equal(1, frm.DataGridView1.Rows.Count)
        End Using
        ' A null iscancel is treated as not cancelled.
        Using frm As WMSINWUpdt = OpenForm(NoteSql("00000007", "curdate()", "1,ITM001,5") & "update glmast set iscancel=null;", args:={"1", "00000007"})
            Assert.Equal("Acme Supplies", frm.corrdesc.Text)
            Assert.False(frm.isCancel.Visible)
            Assert.True(frm.cmdEdt.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Rights_FollowEachDigitOfTheAccessString()
        ' Access string 0110 gives new, edit, delete and print in that order, so only edit and
        ' delete stay enabled.
        Using frm As WMSINWUpdt = OpenForm(NoteSql("00000001", "curdate()", "1,ITM001,5"), "0110", {"1", "00000001"})
            Assert.Equal({False, True, True, False}, {frm.cmdNew.Enabled, frm.cmdEdt.Enabled, frm.cmdDel.Enabled, frm.cmdPrnt.Enabled})
        End Using
    End Sub

    <Fact>
    Public Sub EnterKey_MovesToTheNextField()
        ' ProcessCmdKey runs only in a real message loop, so the keys are pressed while the form is modal.
        Using frm As WMSINWUpdt = OpenForm(bShow:=False), tmr As New Timer With {.Interval = 200}
            ' The three fields are visited in this order, one Return key each.
            Dim pending As New Queue(Of Control)(New Control() {frm.corrcode, frm.trantype, frm.vochdate})
            Dim moved As New List(Of String)
            Dim before As Control = Nothing, xdo As Process = Nothing, started As Date
            AddHandler tmr.Tick,
                Sub()
                    ' The first tick starts a new note, since save is disabled until a note is
                    ' being entered.
                    If Not frm.cmdSav.Enabled Then
                        frm.cmdNew.PerformClick()
                    ElseIf xdo Is Nothing Then
                        ' Closing the form once every field has been tried ends the modal loop and
                        ' lets the assertions run.
                        If pending.Count = 0 Then frm.Close() : Return
                        before = pending.Dequeue
                        frm.ActiveControl = before
                        ' The window is given X focus once; later keys go to it.
                        xdo = Process.Start("xdotool", If(moved.Count = 0, "search --onlyvisible --name ""^Stock Inward @"" windowfocus --sync ", "") & "key Return")
                        started = Now
                    ElseIf Now > started.AddSeconds(10) Then
                        If Not xdo.HasExited Then xdo.Kill()
                        pending.Clear()
                        xdo = Nothing
                    ElseIf xdo.HasExited And (frm.ActiveControl IsNot before Or Now > started.AddSeconds(5)) Then
                        moved.Add(before.Name & If(frm.ActiveControl Is before, " stayed", " moved"))
                        xdo = Nothing
                    End If
                End Sub
            tmr.Start()
            ' Showing the form modally supplies the message loop the timer and the Enter key
            ' handling run in.
            frm.ShowDialog()
            Assert.Equal({"corrcode moved", "trantype moved", "vochdate moved"}, moved.ToArray)
        End Using
    End Sub
End Class
