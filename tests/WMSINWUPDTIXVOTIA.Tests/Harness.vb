<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Opens the screen as the menu stand-in does, on a fresh test database, and drives it.</summary>
Public Module Harness
    Public Const TestDb As String = "wmsinw_test"
    Public ReadOnly ServerStr As String = "Server=127.0.0.1;Port=3306;Uid=wms;Pwd=wms;SslMode=Disabled;Convert Zero Datetime=True"

    Public Function Settings(Optional ByVal sAccess As String = "1111", Optional ByVal sItemBase As String = "ITEMCODE") As NameValueCollection
        Return New NameValueCollection From {
            {"CompType", "MYSQL"}, {"ConnectionString", ServerStr & ";Database=" & TestDb},
            {"Company", "Test Co"}, {"CompanyPrint", "TEST CO PRINT"}, {"User", "TESTER"}, {"Access", sAccess},
            {"Branch", "1"}, {"VoucherType", "INW"}, {"MenuText", "Stock Inward"}, {"DateFormat", "yyyy-MM-dd"},
            {"QueryDateFormat", "yyyy-MM-dd"}, {"YearTag", ""}, {"EditDate", "1"}, {"ReportLimitDays", "0"}, {"ItemBase", sItemBase}}
    End Function

    ''' <summary>Drops and reloads the test database from db/schema.sql and db/sample.sql, plus extra SQL.</summary>
    Public Sub ResetDatabase(Optional ByVal sExtra As String = "")
        Using cn As New MySqlConnection(ServerStr)
            cn.Open()
            Dim dir As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "db")
            Dim sScript As String = "drop database if exists " & TestDb & "; create database " & TestDb & "; use " & TestDb & ";" &
                IO.File.ReadAllText(IO.Path.Combine(dir, "schema.sql")) & IO.File.ReadAllText(IO.Path.Combine(dir, "sample.sql")) & sExtra
            Dim script As New MySqlScript(cn, sScript)
            script.Execute()
        End Using
    End Sub

    Public Function OpenForm(Optional ByVal sExtra As String = "", Optional ByVal sAccess As String = "1111", Optional ByVal args() As String = Nothing, Optional ByVal sItemBase As String = "ITEMCODE", Optional ByVal bShow As Boolean = True) As WMSINWUpdt
        ResetDatabase(sExtra)
        menu.Menu.Configure(Settings(sAccess, sItemBase), If(args, New String() {}))
        Dim frm As New WMSINWUpdt
        If Not bShow Then Return frm
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Opens stored note 00000001 of branch 1, lines ITM001 x 5 in store 1 and ITM002 x 4 in store 2, as a linked note.</summary>
    Public Function OpenStoredNote() As WMSINWUpdt
        Return OpenForm(NoteSql("00000001", "curdate()", "1,ITM001,5", "2,ITM002,4"), args:={"1", "00000001"})
    End Function

    ''' <summary>SQL for a stored note of branch 1 with its lines: each line is "store,item,qty".</summary>
    Public Function NoteSql(ByVal sNo As String, ByVal sDate As String, ByVal ParamArray aLines() As String) As String
        Dim s As String = "insert into glmast (brancode,vochtype,vochno,vochdate,trantype,corrcode,remarks,stocktypecode,refno,refbrancode,transcode,iscancel) values " &
            "(1,'INW','" & sNo & "'," & sDate & ",'PURCHASES','V001','stored " & sNo & "',1,'INV-1',1,'T001',0);"
        For i As Integer = 0 To aLines.Length - 1
            Dim a() As String = aLines(i).Split(","c)
            s &= "insert into wmstran (brancode,vochtype,vochno,vochdate,tranno,locacode,itemcode,qty,iscancel) values (1,'INW','" & sNo & "'," & sDate & "," & (i + 1) & "," & a(0) & ",'" & a(1) & "'," & a(2) & ",0);"
        Next
        Return s
    End Function

    Public Function Query(ByVal sQuery As String) As DataTable
        Return DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, sQuery)
    End Function

    ''' <summary>Calls a control's protected On... method, as the control does for a user's input.</summary>
    Public Sub Raise(ByVal ctl As Control, ByVal sMethod As String, ByVal e As EventArgs)
        Dim m As MethodInfo = ctl.GetType.GetMethod(sMethod, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {e.GetType}, Nothing)
        m.Invoke(ctl, New Object() {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Types a value into a grid cell and leaves it, as a user's edit does.</summary>
    Public Sub TypeCell(ByVal grid As DataGridView, ByVal iRow As Integer, ByVal sColumn As String, ByVal sValue As String)
        grid.CurrentCell = grid.Rows(iRow).Cells(sColumn)
        grid.BeginEdit(True)
        grid.EditingControl.Text = sValue
        grid.EndEdit()
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks a grid cell, such as a ">" button.</summary>
    Public Sub ClickCell(ByVal grid As DataGridView, ByVal iRow As Integer, ByVal sColumn As String)
        grid.CurrentCell = grid.Rows(iRow).Cells(sColumn)
        Raise(grid, "OnCellClick", New DataGridViewCellEventArgs(grid.Columns(sColumn).Index, iRow))
    End Sub
End Module

''' <summary>
''' Answers the modal windows that open while it lives, in order: a DialogResult closes a message box
''' with that answer, a String picks that row in a lookup, an Action(Of Form) works the window itself,
''' and Nothing cancels. It records the text of
''' each message box and the title of each other window.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly answers As New Queue(Of Object)
    Private WithEvents tmr As New Timer With {.Interval = 50}
    Public Report As String

    Public Sub New(ByVal ParamArray aAnswers() As Object)
        For Each a As Object In aAnswers
            answers.Enqueue(a)
        Next
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Modal Then Continue For
            tmr.Stop()
            Dim answer As Object = If(answers.Count > 0, answers.Dequeue, Nothing)
            Dim fText As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            If TypeOf answer Is Action(Of Form) Then
                Seen.Add(f.Text)
                CType(answer, Action(Of Form))(f)
            ElseIf fText IsNot Nothing Then
                Seen.Add(fText.GetValue(f))
                f.DialogResult = If(answer, DialogResult.OK)
            ElseIf TypeOf f Is HelpForm Then
                Dim help As HelpForm = f
                Seen.Add(help.Text)
                If answer Is Nothing Then
                    help.cmdCancel.PerformClick()
                Else
                    help.txtSearch.Text = answer
                    help.cmdOK.PerformClick()
                End If
            ElseIf TypeOf f Is ShowHTMLRpt Then
                Report = CType(f, ShowHTMLRpt).WebBrowser1.DocumentText
                Seen.Add(f.Text)
                f.Close()
            Else
                Seen.Add(f.Text)
                AnswerFileDialog(f, answer)
            End If
            tmr.Start()
            Exit For
        Next
    End Sub

    ''' <summary>Mono's file dialog: a path types the file name and saves, Nothing cancels.</summary>
    Private Sub AnswerFileDialog(ByVal f As Form, ByVal answer As Object)
        Dim all As New List(Of Control)
        Dim stack As New Stack(Of Control)(New Control() {f})
        While stack.Count > 0
            Dim c As Control = stack.Pop
            all.Add(c)
            For Each child As Control In c.Controls
                stack.Push(child)
            Next
        End While
        If answer Is Nothing Then
            f.DialogResult = DialogResult.Cancel
            Return
        End If
        Dim name As ComboBox = all.OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".csv"))
        name.Text = answer
        all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        tmr.Dispose()
    End Sub
End Class
