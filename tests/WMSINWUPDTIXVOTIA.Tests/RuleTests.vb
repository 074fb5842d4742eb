''' <summary>
''' Checks the rules that the inward grid and the shared database helpers keep. Stores and items
''' must exist, lookups fill or leave cells, reference codes can drive item codes, the pieces cell
''' filters keystrokes, and DBFunctions reports failures as text or empty results. The grid tests
''' type or click cells through TypeCell and ClickCell and then read txtMessage and the cell values;
''' the database test calls the helpers directly after ResetDatabase and menu configuration.
''' </summary>
Public Class RuleTests
    <Fact>
    Public Sub GridChecks_RejectUnknownStoresAndItemsAndLookUpLists()
        Dim shown As New List(Of String)
        ' lookStores scripts the store help form: it records the listed codes, filters on "bay",
        ' records the row count, then presses Enter to choose the single remaining row.
        Dim lookStores As Action(Of Form) =
            Sub(f)
                Dim help As HelpForm = f
                shown.Add(String.Join(",", help.dgvList.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("locacode").Value)))
                help.txtSearch.Text = "bay"
                shown.Add(help.dgvList.Rows.Count)
                ' ProcessCmdKey is protected, so reflection calls it with an empty Message and
                ' Keys.Enter.
                help.GetType.GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(help, New Object() {New Message, Keys.Enter})
            End Sub
        Using frm As WMSINWUpdt = OpenForm(), dlg As New Dialogs(lookStores, Nothing)
            Dim grid As DataGridView = frm.DataGridView1
            frm.cmdNew.PerformClick()
            frm.BAdd.PerformClick()
            ' Store 3 is not among the listed stores 1 and 2, so the invalid-code message appears.
            TypeCell(grid, 0, "locacode", "3")
            Assert.Equal("Invalid Code, please enter a valid one!", frm.txtMessage.Text)
            ClickCell(grid, 0, "h_locacode")
            ' The list starts as 1,2 and filtering on "bay" leaves 1 row; Enter puts 2 in the cell
            ' and resets the message to a single space.
            Assert.Equal({"1,2", "1"}, shown.ToArray)
            Assert.Equal("2", grid.Rows(0).Cells("locacode").Value)
            Assert.Equal(" ", frm.txtMessage.Text)
            TypeCell(grid, 0, "itemcode", "ITM009")
            Assert.Equal("Invalid Code, please enter a valid one!", frm.txtMessage.Text)
            ' An unknown item also blanks the description to a single space.
            Assert.Equal(" ", grid.Rows(0).Cells("itemdesc").Value)
            ClickCell(grid, 0, "h_itemcode")
            ' The Nothing answer cancels the item lookup, which leaves itemcode empty.
            Assert.Equal({"Help - locacode", "Help - itemcode"}, dlg.Seen.ToArray)
            Assert.Equal("", grid.Rows(0).Cells("itemcode").Value)
        End Using
    End Sub

    <Fact>
    Public Sub RefItemBase_LinesAreKeyedByRefCode()
        ' ITM004 has a blank refitemcode, and sItemBase REFITEMCODE makes refitemcode the key the
        ' user types, with itemcode read only.
        Using frm As WMSINWUpdt = OpenForm("insert into icitems (itemcode,refitemcode,itemdesc) values ('ITM004','','Loose Washers');", sItemBase:="REFITEMCODE"), dlg As New Dialogs()
            Dim grid As DataGridView = frm.DataGridView1
            frm.cmdNew.PerformClick()
            frm.BAdd.PerformClick()
            Assert.True(grid.Columns("itemcode").ReadOnly)
            ' R-300 resolves to ITM003, which also fills the form's itemcode box.
            TypeCell(grid, 0, "refitemcode", "R-300")
            Assert.Equal("ITM003 PVC Pipe 1in", grid.Rows(0).Cells("itemcode").Value & " " & grid.Rows(0).Cells("itemdesc").Value)
            Assert.Equal("ITM003", frm.itemcode.Text)
            ' An unknown reference code clears itemcode and shows the invalid-code message.
            TypeCell(grid, 0, "refitemcode", "R-999")
            Assert.Equal("", grid.Rows(0).Cells("itemcode").Value)
            Assert.Equal("Invalid Code, please enter a valid one!", frm.txtMessage.Text)
            ' A cancelled lookup leaves a blank reference code, which picks no item that has none.
            ClickCell(grid, 0, "h_refitemcode")
            Assert.Equal({"Help - refitemcode"}, dlg.Seen.ToArray)
            Assert.Equal("", grid.Rows(0).Cells("itemcode").Value)
        End Using
    End Sub

    <Fact>
    Public Sub PiecesCell_TakesOnlyANumber()
        Using frm As WMSINWUpdt = OpenForm()
            Dim grid As DataGridView = frm.DataGridView1
            frm.cmdNew.PerformClick()
            frm.BAdd.PerformClick()
            grid.CurrentCell = grid.Rows(0).Cells("qty")
            grid.BeginEdit(True)
            Dim box As TextBox = grid.EditingControl
            ' Takes sets the text and caret, raises OnKeyPress on the editing box, and returns
            ' whether the key was let through.
            Dim Takes As Func(Of String, Integer, Char, Boolean) =
                Function(sText, iAt, cKey)
                    box.Text = sText
                    box.SelectionStart = iAt
                    Dim e As New KeyPressEventArgs(cKey)
                    Raise(box, "OnKeyPress", e)
                    Return Not e.Handled
                End Function
            ' Digits pass and letters do not; minus passes only at position 0 and not a second
            ' time; a second decimal point is refused; backspace (8) passes.
            Assert.Equal({True, False, True, False, False, True, False, True},
                {Takes("1", 1, "7"c), Takes("1", 1, "x"c), Takes("12", 0, "-"c), Takes("12", 1, "-"c), Takes("-12", 0, "-"c), Takes("12", 2, "."c), Takes("1.2", 3, "."c), Takes("12", 2, ChrW(8))})
            ' With AllowDecimal off, the point that was accepted above at the same spot is
            ' refused.
            CType(grid.Columns("qty"), DataGridViewNumericTextBoxColumn).AllowDecimal = False
            Assert.False(Takes("12", 2, "."c))
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseCalls_ReportFailuresAndEmptyResults()
        ResetDatabase()
        menu.Menu.Configure(Settings(), New String() {})
        Dim sConn As String = DBFunctions.dsnCompStr
        ' exec_sql returns the error text on failure, here naming the table, and an empty string
        ' on success.
        Assert.Contains("nosuchtable", DBFunctions.exec_sql("MYSQL", sConn, "update nosuchtable set x=1"))
        Assert.Equal("", DBFunctions.exec_sql("MYSQL", sConn, "update adsetup set postdate='2000-01-01'"))
        Assert.Equal("2000-01-01", DBFunctions.getitem("MYSQL", sConn, "select max(postdate) from adsetup"))
        ' getitem returns an empty string when no row matches.
        Assert.Equal("", DBFunctions.getitem("MYSQL", sConn, "select brandesc from adbranches where brancode=9"))
        ' A failing query returns an empty table instead of throwing.
        Assert.Equal(0, DBFunctions.getdata("MYSQL", sConn, "select * from nosuchtable").Rows.Count)
        Assert.True(DBFunctions.check_tranexist("MYSQL", sConn, "glmast", "vochtype='PUR' and vochno='P0001'"))
        Assert.False(DBFunctions.check_tranexist("MYSQL", sConn, "glmast", "vochtype='PUR' and vochno='P0002'"))
        ' ChckGLVno gives the next 8-digit number: 00000001 at first, then 9 + 1 = 00000010 once
        ' 00000009 exists.
        Assert.Equal("00000001", ChckGLVno(Today, "INW", "1"))
        DBFunctions.exec_sql("MYSQL", sConn, "insert into glmast (brancode,vochtype,vochno) values (1,'INW','00000009')")
        Assert.Equal("00000010", ChckGLVno(Today, "INW", "1"))
        Assert.True(ChckPerd(Today))
        ' ChckPerd accepts today and rejects a date seven months back.
        Assert.False(ChckPerd(Today.AddMonths(-7)))
    End Sub
End Class
