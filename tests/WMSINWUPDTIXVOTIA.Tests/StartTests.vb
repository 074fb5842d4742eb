''' <summary>
''' Opens the inward form over seeded data and checks its title, default branch, note type, list
''' contents and which toolbar buttons start enabled.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Load_ShowsTitleBranchListsAndRights()
        Using frm As WMSINWUpdt = OpenForm()
            Assert.Equal("Stock Inward @ Test Co (TESTER) Rel. 1.0.0.0", frm.Text)
            Assert.Equal("1 - Main Warehouse", frm.cmdSwBranch.Text)
            Assert.Equal("INW", frm.vochtype.Text)
            Assert.Equal("", frm.vochno.Text)
            Assert.Equal(2, frm.stocktypedesc.Items.Count)
            Assert.Equal("Good Stock", frm.stocktypedesc.Text)
            Assert.Equal(2, frm.refbrancode.Items.Count)
            Assert.Equal("Main Warehouse", frm.refbrancode.Text)
            Assert.True(frm.cmdNew.Enabled)
            ' Before any note is loaded, Edit and Save stay disabled while New and Find are
            ' available.
            Assert.False(frm.cmdEdt.Enabled)
            Assert.False(frm.cmdSav.Enabled)
            Assert.True(frm.cmdFind.Enabled)
        End Using
    End Sub
End Class
