' Drives the voucher form's command buttons, record navigation, customer lookup, search tab and
' line-grid buttons, working on vouchers kept in glmast with their lines in ictran. Previous, next
' and a search-grid double-click each put a voucher number into vochno, set AddMode to 0 and call
' InitReco, so the record loads in the mode where the amount, lookup and invalid-code handlers
' here do nothing. Copy instead sets AddMode to 1 and calls ActiForm. Every voucher query runs
' through getdata with dsnCompType and dsnCompStr and is limited to sBranCode, the current
' vochtype text and sItemCtrlCode when that is set. The search tab rebuilds FindGrid on entry, on
' FindNow and on every change to a filter box.
Partial Public Class OEUpdtSQT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CurRec and AddMode are both reset before InitReco runs, so the reload happens in browse mode
    ''' whatever state the form was in.
    ''' </summary>
    Private Sub cmdrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRev.Click
        CurRec = 0
        AddMode = 0
        Call InitReco()
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        ' Only the header's number, date and sales order link change here; the "**NEW**" marker
        ' and AddMode 1 make the next save treat the form as a new voucher, and any other fields
        ' this handler does not touch are carried over.
        vochno.Text = "**NEW**"
        vochdate.Value = mCurrDate
        sordno.Text = ""
        CurRec = 0
        AddMode = 1
        Call ActiForm()
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        Dim DT_1 As DataTable
        Dim vochno1 As String = ""
        TabControl1.SelectedTab = TabPage1
        ' Asks for the largest voucher number below the current one in the same branch and type,
        ' e.g. from 00125 it returns 00124 if that exists, or the nearest lower number otherwise.
        mQuery = "select max(vochno) as vochno From glmast Where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno<'" & Replace(vochno.Text, "'", "''") & "' "
        If Len(Trim(sItemCtrlCode)) <> 0 Then mQuery = mQuery & "and itemctrlcode='" & sItemCtrlCode & "' "
        DT_1 = getdata(dsnCompType, dsnCompStr, mQuery)
        ' max() without grouping still returns one row holding NULL when nothing is lower, so the
        ' first voucher is caught by the IsDBNull check below, not by this row count.
        If DT_1.Rows.Count <= 0 Then Exit Sub
        vochno1 = IIf(IsDBNull(DT_1.Rows(0)("vochno")) = True, "", DT_1.Rows(0)("vochno"))
        If Len(Trim(vochno1)) <> 0 Then
            vochno.Text = vochno1
            AddMode = 0
            Call InitReco()
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim DT_1 As DataTable
        Dim vochno1 As String = ""
        TabControl1.SelectedTab = TabPage1
        ' The mirror of the previous button: min() above the current number. At the last voucher
        ' the result is NULL and the form stays as it is.
        mQuery = "select min(vochno) as vochno From glmast Where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno>'" & Replace(vochno.Text, "'", "''") & "' "
        If Len(Trim(sItemCtrlCode)) <> 0 Then mQuery = mQuery & "and itemctrlcode='" & sItemCtrlCode & "' "
        DT_1 = getdata(dsnCompType, dsnCompStr, mQuery)
        If DT_1.Rows.Count <= 0 Then Exit Sub
        vochno1 = IIf(IsDBNull(DT_1.Rows(0)("vochno")) = True, "", DT_1.Rows(0)("vochno"))
        If Len(Trim(vochno1)) <> 0 Then
            vochno.Text = vochno1
            AddMode = 0
            Call InitReco()
        End If
    End Sub

    Private Sub cmdext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    Private Sub cartamnt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Totals are recalculated only when AddMode is 1 or more, so filling these fields during a
        ' browse-mode load does not call RefrTotal.
        If AddMode < 1 Then Exit Sub
        Call RefrTotal()
    End Sub

    Private Sub adjamnt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AddMode < 1 Then Exit Sub
        Call RefrTotal()
    End Sub

    Private Sub h_corrcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_corrcode.Click
        If AddMode < 1 Then Exit Sub
        ' The button and F2 open the same CUSTCODE lookup, seeded with the current text. Focus
        ' goes back to corrcode, so the LostFocus handler validates the picked code when the user
        ' moves on.
        corrcode.Text = HelpShow("CUSTCODE", Me.Name, corrcode.Text, "acctcode", "")
        corrcode.Focus()
    End Sub

    Private Sub corrcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles corrcode.KeyDown
        If AddMode < 1 Then Exit Sub
        If e.KeyCode = Keys.F2 Then
            corrcode.Text = HelpShow("CUSTCODE", Me.Name, corrcode.Text, "acctcode", "")
            corrcode.Focus()
        End If
    End Sub

    Private Sub corrcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles corrcode.LostFocus
        Dim DT_1 As DataTable
        ' The description is blanked first, so an empty code leaves corrdesc empty while custname
        ' and the contact fields keep their earlier values.
        corrdesc.Text = ""
        If Len(Trim(corrcode.Text)) = 0 Then Exit Sub
        mQuery = "Select * from glaccts where acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
        DT_1 = getdata(dsnCompType, dsnCompStr, mQuery)
        ' Only the first matching account row is used. custname copies corrdesc, so a NULL
        ' acctdesc also blanks the customer name.
        If DT_1.Rows.Count >= 1 Then
            If IsDBNull(DT_1.Rows(0)("acctdesc")) = True Then
            Else
                corrdesc.Text = Trim(DT_1.Rows(0)("acctdesc"))
            End If
            custname.Text = Trim(corrdesc.Text)
            ' NULL columns blank the address, phone and email, so none stays from the previous customer.
            If IsDBNull(DT_1.Rows(0)("address")) = True Then
                address.Text = ""
            Else
                address.Text = Trim(DT_1.Rows(0)("address"))
            End If
            If IsDBNull(DT_1.Rows(0)("telno")) = True Then
                telno.Text = ""
            Else
                telno.Text = Trim(DT_1.Rows(0)("telno"))
            End If
            If IsDBNull(DT_1.Rows(0)("emailid")) = True Then
                emailid.Text = ""
            Else
                emailid.Text = Trim(DT_1.Rows(0)("emailid"))
            End If
        Else
            ' An unknown code raises the message only while adding or editing. In browse mode it
            ' just leaves the description blank, and the contact fields are not cleared in either
            ' mode.
            If Len(Trim(corrcode.Text)) <> 0 And AddMode >= 1 Then
                MsgBox("Invalid Code, Please re-enter correct one!")
                corrcode.Focus()
            End If
        End If
    End Sub

    Private Sub Find_Now()

        ' Clearing the rows of a grid that is bound through DataSource raises an error, and the
        ' grid is bound after every search. Errors are ignored here because the rebinding at the
        ' end replaces the contents anyway.
        On Error Resume Next

        FindGrid.Rows.Clear()
        FindGrid.Columns.Clear()

        On Error GoTo 0

        With FindGrid.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Font(FindGrid.Font, FontStyle.Bold)
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        With FindGrid
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = True
        End With

        ' DETAIL gives one grid row per voucher line; the other mode groups by voucher and sums
        ' the lines. The left joins keep vouchers that have no lines: they show NULL item columns
        ' in detail and, through isnull, zero totals in summary.
        If detail_summary.Text = "DETAIL" Then

            mFindQuery = "select a.vochdate as DocDate,a.vochno as DocumentNo,a.corrcode as Id,c.acctdesc as CustomerName,a.sordno as SalesOrder,"
            mFindQuery = mFindQuery & "b.locacode,b.itemcode as ItemId,d.itemdesc as Item_Description,"
            mFindQuery = mFindQuery & "b.qty as Quantity,b.rate as Rate,b.amount as Amount,"
            mFindQuery = mFindQuery & "b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt "
            mFindQuery = mFindQuery & "from glmast a "
            mFindQuery = mFindQuery & "left join ictran b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno "
            mFindQuery = mFindQuery & "left join GLAccts c on c.acctcode=a.corrcode "
            mFindQuery = mFindQuery & "left join icitems d on d.itemcode=b.itemcode "
            ' A voucher counts as active when iscancel is NULL or not above zero.
            mFindQuery = mFindQuery & "where (a.iscancel is null or a.iscancel<=0) "
            mFindQuery = mFindQuery & "and a.brancode=" & sBranCode & " and a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' "
            ' This keeps only vouchers not yet linked to a sales order, where a NULL sordno and
            ' one of only spaces both count as no link.
            If ShowOutsOnly.Checked = True Then
                mFindQuery = mFindQuery & "and (a.sordno is null or len(ltrim(rtrim(isnull(a.sordno,''))))<=0) "
            End If
            ' Each filter is a trimmed substring match (%text%) with single quotes doubled, and
            ' the filters combine with AND.
            If Len(Trim(FindAcct.Text)) > 0 Then
                mFindQuery = mFindQuery & "and c.acctdesc like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' "
            End If
            If Len(Trim(FindItem.Text)) > 0 Then
                mFindQuery = mFindQuery & "and d.itemdesc like '%" & Replace(Trim(FindItem.Text), "'", "''") & "%' "
            End If
            If Len(Trim(finditemcode.Text)) > 0 Then
                mFindQuery = mFindQuery & "and b.itemcode like '%" & Replace(Trim(finditemcode.Text), "'", "''") & "%' "
            End If
            If Len(Trim(Findacctcode.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.corrcode like '%" & Replace(Trim(Findacctcode.Text), "'", "''") & "%' "
            End If
            If Len(Trim(findvochno.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.vochno like '%" & Replace(Trim(findvochno.Text), "'", "''") & "%' "
            End If
            If Len(Trim(sItemCtrlCode)) > 0 Then
                mFindQuery = mFindQuery & "and a.itemctrlcode='" & sItemCtrlCode & "' "
            End If
            ' Newest first: by date, then by number within the same date.
            mFindQuery = mFindQuery & "order by a.vochdate desc,a.vochno desc "
        Else
            mFindQuery = "select a.vochdate as DocDate,a.vochno as DocumentNo,a.corrcode as Id,c.acctdesc as CustomerName,a.sordno as SalesOrder,"
            mFindQuery = mFindQuery & "sum(isnull(b.qty,0)) as Quantity,sum(isnull(b.amount,0)) as Amount,"
            mFindQuery = mFindQuery & "sum(isnull(b.discamnt,0)) as Discount,sum(isnull(b.staxamnt,0)) as SalesTax,sum(isnull(b.netamnt,0)) as NetAmount "
            mFindQuery = mFindQuery & "from glmast a "
            mFindQuery = mFindQuery & "left join ictran b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno "
            mFindQuery = mFindQuery & "left join GLAccts c on c.acctcode=a.corrcode "
            mFindQuery = mFindQuery & "left join icitems d on d.itemcode=b.itemcode "
            mFindQuery = mFindQuery & "where (a.iscancel is null or a.iscancel<=0) "
            mFindQuery = mFindQuery & "and a.brancode=" & sBranCode & " and a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' "
            If ShowOutsOnly.Checked = True Then
                mFindQuery = mFindQuery & "and (a.sordno is null or len(ltrim(rtrim(isnull(a.sordno,''))))<=0) "
            End If
            ' The item filters act on the joined lines before grouping, so the sums cover only
            ' matching lines. For example, a voucher with lines of qty 2 and 3 shows 5, but only 2
            ' when the item filter matches just the first line.
            If Len(Trim(FindAcct.Text)) > 0 Then
                mFindQuery = mFindQuery & "and c.acctdesc like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' "
            End If
            If Len(Trim(FindItem.Text)) > 0 Then
                mFindQuery = mFindQuery & "and d.itemdesc like '%" & Replace(Trim(FindItem.Text), "'", "''") & "%' "
            End If
            If Len(Trim(finditemcode.Text)) > 0 Then
                mFindQuery = mFindQuery & "and b.itemcode like '%" & Replace(Trim(finditemcode.Text), "'", "''") & "%' "
            End If
            If Len(Trim(Findacctcode.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.corrcode like '%" & Replace(Trim(Findacctcode.Text), "'", "''") & "%' "
            End If
            If Len(Trim(findvochno.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.vochno like '%" & Replace(Trim(findvochno.Text), "'", "''") & "%' "
            End If
            If Len(Trim(sItemCtrlCode)) > 0 Then
                mFindQuery = mFindQuery & "and a.itemctrlcode='" & sItemCtrlCode & "' "
            End If
            ' Every non-summed column in the select list must appear here, which is why acctdesc
            ' and sordno are grouped as well.
            mFindQuery = mFindQuery & "group by a.vochdate,a.vochno,a.corrcode,c.acctdesc,a.sordno "
            mFindQuery = mFindQuery & "order by a.vochdate desc,a.vochno desc "
        End If

        ' dtFindHelpData keeps the latest result, and the grid shows its DefaultView. The
        ' DocumentNo alias is the column that the double-click handler reads.
        dtFindHelpData = getdata(dsnCompType, dsnCompStr, mFindQuery)

        FindGrid.DataSource = dtFindHelpData.DefaultView

    End Sub

    Private Sub TabPage2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage2.Enter
        ' Entering the search tab always reruns the query, so the list reflects saves made on the
        ' main tab.
        Find_Now()
    End Sub

    Private Sub FindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNow.Click
        Find_Now()
    End Sub

    Private Sub FindGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellDoubleClick

        ' A double-click on the header row gives RowIndex -1 and is ignored. A NULL DocumentNo
        ' leaves vnumb empty, and then nothing loads.
        If FindGrid.Rows.Count > 0 And e.RowIndex >= 0 Then
            Dim vnumb As String = ""

            With FindGrid
                If IsDBNull(.Rows(e.RowIndex).Cells("DocumentNo").Value) = True Then
                Else
                    vnumb = .Rows(e.RowIndex).Cells("DocumentNo").Value
                End If
            End With

            If Len(Trim(vnumb)) <> 0 Then
                ' Loads the chosen voucher the same way as previous and next: browse mode, back on
                ' the main tab.
                vochno.Text = vnumb
                AddMode = 0
                TabControl1.SelectedTab = TabPage1
                Call InitReco()
            End If

        End If

    End Sub

    Private Sub FindGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindGrid.DoubleClick
    End Sub

    Private Sub FindAcct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindAcct.TextChanged
        ' Each keystroke in any filter box reruns the full query.
        Find_Now()
    End Sub

    Private Sub FindItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindItem.TextChanged
        Find_Now()
    End Sub

    Private Sub FindAcctcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Findacctcode.TextChanged
        Find_Now()
    End Sub

    Private Sub Finditemcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles finditemcode.TextChanged
        Find_Now()
    End Sub

    Private Sub Findvochno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findvochno.TextChanged
        Find_Now()
    End Sub

    Private Sub OEUpdtSQT_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next

        On Error GoTo 0
    End Sub

    Private Sub BAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BAdd.Click
        On Error Resume Next

        With DataGridView1
            ' The first cell gets one more than the row count read before the add, so numbering
            ' follows the grid's current count. locacode defaults to "01", and any error in this
            ' block is ignored.
            .Rows.Add(New Object() {.Rows.Count + 1})
            .Rows(.Rows.Count - 1).Cells("locacode").Value = "01"
        End With

        On Error GoTo 0

        DataGridView1.Focus()

    End Sub

    Private Sub BDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDel.Click

        On Error Resume Next

        ' The uncommitted new-row placeholder cannot be removed, so it is skipped. With no current
        ' row the error is ignored, and totals are recalculated either way, whatever AddMode is.
        If DataGridView1.CurrentRow.IsNewRow = False Then
            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
        End If

        On Error GoTo 0

        Call RefrTotal()

    End Sub

End Class
