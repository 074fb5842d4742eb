Public Class NoteTests
    <Fact>
    Public Sub NewNote_EntersHeaderAndLinesAndSaves()
        Using frm As WMSINWUpdt = OpenForm(), dlg As New Dialogs(Nothing, "T001", "ITM002")
            frm.cmdNew.PerformClick()
            Assert.Equal("**NEW**", frm.vochno.Text)
            frm.trantype.Text = "OTHERS"
            Assert.Equal("Ref Id", frm.txtcorrcode.Text)
            frm.corrcode.Text = "V002"
            Raise(frm.corrcode, "OnLostFocus", EventArgs.Empty)
            Assert.Equal("Northwind Traders", frm.corrdesc.Text)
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
            Assert.Equal("2", grid.Rows(0).Cells("locacode").Value & "")
            TypeCell(grid, 0, "itemcode", "ITM001")
            Assert.Equal("Steel Bolts M8", grid.Rows(0).Cells("itemdesc").Value)
            Assert.Equal("R-100", grid.Rows(0).Cells("refitemcode").Value)
            TypeCell(grid, 0, "qty", "5")
            Assert.Equal("5", frm.tqty.Text)
            frm.BAdd.PerformClick()
            TypeCell(grid, 1, "itemcode", "?")
            Assert.Equal("Copper Wire 2mm", grid.Rows(1).Cells("itemdesc").Value)
            TypeCell(grid, 1, "qty", "-3")
            Assert.Equal("Negative Quantity is not allowed!", frm.txtMessage.Text)
            Assert.Equal("5", frm.tqty.Text)
            TypeCell(grid, 1, "qty", "4")
            Assert.Equal("9", frm.tqty.Text)
            frm.BAdd.PerformClick()
            grid.CurrentCell = grid.Rows(2).Cells("itemcode")
            frm.BDel.PerformClick()
            Assert.Equal(2, grid.Rows.Count)
            Assert.Equal("9", frm.tqty.Text)

            frm.cmdSav.PerformClick()
            Assert.Equal(New String() {"Help - acctcode", "Help - acctcode", "Help - itemcode"}, dlg.Seen.ToArray)
            Assert.Equal("00000001", frm.vochno.Text)
            Assert.False(frm.cmdSav.Enabled)
            Assert.True(frm.cmdEdt.Enabled)
            Assert.Equal(2, grid.Rows.Count)
            Dim head As DataRow = Query("select * from glmast where vochtype='INW' and vochno='00000001'").Rows(0)
            Assert.Equal("OTHERS|V001|Acme Supplies|2|2|T001|KA-01-1234|Ravi|Port|Depot|first inward|0",
                String.Join("|", New Object() {head("trantype"), head("corrcode"), head("prtyname"), head("refbrancode"), head("stocktypecode"), head("transcode"), head("vehicleno"), head("transcontact"), head("fromlocation"), head("tolocation"), head("remarks"), head("iscancel")}))
            Dim lines As DataTable = Query("select tranno, locacode, itemcode, qty from wmstran where vochno='00000001' order by tranno")
            Assert.Equal("1 2 ITM001 5.0000|2 2 ITM002 4.0000", String.Join("|", lines.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray))))
        End Using
    End Sub
End Class
