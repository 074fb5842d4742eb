''' <summary>
''' Drives the stock inward form through its buttons and menu items with PerformClick, then checks
''' the fields, grid rows and dialog titles that result. Each test opens the form over seeded data
''' through OpenForm or OpenStoredNote and pairs it with a Dialogs object built from the scripted
''' answers; the assertions read back its Seen list and Report text. The tests cover picking a
''' purchase or invoice into a new note, year-tagged tables, printing, branch switching, CSV export
''' and the three exit controls, and the Using blocks dispose both the form and the dialog script.
''' </summary>
Public Class PickPrintTests
    <Fact>
    Public Sub Pick_FillsPartyAndLinesFromThePurchase()
        ' Pick is disabled until New starts a note; the test expects the h_refno lookup to fill
        ' refno with "P0001" and the Yes to confirm the pick prompt.
        Using frm As WMSINWUpdt = OpenForm(NoteSql("00000001", "curdate()", "1,ITM001,5"), args:={"1", "00000001"}), dlg As New Dialogs("P0001", DialogResult.Yes)
            Assert.False(frm.cmdPick.Enabled)
            frm.cmdNew.PerformClick()
            Assert.True(frm.cmdPick.Enabled)
            frm.trantype.Text = "PURCHASES"
            frm.h_refno.PerformClick()
            Assert.Equal("P0001", frm.refno.Text)
            frm.cmdPick.PerformClick()
            Assert.Equal({"Help - WMS_GRNNO", "Pick GRN / Purchase ?"}, dlg.Seen.ToArray)
            Assert.Equal("V001 Acme Supplies", frm.corrcode.Text & " " & frm.corrdesc.Text)
            ' Val reduces the qty cell to a plain number, so the expected text does not depend on
            ' how the cell formats the value.
            Dim lines = frm.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("tranno").Value & " " & r.Cells("itemcode").Value & " " & r.Cells("itemdesc").Value & " " & Val(r.Cells("qty").Value))
            Assert.Equal({"1 ITM001 Steel Bolts M8 10", "2 ITM002 Copper Wire 2mm 4"}, lines.ToArray)
            ' The total is the sum of the picked lines: 10 + 4 = 14.
            Assert.Equal("14", frm.tqty.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Pick_ReadsInvoicesForReturnsAndNeedsNumberAndBranch()
        ' The expected dialogs come in this order: OK for the branch error, "S0001" for the
        ' invoice lookup, and Yes for the pick prompt.
        Using frm As WMSINWUpdt = OpenForm(), dlg As New Dialogs(DialogResult.OK, "S0001", DialogResult.Yes)
            frm.cmdNew.PerformClick()
            frm.trantype.Text = "SALES RETURNS"
            Assert.Equal("Inv Number Customer Id", frm.txtrefno.Text & " " & frm.txtcorrcode.Text)
            frm.cmdPick.PerformClick()
            ' With refno still blank, Pick returns without showing any dialog.
            Assert.Empty(dlg.Seen)
            frm.refno.Text = "S0001"
            ' SelectedIndex -1 clears the branch, so the second Pick reaches the branch check.
            frm.refbrancode.SelectedIndex = -1
            frm.cmdPick.PerformClick()
            Assert.Equal({"Invalid Branch Selection!"}, dlg.Seen.ToArray)
            frm.refbrancode.SelectedIndex = 0
            frm.corrcode.Text = "C001"
            ' Clearing refno makes the h_refno lookup, rather than typed text, supply S0001.
            frm.refno.Text = ""
            frm.h_refno.PerformClick()
            frm.cmdPick.PerformClick()
            Assert.Equal({"Invalid Branch Selection!", "Help - WMS_INVNO", "Pick Invoice ?"}, dlg.Seen.ToArray)
            Assert.Equal("S0001 C001 Bright Retail", frm.refno.Text & " " & frm.corrcode.Text & " " & frm.corrdesc.Text)
            Assert.Equal("ITM003", frm.DataGridView1.Rows(0).Cells("itemcode").Value)
            Assert.Equal("3", frm.tqty.Text)
        End Using
    End Sub

    <Fact>
    Public Sub YearTag_PickAndSaveUseTheYearsTables()
        ' Copies each of the five tables, with its rows, into a table suffixed 26; then only the
        ' base glmast is emptied.
        Dim sSql As String = ""
        For Each sTable As String In {"glmast", "wmstran", "ictran", "icitems", "glaccts"}
            sSql &= "create table " & sTable & "26 like " & sTable & "; insert into " & sTable & "26 select * from " & sTable & ";"
        Next
        Using frm As WMSINWUpdt = OpenForm(sSql & "delete from glmast;"), dlg As New Dialogs(DialogResult.Yes)
            ' Finding P0001 and numbering the note 00000001 while the base glmast is empty shows
            ' that tag "26" routes both the pick and the save to the suffixed tables.
            sYearTag = "26"
            frm.cmdNew.PerformClick()
            frm.trantype.Text = "PURCHASES"
            frm.refno.Text = "P0001"
            frm.cmdPick.PerformClick()
            Assert.Equal("V001 Acme Supplies", frm.corrcode.Text & " " & frm.corrdesc.Text)
            frm.cmdSav.PerformClick()
            Assert.Equal("00000001 V001 Acme Supplies", frm.vochno.Text & " " & frm.corrcode.Text & " " & frm.corrdesc.Text)
            Assert.Equal(2, frm.DataGridView1.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Print_BuildsTheReportOrSaysNoData()
        ' The report text is searched for header, reference, party and grid fragments, with the
        ' angle brackets anchoring each value as a whole element's text in the markup.
        Using frm As WMSINWUpdt = OpenStoredNote(), dlg As New Dialogs()
            frm.cmdPrnt.PerformClick()
            Assert.Equal({"Report"}, dlg.Seen.ToArray)
            For Each sPart As String In {"TEST CO PRINT", "INW - 00000001", Format(Today, "dd-MMM-yyyy"), ">PURCHASES<", "GRN Number :", "1-INV-1", ">V001<", ">Acme Supplies<",
                    ">tranno<", ">itemcode<", ">itemdesc<", ">pkngunit<", ">qty<", ">ITM002<", ">Copper Wire 2mm<", ">ROLL<", ">4.0000<", ">9<"}
                Assert.Contains(sPart, dlg.Report)
            Next
            ' The store column is expected to be left out of the printed grid.
            Assert.DoesNotContain(">locacode<", dlg.Report)
            ' Emptying glmast makes the second print find no note and report no data, after the
            ' first print's Report dialog.
            Query("delete from glmast")
            frm.cmdPrnt.PerformClick()
            Assert.Equal({"Report", "Data not exist for selected criteria"}, dlg.Seen.ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub SwitchBranch_BrowsesTheOtherBranch()
        ' A second note in branch 2, dated today, gives the switched branch something to browse.
        Dim sSql As String = NoteSql("00000001", "curdate()", "1,ITM001,5") & "insert into glmast (brancode,vochtype,vochno,vochdate,corrcode) values (2,'INW','00000004',curdate(),'C001');"
        ' The "City" answer is expected to choose branch 2, and "00000004" to answer the Find
        ' lookup.
        Using frm As WMSINWUpdt = OpenForm(sSql, args:={"1", "00000001"}), dlg As New Dialogs("City", "00000004")
            frm.cmdSwBranch.PerformClick()
            Assert.Equal("2 - City Depot", frm.cmdSwBranch.Text)
            ' Switching branch clears the loaded note's party, remarks and lines.
            Assert.Equal("", frm.corrcode.Text & frm.remarks.Text)
            Assert.Equal(0, frm.DataGridView1.Rows.Count)
            frm.cmdNext.PerformClick()
            Assert.Equal("00000004", frm.vochno.Text)
            ' Next lands on 00000004 and Prev stays there, so browsing does not return to branch
            ' 1's 00000001.
            frm.cmdPrev.PerformClick()
            Assert.Equal("00000004", frm.vochno.Text)
            frm.vochno.Text = ""
            frm.cmdFind.PerformClick()
            Assert.Equal("00000004", frm.vochno.Text)
            Assert.Equal("Bright Retail", frm.corrdesc.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExportToExcel_WritesTheLinesAsCsv()
        ' A unique temp folder lets the test confirm that the first, cancelled export wrote no
        ' file.
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath, "wmsinw-export-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(sDir)
        Dim sFile As String = IO.Path.Combine(sDir, "lines.csv")
        ' The Nothing answer leaves the first export without a file, and sFile is the target of
        ' the second.
        Using frm As WMSINWUpdt = OpenStoredNote(), dlg As New Dialogs(Nothing, sFile)
            frm.ExportToExcelToolStripMenuItem.PerformClick()
            Assert.Empty(IO.Directory.GetFiles(sDir))
            frm.ExportToExcelToolStripMenuItem.PerformClick()
            ' The CSV holds a header, then one row per grid line with pieces in four decimals.
            Assert.Equal({"#.,Store,ItemCode,Ref ItemCode,Description,Pieces", "1,1,ITM001,R-100,Steel Bolts M8,5.0000", "2,2,ITM002,R-200,Copper Wire 2mm,4.0000"}, IO.File.ReadAllLines(sFile))
        End Using
        ' The folder is deleted only after the Using block has disposed the form.
        IO.Directory.Delete(sDir, True)
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheScreenFromToolbarAndMenus()
        For Each sItem As String In {"cmdExt", "ExitToolStripMenuItem2", "ExitToolStripMenuItem"}
            Using frm As WMSINWUpdt = OpenForm()
                ' The exit items are non-public properties, so reflection reads each one by name
                ' as a ToolStripItem before clicking it.
                CType(frm.GetType.GetProperty(sItem, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), ToolStripItem).PerformClick()
                ' DoEvents pumps pending messages so the close has finished before IsDisposed is
                ' checked.
                Application.DoEvents()
                Assert.True(frm.IsDisposed, sItem)
            End Using
        Next
    End Sub
End Class
