' Gives the warehouse inward form its handlers for switching branch, looking up references,
' picking lines and printing. Most handlers first compare AddMode with VariantType members, where
' Empty is 0 and Null is 1. Lookups and picking therefore run only while AddMode is 1 or more, and
' the branch switch runs only while it is 0 or less. cmdPick_Click fills corrcode, corrdesc and
' DataGridView1 from a posted purchase or sales-return voucher of the chosen reference branch.
' cmdPrnt_Click queries the voucher named by brancode, vochtype and vochno and passes the rows to
' ConvertToHtmlFile, whose captions reuse the labels set by trantype_TextChanged. Each table name
' is a base name followed by sYearTag.
Imports System.Data
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Math

Partial Public Class WMSINWUpdt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets the user pick another branch through HelpShow, then shows it on the button caption and
    ''' reinitialises the form for that branch.
    ''' </summary>
    Private Sub cmdSwBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSwBranch.Click
        Dim mBranCode As String
        Dim xBranDs As DataTable
        Dim xBranCode As Integer
        Dim xBranDesc As String

        ' AddMode <= VariantType.Empty means AddMode is 0 or less; with AddMode 1 or more the
        ' click does nothing.
        If AddMode <= VariantType.Empty Then
            mBranCode = ""
            mBranCode = HelpShow("brancode", Me.Name, Me.brancode.Text, "brancode", Val(Me.brancode.Text), "")

            ' A blank or all-space result from HelpShow leaves the branch, the caption and the
            ' form state untouched.
            If Len(Trim(mBranCode)) > 0 Then
                brancode.Text = mBranCode
                xBranCode = Val(brancode.Text)
                xBranDesc = ""
                ' If no branch row is found, or its brandesc is null, xBranDesc stays empty and
                ' the caption shows only the code.
                xBranDs = GetADBranches(brancode.Text)
                If xBranDs.Rows.Count > 0 Then
                    If IsDBNull(xBranDs.Rows(0).Item("brandesc")) Then

                    Else
                        xBranDesc = Trim(xBranDs.Rows(0).Item("brandesc"))
                    End If
                End If
                ' Example: a chosen code "7" whose brandesc is " Central " gives the caption "7 -
                ' Central"; with no description it gives "7 - ".
                Me.cmdSwBranch.Text = xBranCode & " - " & xBranDesc

                ' AddMode and CurRec are both set to 0 before InitReco runs, so InitReco sees the
                ' new brancode.Text and no current record.
                AddMode = VariantType.Empty
                CurRec = VariantType.Empty
                InitReco()
            End If
        End If
    End Sub

    Private Sub cartamnt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Exits while AddMode is 0 or less, so totals are recalculated only when AddMode is 1 or
        ' more.
        If AddMode < VariantType.Null Then Exit Sub
        RefrTotal()
    End Sub

    Private Sub trantype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trantype.SelectedIndexChanged
    End Sub

    Private Sub trantype_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trantype.TextChanged
        If AddMode < VariantType.Null Then Exit Sub
        ' UCase makes the match case-insensitive. Any other text leaves both captions as they
        ' were. These captions are reused as row labels on the printout.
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
    End Sub

    Private Sub h_refno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_refno.Click

        If AddMode < VariantType.Null Then Exit Sub
        ' This is an exact, case-sensitive comparison. Any other trantype, including OTHERS, uses
        ' the WMS_INVNO lookup. Both lookups receive vochtype, the reference branch and the
        ' current corrcode.
        If trantype.Text = "PURCHASES" Then
            refno.Text = HelpShow("WMS_GRNNO", Me.Name, vochtype.Text, "refno", Val(refbrancode.SelectedValue), Me.corrcode.Text)
            refno.Focus()
        Else
            refno.Text = HelpShow("WMS_INVNO", Me.Name, vochtype.Text, "refno", Val(refbrancode.SelectedValue), Me.corrcode.Text)
            refno.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid with the lines of a posted voucher from the reference branch. PURCHASES
    ''' uses voucher type PUR and every other trantype uses SRT. The party code and name are filled
    ''' in first.
    ''' </summary>
    Private Sub cmdPick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPick.Click
        Dim xDs, xDs1, xDs2 As DataTable
        Dim I As Integer
        Dim xRow As String()

        Dim ds, ds1, ds2 As DataTable
        Dim J As Integer
        Dim yRow As String()

        Dim xRes As Object

        If AddMode < VariantType.Null Then Exit Sub
        ' Nothing is picked while refno is blank or only spaces.
        If Len(Trim(refno.Text)) = 0 Then Exit Sub

        ' Val of an unset SelectedValue gives 0, so a missing branch selection is caught here
        ' along with negative codes.
        If Val(refbrancode.SelectedValue) <= 0 Then
            MsgBox("Invalid Branch Selection!")
            refbrancode.Focus()
            Exit Sub
        End If

        ' Case-sensitive like h_refno_Click; the answer to the Yes/No prompt decides whether
        ' anything is loaded.
        If Me.trantype.Text = "PURCHASES" Then
            xRes = MsgBox("Pick GRN / Purchase ?", vbYesNo, "Question")

            If xRes = vbYes Then
                ' Reads the voucher header, skipping cancelled rows (iscancel null or 0 or less).
                ' Replace doubles single quotes so a refno such as O'B stays inside the literal as
                ' 'O''B'.
                mQuery = "select a.* "
                mQuery = mQuery & "from glmast" & sYearTag & " a "
                mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
                mQuery = mQuery & "and a.brancode=" & Val(refbrancode.SelectedValue) & " "
                mQuery = mQuery & "and a.vochtype='" & "PUR" & "' and a.vochno='" & Replace(Trim(refno.Text), "'", "''") & "' "
                mQuery = mQuery & "order by a.brancode,a.vochtype,a.vochno "
                xDs1 = getdata(dsnCompType, dsnCompStr, mQuery)
                ' corrcode is overwritten only when a header row exists; otherwise the earlier
                ' value stays and is used for the name lookup below.
                If xDs1.Rows.Count >= 1 Then
                    corrcode.Text = IIf(IsDBNull(xDs1.Rows(0).Item("corrcode")), "", xDs1.Rows(0).Item("corrcode"))
                End If
                ' Cleared first so a stale name does not remain when the account is not found in
                ' glaccts for that branch.
                corrdesc.Text = ""
                mQuery = "Select acctdesc from glaccts" & sYearTag & " where brancode=" & Val(refbrancode.SelectedValue) & " and acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
                xDs = getdata(dsnCompType, dsnCompStr, mQuery)
                If xDs.Rows.Count >= 1 Then
                    corrdesc.Text = IIf(IsDBNull(xDs.Rows(0).Item("acctdesc")), "", xDs.Rows(0).Item("acctdesc"))
                End If
                ' Clearing and then calling SetupGridView means the lines from an earlier pick are
                ' replaced, not appended to.
                DataGridView1.Rows.Clear()
                SetupGridView()
                ' Lines come in tranno order. The left join keeps lines whose item has no icitems
                ' row; their refitemcode and itemdesc are null and become a single space below.
                mQuery = "Select b.tranno,b.locacode,b.itemcode,c.refitemcode,c.itemdesc,b.pkngunit,b.qty "
                mQuery = mQuery & "From ictran" & sYearTag & " b "
                mQuery = mQuery & "left join icitems" & sYearTag & " c on c.itemcode=b.itemcode "
                mQuery = mQuery & "where ifnull(b.iscancel,0)<=0 "
                mQuery = mQuery & "and b.vochtype='" & "PUR" & "' and b.brancode=" & Val(refbrancode.SelectedValue) & " "
                mQuery = mQuery & "and b.vochno='" & Replace(Trim(refno.Text), "'", "''") & "' "
                mQuery = mQuery & "order by b.tranno "
                xDs2 = getdata(dsnCompType, dsnCompStr, mQuery)
                For I = 0 To xDs2.Rows.Count - 1
                    ' Lines with a null itemcode are skipped and never reach the grid.
                    If IsDBNull(xDs2.Rows(I).Item("itemcode")) = False Then
                        ' ReDim xRow(8) gives nine cells, 0 to 8. tranno goes to 0, locacode to 1,
                        ' itemcode to 3, refitemcode to 5, itemdesc to 7 and qty to 8, while 2, 4
                        ' and 6 stay empty. Null numbers become "0" and null text becomes " ".
                        ReDim xRow(8)
                        xRow(0) = IIf(IsDBNull(xDs2.Rows(I).Item("tranno")), 0, xDs2.Rows(I).Item("tranno"))
                        xRow(1) = IIf(IsDBNull(xDs2.Rows(I).Item("locacode")), " ", xDs2.Rows(I).Item("locacode"))
                        xRow(2) = ""
                        xRow(3) = IIf(IsDBNull(xDs2.Rows(I).Item("itemcode")), " ", xDs2.Rows(I).Item("itemcode"))
                        xRow(4) = ""
                        xRow(5) = IIf(IsDBNull(xDs2.Rows(I).Item("refitemcode")), " ", xDs2.Rows(I).Item("refitemcode"))
                        xRow(6) = ""
                        xRow(7) = IIf(IsDBNull(xDs2.Rows(I).Item("itemdesc")), " ", xDs2.Rows(I).Item("itemdesc"))
                        xRow(8) = IIf(IsDBNull(xDs2.Rows(I).Item("qty")), 0, xDs2.Rows(I).Item("qty"))
                        Me.DataGridView1.Rows.Add(xRow)
                    End If
                Next
                ' Totals are recalculated once, after every picked row is in the grid.
                RefrTotal()
            End If
        Else
            ' This branch mirrors the purchase path step for step, with voucher type SRT in both
            ' the header and the line queries.
            xRes = MsgBox("Pick Invoice ?", vbYesNo, "Question")

            If xRes = vbYes Then
                mQuery = "select a.* "
                mQuery = mQuery & "from glmast" & sYearTag & " a "
                mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
                mQuery = mQuery & "and a.brancode=" & Val(refbrancode.SelectedValue) & " "
                mQuery = mQuery & "and a.vochtype='" & "SRT" & "' and a.vochno='" & Replace(Trim(refno.Text), "'", "''") & "' "
                mQuery = mQuery & "order by a.brancode,a.vochtype,a.vochno "
                ds1 = getdata(dsnCompType, dsnCompStr, mQuery)
                If ds1.Rows.Count >= 1 Then
                    corrcode.Text = IIf(IsDBNull(ds1.Rows(0).Item("corrcode")), "", ds1.Rows(0).Item("corrcode"))
                End If
                corrdesc.Text = ""
                mQuery = "Select acctdesc from glaccts" & sYearTag & " where brancode=" & Val(refbrancode.SelectedValue) & " and acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
                ds = getdata(dsnCompType, dsnCompStr, mQuery)
                If ds.Rows.Count >= 1 Then
                    corrdesc.Text = IIf(IsDBNull(ds.Rows(0).Item("acctdesc")), "", ds.Rows(0).Item("acctdesc"))
                End If
                DataGridView1.Rows.Clear()
                SetupGridView()
                mQuery = "Select b.tranno,b.locacode,b.itemcode,c.refitemcode,c.itemdesc,b.pkngunit,b.qty "
                mQuery = mQuery & "From ictran" & sYearTag & " b "
                mQuery = mQuery & "left join icitems" & sYearTag & " c on c.itemcode=b.itemcode "
                mQuery = mQuery & "where ifnull(b.iscancel,0)<=0 "
                mQuery = mQuery & "and b.vochtype='" & "SRT" & "' and b.brancode=" & Val(refbrancode.SelectedValue) & " "
                mQuery = mQuery & "and b.vochno='" & Replace(Trim(refno.Text), "'", "''") & "' "
                mQuery = mQuery & "order by b.tranno "
                ds2 = getdata(dsnCompType, dsnCompStr, mQuery)
                For J = 0 To ds2.Rows.Count - 1
                    If IsDBNull(ds2.Rows(J).Item("itemcode")) = False Then
                        ReDim yRow(8)
                        yRow(0) = IIf(IsDBNull(ds2.Rows(J).Item("tranno")), 0, ds2.Rows(J).Item("tranno"))
                        yRow(1) = IIf(IsDBNull(ds2.Rows(J).Item("locacode")), " ", ds2.Rows(J).Item("locacode"))
                        yRow(2) = ""
                        yRow(3) = IIf(IsDBNull(ds2.Rows(J).Item("itemcode")), " ", ds2.Rows(J).Item("itemcode"))
                        yRow(4) = ""
                        yRow(5) = IIf(IsDBNull(ds2.Rows(J).Item("refitemcode")), " ", ds2.Rows(J).Item("refitemcode"))
                        yRow(6) = ""
                        yRow(7) = IIf(IsDBNull(ds2.Rows(J).Item("itemdesc")), " ", ds2.Rows(J).Item("itemdesc"))
                        yRow(8) = IIf(IsDBNull(ds2.Rows(J).Item("qty")), 0, ds2.Rows(J).Item("qty"))
                        Me.DataGridView1.Rows.Add(yRow)
                    End If
                Next
                RefrTotal()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds an HTML printout of the current voucher and shows it in a modal ShowHTMLRpt window.
    ''' </summary>
    Private Sub cmdPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrnt.Click
        Dim dt As New DataTable("RptTable")

        ' Switches to TabPage1 before the query runs.
        TabControl1.SelectedTab = TabPage1
        Me.Cursor = Cursors.AppStarting

        ' Each returned row is one wmstran line with the glmast header columns repeated. The party
        ' name and GST number come from glaccts under refbrancode, and the item brand comes
        ' through icitems.
        mQuery = "select a.brancode,a.vochtype,a.vochno,a.vochdate,a.refbrancode,a.refno,a.refdate,a.remarks,a.trantype,"
        mQuery = mQuery & "a.corrcode as PrtyCode,c.acctdesc as PrtyName,"
        mQuery = mQuery & "a.address as PrtyAddr,a.telno as PrtyTel,c.strno as PrtyGST,"
        mQuery = mQuery & "a.footer1,a.footer2,"
        mQuery = mQuery & "b.tranno,b.locacode,b.itemcode,d.refitemcode,d.itemdesc,d.packsize,d.pkngunit,"
        mQuery = mQuery & "g.branddesc as itembrand,"
        mQuery = mQuery & "b.qty,b.freeqty,b.rate,b.amount,b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt "
        ' The nested parentheses chain the left joins onto glmast. A header with no wmstran lines
        ' still yields one row, whose line columns are null.
        mQuery = mQuery & "from (((((glmast" & sYearTag & " a "
        mQuery = mQuery & "left join wmstran" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
        mQuery = mQuery & "left join glaccts" & sYearTag & " c on c.brancode=a.refbrancode and c.acctcode=a.corrcode) "
        mQuery = mQuery & "left join icitems" & sYearTag & " d on d.itemcode=b.itemcode) "
        mQuery = mQuery & "left join glaccts" & sYearTag & " e on e.brancode=a.refbrancode and e.acctcode=a.spercode) "
        mQuery = mQuery & "left join icitembrands g on g.brandcode=d.brandcode) "
        ' The voucher key is taken from the form's controls, with brancode passed through Val;
        ' vochtype and vochno have their quotes doubled.
        mQuery = mQuery & "where a.brancode=" & Val(brancode.Text) & " "
        mQuery = mQuery & "and a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' "
        mQuery = mQuery & "and a.vochno='" & Replace(vochno.Text, "'", "''") & "' "

        ' The new DataTable declared above is replaced by the table returned from getdata.
        dt = getdata(dsnCompType, dsnCompStr, mQuery)

        ' No row means no glmast header matches the key. The cursor is restored before the message
        ' so it does not stay busy.
        If dt.Rows.Count <= 0 Then
            Me.Cursor = Cursors.Default
            MsgBox("Data not exist for selected criteria")
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
        Dim strHTML As String = ""
        ' Only the line grid is taken from dt; ConvertToHtmlFile reads the header fields from the
        ' form's controls.
        strHTML = ConvertToHtmlFile(dt)
        Me.Cursor = Cursors.Default
        Dim frm As New ShowHTMLRpt
        With frm
            .WebBrowser1.DocumentText = strHTML
            ' ShowDialog blocks until the report window is closed.
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Returns a full HTML page: a title block, the captioned header fields, a line table filtered
    ''' from myTable, a quantity total and signature lines.
    ''' </summary>
    Private Function ConvertToHtmlFile(ByVal myTable As DataTable) As String
        Dim Result As String = ""
        Dim MyString As System.Text.StringBuilder
        'Text.StringBuilder is used to build a string(myString) - faster than Using &
        Dim strHead, strHead1 As String
        Dim xRow, xCol, Ctr As Integer
        MyString = New System.Text.StringBuilder()
        MyString.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        MyString.Append("<head>")

        MyString.Append("<title>")
        MyString.Append("</title>")

        MyString.Append("<style>")
        MyString.Append("p.ex1 {")
        MyString.Append("padding-bottom: 25px;")
        MyString.Append("}")
        MyString.Append("</style>")

        MyString.Append("</head>")

        MyString.Append("<body>")
        ' This is the First Row
        MyString.Append("<br />")
        ' scompnameprint is placed unescaped inside the heading markup.
        MyString.Append("<center><h1>" & scompnameprint & "</center></h1>")
        MyString.Append("<center><h3>Warehouse Stock Inward</center></h3>")
        MyString.Append("<br />")

        ' This is the Second Row , First Column
        MyString.Append("<table align='left' cellpadding='5' cellspacing='0' style='font-size: small;'>")
        MyString.Append("<tr align='left' valign='top'>")
        MyString.Append("<td width='90px' align='left' valign='top' >Inward Note :</td>")
        MyString.Append("<td width='170px' align='left' valign='top' style='border: solid 1px blue;'>")
        MyString.Append(vochtype.Text & " - " & vochno.Text)
        MyString.Append("</td>")
        MyString.Append("</tr>")
        MyString.Append("</table>")

        ' Each left- and right-aligned table pair puts two captioned boxes on one visual line; the
        ' <br /> runs after them push the next pair below.
        MyString.Append("<table align='right' cellpadding='5' cellspacing='0' style='font-size: small;'>")
        MyString.Append("<tr align='left' valign='top'>")
        MyString.Append("<td width='90px' align='right' valign='top' >Date :</td>")
        MyString.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        ' Prints the date as a two-digit day, an abbreviated month name and a four-digit year,
        ' separated by hyphens.
        MyString.Append(Format(vochdate.Value, "dd-MMM-yyyy"))
        MyString.Append("</td>")
        MyString.Append("</tr>")
        MyString.Append("</table>")

        MyString.Append("<br />")
        MyString.Append("<br />")

        MyString.Append("<table align='left' cellpadding='5' cellspacing='0' style='font-size: small;'>")
        MyString.Append("<tr align='left' valign='top'>")
        MyString.Append("<td width='90px' align='right' valign='top' >Type :</td>")
        MyString.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        MyString.Append(trantype.Text)
        MyString.Append("</td>")
        MyString.Append("</tr>")
        MyString.Append("</table>")

        MyString.Append("<table align='right' cellpadding='5' cellspacing='0' style='font-size: small;'>")
        MyString.Append("<tr align='left' valign='top'>")
        ' The caption is whatever trantype_TextChanged last put in txtrefno. The value joins the
        ' reference branch code and refno with a hyphen.
        MyString.Append("<td width='90px' align='right' valign='top' >" & txtrefno.Text & " :</td>")
        MyString.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        MyString.Append(refbrancode.SelectedValue & "-" & refno.Text)
        MyString.Append("</td>")
        MyString.Append("</tr>")
        MyString.Append("</table>")

        MyString.Append("<br />")
        MyString.Append("<br />")
        MyString.Append("<br />")

        MyString.Append("<table align='left' cellpadding='5' cellspacing='0' style='font-size: small;'>")
        MyString.Append("<tr align='left' valign='top'>")
        ' The party caption likewise comes from txtcorrcode, and the code and name come from
        ' corrcode and corrdesc as they stand on the form.
        MyString.Append("<td width='90px' align='left' valign='top' >" & txtcorrcode.Text & "</td>")
        MyString.Append("<td width='400px' align='left' valign='top' style='border: solid 1px blue;'>")
        MyString.Append(corrcode.Text)
        MyString.Append("</td>")
        MyString.Append("</tr>")
        MyString.Append("<tr align='left' valign='top'>")
        MyString.Append("<td width='90px' align='left' valign='top' >Name :</td>")
        MyString.Append("<td width='400px' align='left' valign='top' style='border: solid 1px blue;'>")
        MyString.Append(corrdesc.Text)
        MyString.Append("</td>")
        MyString.Append("</tr>")
        MyString.Append("</table>")

        MyString.Append("<br />")
        MyString.Append("<br />")
        MyString.Append("<br />")
        MyString.Append("<br />")
        MyString.Append("<br />")
        MyString.Append("<p class='ex1'>")
        MyString.Append("<table width='80%' align='left' border='1px' cellpadding='5' cellspacing='0' ")
        MyString.Append("style='border: solid 1px Silver; font-size: x-small;'>")

        strHead = ""
        ' A column is printed when its upper-cased name occurs within strHead. With the print
        ' query's columns, exactly tranno, itemcode, itemdesc, pkngunit and qty pass, in that
        ' query order. strHead1 marks which of them are right-aligned.
        strHead = "TRANNO,ITEMCODE,ITEMDESC,PKNGUNIT,QTY"

        strHead1 = ""
        strHead1 = "TRANNO,QTY"

        MyString.Append("<tr align='center' valign='top'>")
        For Ctr = 0 To myTable.Columns.Count - 1
            ' Header cells show the column name as the query returns it, in lower case.
            If strHead.Contains(myTable.Columns(Ctr).ColumnName.ToUpper) = True Then
                MyString.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                MyString.Append(myTable.Columns(Ctr).ColumnName)
                MyString.Append("</td>")
            End If
        Next
        MyString.Append("</tr>")
        ' One table row per myTable row. Append with a DBNull value adds nothing, so a header-only
        ' voucher prints a row of empty cells.
        For xRow = 0 To myTable.Rows.Count - 1
            MyString.Append("<tr align='left' valign='top'>")
            For xCol = 0 To myTable.Columns.Count - 1
                If strHead.Contains(myTable.Columns(xCol).ColumnName.ToUpper) = True Then
                    ' Example: "qty" becomes "QTY", found in both lists, so it is right-aligned.
                    ' "itemdesc" is found only in strHead, so it is left-aligned. "locacode" is in
                    ' neither and is skipped.
                    If strHead1.Contains(myTable.Columns(xCol).ColumnName.ToUpper) = True Then
                        MyString.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                        MyString.Append(myTable.Rows(xRow).Item(xCol))
                        MyString.Append("</td>")
                    Else
                        MyString.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                        MyString.Append(myTable.Rows(xRow).Item(xCol))
                        MyString.Append("</td>")
                    End If
                End If
            Next
            MyString.Append("</tr>")
        Next

        ' The total row has five cells to line up under the five printed columns. Only the last
        ' one is filled, with tqty.Text from the form, not a sum over myTable. Changing strHead
        ' needs a matching change here.
        MyString.Append("<tr align='center' valign='top'>")

        MyString.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        MyString.Append("</td>")
        MyString.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        MyString.Append("</td>")
        MyString.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        MyString.Append("</td>")
        MyString.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        MyString.Append("</td>")
        MyString.Append("<td align='right' valign='top' style='border: solid 1px black;'>")
        MyString.Append(tqty.Text)
        MyString.Append("</td>")

        MyString.Append("</tr>")

        MyString.Append("</table>")

        MyString.Append("<br />")
        MyString.Append("<br />")
        MyString.Append("<br />")
        MyString.Append("<br />")
        MyString.Append("<br />")
        MyString.Append("<br />")
        MyString.Append("<br />")
        MyString.Append("<br />")
        ' This is the last Row

        MyString.Append("<table align='center' cellpadding='5' cellspacing='0' style='font-size: small;'>")
        ' Two ruled cells form signature lines, captioned Store and Customer by the next table.
        MyString.Append("<tr align='center' valign='top'>")
        MyString.Append("<td width='200px' align='center' valign='top' ><hr style='border: 1px solid black;'/></td>")
        MyString.Append("<td width='200px' align='center' valign='top' ><hr style='border: 1px solid black;'/></td>")
        MyString.Append("</tr>")
        MyString.Append("</table>")

        MyString.Append("<table align='center' cellpadding='5' cellspacing='0' style='font-size: small;'>")
        MyString.Append("<tr align='center' valign='top'>")
        MyString.Append("<td width='200px' align='center' valign='top' >Store</td>")
        MyString.Append("<td width='200px' align='center' valign='top' >Customer</td>")
        MyString.Append("</tr>")
        MyString.Append("</table>")
        MyString.Append("</table>")

        MyString.Append("</p>")
        MyString.Append("</body>")
        MyString.Append("</html>")
        Result = MyString.ToString()

        Return Result
    End Function

    ''' <summary>
    ''' Fills transcode from the account lookup for the current branch, but only while AddMode is 1
    ''' or more.
    ''' </summary>
    Private Sub h_transcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_transcode.Click
        If AddMode < VariantType.Null Then Exit Sub
        Me.transcode.Text = HelpShow("acctcode", Me.Name, Me.transcode.Text, "acctcode", Val(Me.brancode.Text), "")
        transcode.Focus()
    End Sub

    ''' <summary>
    ''' F2 opens the same account lookup as the h_transcode button; other keys pass through
    ''' untouched.
    ''' </summary>
    Private Sub transcode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles transcode.KeyDown
        If AddMode < VariantType.Null Then Exit Sub
        If e.KeyCode = Keys.F2 Then
            Me.transcode.Text = HelpShow("acctcode", Me.Name, Me.transcode.Text, "acctcode", Val(Me.brancode.Text), "")
            transcode.Focus()
        End If
    End Sub

End Class
