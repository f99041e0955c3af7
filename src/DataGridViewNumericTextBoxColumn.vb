''' <summary>
''' A text column whose cells take numbers only: digits and control keys, and one '.' where
''' AllowDecimal is set.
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

    Public Overrides ReadOnly Property EditType As Type
        Get
            Return GetType(DataGridViewNumericTextBoxEditingControl)
        End Get
    End Property
End Class

Public Class DataGridViewNumericTextBoxEditingControl
    Inherits DataGridViewTextBoxEditingControl

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim column As DataGridViewNumericTextBoxColumn = TryCast(EditingControlDataGridView.Columns(EditingControlDataGridView.CurrentCell.ColumnIndex), DataGridViewNumericTextBoxColumn)
        Dim pointAllowed As Boolean = column IsNot Nothing AndAlso column.AllowDecimal AndAlso Not Text.Remove(SelectionStart, SelectionLength).Contains(".")
        If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse (e.KeyChar = "."c AndAlso pointAllowed)) Then
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub
End Class
