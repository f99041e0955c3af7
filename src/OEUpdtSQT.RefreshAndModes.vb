' Shows, edits and cancels a quotation record on the form, steered by the shared AddMode and
' CurRec state. AddMode 0 is viewing and 1 is adding or editing, and CurRec 0 means no saved
' record is loaded. RefrForm either clears the header fields or reloads them from glmast, then
' looks up the account and project descriptions and rebuilds the grid and totals. ActiForm locks
' or unlocks the inputs for the current AddMode and calls ButtRefr to enable the toolbar buttons.
' The New, Edit and Cancel handlers change AddMode and CurRec before handing off to InitReco or
' ActiForm, and Cancel marks the document cancelled in three tables in turn.
Partial Public Class OEUpdtSQT
    Inherits System.Windows.Forms.Form

    Private Sub RefrForm()
        Dim tb As DataTable
        Dim tb1 As DataTable

        ' Fields are cleared and reloaded in view mode and for a new record. When editing an
        ' existing record (AddMode 1, CurRec above zero), this block is skipped so typed values
        ' survive, but the lookups and grid below still run.
        If AddMode = 0 Or _
            (AddMode = 1 And CurRec = 0) Then
            isCancel.Visible = False
            txtMessage.Text = ""

            corrcode.Text = ""
            corrdesc.Text = ""
            custname.Text = ""
            address.Text = ""
            telno.Text = ""
            emailid.Text = ""
            contpers.Text = ""

            tamount.Text = 0
            tamount.Text = 0
            tdiscamnt.Text = 0
            tstaxamnt.Text = 0

            remarks.Text = ""
            refno.Text = ""
            spterms.Text = ""
            userid.Text = sUserId
            projdesc.Text = ""
            projcode.Text = ""

            sordno.Text = ""

            ' A negative CurRec with AddMode 0 also passes the outer test and lands here, leaving
            ' the fields blank. Only AddMode 1 gets new-record defaults.
            If CurRec <= 0 Then
                If AddMode = 1 Then
                    vochno.Text = "**NEW**"
                    vochdate.Value = mCurrDate
                    ' The default terms come from the sqtterms column of adsetup, and isnull turns
                    ' a null value into an empty string.
                    spterms.Text = getitem(dsnCompType, dsnCompStr, "select isnull(sqtterms,'') as sqtterms from adsetup ")
                End If
            Else
                ' The record is keyed by branch, voucher type and voucher number. Quotes in the
                ' text values are doubled, and sBranCode goes in unquoted as a number.
                mQuery = "Select * from glmast where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno='" & Replace(vochno.Text, "'", "''") & "' "
                tb1 = getdata(dsnCompType, dsnCompStr, mQuery)
                ' When no row matches, every field keeps the cleared value set above.
                If tb1.Rows.Count >= 1 Then
                    ' The cancelled label shows only when iscancel is non-null and above zero.
                    ' ButtRefr reads its visibility to disable Edit, Delete and Print.
                    isCancel.Visible = IIf(IsDBNull(tb1.Rows(0).Item("iscancel")) = True, False, IIf(tb1.Rows(0).Item("iscancel") <= 0, False, True))
                    vochno.Text = IIf(IsDBNull(tb1.Rows(0).Item("vochno")) = True, "", tb1.Rows(0).Item("vochno"))
                    vochdate.Value = Format(tb1.Rows(0).Item("vochdate"), sDtFormatMMM)
                    corrcode.Text = IIf(IsDBNull(tb1.Rows(0).Item("corrcode")) = True, "", tb1.Rows(0).Item("corrcode"))
                    ' A null column leaves the cleared value in place, and a non-null one is
                    ' trimmed before display.
                    If IsDBNull(tb1.Rows(0).Item("sordno")) Then
                    Else
                        sordno.Text = Trim(tb1.Rows(0).Item("sordno"))
                    End If
                    spterms.Text = IIf(IsDBNull(tb1.Rows(0).Item("spterms")) = True, "", tb1.Rows(0).Item("spterms"))
                    refno.Text = IIf(IsDBNull(tb1.Rows(0).Item("refno")) = True, "", tb1.Rows(0).Item("refno"))
                    remarks.Text = IIf(IsDBNull(tb1.Rows(0).Item("remarks")) = True, "", tb1.Rows(0).Item("remarks"))

                    If IsDBNull(tb1.Rows(0).Item("custname")) Then
                    Else
                        custname.Text = Trim(tb1.Rows(0).Item("custname"))
                    End If
                    If IsDBNull(tb1.Rows(0).Item("address")) Then
                    Else
                        address.Text = Trim(tb1.Rows(0).Item("address"))
                    End If
                    If IsDBNull(tb1.Rows(0).Item("telno")) Then
                    Else
                        telno.Text = Trim(tb1.Rows(0).Item("telno"))
                    End If
                    If IsDBNull(tb1.Rows(0).Item("contpers")) Then
                    Else
                        contpers.Text = Trim(tb1.Rows(0).Item("contpers"))
                    End If
                    If IsDBNull(tb1.Rows(0).Item("emailid")) Then
                    Else
                        emailid.Text = Trim(tb1.Rows(0).Item("emailid"))
                    End If
                    ' entruser overwrites the sUserId default set above, so a loaded record shows
                    ' the user who entered it.
                    If IsDBNull(tb1.Rows(0).Item("entruser")) Then
                    Else
                        userid.Text = Trim(tb1.Rows(0).Item("entruser"))
                    End If
                    If IsDBNull(tb1.Rows(0).Item("projcode")) Then
                    Else
                        projcode.Text = Trim(tb1.Rows(0).Item("projcode"))
                    End If

                End If
            End If
        End If
        ' These lookups run in every mode, so corrdesc follows whatever corrcode holds, including
        ' a code typed during editing.
        corrdesc.Text = ""
        mQuery = "Select acctdesc from GLAccts where acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
        tb = getdata(dsnCompType, dsnCompStr, mQuery)
        If tb.Rows.Count >= 1 Then
            If IsDBNull(tb.Rows(0).Item("acctdesc")) Then
            Else
                corrdesc.Text = Trim(tb.Rows(0).Item("acctdesc"))
            End If
        End If

        projdesc.Text = ""
        ' Val turns the project code text into a number, so blank text gives 0 and "12A" gives 12.
        ' The lookup therefore never gets a quoted or non-numeric value.
        mQuery = "Select * from glprojects where projcode=" & Val(projcode.Text) & " "
        tb = getdata(dsnCompType, dsnCompStr, mQuery)
        If tb.Rows.Count >= 1 Then
            If IsDBNull(tb.Rows(0).Item("projdesc")) Then
            Else
                projdesc.Text = Trim(tb.Rows(0).Item("projdesc"))
            End If
        End If

        ' The grid and totals are rebuilt last in every mode, after the header fields are settled.
        PopulateDataGridView()
        RefrTotal()

    End Sub

    ''' <summary>
    ''' An AddMode below 1 makes the entry controls read-only, and 1 or more makes them editable.
    ''' sordno stays read-only in both modes.
    ''' </summary>
    Private Sub ActiForm()
        TabControl1.SelectedTab = TabPage1
        vochdate.Enabled = True
        corrcode.ReadOnly = AddMode < 1
        h_corrcode.Enabled = AddMode >= 1
        custname.ReadOnly = AddMode < 1
        address.ReadOnly = AddMode < 1
        telno.ReadOnly = AddMode < 1
        emailid.ReadOnly = AddMode < 1
        contpers.ReadOnly = AddMode < 1
        spterms.ReadOnly = AddMode < 1
        DataGridView1.ReadOnly = AddMode < 1
        BAdd.Enabled = AddMode >= 1
        BDel.Enabled = AddMode >= 1
        remarks.ReadOnly = AddMode < 1
        refno.ReadOnly = AddMode < 1
        sordno.ReadOnly = True
        projdesc.Enabled = AddMode >= 1
        ButtRefr()

        ' Panel1 stays enabled in both modes, and only its background shows the mode: gray while
        ' viewing, transparent while editing.
        If AddMode = 0 Then
            Panel1.Enabled = True
            Panel1.BackColor = Color.LightGray
        Else
            Panel1.Enabled = True
            Panel1.BackColor = Color.Transparent

            If vochdate.Enabled = True Then
                vochdate.Focus()
            End If
        End If


    End Sub
    ''' <summary>
    ''' Every button except Exit is switched off first and then re-enabled for the current mode, so
    ''' any button a branch does not name stays off.
    ''' </summary>
    Private Sub ButtRefr()
        cmdNew.Enabled = False
        cmdEdt.Enabled = False
        cmdDel.Enabled = False
        cmdSav.Enabled = False
        cmdRev.Enabled = False
        cmdExt.Enabled = True

        cmdCopy.Enabled = False

        cmdPrvw1.Enabled = False
        cmdPrvw2.Enabled = False
        cmdPrvw3.Enabled = False

        cmdPrev.Enabled = False
        cmdNext.Enabled = False
        cmdSOrd.Enabled = False


        If AddMode = 0 Then
            ' Example: AlowEdt True, CurRec 5, not cancelled, sordno "SO12". cmdEdt starts True,
            ' the sales-order check below turns it off, and cmdSOrd copies that False.
            cmdNew.Enabled = AlowAdd
            cmdEdt.Enabled = AlowEdt And CurRec > 0 And Not isCancel.Visible
            cmdDel.Enabled = AlowDel And CurRec > 0 And Not isCancel.Visible

            ' A quotation that already carries a sales order number cannot be edited or cancelled.
            If Len(Trim(sordno.Text)) <> 0 Then
                cmdEdt.Enabled = False
                cmdDel.Enabled = False
            End If

            cmdCopy.Enabled = True

            cmdPrvw1.Enabled = AlowPrnt And CurRec > 0 And Not isCancel.Visible
            cmdPrvw2.Enabled = cmdPrvw1.Enabled
            cmdPrvw3.Enabled = cmdPrvw1.Enabled

            cmdSav.Enabled = False
            cmdRev.Enabled = False
            cmdExt.Enabled = True

            cmdPrev.Enabled = True
            cmdNext.Enabled = True
            ' cmdSOrd copies cmdEdt after the sales-order check, so it is available only when the
            ' record could still be edited.
            cmdSOrd.Enabled = cmdEdt.Enabled
        Else
            ' While adding or editing, only Save, Revert and Exit are left enabled.
            cmdSav.Enabled = True
            cmdRev.Enabled = True
        End If

    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        TabControl1.SelectedTab = TabPage1
        ' A New click while already adding or editing does nothing. Otherwise AddMode 1 with
        ' CurRec 0 is the state RefrForm treats as a new record.
        If AddMode = 0 Then
            AddMode = 1
            CurRec = 0
            InitReco()
        Else

        End If
    End Sub
    ''' <summary>
    ''' CurRec is kept and ActiForm is called instead of InitReco, so the loaded values stay on
    ''' screen and become editable.
    ''' </summary>
    Private Sub cmdEdt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdt.Click
        TabControl1.SelectedTab = TabPage1
        If AddMode = 0 Then
            AddMode = 1
        End If
        ActiForm()
    End Sub
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim answer As Object

        TabControl1.SelectedTab = TabPage1
        If AddMode = 0 Then
            answer = MsgBox("Are You Sure, Cancel this document ?", vbYesNo, "Question")
            If answer = vbYes Then
                misErrors = 0
                mErrMessage = ""
                ' Cancellation sets iscancel=1 in ictran, then gltran, then glmast. Each later
                ' update runs only if exec_sql returned an empty error string for the one before
                ' it.
                mQuery = "Update ictran set "
                mQuery = mQuery & "iscancel=1 "
                mQuery = mQuery & "Where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno='" & Replace(vochno.Text, "'", "''") & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "Update gltran set "
                    mQuery = mQuery & "iscancel=1 "
                    mQuery = mQuery & "Where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno='" & Replace(vochno.Text, "'", "''") & "' "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                End If
                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "Update glmast set "
                    mQuery = mQuery & "iscancel=1,"
                    ' Only glmast records who cancelled the document and when, with the time
                    ' formatted by sDtFmtSaveTm.
                    mQuery = mQuery & "cancuser='" & Replace(sUserId, "'", "''") & "',"
                    mQuery = mQuery & "cancdate='" & Format(Now, sDtFmtSaveTm) & "' "
                    mQuery = mQuery & "Where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno='" & Replace(vochno.Text, "'", "''") & "' "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                End If

                ' Non-empty error text from exec_sql counts as a failure. It is shown in
                ' txtMessage and a message box, and the record stays loaded.
                If Len(Trim(mErrMessage)) > 0 Then
                    misErrors = misErrors + 1
                    txtMessage.Text = mErrMessage
                    MsgBox("Cancellation Failed ...... " & Trim(mErrMessage))
                Else
                    MsgBox("Document Cancelled Seccessfully!")
                    ' On success, vochno is blanked and AddMode and CurRec are reset to 0 before
                    ' InitReco, which leaves no record loaded.
                    vochno.Text = ""
                    AddMode = 0
                    CurRec = 0
                    InitReco()

                End If
            End If
        End If

    End Sub

End Class
