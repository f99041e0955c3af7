' Hosts a report viewer form. Pressing Enter in a text box, masked box or combo box moves focus to
' the next control, the way Tab does; other controls handle Enter as usual. On load the viewer's
' toolbar, status bar, zoom, drill-down and close button are turned on and its side panel is
' hidden. CallReport then runs.
Option Explicit On

Public Class ShowCrystal
    Dim misErrors As Integer
    Dim mQuery As String
    Dim mErrMessage As String

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' The key comes from the message's WParam, which holds the plain key code. Ctrl+Enter or
        ' Shift+Enter therefore also count as Enter here.
        Dim mKey As Keys = CType(msg.WParam.ToInt32(), Keys)
        Select Case mKey
            Case Keys.Enter
                ' The type name must match exactly once upper-cased. A control of a subclass with
                ' a different name falls through to the default handling.
                Dim mTypeName As String = Me.ActiveControl.GetType().Name.ToUpper()
                If mTypeName = "MaskedTextBox".ToUpper Then
                    ' Returning True marks Enter as handled, so only the queued Tab takes effect
                    ' and moves focus on.
                    System.Windows.Forms.SendKeys.Send("{tab}")
                    Return True
                End If
                If mTypeName = "TextBox".ToUpper Then
                    System.Windows.Forms.SendKeys.Send("{tab}")
                    Return True
                End If
                If mTypeName = "ComboBox".ToUpper Then
                    System.Windows.Forms.SendKeys.Send("{tab}")
                    Return True
                End If
                Return MyBase.ProcessCmdKey(msg, keyData)
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub ShowCrystal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CrystalReportViewer1.ShowGotoPageButton = True
        CrystalReportViewer1.DisplayToolbar = True
        CrystalReportViewer1.EnableToolTips = True
        CrystalReportViewer1.DisplayStatusBar = True
        CrystalReportViewer1.ShowZoomButton = True
        CrystalReportViewer1.EnableDrillDown = True
        CrystalReportViewer1.ShowCloseButton = True
        ' None hides the viewer's side tool panel, so the report gets the whole width.
        CrystalReportViewer1.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None

        ' Runs only after the viewer settings above are in place.
        Call CallReport()
    End Sub

    Private Sub CallReport()

    End Sub

    Private Sub ShowCrystal_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub CrystalReportViewer1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ShowCrystal_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

End Class
