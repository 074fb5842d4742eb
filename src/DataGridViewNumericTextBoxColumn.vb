''' <summary>
''' A text-box column whose cells, while being edited, take only a number: digits, a leading minus
''' and, when AllowDecimal is set, one decimal point.
''' </summary>
Public Class DataGridViewNumericTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Public Property AllowDecimal As Boolean
    Private WithEvents grid As DataGridView

    Protected Overrides Sub OnDataGridViewChanged()
        MyBase.OnDataGridViewChanged()
        grid = DataGridView
    End Sub

    ' The editing text box may serve other columns too, so the filter is attached only while a
    ' cell of this column is edited.
    Private Sub grid_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles grid.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf box_KeyPress
        If grid.CurrentCell.OwningColumn Is Me Then AddHandler e.Control.KeyPress, AddressOf box_KeyPress
    End Sub

    Private Sub box_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim box As TextBox = sender
        ' The text as it would stand without the selection, which the key replaces.
        Dim sRest As String = box.Text.Remove(box.SelectionStart, box.SelectionLength)
        If Char.IsControl(e.KeyChar) Or Char.IsDigit(e.KeyChar) Then
        ElseIf e.KeyChar = "-"c And box.SelectionStart = 0 And Not sRest.Contains("-") Then
        ElseIf e.KeyChar = "."c And AllowDecimal And Not sRest.Contains(".") Then
        Else
            e.Handled = True
        End If
    End Sub
End Class
