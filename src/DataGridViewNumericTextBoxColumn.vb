''' <summary>
''' A text-box column whose cells, while being edited, take only a number: digits, a leading minus
''' and, when AllowDecimal is set, one decimal point.
''' </summary>
Public Class DataGridViewNumericTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Public Property AllowDecimal As Boolean

    Public Sub New()
        CellTemplate = New DataGridViewNumericTextBoxCell
    End Sub

    Public Overrides Function Clone() As Object
        Dim col As DataGridViewNumericTextBoxColumn = MyBase.Clone()
        col.AllowDecimal = AllowDecimal
        Return col
    End Function
End Class

Public Class DataGridViewNumericTextBoxCell
    Inherits DataGridViewTextBoxCell

    Public Overrides ReadOnly Property EditType As Type
        Get
            Return GetType(DataGridViewNumericTextBoxEditingControl)
        End Get
    End Property
End Class

Public Class DataGridViewNumericTextBoxEditingControl
    Inherits DataGridViewTextBoxEditingControl

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim col As DataGridViewNumericTextBoxColumn = TryCast(EditingControlDataGridView.Columns(EditingControlDataGridView.CurrentCell.ColumnIndex), DataGridViewNumericTextBoxColumn)
        ' The text as it would stand without the selection, which the key replaces.
        Dim sRest As String = Text.Remove(SelectionStart, SelectionLength)
        If Char.IsControl(e.KeyChar) Or Char.IsDigit(e.KeyChar) Then
        ElseIf e.KeyChar = "-"c And SelectionStart = 0 And Not sRest.Contains("-") Then
        ElseIf e.KeyChar = "."c And col IsNot Nothing AndAlso col.AllowDecimal And Not sRest.Contains(".") Then
        Else
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub
End Class
