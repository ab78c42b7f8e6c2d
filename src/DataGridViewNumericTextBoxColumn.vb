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

    Public Overrides ReadOnly Property EditType As System.Type
        Get
            Return GetType(DataGridViewNumericTextBoxEditingControl)
        End Get
    End Property

End Class

Public Class DataGridViewNumericTextBoxEditingControl
    Inherits DataGridViewTextBoxEditingControl

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim col As DataGridViewNumericTextBoxColumn
        col = EditingControlDataGridView.Columns(EditingControlDataGridView.CurrentCell.ColumnIndex)
        Dim accept As Boolean = Char.IsControl(e.KeyChar) Or Char.IsDigit(e.KeyChar)
        If e.KeyChar = "." And col.AllowDecimal Then
            accept = Not Text.Remove(SelectionStart, SelectionLength).Contains(".")
        End If
        e.Handled = Not accept
        MyBase.OnKeyPress(e)
    End Sub

End Class
