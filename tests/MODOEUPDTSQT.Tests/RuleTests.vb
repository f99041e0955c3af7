Imports System.Reflection

''' <summary>The rules that the jobs rest on, grouped by the part that carries them.</summary>
Public Class RuleTests
    ''' <summary>
    ''' This runs before each test, as in JobTests, so every rule test starts from the master rows
    ''' alone.
    ''' </summary>
    Public Sub New()
        ResetData()
    End Sub

    ' ButtRefr

    <Theory>
    <InlineData("1010")>
    <InlineData("0101")>
    Public Sub EachAccessFlagTurnsItsButtonOff(ByVal access As String)
        ' The seeded quotation is neither cancelled nor ordered, so only the ACCESS flags can turn
        ' its buttons off.
        SeedQuotation(1, "C001", "ITM1")
        OpenForm(Sub(frm)
                     frm.cmdNext.PerformClick()
                     ' The digits follow New, Edit, Cancel, Print, so 1010 expects New and Cancel
                     ' on, and Edit and Print off.
                     Assert.Equal(access, String.Concat(From button In {frm.cmdNew, frm.cmdEdt, frm.cmdDel, frm.cmdPrvw1} Select If(button.Enabled, "1", "0")))
                 End Sub, access)
    End Sub

    <Fact>
    Public Sub CancelledOrOrderedQuotationCannotBeEditedOrCancelled()
        SeedQuotation(1, "C001", "ITM1")
        SeedQuotation(2, "C002", "ITM2")
        ' Quotation 1 gets a sales-order number and quotation 2 is cancelled, so Next shows each
        ' case in turn.
        Run("update glmast set sordno='SO-1' where vochsuff=1")
        Run("update glmast set iscancel=1 where vochsuff=2")
        OpenForm(Sub(frm)
                     frm.cmdNext.PerformClick()
                     ' Or over the flags is False only when all three buttons are off; an ordered
                     ' quotation can still be printed.
                     Assert.False(frm.cmdEdt.Enabled Or frm.cmdDel.Enabled Or frm.cmdSOrd.Enabled)
                     Assert.True(frm.cmdPrvw1.Enabled)
                     frm.cmdNext.PerformClick()
                     Assert.True(frm.isCancel.Visible)
                     ' A cancelled quotation also loses Print and shows the cancelled mark.
                     Assert.False(frm.cmdEdt.Enabled Or frm.cmdDel.Enabled Or frm.cmdSOrd.Enabled Or frm.cmdPrvw1.Enabled)
                 End Sub)
    End Sub

    ' The line chain in CellEndEdit and Save

    <Fact>
    Public Sub DiscountIsRoundedAndTaxIsOnTheRemainder()
        OpenForm(Sub(frm)
                     frm.cmdNew.PerformClick()
                     frm.BAdd.PerformClick()
                     frm.BAdd.PerformClick()
                     ' The percentages are typed before qty and rate, so the later edits are what
                     ' compute the figures. Worked: 3 times 12.5 gives 37.5, 10 percent is 3.75
                     ' shown as 4, and tax of 16 percent on 37.5 minus 4, which is 33.5, gives
                     ' 5.36.
                     TypeCell(frm, 0, "discpct", "10")
                     TypeCell(frm, 0, "staxpct", "16")
                     TypeCell(frm, 0, "qty", "3")
                     TypeCell(frm, 0, "rate", "12.5")
                     TypeCell(frm, 1, "qty", "1")
                     ' The second line adds 2.5 with no discount or tax, so the totals are 40
                     ' amount, 4 discount, 5.36 tax and 40 minus 4 plus 5.36, which is 41.36 net.
                     TypeCell(frm, 1, "rate", "2.5")
                     Assert.Equal(37.5, Val(frm.DataGridView1.Rows(0).Cells("amount").Value))
                     Assert.Equal(4, Val(frm.DataGridView1.Rows(0).Cells("discamnt").Value))
                     Assert.Equal(5.36, Val(frm.DataGridView1.Rows(0).Cells("staxamnt").Value))
                     Assert.Equal({"40", "4", "5.36", "41.36"}, {frm.tamount.Text, frm.tdiscamnt.Text, frm.tstaxamnt.Text, frm.tnetamnt.Text})
                 End Sub)
    End Sub

    <Fact>
    Public Sub SaveRecomputesEachLine()
        OpenForm(Sub(frm)
                     frm.cmdNew.PerformClick()
                     frm.BAdd.PerformClick()
                     With frm.DataGridView1.Rows(0)
                         ' Setting Value directly ends no edit, so the stored figures can come
                         ' only from the recomputation that Save does.
                         .Cells("itemcode").Value = "ITM1"
                         .Cells("qty").Value = 4
                         .Cells("rate").Value = 5
                         .Cells("discpct").Value = 5
                         .Cells("staxpct").Value = 10
                     End With
                     frm.cmdSav.PerformClick()
                 End Sub)
        Dim line As DataRow = Query("select amount, discamnt, staxamnt, netamnt from ictran").Rows(0)
        ' Worked: 4 times 5 gives 20, 5 percent of that is 1, 10 percent tax on 19 is 1.9, and the
        ' net is 20 minus 1 plus 1.9, which is 20.9.
        Assert.Equal({20D, 1D, 1.9D, 20.9D}, {CDec(line(0)), CDec(line(1)), CDec(line(2)), CDec(line(3))})
    End Sub

    ' Save

    <Fact>
    Public Sub NumbersRunOnWithinTheMonthsPrefix()
        SeedQuotation(1, "C001", "ITM1")
        ' One extra row has a different month prefix and another belongs to branch 2 with suffix
        ' 5; the expected 0002 shows that neither is counted and numbering follows only branch 1
        ' rows with this month's prefix.
        Run("insert into glmast(brancode,vochtype,vochno,vochpref,vochsuff,iscancel) values (1,'SQT','99010007','9901',7,0),(2,'SQT','" & Month & "0005','" & Month & "',5,0)")
        OpenForm(Sub(frm)
                     frm.cmdNew.PerformClick()
                     ' The new quotation is saved with no customer and no lines, so the numbering
                     ' is checked on its own.
                     frm.cmdSav.PerformClick()
                     Assert.Equal(Month & "0002", frm.vochno.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SavingAnEditWithFewerLinesKeepsOnlyThose()
        SeedQuotation(1, "C001", "ITM1", "ITM2")
        OpenForm(Sub(frm)
                     frm.cmdNext.PerformClick()
                     frm.cmdEdt.PerformClick()
                     frm.DataGridView1.CurrentCell = frm.DataGridView1.Rows(0).Cells("itemcode")
                     ' With the first line current, Delete removes ITM1, and after Save only ITM2
                     ' is left in ictran, so the stored lines are the ones left in the grid.
                     frm.BDel.PerformClick()
                     frm.cmdSav.PerformClick()
                 End Sub)
        Dim lines As DataTable = Query("select tranno, itemcode from ictran")
        Assert.Equal(1, lines.Rows.Count)
        Assert.Equal("ITM2", lines.Rows(0)("itemcode"))
    End Sub

    ' Previous / Next

    <Fact>
    Public Sub PreviousAndNextStopAtTheFirstAndLast()
        SeedQuotation(1, "C001", "ITM1")
        SeedQuotation(2, "C002", "ITM2")
        ' These rows have higher numbers but belong to branch 2 or are of type SOR, so stepping
        ' must skip them.
        Run("insert into glmast(brancode,vochtype,vochno,iscancel) values (2,'SQT','" & Month & "0003',0),(1,'SOR','" & Month & "0004',0)")
        OpenForm(Sub(frm)
                     frm.cmdNext.PerformClick()
                     frm.cmdNext.PerformClick()
                     ' The third Next stays on 0002, and two Prev clicks stay on 0001, so stepping
                     ' stops at both ends.
                     frm.cmdNext.PerformClick()
                     Assert.Equal(Month & "0002", frm.vochno.Text)
                     frm.cmdPrev.PerformClick()
                     frm.cmdPrev.PerformClick()
                     Assert.Equal(Month & "0001", frm.vochno.Text)
                 End Sub)
    End Sub

    ' List-View

    <Fact>
    Public Sub EachFilterNarrowsTheList()
        SeedQuotation(1, "C001", "ITM1")
        SeedQuotation(2, "C002", "ITM2")
        OpenForm(Sub(frm)
                     frm.TabControl1.SelectedTab = frm.TabPage2
                     ' Each filter is set alone and cleared afterwards, so each one is shown to
                     ' narrow the list to quotation 0002 by itself; the number filter matches only
                     ' part of the number.
                     Dim filters As New Dictionary(Of TextBox, String) From {{frm.FindItem, "Copper"}, {frm.finditemcode, "ITM2"}, {frm.Findacctcode, "C002"}, {frm.findvochno, "0002"}}
                     For Each filter As TextBox In filters.Keys
                         filter.Text = filters(filter)
                         Dim found As DataView = frm.FindGrid.DataSource
                         Assert.Equal(1, found.Count)
                         Assert.Equal(Month & "0002", found(0)("DocumentNo"))
                         filter.Text = ""
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub SummaryGivesOneRowAQuotation()
        SeedQuotation(1, "C001", "ITM1", "ITM2")
        OpenForm(Sub(frm)
                     frm.TabControl1.SelectedTab = frm.TabPage2
                     ' In the detail view each line is a row, so one quotation with two lines
                     ' lists twice.
                     frm.FindNow.PerformClick()
                     Assert.Equal(2, CType(frm.FindGrid.DataSource, DataView).Count)
                     frm.detail_summary.Text = "SUMMARY"
                     Dim found As DataView = frm.FindGrid.DataSource
                     Assert.Equal(1, found.Count)
                     ' The summary view gives one row whose amount is the sum of the lines: two
                     ' seeded lines of 2 times 10 give 40.
                     Assert.Equal(40D, CDec(found(0)("Amount")))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ShowOutstandingOnlyDropsQuotationsWithASalesOrder()
        SeedQuotation(1, "C001", "ITM1")
        SeedQuotation(2, "C002", "ITM2")
        Run("update glmast set sordno='SO-1' where vochsuff=2")
        OpenForm(Sub(frm)
                     frm.TabControl1.SelectedTab = frm.TabPage2
                     ' Checking the box alone refreshes the list, and quotation 0002, which has a
                     ' sales-order number, drops out.
                     frm.ShowOutsOnly.Checked = True
                     Dim found As DataView = frm.FindGrid.DataSource
                     Assert.Equal(1, found.Count)
                     Assert.Equal(Month & "0001", found(0)("DocumentNo"))
                 End Sub)
    End Sub

    ' Print

    <Fact>
    Public Sub ReportHoldsTheLinesThePartyAndFourParameters()
        SeedQuotation(1, "C001", "ITM1", "ITM2")
        Dim rows As DataTable = Nothing
        Dim parameters As String() = Nothing
        OpenForm(Sub(frm)
                     frm.cmdNext.PerformClick()
                     WhenShown(Of ShowCrystal)(Sub(report)
                                                   Dim viewer As Control = report.CrystalReportViewer1
                                                   ' The rows and parameters are read from the viewer
                                                   ' stub's grid and list, where each parameter shows
                                                   ' as index: value.
                                                   rows = viewer.Controls.OfType(Of DataGridView)().First().DataSource
                                                   parameters = viewer.Controls.OfType(Of ListBox)().First().Items.Cast(Of String)().ToArray()
                                                   report.Close()
                                               End Sub)
                     frm.cmdPrvw3.PerformClick()
                 End Sub)
        Assert.Equal({"ITM1", "ITM2"}, rows.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("itemcode"))))
        ' PrtyName is the name stored on the quotation, PrtyDesc is the account name from glaccts,
        ' and distname is the company name from adsetup.
        Assert.Equal("Cust C001", rows.Rows(0)("PrtyName"))
        Assert.Equal("Blue Corp", rows.Rows(0)("PrtyDesc"))
        Assert.Equal("Acme Trading", rows.Rows(0)("distname"))
        ' The parameters hold the company name, the terms, the entry user and the remarks, at
        ' indexes 0 to 3.
        Assert.Equal({"0: Acme Trading", "1: terms", "2: ADMIN", "3: first"}, parameters)
    End Sub

    ' Lookups

    <Fact>
    Public Sub UnknownCodesSayInvalidCode()
        OpenForm(Sub(frm)
                     frm.cmdNew.PerformClick()
                     ' Two OK answers are queued, one for each invalid-code box; setting corrcode
                     ' to a valid code directly fires no leave, so only the project code raises
                     ' the second box.
                     Answer("OK", "OK")
                     TypeAndLeave(frm.corrcode, "ZZZ", frm.custname)
                     frm.corrcode.Text = "C001"
                     TypeAndLeave(frm.projcode, "99", frm.custname)
                     Assert.Equal({"Invalid Code, Please re-enter correct one!", "Invalid Code, Please re-enter correct one!"}, Messages)
                     ' After the box closes, focus goes back to the rejected box.
                     Assert.True(frm.projcode.Focused)
                     frm.projcode.Text = ""
                     frm.BAdd.PerformClick()
                     TypeCell(frm, 0, "itemcode", "NOPE")
                     ' An invalid item code in the grid opens no box and shows its text in
                     ' txtMessage instead.
                     Assert.Equal("Invalid Code, please enter a valid one!", frm.txtMessage.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub LookupReturnsThePickedRowOrTheOldValue()
        OpenForm(Sub(frm)
                     frm.cmdNew.PerformClick()
                     ' Each lookup waiter is registered before its trigger because the lookup
                     ' dialog is modal; Enter takes the first filtered row.
                     UseHelp("Red", Keys.Enter)
                     frm.h_corrcode.PerformClick()
                     Assert.Equal("C002", frm.corrcode.Text)
                     UseHelp("", Keys.Escape)
                     ' F2 in the box opens the same lookup, and Escape leaves the value that was
                     ' there, C002.
                     Raise(frm.corrcode, "OnKeyDown", New KeyEventArgs(Keys.F2))
                     Assert.Equal("C002", frm.corrcode.Text)
                     UseHelp("Harbour", Keys.Enter)
                     frm.h_projcode.PerformClick()
                     Assert.Equal("7", frm.projcode.Text)
                     UseHelp("", Keys.Escape)
                     Raise(frm.projcode, "OnKeyDown", New KeyEventArgs(Keys.F2))
                     Assert.Equal("7", frm.projcode.Text)
                     frm.BAdd.PerformClick()
                     UseHelp("Copper", Keys.Enter)
                     ' Typing ? in the item cell opens the item lookup, and picking Copper fills
                     ' the code and its unit.
                     TypeCell(frm, 0, "itemcode", "?")
                     Assert.Equal("ITM2", frm.DataGridView1.Rows(0).Cells("itemcode").Value)
                     Assert.Equal("MTR", frm.DataGridView1.Rows(0).Cells("pkngunit").Value)
                     ' The five lookups are Red, two Escapes, Harbour and Copper.
                     Assert.Equal(5, HelpsUsed)
                 End Sub)
    End Sub

    ' The database functions, the numeric column and InitReco

    <Fact>
    Public Sub ExecSqlHandsBackTheErrorText()
        ' exec_sql gives back the database's error text instead of throwing; Harness.Run counts on
        ' it giving an empty string on success.
        Assert.Contains("nosuchtable", exec_sql("Npgsql", Connection, "update nosuchtable set x=1"))
    End Sub

    <Fact>
    Public Sub GetitemIsEmptyWithoutARowOrValue()
        ' Both a query that finds no row and a null value give an empty string.
        Assert.Equal("", getitem("Npgsql", Connection, "select acctdesc from glaccts where acctcode='none'"))
        Assert.Equal("", getitem("Npgsql", Connection, "select null"))
    End Sub

    <Fact>
    Public Sub NumericColumnRefusesLettersAndASecondPoint()
        OpenForm(Sub(frm)
                     frm.cmdNew.PerformClick()
                     frm.BAdd.PerformClick()
                     frm.DataGridView1.CurrentCell = frm.DataGridView1.Rows(0).Cells("qty")
                     frm.DataGridView1.BeginEdit(True)
                     Dim editor As TextBox = frm.DataGridView1.EditingControl
                     Dim refused = Function(key As Char) As Boolean
                                       Dim press As New KeyPressEventArgs(key)
                                       Raise(editor, "OnKeyPress", press)
                                       ' Handled set to True means the editor refused the key.
                                       Return press.Handled
                                   End Function
                     Assert.True(refused("a"c))
                     Assert.False(refused("5"c))
                     Assert.False(refused("."c))
                     editor.Text = "1.5"
                     ' With the caret at the end of 1.5, a second point is refused, while the
                     ' first one was accepted.
                     editor.SelectionStart = 3
                     Assert.True(refused("."c))
                 End Sub)
    End Sub

    <Fact>
    Public Sub InitRecoFindsOrMissesTheQuotation()
        SeedQuotation(1, "C001", "ITM1")
        OpenForm(Sub(frm)
                     ' InitReco is not public, so the test reaches it through reflection and calls
                     ' it directly with the number set in vochno.
                     Dim initReco As MethodInfo = GetType(OEUpdtSQT).GetMethod("InitReco", BindingFlags.NonPublic Or BindingFlags.Instance)
                     frm.vochno.Text = Month & "0001"
                     initReco.Invoke(frm, Nothing)
                     Assert.True(frm.cmdEdt.Enabled)
                     Assert.Equal("Cust C001", frm.custname.Text)
                     frm.vochno.Text = "NONE"
                     ' An unknown number clears the fields and turns Edit off.
                     initReco.Invoke(frm, Nothing)
                     Assert.False(frm.cmdEdt.Enabled)
                     Assert.Equal("", frm.custname.Text)
                 End Sub)
    End Sub
End Class
