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

''' <summary>
''' The grid shares one editing text box among its text columns, so the key filter is joined to it
''' each time a numeric cell begins an edit and acts only while the current cell is numeric.
''' </summary>
Public Class DataGridViewNumericTextBoxCell
    Inherits DataGridViewTextBoxCell

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        RemoveHandler DataGridView.EditingControl.KeyPress, AddressOf EditingControl_KeyPress
        AddHandler DataGridView.EditingControl.KeyPress, AddressOf EditingControl_KeyPress
    End Sub

    Private Shared Sub EditingControl_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim editor As TextBox = sender
        Dim grid As DataGridView = CType(editor, IDataGridViewEditingControl).EditingControlDataGridView
        Dim column As DataGridViewNumericTextBoxColumn = TryCast(grid.Columns(grid.CurrentCell.ColumnIndex), DataGridViewNumericTextBoxColumn)
        If column Is Nothing Then Exit Sub
        Dim pointAllowed As Boolean = column.AllowDecimal AndAlso Not editor.Text.Remove(editor.SelectionStart, editor.SelectionLength).Contains(".")
        If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse (e.KeyChar = "."c AndAlso pointAllowed)) Then
            e.Handled = True
        End If
    End Sub
End Class
