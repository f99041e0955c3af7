' Declares the Windows Forms class OEUpdtSQT, which is split across partial files: its toolbar
' buttons, status label, tab pages, panels, text boxes, date picker, two data grids, combo box and
' check box, and the integer, string, table, date and Boolean fields that hold its state. The
' constructor runs InitializeComponent before it returns, and every control field holds Nothing
' until something assigns it. Dispose frees the components container only when it is called with
' disposing True, and in every case it then passes the call on to the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OEUpdtSQT
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events with Handles clauses. Friend means
    ''' any code in the same assembly can reach each control directly, not just this form.
    ''' </summary>
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdRev As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExt As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents txtMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEdt As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdPrvw3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tnetamnt As System.Windows.Forms.TextBox
    Friend WithEvents tamount As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tstaxamnt As System.Windows.Forms.TextBox
    Friend WithEvents tdiscamnt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BAdd As System.Windows.Forms.Button
    Friend WithEvents BDel As System.Windows.Forms.Button
    Friend WithEvents isCancel As System.Windows.Forms.Label
    Friend WithEvents vochdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents vochtype As System.Windows.Forms.TextBox
    Friend WithEvents vochno As System.Windows.Forms.TextBox
    Friend WithEvents h_corrcode As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents corrcode As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' This is one of exactly two grids on the form. The other is FindGrid, declared further down.
    ''' Code that changes one grid should name it plainly so the two are not mixed up.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents findvochno As System.Windows.Forms.TextBox
    Friend WithEvents finditemcode As System.Windows.Forms.TextBox
    Friend WithEvents Findacctcode As System.Windows.Forms.TextBox
    Friend WithEvents FindItem As System.Windows.Forms.TextBox
    Friend WithEvents FindNow As System.Windows.Forms.Button
    Friend WithEvents FindAcct As System.Windows.Forms.TextBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents FindGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdPrvw1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrvw2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents linkvochno As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents spterms As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents remarks As System.Windows.Forms.TextBox
    Friend WithEvents corrdesc As System.Windows.Forms.TextBox
    Friend WithEvents txtrefno As System.Windows.Forms.Label
    Friend WithEvents refno As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents emailid As System.Windows.Forms.TextBox
    Friend WithEvents telno As System.Windows.Forms.TextBox
    Friend WithEvents address As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents custname As System.Windows.Forms.TextBox
    Friend WithEvents cmdCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents userid As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents contpers As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents sordno As System.Windows.Forms.TextBox
    Friend WithEvents cmdSOrd As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' This is the form's only ComboBox. Its SelectedIndex is -1 until an item is selected.
    ''' </summary>
    Friend WithEvents detail_summary As System.Windows.Forms.ComboBox
    Friend WithEvents h_projcode As System.Windows.Forms.Button
    Friend WithEvents projcode As System.Windows.Forms.TextBox
    Friend WithEvents projdesc As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This is the form's only CheckBox. Its Checked value is False until it is set.
    ''' </summary>
    Friend WithEvents ShowOutsOnly As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' AddMode is 0 in view mode and 1 while adding or editing; CurRec is 1 while a saved quotation
    ''' is shown, else 0. Each starts at 0 until assigned.
    ''' </summary>
    Dim ActiInit As Integer
    Dim CurRec As Integer
    Dim AddMode As Integer
    ''' <summary>
    ''' This Integer starts at 0, like MaxCode, CurrCode and mtranno below, until code assigns it.
    ''' </summary>
    Dim misErrors As Integer
    ''' <summary>
    ''' String fields such as mQuery, mFindQuery, mFindCond and mErrMessage start as Nothing, not as
    ''' an empty string. Test them with String.IsNullOrEmpty rather than comparing them to "".
    ''' </summary>
    Dim mQuery As String
    Dim MaxCode As Integer
    Dim CurrCode As Integer
    Dim mtranno As Integer
    ''' <summary>
    ''' This starts as Nothing. Reading its Rows or Columns before a table is assigned throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim dtFindHelpData As DataTable
    Dim mFindQuery As String
    Dim mFindCond As String
    Dim mErrMessage As String
    ''' <summary>
    ''' A Date field defaults to Date.MinValue (midnight on 1/1/0001) until it is assigned. Date
    ''' arithmetic on the unset value can underflow.
    ''' </summary>
    Dim mCurrDate As Date
    ''' <summary>
    ''' This Boolean and the other Boolean fields that follow it, down to CreateSOrder, start as
    ''' False until assigned.
    ''' </summary>
    Dim AlowAdd As Boolean
    Dim AlowEdt As Boolean
    Dim AlowDel As Boolean
    Dim AlowPrnt As Boolean
    Dim CreateSOrder As Boolean

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor rather than stop inside
    ''' it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This has the same debugger attribute. Stepping into disposal of the form skips this method's
    ''' body.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Form's Dispose run even if freeing the components container
        ' throws.
        Try
            ' Both tests are required. When disposing is False the call comes from finalization,
            ' where other managed objects may already be finalized. The components field stays
            ' Nothing if nothing ever created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This always runs, whether disposing is True or False, so the base Form releases its
            ' own window and resources either way.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
