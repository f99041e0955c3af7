''' <summary>
''' The code lookup behind F2, '?' and the '&gt;' buttons: lists the rows of the master table that the
''' help code names, narrowed as the user types. Enter or a double-click returns the picked row's
''' returnField; Escape returns value unchanged.
''' </summary>
Public Module HelpModule
    ''' <summary>
    ''' The help code is matched in upper case, so "itemcode" from the grid finds ITEMCODE. An
    ''' unknown code returns value at once and opens no form.
    ''' </summary>
    Public Function HelpShow(ByVal helpCode As String, ByVal formName As String, ByVal value As String, ByVal returnField As String, ByVal condition As String) As String
        Dim mQuery As String
        Select Case UCase(helpCode)
            Case "CUSTCODE"
                mQuery = "select * from glaccts "
            Case "ITEMCODE"
                mQuery = "select * from icitems "
            Case "LOCACODE"
                mQuery = "select * from icloca "
            Case "PROJCODE"
                mQuery = "select * from glprojects "
            Case Else
                Return value
        End Select
        ' Only rows that are not cancelled are listed; a NULL iscancel counts as active. The
        ' caller's condition is joined to this with "and".
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        If Len(Trim(condition)) > 0 Then mQuery = mQuery & "and " & condition
        ' Only Pick sets DialogResult.OK, so closing the window any other way keeps value.
        Using frm As New HelpForm(getdata(dsnCompType, dsnCompStr, mQuery), returnField)
            frm.Text = helpCode
            If frm.ShowDialog() = DialogResult.OK Then Return frm.Picked
        End Using
        Return value
    End Function
End Module

Friend Class HelpForm
    Inherits Form

    Private WithEvents FindText As New TextBox With {.Dock = DockStyle.Top}
    Private WithEvents HelpGrid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
    Private ReadOnly rows As DataTable
    Private ReadOnly returnField As String
    Friend Picked As String

    Public Sub New(ByVal rows As DataTable, ByVal returnField As String)
        Me.rows = rows
        Me.returnField = returnField
        Name = "HelpForm"
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(600, 400)
        ' FindText is added after the grid, so it is docked first and takes the top edge, and the
        ' grid fills the rest.
        Controls.Add(HelpGrid)
        Controls.Add(FindText)
        HelpGrid.DataSource = rows.DefaultView
        ActiveControl = FindText
    End Sub

    ''' <summary>
    ''' The filter is rebuilt on each keystroke across every column. Each column is converted to a
    ''' string, so numeric columns match too. For example, typing "ab" gives "Convert([acctcode],
    ''' 'System.String') like '%ab%' or ..." for the columns.
    ''' </summary>
    Private Sub FindText_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FindText.TextChanged
        Dim filter As New List(Of String)
        For Each column As DataColumn In rows.Columns
            filter.Add("Convert([" & column.ColumnName & "], 'System.String') like '%" & Replace(FindText.Text, "'", "''") & "%'")
        Next
        rows.DefaultView.RowFilter = Join(filter.ToArray(), " or ")
    End Sub

    Private Sub HelpGrid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles HelpGrid.CellDoubleClick
        If e.RowIndex >= 0 Then Pick()
    End Sub

    ''' <summary>
    ''' Enter and Escape are caught here before the text box or the grid handles them, so Enter
    ''' picks a row even while the user is typing in the search box.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                Pick()
                Return True
            Case Keys.Escape
                DialogResult = DialogResult.Cancel
                Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Pick()
        ' When the filter leaves no rows, Enter does nothing and the dialog stays open.
        If rows.DefaultView.Count = 0 Then Exit Sub
        If HelpGrid.CurrentRow Is Nothing Then
            Picked = rows.DefaultView(0).Item(returnField) & ""
        Else
            ' DataBoundItem maps the grid row to its row in the view, so the pick follows the
            ' filtered view and not the table's row index.
            Picked = CType(HelpGrid.CurrentRow.DataBoundItem, DataRowView).Item(returnField) & ""
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class
