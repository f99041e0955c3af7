' Validates grid line codes against active location and item records and recalculates each line's
' amount, discount, sales tax and net value. It then re-totals the grid into the footer text boxes
' after every edit or row deletion. It also builds a joined header-and-lines query for the current
' voucher and shows it in one of three report layouts in a modal viewer, and launches an external
' form through ExecDLL with a tagged parameter string. Another handler loads a voucher chosen in
' the search grid. The shared AddMode field gates editing: cell validation, recalculation and the
' project lookup run only when it is 1 or more, while the linked form only opens below 1.
' CellEndEdit always ends in RefrTotal, so the totals follow every accepted edit.
Partial Public Class OEUpdtSQT
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' Outside add mode the handler returns before RefrTotal, so totals are also left
        ' untouched.
        If AddMode < 1 Then Exit Sub
        'Kode barang
        If Not DataGridView1.ReadOnly And DataGridView1.RowCount > 0 Then
            txtMessage.Text = " "
            With DataGridView1
                If UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "LOCACODE" Then
                    ' A "?" typed in the cell opens the HelpShow lookup, and its return value
                    ' replaces the "?" before the query runs, so the picked code is what gets
                    ' validated.
                    If DataGridView1.CurrentRow.Cells("locacode").Value = "?" Then
                        DataGridView1.CurrentRow.Cells("locacode").Value = HelpShow("locacode", Me.Name, "", "locacode", "")
                    End If
                    mQuery = "Select * from icloca "
                    mQuery += "where (iscancel is null or iscancel<=0) "
                    mQuery += "and (inactive is null or inactive<=0) "
                    ' Single quotes are doubled so the code fits inside the SQL literal, and the &
                    ' "" turns a Nothing cell value into an empty string before Replace.
                    mQuery += "and locacode='" & Replace(DataGridView1.CurrentRow.Cells("locacode").Value & "", "'", "''") & "' "
                    Dim dt As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
                    txtMessage.Text = " "
                    ' When no active row matches, an empty code is accepted silently and a
                    ' non-empty one only shows a message and beeps; the cell keeps the bad value
                    ' and editing is not cancelled.
                    If Not dt.Rows.Count > 0 Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 Then
                            txtMessage.Text = "Invalid Code, please enter a valid one!"

                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    Else
                        ' This branch fires only when the matched row's code is null, and it
                        ' ignores the grid's last row.
                        If IsDBNull(dt.Rows(0).Item("locacode")) Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 _
                            And Not e.RowIndex = .Rows.Count - 1 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        End If
                    End If
                ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "ITEMCODE" Then
                    If DataGridView1.CurrentRow.Cells("itemcode").Value = "?" Then
                        DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Me.Name, "", "itemcode", "")
                    End If
                    mQuery = "Select a.* "
                    mQuery += "from icitems a "
                    mQuery += "where (a.iscancel is null or a.iscancel<=0) "
                    mQuery += "and (a.inactive is null or a.inactive<=0) "
                    mQuery += "and a.itemcode='" & Replace(DataGridView1.CurrentRow.Cells("itemcode").Value & "", "'", "''") & "' "
                    Dim dt As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
                    txtMessage.Text = " "
                    ' Description, pack size and unit are cleared first, so an invalid code leaves
                    ' no stale details from an earlier item on the row.
                    DataGridView1.CurrentRow.Cells("itemdesc").Value = " "
                    DataGridView1.CurrentRow.Cells("packsize").Value = 0
                    DataGridView1.CurrentRow.Cells("pkngunit").Value = ""
                    If Not dt.Rows.Count > 0 Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 Then
                            txtMessage.Text = "Invalid Code, please enter a valid one!"

                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    Else
                        If IsDBNull(dt.Rows(0).Item("itemcode")) Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 _
                            And Not e.RowIndex = .Rows.Count - 1 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        Else
                            DataGridView1.CurrentRow.Cells("itemdesc").Value = IIf(IsDBNull(dt.Rows(0).Item("ItemDesc")), "", dt.Rows(0).Item("ItemDesc"))
                            DataGridView1.CurrentRow.Cells("packsize").Value = IIf(IsDBNull(dt.Rows(0).Item("packsize")), 0, dt.Rows(0).Item("packsize"))
                            DataGridView1.CurrentRow.Cells("pkngunit").Value = IIf(IsDBNull(dt.Rows(0).Item("pkngunit")), "", dt.Rows(0).Item("pkngunit"))
                        End If
                    End If
                ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "QTY" Then
                    ' Worked example, taking calcDiv(p, 100) as p/100: qty 10 and rate 12.345 give
                    ' amount 123.45; discpct 5 gives 6.1725, rounded to whole units as 6; staxpct
                    ' 17 gives (123.45 - 6) * 0.17 = 19.9665, shown as 19.97; net = 123.45 - 6 +
                    ' 19.97 = 137.42. Val turns blank or non-numeric cells into 0, and Math.Round
                    ' uses banker's rounding at exact midpoints.
                    DataGridView1.CurrentRow.Cells("amount").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value), 2)
                    DataGridView1.CurrentRow.Cells("discamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100)), 0)
                    DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 2)
                    DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "RATE" Then
                    ' A rate change reruns the same chain as a quantity change, because amount
                    ' depends on both and every later figure depends on amount.
                    DataGridView1.CurrentRow.Cells("amount").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value), 2)
                    DataGridView1.CurrentRow.Cells("discamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100)), 0)
                    DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 2)
                    DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "AMOUNT" Then
                ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "DISCPCT" Then
                    ' Discount is recomputed before tax because tax is charged on amount minus the
                    ' new discount; the amount itself is kept.
                    DataGridView1.CurrentRow.Cells("discamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100)), 0)
                    DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 2)
                    DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "DISCAMNT" Then
                ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "STAXPCT" Then
                    ' A tax rate change leaves the discount as it is, so only tax and net move.
                    DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 2)
                    DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "STAXAMNT" Then
                ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "NETAMNT" Then
                End If
            End With
        End If
        ' Runs for every column in add mode, including amount, discount, tax or net values typed
        ' by hand, which are totalled exactly as entered.
        RefrTotal()
    End Sub

    Private Sub DataGridView1_UserDeletedRow(sender As Object, e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.UserDeletedRow
        ' Keeps the footer totals and line count in step when the user removes a row.
        RefrTotal()
    End Sub

    ''' <summary>
    ''' On Error Resume Next makes any failing statement, such as a missing column, be skipped so
    ''' the loop continues and the totals may be partial rather than raising. Example: amounts 100
    ''' and 50, discounts 5 and 0, tax 16.15 and 8.5 give 150, 5 and 24.65, net 169.65.
    ''' </summary>
    Private Sub RefrTotal()
        On Error Resume Next
        tamount.Text = 0
        tdiscamnt.Text = 0
        tstaxamnt.Text = 0
        tnetamnt.Text = 0
        ' mtranno ends as the count of rows the loop visits, which is Rows.Count.
        mtranno = 0
        For I = 0 To DataGridView1.Rows.Count - 1
            mtranno += 1
            ' The text boxes double as accumulators: each pass reads the running total back with
            ' Val and adds the row's value.
            tamount.Text = Val(tamount.Text) + Val(DataGridView1.Rows(I).Cells("amount").Value)
            tdiscamnt.Text = Val(tdiscamnt.Text) + Val(DataGridView1.Rows(I).Cells("discamnt").Value)
            tstaxamnt.Text = Val(tstaxamnt.Text) + Val(DataGridView1.Rows(I).Cells("staxamnt").Value)

        Next
        ' Net total is rebuilt from the summed amount, discount and tax columns, so hand-edited
        ' netamnt cells do not affect it.
        tnetamnt.Text = Val(tamount.Text) - Val(tdiscamnt.Text)
        tnetamnt.Text = Val(tnetamnt.Text) + Val(tstaxamnt.Text)
        On Error GoTo 0
    End Sub

    Private Sub cmdPrvw2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrvw2.Click
        RefrPrnt(2)
    End Sub

    Private Sub cmdPrvw1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrvw1.Click
        RefrPrnt(1)
    End Sub
    Private Sub cmdPrvw3_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrvw3.Click
        RefrPrnt(3)
    End Sub

    Private Sub RefrPrnt(ByVal destout As Integer)
        TabControl1.SelectedTab = TabPage1
        Dim strSQL As String
        Me.Cursor = Cursors.AppStarting
        strSQL = "select @p0 as distname,"
        strSQL += "@p1 as distaddr,@p2 as disttel,"
        strSQL += "'' as url,@p3 as emailid,"
        strSQL += "@p4 as sregno,@p5 as ntnno,"
        strSQL += "a.vochtype,a.vochno,a.vochdate,a.refno,a.refdate,"
        strSQL += "'" & Replace(Trim(custname.Text), "'", "''") & "' as PrtyName,"
        strSQL += "'" & Replace(Trim(address.Text), "'", "''") & "' as PrtyAddr,'" & Replace(Trim(telno.Text), "'", "''") & "' as PrtyTel,' ' as PrtyGST,"
        strSQL += "'" & Replace(Trim(contpers.Text), "'", "''") & "' as PartyPIC,'" & Replace(Trim(emailid.Text), "'", "''") & "' as Prtyemail,"
        strSQL += "a.corrcode as PrtyCode,c.acctdesc as PrtyDesc,"
        strSQL += "a.footer2,a.footer3,a.footer4,a.footer5,a.cartamnt,"
        strSQL += "b.tranno,b.locacode,b.itemcode,b.remarks as itemdesc,d.packsize,d.modelno,d.itemprntname,d.itemdetail as footer1,"
        strSQL += "b.qty,d.pkngunit,b.rate,b.amount,b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt,"
        strSQL += "a.cartcode as spercode,e.acctdesc as spername,isnull(a.cartamnt,0) as cartamnt "
        strSQL += "from ((((glmast a "
        ' Lines come in through left joins, so a voucher with no lines still yields one row with
        ' null line fields; the cancel test uses isnull, so such a row passes the filter.
        strSQL += "left join ictran b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
        strSQL += "left join GLAccts c on c.acctcode=a.corrcode) "
        strSQL += "left join icitems d on d.itemcode=b.itemcode) "
        strSQL += "left join glaccts e on e.acctcode=a.cartcode) "
        strSQL += "where isnull(a.iscancel,0)<=0 and isnull(b.iscancel,0)<=0 "
        ' sBranCode goes in unquoted, so it must hold a numeric value for the query to parse.
        strSQL += "and a.brancode=" & sBranCode & " and a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' "
        strSQL += "and a.vochno='" & Replace(vochno.Text, "'", "''") & "' "
        Dim RptDset As DataTable

        ' The six trailing values fill @p0 to @p5 in order: name, address, phone, email, the GST
        ' number as sregno and the NTN number; & "" turns Nothing into an empty string.
        RptDset = getdata(dsnCompType, dsnCompStr, strSQL, sCompName & "", sCompaddr & "", sComptelno & "", sCompemailid & "", sCompgstno & "", sCompntnno & "")
        ' An empty result restores the cursor first, then reports and stops without building any
        ' report.
        If RptDset.Rows.Count <= 0 Then
            Me.Cursor = Cursors.Default
            MsgBox("Data not exist for selected criteria")
            Exit Sub
        End If
        Me.Cursor = Cursors.Default

        ' Declared as Object, so SetDataSource, SetParameterValue and Dispose are bound late and
        ' resolved on whichever layout class was created.
        Dim rptDoc As Object
        If destout = 1 Then
            rptDoc = New OEPrntSQTAA
        ElseIf destout = 2 Then
            rptDoc = New OEPrntSQTSurv
        Else
            rptDoc = New OEPrntSQTLH
        End If
        rptDoc.SetDataSource(RptDset)
        ' Parameters are set by position 0 to 3, so this order must match the parameter order
        ' defined in each report layout.
        rptDoc.SetParameterValue(0, sCompName)
        rptDoc.SetParameterValue(1, Trim(spterms.Text))
        rptDoc.SetParameterValue(2, Trim(userid.Text))
        rptDoc.SetParameterValue(3, Trim(remarks.Text))

        Me.Cursor = Cursors.Default
        Dim frm As New ShowCrystal

        With frm
            .CrystalReportViewer1.ReportSource = rptDoc
            ' ShowDialog blocks until the viewer closes, which is why the viewer and the report
            ' are disposed only afterwards.
            .ShowDialog()
            .Dispose()
        End With
        rptDoc.Dispose()
    End Sub

    Private Sub corrcode_TextChanged(sender As Object, e As System.EventArgs) Handles corrcode.TextChanged

    End Sub

    Private Sub Panel3_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint

    End Sub

    Private Sub cmdCreateSO_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub cmdSOrd_Click(sender As System.Object, e As System.EventArgs) Handles cmdSOrd.Click
        ' Works only outside add mode, so the linked form is opened from a saved voucher rather
        ' than one being entered.
        If AddMode > 0 Then Exit Sub
        Dim mcallfrm As String
        Dim mOB As String = ""
        Dim mcodeN As Integer = 0
        mcallfrm = "MODOEUPDTSOR"
        mstrPass = ""
        mstrPass = mstrPass & "<CTYPE>" & dsnCompType & "</CTYPE>"
        mstrPass = mstrPass & "<CSTR>" & dsnCompStr & "</CSTR>"
        mstrPass = mstrPass & "<CID>" & sCompCode & "</CID>"
        ' The branch id is fixed at 1 here and again in LINKBRAN, not taken from sBranCode.
        mstrPass = mstrPass & "<BID>1</BID>"
        mstrPass = mstrPass & "<UID>" & sUserId & "</UID>"
        mstrPass = mstrPass & "<MDES>Sales Order</MDES>"
        mstrPass = mstrPass & "<FPAR></FPAR>"
        mstrPass = mstrPass & "<YID>" & sYearId & "</YID>"
        mstrPass = mstrPass & "<ACCESS>" & sAccess & "</ACCESS>"

        mstrPass = mstrPass & "<LINKBRAN>1</LINKBRAN>"
        ' Voucher type and number are joined with no separator to form the link key.
        mstrPass = mstrPass & "<LINKDOC>" & vochtype.Text & vochno.Text & "</LINKDOC>"
        ExecDLL(mcallfrm, mstrPass, "FORM")
        If mcodeN > 0 Then
            sLoginOk = False
            MsgBox(mOB)
        Else

        End If
    End Sub

    Private Sub FindGrid_DoubleClick1(sender As Object, e As System.EventArgs) Handles FindGrid.DoubleClick
        ' The last grid row is excluded, and the second cell of the selected row is taken as the
        ' voucher number.
        If FindGrid.SelectedRows.Count > 0 AndAlso Not FindGrid.SelectedRows(0).Index = FindGrid.Rows.Count - 1 Then
            Dim otherkey As String = ""
            With FindGrid
                otherkey = .SelectedRows(0).Cells(1).Value
            End With
            If Len(Trim(otherkey)) <> 0 Then
                vochno.Text = otherkey
                ' AddMode is set to 0 before InitReco so the chosen voucher loads in view mode on
                ' the main tab.
                AddMode = 0
                TabControl1.SelectedTab = TabPage1
                InitReco()
            End If
        End If
    End Sub

    Private Sub detail_summary_SelectedIndexChanged(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub detail_summary_TextChanged(sender As Object, e As System.EventArgs) Handles detail_summary.TextChanged, detail_summary.SelectedIndexChanged
        ' Both a text change and a selection change rerun the search.
        Call Find_Now()

    End Sub
    Private Sub h_projcode_Click(sender As Object, e As System.EventArgs) Handles h_projcode.Click
        ' The project lookup works only in add mode; HelpShow gets the current text and its result
        ' replaces the field.
        If AddMode < 1 Then Exit Sub
        projcode.Text = HelpShow("projcode", Me.Name, projcode.Text, "projcode", "")
        projcode.Focus()
    End Sub
End Class
