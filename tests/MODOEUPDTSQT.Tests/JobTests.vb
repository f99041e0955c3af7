''' <summary>One test for each job of the quotation form, driven as a user drives it.</summary>
Public Class JobTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so ResetData runs before every test and each one
    ''' starts from the same master rows with no quotations.
    ''' </summary>
    Public Sub New()
        ResetData()
    End Sub

    <Fact>
    Public Sub OpenShowsTheFormInViewMode()
        ' Runs with the default ACCESS flags 1111 and loads no record, so New is offered, Save is
        ' not, and the customer box cannot be typed into.
        OpenForm(Sub(frm)
                     Assert.Equal("Sales Quotation", frm.Text)
                     Assert.Equal("SQT", frm.vochtype.Text)
                     Assert.Equal("DETAIL", frm.detail_summary.Text)
                     Assert.True(frm.cmdNew.Enabled)
                     Assert.False(frm.cmdSav.Enabled)
                     Assert.True(frm.corrcode.ReadOnly)
                 End Sub)
    End Sub

    <Fact>
    Public Sub NewStartsAQuotationWithTodayAndDefaultTerms()
        SeedQuotation(1, "C001", "ITM1")
        ' Giving the seeded quotation a project and a reference lets the asserts after New show
        ' that New clears them, not that they were empty already.
        Run("update glmast set projcode=7, refno='R-1'")
        OpenForm(Sub(frm)
                     ' Next from the empty form loads the seeded quotation first, so the project
                     ' box holds 7 before New is pressed.
                     frm.cmdNext.PerformClick()
                     Assert.Equal("7", frm.projcode.Text)
                     frm.cmdNew.PerformClick()
                     Assert.Equal("", frm.projcode.Text)
                     Assert.Equal("", frm.refno.Text)
                     Assert.Equal("**NEW**", frm.vochno.Text)
                     Assert.Equal(Today, frm.vochdate.Value.Date)
                     ' Valid 30 days is the terms text that ResetData puts in the adsetup row, and
                     ' ADMIN is the UID in the pass string that OpenForm sends.
                     Assert.Equal("Valid 30 days", frm.spterms.Text)
                     Assert.Equal("ADMIN", frm.userid.Text)
                     Assert.False(frm.corrcode.ReadOnly)
                     Assert.True(frm.cmdSav.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub CustomerIdFillsTheParty()
        OpenForm(Sub(frm)
                     frm.cmdNew.PerformClick()
                     ' Focus goes to custname only to make corrcode lose focus, since the customer
                     ' details are filled when the box is left.
                     TypeAndLeave(frm.corrcode, "C001", frm.custname)
                     Assert.Equal("Blue Corp", frm.custname.Text)
                     Assert.Equal("9 Side St", frm.address.Text)
                     Assert.Equal("555-0199", frm.telno.Text)
                     Assert.Equal("buy@blue.test", frm.emailid.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub LinesComputeAmountsAndTotals()
        OpenForm(Sub(frm)
                     frm.cmdNew.PerformClick()
                     frm.BAdd.PerformClick()
                     ' CStr is used because the line number may be held as a number; the first
                     ' line is numbered 1 and takes location 01, the only icloca row.
                     Assert.Equal("1", CStr(frm.DataGridView1.Rows(0).Cells("tranno").Value))
                     Assert.Equal("01", frm.DataGridView1.Rows(0).Cells("locacode").Value)
                     TypeCell(frm, 0, "itemcode", "ITM1")
                     Assert.Equal("Steel Pipe", frm.DataGridView1.Rows(0).Cells("itemdesc").Value)
                     Assert.Equal("PCS", frm.DataGridView1.Rows(0).Cells("pkngunit").Value)
                     TypeCell(frm, 0, "qty", "3")
                     TypeCell(frm, 0, "rate", "12.5")
                     ' Worked: qty 3 times rate 12.5 gives 37.5, with no discount or tax, so the
                     ' line net and the net total both read 37.5.
                     Assert.Equal(37.5, Val(frm.DataGridView1.Rows(0).Cells("netamnt").Value))
                     Assert.Equal("37.5", frm.tnetamnt.Text)
                     ' After the only line is deleted the total drops to 0, which shows that
                     ' deleting a line recomputes the totals.
                     frm.BDel.PerformClick()
                     Assert.Equal(0, frm.DataGridView1.Rows.Count)
                     Assert.Equal("0", frm.tnetamnt.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ProjectCodeShowsItsDescription()
        OpenForm(Sub(frm)
                     frm.cmdNew.PerformClick()
                     ' Leaving the project box looks up code 7, which ResetData stores as Harbour
                     ' Works.
                     TypeAndLeave(frm.projcode, "7", frm.custname)
                     Assert.Equal("Harbour Works", frm.projdesc.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SaveFilesANewQuotationUnderTheMonthsNumber()
        OpenForm(Sub(frm)
                     frm.cmdNew.PerformClick()
                     TypeAndLeave(frm.corrcode, "C001", frm.custname)
                     frm.BAdd.PerformClick()
                     TypeCell(frm, 0, "itemcode", "ITM1")
                     ' The item description, customer name, remarks and reference each hold an
                     ' apostrophe, so the asserts after the form closes show that quoted text is
                     ' saved and read back unchanged.
                     TypeCell(frm, 0, "itemdesc", "6' pipe")
                     TypeCell(frm, 0, "qty", "2")
                     TypeCell(frm, 0, "rate", "5")
                     ' This replaces the name that the C001 lookup filled in, and the assert after
                     ' Save shows that the typed name stays on screen.
                     frm.custname.Text = "O'Brien"
                     frm.remarks.Text = "Client's PO"
                     frm.refno.Text = "R'2"
                     frm.cmdSav.PerformClick()
                     ' With no quotations stored, the first number of the month is the yyMM prefix
                     ' followed by 0001.
                     Assert.Equal(Month & "0001", frm.vochno.Text)
                     Assert.False(frm.cmdSav.Enabled)
                     Assert.Equal("O'Brien", frm.custname.Text)
                     Assert.Equal(1, frm.DataGridView1.Rows.Count)
                 End Sub)
        ' These queries run after OpenForm returns, that is, after the form has closed, so they
        ' read only what Save committed.
        Dim head As DataTable = Query("select corrcode, entruser, remarks, refno from glmast")
        Assert.Equal("C001", head.Rows(0)("corrcode"))
        Assert.Equal("Client's PO", head.Rows(0)("remarks"))
        Assert.Equal("R'2", head.Rows(0)("refno"))
        Assert.Equal("ADMIN", head.Rows(0)("entruser"))
        Assert.Equal("6' pipe", Query("select itemdesc from ictran").Rows(0)(0))
        ' Worked: qty 2 times rate 5 gives a net of 10, with no discount or tax.
        Assert.Equal(10D, CDec(Query("select netamnt from ictran where vochno='" & Month & "0001' and tranno=1").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub EditChangesAShownQuotation()
        SeedQuotation(1, "C001", "ITM1")
        OpenForm(Sub(frm)
                     frm.cmdNext.PerformClick()
                     frm.cmdEdt.PerformClick()
                     frm.remarks.Text = "second"
                     ' SeedQuotation stores qty 2 at rate 10, so changing the qty to 4 should
                     ' store an amount of 4 times 10, which is 40.
                     TypeCell(frm, 0, "qty", "4")
                     frm.cmdSav.PerformClick()
                 End Sub)
        Assert.Equal("second", Query("select remarks from glmast").Rows(0)(0))
        Assert.Equal(40D, CDec(Query("select amount from ictran").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub UndoDropsUnsavedChanges()
        SeedQuotation(1, "C001", "ITM1")
        OpenForm(Sub(frm)
                     frm.cmdNext.PerformClick()
                     frm.cmdEdt.PerformClick()
                     frm.remarks.Text = "second"
                     ' Undo after an edit puts back the seeded remark first in place of the typed
                     ' text.
                     frm.cmdRev.PerformClick()
                     Assert.Equal("first", frm.remarks.Text)
                     frm.cmdNew.PerformClick()
                     frm.BAdd.PerformClick()
                     ' Undo on an unsaved new quotation drops its blank line and returns to view
                     ' mode; the count after the form closes shows that nothing extra was saved.
                     frm.cmdRev.PerformClick()
                     Assert.Equal(0, frm.DataGridView1.Rows.Count)
                     Assert.True(frm.cmdNew.Enabled)
                 End Sub)
        Assert.Equal(1, Query("select * from glmast").Rows.Count)
    End Sub

    <Fact>
    Public Sub CancelMarksTheQuotationCancelled()
        SeedQuotation(1, "C001", "ITM1")
        OpenForm(Sub(frm)
                     frm.cmdNext.PerformClick()
                     ' The answers are queued before the click because the confirm and done boxes
                     ' are modal and PerformClick returns only when they close: Yes confirms, and
                     ' OK closes the second box, whose text is Messages(1).
                     Answer("Yes", "OK")
                     frm.cmdDel.PerformClick()
                     Assert.Equal("Document Cancelled Seccessfully!", Messages(1))
                     ' With one quotation stored, Next stays on it and reloads it, so the asserts
                     ' see its new cancelled state.
                     frm.cmdNext.PerformClick()
                     Assert.True(frm.isCancel.Visible)
                     Assert.False(frm.cmdEdt.Enabled)
                     Assert.False(frm.cmdDel.Enabled)
                     Assert.False(frm.cmdPrvw1.Enabled)
                 End Sub)
        Dim head As DataTable = Query("select iscancel, cancuser, cancdate from glmast")
        Assert.Equal(1, head.Rows(0)("iscancel"))
        Assert.Equal("ADMIN", head.Rows(0)("cancuser"))
        Assert.False(IsDBNull(head.Rows(0)("cancdate")))
        ' Cancelling flags the header, its lines and its gltran row, and records who cancelled it
        ' and when.
        Assert.Equal(1, Query("select iscancel from ictran").Rows(0)(0))
        Assert.Equal(1, Query("select iscancel from gltran").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub PreviousAndNextStepThroughTheBranchsQuotations()
        SeedQuotation(1, "C001", "ITM1")
        SeedQuotation(2, "C002", "ITM2")
        OpenForm(Sub(frm)
                     ' The first Next from the empty form lands on the lowest number; the customer
                     ' name comes from the Cust prefix that SeedQuotation writes.
                     frm.cmdNext.PerformClick()
                     Assert.Equal(Month & "0001", frm.vochno.Text)
                     frm.cmdNext.PerformClick()
                     Assert.Equal(Month & "0002", frm.vochno.Text)
                     Assert.Equal("Cust C002", frm.custname.Text)
                     Assert.Equal("ITM2", frm.DataGridView1.Rows(0).Cells("itemcode").Value)
                     frm.cmdPrev.PerformClick()
                     Assert.Equal(Month & "0001", frm.vochno.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub CopySavesTheShownQuotationUnderANewNumber()
        ' The quotation is seeded with two lines so that the copy can be checked for carrying both
        ' of them.
        SeedQuotation(1, "C001", "ITM1", "ITM2")
        OpenForm(Sub(frm)
                     frm.cmdNext.PerformClick()
                     frm.cmdCopy.PerformClick()
                     Assert.Equal("**NEW**", frm.vochno.Text)
                     Assert.True(frm.cmdSav.Enabled)
                     frm.cmdSav.PerformClick()
                     ' The copy takes the next free number of the month, 0002, and keeps the
                     ' customer and both lines of 0001.
                     Assert.Equal(Month & "0002", frm.vochno.Text)
                 End Sub)
        Assert.Equal("C001", Query("select corrcode from glmast where vochno='" & Month & "0002'").Rows(0)(0))
        Assert.Equal(2, Query("select * from ictran where vochno='" & Month & "0002'").Rows.Count)
    End Sub

    <Fact>
    Public Sub ListViewFindsAndOpensAQuotation()
        SeedQuotation(1, "C001", "ITM1")
        SeedQuotation(2, "C002", "ITM2")
        OpenForm(Sub(frm)
                     frm.TabControl1.SelectedTab = frm.TabPage2
                     ' Typing alone refreshes the list, with no Find click; Red matches only the
                     ' customer of quotation 0002, Red Ltd.
                     frm.FindAcct.Text = "Red"
                     Assert.Equal(1, CType(frm.FindGrid.DataSource, DataView).Count)
                     ' OnCellDoubleClick is raised through reflection on column 1, row 0, which
                     ' opens that row's quotation and switches back to the entry tab.
                     Raise(frm.FindGrid, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
                     Assert.Equal(Month & "0002", frm.vochno.Text)
                     Assert.Same(frm.TabPage1, frm.TabControl1.SelectedTab)
                 End Sub)
    End Sub

    <Fact>
    Public Sub PrintOpensTheReportWindowWithEachLayout()
        SeedQuotation(1, "C001", "ITM1")
        ' The doubled quote stores O'Neil Trading, so each layout is built with an apostrophe in
        ' the company name.
        Run("update adsetup set compname='O''Neil Trading'")
        Dim layouts As New List(Of String)
        OpenForm(Sub(frm)
                     frm.cmdNext.PerformClick()
                     For Each button As ToolStripButton In {frm.cmdPrvw1, frm.cmdPrvw2, frm.cmdPrvw3}
                         ' A waiter is registered before each click because the report window is
                         ' modal; it records the report class that the window got and closes the
                         ' window so the loop goes on.
                         WhenShown(Of ShowCrystal)(Sub(report)
                                                       layouts.Add(report.CrystalReportViewer1.ReportSource.GetType().Name)
                                                       report.Close()
                                                   End Sub)
                         button.PerformClick()
                     Next
                 End Sub)
        ' The expected order ties each print button to its layout: the first to OEPrntSQTAA, the
        ' second to OEPrntSQTSurv and the third to OEPrntSQTLH.
        Assert.Equal({"OEPrntSQTAA", "OEPrntSQTSurv", "OEPrntSQTLH"}, layouts)
    End Sub

    <Fact>
    Public Sub SalesOrderOpensTheSalesOrderModuleWithTheQuotation()
        SeedQuotation(1, "C001", "ITM1")
        Dim shown As String = ""
        OpenForm(Sub(frm)
                     frm.cmdNext.PerformClick()
                     ' This matches the SalesOrder window of the sales-order module, whose first
                     ' control is the label that shows the LINKDOC it received.
                     WhenShown(Of Form)(Sub(order)
                                            shown = order.Controls(0).Text
                                            order.Close()
                                        End Sub, "SalesOrder")
                     frm.cmdSOrd.PerformClick()
                 End Sub)
        ' The handed-over document ends with the voucher type SQT followed by the quotation
        ' number.
        Assert.EndsWith("SQT" & Month & "0001", shown)
    End Sub

    <Fact>
    Public Sub CloseEndsTheModule()
        Dim closed As Boolean
        OpenForm(Sub(frm)
                     ' OpenForm closes the form itself after the body, which would also raise
                     ' FormClosing, so the assert has to run inside the body to show that Exit
                     ' closed it.
                     AddHandler frm.FormClosing, Sub() closed = True
                     frm.cmdExt.PerformClick()
                     Assert.True(closed)
                 End Sub)
    End Sub
End Class
