Partial Public Class OEUpdtSQT
    Inherits System.Windows.Forms.Form

    Private Sub projcode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' F2 help works only when AddMode is 1 or more; otherwise the key is ignored.
        If AddMode < 1 Then Exit Sub
        If e.KeyCode = Keys.F2 Then
            Me.projcode.Text = HelpModule.HelpShow("projcode", Me.Name, Me.projcode.Text, "projcode", "")
            Me.projcode.Focus()
        End If
    End Sub

    Private Sub projcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mTable As DataTable

        ' Cleared first so a blank, zero or unknown code never keeps the previous project's
        ' description.
        Me.projdesc.Text = ""
        ' Val gives 0 for empty or non-numeric text, so no lookup runs; "12ab" reads as 12.
        If Val(Me.projcode.Text) = 0 Then Exit Sub
        ' Cancelled projects (iscancel above 0) are treated as not found.
        mQuery = "Select * from glprojects where (iscancel is null or iscancel<=0) and projcode=" & Val(Me.projcode.Text) & " "
        mTable = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mQuery)
        If mTable.Rows.Count >= 1 Then
            If IsDBNull(mTable.Rows(0).Item("projdesc")) Then
            Else
                Me.projdesc.Text = Trim(mTable.Rows(0).Item("projdesc"))
            End If
        Else
            If Val(Me.projcode.Text) <> 0 And AddMode >= 1 Then
                MsgBox("Invalid Code, Please re-enter correct one!")
                Me.corrcode.Focus()
            End If
        End If
    End Sub

    Private Sub projcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ShowOutsOnly_CheckedChanged(sender As Object, e As EventArgs)
        Me.Find_Now()
    End Sub

    Private Sub FindGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles FindGrid.CellContentClick

    End Sub
End Class
