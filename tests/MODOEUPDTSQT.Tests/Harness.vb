Imports System.Reflection
Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the module as the menu does, against the test database, and answers the windows that it
''' opens modally.
''' </summary>
Public Module Harness
    Public ReadOnly Connection As String = If(Environment.GetEnvironmentVariable("MODOEUPDTSQT_DB"), "Host=127.0.0.1;Port=5433;Username=postgres;Database=modoeupdtsqt")
    Public ReadOnly Month As String = Format(Today, "yyMM")
    ''' <summary>The text of each message box answered since the form opened.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>How many lookup dialogs were answered since the form opened.</summary>
    Public HelpsUsed As Integer
    Private ReadOnly Timers As New List(Of Timer)

    ''' <summary>Empties the tables and loads the master rows that the tests use.</summary>
    Public Sub ResetData()
        Run("truncate glmast, ictran, gltran, glaccts, icitems, icloca, glprojects, adsetup")
        Run("insert into adsetup values ('Acme Trading','1 Main Road','555-0100','sales@acme.test','GST-1','NTN-1','Valid 30 days')")
        Run("insert into glaccts values ('C001','Blue Corp','9 Side St','555-0199','buy@blue.test',0),('C002','Red Ltd','4 Hill Rd','555-0200','red@red.test',0)")
        Run("insert into icitems values ('ITM1','Steel Pipe','Steel Pipe','2 inch','SP-2',12,'PCS',0,0),('ITM2','Copper Wire','Copper Wire','','CW',100,'MTR',0,0)")
        Run("insert into icloca values ('01',0,0)")
        Run("insert into glprojects values (7,'Harbour Works',0)")
    End Sub

    Public Sub Run(ByVal sql As String)
        Assert.Equal("", exec_sql("Npgsql", Connection, sql))
    End Sub

    Public Function Query(ByVal sql As String) As DataTable
        Return getdata("Npgsql", Connection, sql)
    End Function

    ''' <summary>Stores a quotation of this month: number Month + suffix, one line per item.</summary>
    Public Sub SeedQuotation(ByVal suffix As Integer, ByVal customer As String, ByVal ParamArray items() As String)
        Dim vochno As String = Month & Format(suffix, "0000")
        Run("insert into glmast(brancode,vochtype,vochno,vochpref,vochsuff,vochdate,corrcode,custname,remarks,spterms,iscancel,entruser) values (1,'SQT','" & vochno & "','" & Month & "'," & suffix & ",current_date,'" & customer & "','Cust " & customer & "','first','terms',0,'ADMIN')")
        Run("insert into gltran values (1,'SQT','" & vochno & "',0)")
        For i As Integer = 0 To items.Length - 1
            Run("insert into ictran(brancode,vochtype,vochno,tranno,locacode,itemcode,remarks,qty,rate,amount,discamnt,staxamnt,netamnt,iscancel) values (1,'SQT','" & vochno & "'," & i + 1 & ",'01','" & items(i) & "','" & items(i) & " line',2,10,20,0,0,20,0)")
        Next
    End Sub

    ''' <summary>
    ''' Opens the form through ModuleMain.Execute with the given ACCESS flags, runs body on it once
    ''' it shows, then closes it. A failure inside body fails the test.
    ''' </summary>
    Public Sub OpenForm(ByVal body As Action(Of OEUpdtSQT), Optional ByVal access As String = "1111")
        Dim failure As ExceptionDispatchInfo = Nothing
        Messages.Clear()
        HelpsUsed = 0
        WhenShown(Of OEUpdtSQT)(Sub(frm)
                                    Try
                                        body(frm)
                                    Catch ex As Exception
                                        failure = ExceptionDispatchInfo.Capture(ex)
                                    End Try
                                    frm.Close()
                                End Sub)
        Dim main As New ModuleMain
        main.Execute("<CTYPE>Npgsql</CTYPE><CSTR>" & Connection & "</CSTR><CID>1</CID><BID>1</BID><UID>ADMIN</UID><MDES>Sales Quotation</MDES><FPAR></FPAR><YID>1</YID><ACCESS>" & access & "</ACCESS><LINKBRAN>1</LINKBRAN><LINKDOC></LINKDOC>", "FORM")
        ' A window that a failing test left unanswered must not be answered in the next test.
        Timers.ForEach(Sub(timer) timer.Dispose())
        Timers.Clear()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Runs action on the first shown form of type T (and name, if given) as soon as one is open.</summary>
    Public Sub WhenShown(Of T As Form)(ByVal action As Action(Of T), Optional ByVal name As String = Nothing)
        Dim timer As New Timer With {.Interval = 20}
        Timers.Add(timer)
        AddHandler timer.Tick, Sub()
                                   Dim frm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (name Is Nothing OrElse f.Name = name))
                                   If frm Is Nothing Then Return
                                   timer.Dispose()
                                   action(frm)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next message boxes with these buttons, in order, keeping their text.</summary>
    Public Sub Answer(ByVal ParamArray buttons() As String)
        Dim pending As New Queue(Of String)(buttons)
        Dim timer As New Timer With {.Interval = 20}
        Timers.Add(timer)
        AddHandler timer.Tick, Sub()
                                   Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm")
                                   If box Is Nothing Then Return
                                   Messages.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                                   Dim reply As String = pending.Dequeue()
                                   box.Controls.OfType(Of Button)().First(Function(b) b.Text = reply).PerformClick()
                                   If pending.Count = 0 Then timer.Dispose()
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Types text into a cell of the lines grid as a user does, ending the edit.</summary>
    Public Sub TypeCell(ByVal frm As OEUpdtSQT, ByVal row As Integer, ByVal column As String, ByVal text As String)
        frm.DataGridView1.CurrentCell = frm.DataGridView1.Rows(row).Cells(column)
        frm.DataGridView1.BeginEdit(True)
        frm.DataGridView1.EditingControl.Text = text
        frm.DataGridView1.EndEdit()
    End Sub

    ''' <summary>Types text into a box and leaves it.</summary>
    Public Sub TypeAndLeave(ByVal box As TextBox, ByVal text As String, ByVal nextBox As Control)
        box.Focus()
        box.Text = text
        nextBox.Focus()
    End Sub

    ''' <summary>When the lookup dialog opens, types filter into it and presses key (Enter or Escape).</summary>
    Public Sub UseHelp(ByVal filter As String, ByVal key As Keys)
        WhenShown(Of Form)(Sub(help)
                               HelpsUsed += 1
                               help.Controls.OfType(Of TextBox)().First().Text = filter
                               help.GetType().GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(help, New Object() {New Message(), key})
                           End Sub, "HelpForm")
    End Sub

    ''' <summary>Raises a protected event method of a control, as a user's key or click does.</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {args})
    End Sub
End Module
