''' <summary>
''' A text box column whose cells take digits only, and one decimal point where AllowDecimal is set.
''' </summary>
Public Class DataGridViewNumericTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Public Property AllowDecimal As Boolean

    Public Sub New()
        CellTemplate = New DataGridViewNumericTextBoxCell
    End Sub

End Class

Public Class DataGridViewNumericTextBoxCell
    Inherits DataGridViewTextBoxCell

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        ' The grid shows one editing box for all its text cells: the key rule is attached once
        ' and looks at the column being edited.
        RemoveHandler DataGridView.EditingControl.KeyPress, AddressOf EditingControl_KeyPress
        AddHandler DataGridView.EditingControl.KeyPress, AddressOf EditingControl_KeyPress
    End Sub

    Private Shared Sub EditingControl_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim box As DataGridViewTextBoxEditingControl = sender
        Dim grid As DataGridView = box.EditingControlDataGridView
        Dim col As DataGridViewNumericTextBoxColumn = TryCast(grid.Columns(grid.CurrentCell.ColumnIndex), DataGridViewNumericTextBoxColumn)
        If col Is Nothing Then Return
        Dim accept As Boolean = Char.IsControl(e.KeyChar) Or Char.IsDigit(e.KeyChar)
        If e.KeyChar = "." And col.AllowDecimal Then
            accept = Not box.Text.Remove(box.SelectionStart, box.SelectionLength).Contains(".")
        End If
        e.Handled = Not accept
    End Sub

End Class
