' Looks up the project code typed on the SQT voucher form and loads that form in view mode.
' Pressing F2 in the code box opens a help picker, but only while adding or editing. Leaving the
' box checks the code against glprojects and shows its description. Load reads the four access
' flags, selects DETAIL and starts in view mode through InitReco. Ticking ShowOutsOnly reruns the
' search straight away.
Partial Public Class OEUpdtSQT
    Inherits System.Windows.Forms.Form

    Private Sub projcode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles projcode.KeyDown
        ' AddMode below 1 is view mode, so F2 does nothing there and the help picker opens only
        ' while adding or editing.
        If AddMode < 1 Then Exit Sub
        If e.KeyCode = Keys.F2 Then
            Me.projcode.Text = HelpModule.HelpShow("projcode", Me.Name, Me.projcode.Text, "projcode", "")
            Me.projcode.Focus()
        End If
    End Sub

    Private Sub projcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles projcode.LostFocus
        Dim mTable As DataTable

        ' The description is cleared first, so a blank, zero or unknown code leaves it empty. Val
        ' reads only the leading digits, so "12A" gives 12 and "A12" gives 0, which exits here.
        Me.projdesc.Text = ""
        If Val(Me.projcode.Text) = 0 Then Exit Sub
        ' Only the numeric Val result is put into the query. Projects whose iscancel is null or
        ' not above zero are the only ones that match.
        mQuery = "Select * from glprojects where (iscancel is null or iscancel<=0) and projcode=" & Val(Me.projcode.Text) & " "
        mTable = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mQuery)
        If mTable.Rows.Count >= 1 Then
            If IsDBNull(mTable.Rows(0).Item("projdesc")) Then
            Else
                Me.projdesc.Text = Trim(mTable.Rows(0).Item("projdesc"))
            End If
        Else
            ' An unknown code is rejected only while adding or editing, and focus goes back to the
            ' box. In view mode the description simply stays blank.
            If Val(Me.projcode.Text) <> 0 And AddMode >= 1 Then
                MsgBox("Invalid Code, Please re-enter correct one!")
                Me.projcode.Focus()
            End If
        End If
    End Sub

    Private Sub projcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ShowOutsOnly_CheckedChanged(sender As Object, e As EventArgs) Handles ShowOutsOnly.CheckedChanged
        Me.Find_Now()
    End Sub

    Private Sub FindGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles FindGrid.CellContentClick

    End Sub

    Private Sub OEUpdtSQT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        vochtype.Text = "SQT"
        mCurrDate = Today
        ' ACCESS holds four flags, each "1" to allow: add, edit, cancel, print.
        AlowAdd = Mid(sAccess, 1, 1) = "1"
        AlowEdt = Mid(sAccess, 2, 1) = "1"
        AlowDel = Mid(sAccess, 3, 1) = "1"
        AlowPrnt = Mid(sAccess, 4, 1) = "1"
        detail_summary.Text = "DETAIL"
        ' Starting at 0 makes InitReco check whether the shown voucher number exists before the
        ' form is refreshed.
        AddMode = 0
        InitReco()
    End Sub

    ''' <summary>
    ''' In view mode CurRec becomes 1 when glmast holds the shown number, else 0; then the
    ''' form is refreshed and its controls set for the mode.
    ''' </summary>
    Private Sub InitReco()
        If AddMode = 0 Then
            If Val(getitem(dsnCompType, dsnCompStr, "select count(*) from glmast where brancode=@p0 and vochtype=@p1 and vochno=@p2", sBranCode, vochtype.Text, vochno.Text)) > 0 Then
                CurRec = 1
            Else
                CurRec = 0
            End If
        End If
        RefrForm()
        ActiForm()
    End Sub
End Class
