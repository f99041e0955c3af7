Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class OEUpdtSQT
    Inherits System.Windows.Forms.Form

#Region "SaveCode - CommandButtons"
    ''' <summary>
    ''' Saves the shown quotation in a fixed order. It recalculates each grid row, numbers a new
    ''' document, makes sure a glmast header row exists and updates it, rewrites the ictran detail
    ''' rows, recalculates their net amounts, clears the voucher's gltran rows, then reloads the
    ''' form in view mode. Each database step runs only while mErrMessage is empty. A failed step
    ''' shows its message, most often with the SQL text, and leaves the form in its current mode.
    ''' </summary>
    Private Sub cmdsav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSav.Click
        'In this section we have to write the code for saving the record, may be records in more than one table as per the design.
        For I As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            ' Each row's figures are rebuilt before anything is written, so the stored lines carry
            ' these values and not what was typed. Example, taking calcDiv(a, b) as a / b: qty 4
            ' and rate 25 give amount 100. Discpct 10 gives discamnt 10. Staxpct 5 gives staxamnt
            ' (100 - 10) * 0.05 = 4.5, and netamnt is 100 - 10 + 4.5 = 94.5.
            Me.DataGridView1.Rows(I).Cells("amount").Value = System.Math.Round(Val(DataGridView1.Rows(I).Cells("qty").Value) * Val(Me.DataGridView1.Rows(I).Cells("rate").Value), 2)
            ' With no discount percent the discamnt cell is left as it is, so it keeps any amount
            ' it already holds. Discamnt is rounded to whole units, unlike the other figures,
            ' which keep two places.
            If Val(Me.DataGridView1.Rows(I).Cells("discpct").Value) <= 0 Then
            Else
                Me.DataGridView1.Rows(I).Cells("discamnt").Value = Math.Round(Val(Me.DataGridView1.Rows(I).Cells("amount").Value) * calcDiv(Val(Me.DataGridView1.Rows(I).Cells("discpct").Value), 100), 0)
            End If
            ' Sales tax is charged on the amount after discount and rounded to two places. A row
            ' with no tax percent gets zero tax.
            If Val(Me.DataGridView1.Rows(I).Cells("staxpct").Value) <= 0 Then
                Me.DataGridView1.Rows(I).Cells("staxamnt").Value = 0
            Else
                Me.DataGridView1.Rows(I).Cells("staxamnt").Value = System.Math.Round((Val(Me.DataGridView1.Rows(I).Cells("amount").Value) - Val(Me.DataGridView1.Rows(I).Cells("discamnt").Value)) * calcDiv(Val(Me.DataGridView1.Rows(I).Cells("staxpct").Value), 100), 2)
            End If
            Me.DataGridView1.Rows(I).Cells("netamnt").Value = System.Math.Round(Val(Me.DataGridView1.Rows(I).Cells("amount").Value) - Val(Me.DataGridView1.Rows(I).Cells("discamnt").Value) + Val(Me.DataGridView1.Rows(I).Cells("staxamnt").Value), 2)

        Next I

        ' Totals are refreshed after the rows change, so the header totals follow the recalculated
        ' lines.
        RefrTotal()
        misErrors = 0

        If misErrors <= 0 And IsDBNull(vochdate.Value) Then
            MsgBox("Date not properly entered!", vbOKOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        ' Any counted validation failure moves focus to the date and stops before any database
        ' work.
        If misErrors > 0 Then
            vochdate.Focus()
            Exit Sub
        End If
        'And Exit if any errors

        txtMessage.Text = ""
        ' Both are reset so that the chain of checks below, each running only while mErrMessage is
        ' empty, starts clear.
        mErrMessage = ""
        misErrors = 0


        Dim FinPref As String
        Dim FinVochNo As Double
        FinPref = ""
        FinVochNo = 0
        ' Only a blank number or the **NEW** placeholder set by RefrForm gets a new number; a
        ' loaded record keeps its own. The prefix is the voucher date as yyMM, and the suffix
        ' comes from GLGetNextDocNo for this type in glmast, padded to four digits. A suffix of 17
        ' gives the prefix followed by "0017", and a suffix of five or more digits is kept whole.
        If Len(Trim(vochno.Text)) <= 0 Or vochno.Text = "**NEW**" Then
            FinPref = Format(vochdate.Value, "yyMM")
            FinVochNo = GLGetNextDocNo(vochtype.Text, "glmast", FinPref)
            vochno.Text = Trim(FinPref) & Format(FinVochNo, "0000")
        End If

        mQuery = "brancode=" & sBranCode & " and vochtype='" & Trim(vochtype.Text) & "' "
        mQuery = mQuery & "and vochno='" & Trim(vochno.Text) & "' "
        ' The header row is inserted only when glmast has no row with this branch, type and
        ' number. A new document gets a key-only row with iscancel 0 and the entry user and time,
        ' while an edited one goes straight to the update. For an existing number, FinPref stays
        ' "" and FinVochNo stays 0; this insert is their only use.
        If check_tranexist(dsnCompType, dsnCompStr, "glmast", mQuery) = True Then
        Else
            mQuery = "Insert Into glmast(brancode,vochtype,vochno,vochpref,vochsuff,"
            mQuery = mQuery & "iscancel,cancuser,cancdate,entruser,entrdate) "
            mQuery = mQuery & "Values(" & sBranCode & ",'" & vochtype.Text & "',"
            mQuery = mQuery & "'" & Trim(vochno.Text) & "','" & FinPref & "'," & FinVochNo & ","
            mQuery = mQuery & "0,'',null,'" & sUserId & "','" & Format(Now, sDtFmtSaveTm) & "'"
            mQuery = mQuery & ")"
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) <= 0 Then
                'It has been inserted successfully
                CurRec = 1
            Else
                ' When the insert fails, the message and the SQL are shown and the save stops,
                ' with AddMode still 1 so the user can try again.
                Call MsgBox(mErrMessage & " {" & mQuery & "}")
                Exit Sub
            End If
        End If

        'Insert / alteration
        If Len(Trim(mErrMessage)) <= 0 Then
            ' Every header field is written on each save, whether the document is new or edited.
            ' Typed text goes through @p0 to @p8 in the order of the exec_sql arguments below, and
            ' custname fills both prtyname and custname. Refdate copies the voucher date, and a
            ' blank or non-numeric project code is stored as 0 through Val.
            mQuery = "Update glmast Set "
            mQuery = mQuery & "vochdate='" & Format(vochdate.Value, sDtFmtSave) & "',"
            mQuery = mQuery & "corrcode=@p0,"
            mQuery = mQuery & "prtyname=@p1,"
            mQuery = mQuery & "custname=@p1,"
            mQuery = mQuery & "address=@p2,"
            mQuery = mQuery & "contpers=@p3,"
            mQuery = mQuery & "telno=@p4,"
            mQuery = mQuery & "emailid=@p5,"
            mQuery = mQuery & "itemctrlcode='" & sItemCtrlCode & "',"

            mQuery = mQuery & "spterms=@p6,"
            mQuery = mQuery & "remarks=@p7,"
            mQuery = mQuery & "refno=@p8,"
            mQuery = mQuery & "refdate='" & Format(vochdate.Value, sDtFmtSave) & "',"
            mQuery = mQuery & "projcode=" & Val(projcode.Text) & ","


            ' Saving clears any cancellation on the header, and updtuser and updtdate record who
            ' saved last and when.
            mQuery = mQuery & "iscancel=0,cancuser='',cancdate=null,"

            mQuery = mQuery & "updtuser='" & sUserId & "',"
            mQuery = mQuery & "updtdate='" & Format(Now, sDtFmtSaveTm) & "' "
            mQuery = mQuery & "where brancode=" & sBranCode & " and vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, corrcode.Text, custname.Text, address.Text, Trim(contpers.Text), telno.Text, emailid.Text, Trim(spterms.Text), remarks.Text, refno.Text)
            If Len(Trim(mErrMessage)) > 0 Then
                Call MsgBox(mErrMessage)
                Exit Sub
            End If
        End If
        'End of table one (maintable) updation
        If Len(Trim(mErrMessage)) <= 0 Then 'Delete all the detail records and Insert again
            ' Detail rows are replaced in three steps. Here all current ictran rows for the
            ' voucher are flagged cancelled. The loop below rewrites each kept grid line with
            ' iscancel=0, and the delete after the loop removes whatever is still flagged. With
            ' five stored lines and three kept, tranno 1 to 3 are reused and 4 and 5 are deleted.
            mQuery = "update ictran set iscancel=1 Where brancode=" & sBranCode & " and vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                Call MsgBox(mErrMessage & " {" & mQuery & "}")
                Exit Sub
            End If
        End If

        ' Detail entries updation
        Dim J As Integer

        If Len(Trim(mErrMessage)) <= 0 Then 'This Loop is for Inserting the Grid values to ictran table
            mtranno = 0
            For J = 0 To Me.DataGridView1.Rows.Count - 1
                ' A line counts only when qty or amount is nonzero, and mtranno rises only for
                ' counted lines, so tranno runs without gaps. Grid lines with qty 2, then qty and
                ' amount 0, then qty 1 become tranno 1 and 2.
                If Val(DataGridView1.Rows(J).Cells("qty").Value) <> 0 Or Val(DataGridView1.Rows(J).Cells("amount").Value) <> 0 Then
                    mtranno = mtranno + 1

                    mQuery = "brancode=" & sBranCode & " and vochtype='" & Trim(vochtype.Text) & "' "
                    mQuery = mQuery & "and vochno='" & Trim(vochno.Text) & "' "
                    mQuery = mQuery & "and tranno=" & mtranno & " "

                    ' A tranno with no row first gets a key-only row, so the single update that
                    ' follows fills new and existing lines the same way.
                    If check_tranexist(dsnCompType, dsnCompStr, "ictran", mQuery) = False Then

                        mQuery = "Insert Into ictran(brancode,vochtype,vochno,tranno,iscancel) "
                        mQuery = mQuery & "Values(" & sBranCode & ",'" & vochtype.Text & "','" & vochno.Text & "',"
                        mQuery = mQuery & mtranno & ","
                        mQuery = mQuery & "0)"
                        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                        If Len(Trim(mErrMessage)) > 0 Then
                            Call MsgBox(mErrMessage & " {" & mQuery & "}")
                            Exit Sub
                        End If
                    End If
                    mQuery = "update ictran set "
                    mQuery = mQuery & "vochdate='" & Format(vochdate.Value, sDtFmtSave) & "',"

                    ' Text columns use @p0 to @p3, bound to the locacode, itemcode, itemdesc and
                    ' pkngunit cells with & "" appended. When a cell holds DBNull, a literal
                    ' default is written instead: '01' for the location and '' for the rest.
                    ' Numbers go into the SQL text through Val, so a non-numeric cell is stored as
                    ' 0.
                    If IsDBNull(DataGridView1.Rows(J).Cells("locacode").Value) Then
                        mQuery = mQuery & "locacode='01',"
                    Else
                        mQuery = mQuery & "locacode=@p0,"
                    End If

                    If IsDBNull(DataGridView1.Rows(J).Cells("itemcode").Value) Then
                        mQuery = mQuery & "itemcode='',"
                    Else
                        mQuery = mQuery & "itemcode=@p1,"
                    End If
                    If IsDBNull(DataGridView1.Rows(J).Cells("itemdesc").Value) Then
                        mQuery = mQuery & "itemdesc='',"
                    Else
                        mQuery = mQuery & "itemdesc=@p2,"
                    End If
                    ' Each line's remarks column receives the same itemdesc text through @p2.
                    If IsDBNull(DataGridView1.Rows(J).Cells("itemdesc").Value) Then
                        mQuery = mQuery & "remarks='',"
                    Else
                        mQuery = mQuery & "remarks=@p2,"
                    End If
                    If IsDBNull(DataGridView1.Rows(J).Cells("qty").Value) Then
                        mQuery = mQuery & "qty=0,"
                    Else
                        mQuery = mQuery & "qty=" & Val(DataGridView1.Rows(J).Cells("qty").Value) & ","
                    End If

                    If IsDBNull(DataGridView1.Rows(J).Cells("pkngunit").Value) Then
                        mQuery = mQuery & "pkngunit='',"
                    Else
                        mQuery = mQuery & "pkngunit=@p3,"
                    End If
                    If IsDBNull(DataGridView1.Rows(J).Cells("rate").Value) Then
                        mQuery = mQuery & "rate=0,"
                    Else
                        mQuery = mQuery & "rate=" & Val(DataGridView1.Rows(J).Cells("rate").Value) & ","
                    End If
                    If IsDBNull(DataGridView1.Rows(J).Cells("amount").Value) Then
                        mQuery = mQuery & "amount=0,"
                    Else
                        mQuery = mQuery & "amount=" & Val(DataGridView1.Rows(J).Cells("amount").Value) & ","
                    End If
                    If IsDBNull(DataGridView1.Rows(J).Cells("discpct").Value) Then
                        mQuery = mQuery & "discpct=0,"
                    Else
                        mQuery = mQuery & "discpct=" & Val(DataGridView1.Rows(J).Cells("discpct").Value) & ","
                    End If
                    If IsDBNull(DataGridView1.Rows(J).Cells("discamnt").Value) Then
                        mQuery = mQuery & "discamnt=0,"
                    Else
                        mQuery = mQuery & "discamnt=" & Val(DataGridView1.Rows(J).Cells("discamnt").Value) & ","
                    End If
                    If IsDBNull(DataGridView1.Rows(J).Cells("staxpct").Value) Then
                        mQuery = mQuery & "staxpct=0,"
                    Else
                        mQuery = mQuery & "staxpct=" & Val(DataGridView1.Rows(J).Cells("staxpct").Value) & ","
                    End If
                    If IsDBNull(DataGridView1.Rows(J).Cells("staxamnt").Value) Then
                        mQuery = mQuery & "staxamnt=0,"
                    Else
                        mQuery = mQuery & "staxamnt=" & Val(DataGridView1.Rows(J).Cells("staxamnt").Value) & ","
                    End If
                    If IsDBNull(DataGridView1.Rows(J).Cells("netamnt").Value) Then
                        mQuery = mQuery & "netamnt=0,"
                    Else
                        mQuery = mQuery & "netamnt=" & Val(DataGridView1.Rows(J).Cells("netamnt").Value) & ","
                    End If

                    mQuery = mQuery & "commpct=0,"
                    mQuery = mQuery & "commamnt=0,"
                    ' Each line is written as a credit entry: drcrtype 'C', drcrsign -1, crqty
                    ' equal to qty and cramount equal to netamnt, with the debit side at zero.
                    ' Vochtypeno has the same fixed value on every line.
                    mQuery = mQuery & "vochtypeno=22,"
                    mQuery = mQuery & "drcrtype='C',"
                    mQuery = mQuery & "drcrsign=-1,"
                    mQuery = mQuery & "drqty=0,"
                    If IsDBNull(DataGridView1.Rows(J).Cells("qty").Value) Then
                        mQuery = mQuery & "crqty=0,"
                    Else
                        mQuery = mQuery & "crqty=" & Val(DataGridView1.Rows(J).Cells("qty").Value) & ","
                    End If

                    mQuery = mQuery & "dramount=0,"
                    If IsDBNull(DataGridView1.Rows(J).Cells("netamnt").Value) Then
                        mQuery = mQuery & "cramount=0,"
                    Else
                        mQuery = mQuery & "cramount=" & Val(DataGridView1.Rows(J).Cells("netamnt").Value) & ","
                    End If
                    mQuery = mQuery & "stcktran=0,"
                    ' The cost fields carry the negated quantity and net amount. With qty 4 and
                    ' netamnt 94.5, costqty is -4 and costamnt is -94.5. Costrate is 94.5 / 4 =
                    ' 23.625, rounded to four places, taking calcDiv as division.
                    mQuery = mQuery & "calccost=1,"

                    If IsDBNull(DataGridView1.Rows(J).Cells("qty").Value) Then
                        mQuery = mQuery & "costqty=0,"
                    Else
                        mQuery = mQuery & "costqty=" & Val(DataGridView1.Rows(J).Cells("qty").Value) * -1 & ","
                    End If
                    If IsDBNull(DataGridView1.Rows(J).Cells("qty").Value) Or IsDBNull(DataGridView1.Rows(J).Cells("netamnt").Value) Then
                        mQuery = mQuery & "costrate=0,"
                    Else
                        mQuery = mQuery & "costrate=" & Math.Round(calcDiv(Val(DataGridView1.Rows(J).Cells("netamnt").Value), Val(DataGridView1.Rows(J).Cells("qty").Value)), 4) & ","
                    End If
                    If IsDBNull(DataGridView1.Rows(J).Cells("netamnt").Value) Then
                        mQuery = mQuery & "costamnt=0,"
                    Else
                        mQuery = mQuery & "costamnt=" & Val(DataGridView1.Rows(J).Cells("netamnt").Value) * -1 & ","
                    End If

                    mQuery = mQuery & "iscancel=0 "

                    mQuery = mQuery & "where brancode=" & sBranCode & " and vochtype='" & Trim(vochtype.Text) & "' "
                    mQuery = mQuery & "and vochno='" & Trim(vochno.Text) & "' "
                    mQuery = mQuery & "and tranno=" & mtranno & " "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, DataGridView1.Rows(J).Cells("locacode").Value & "", DataGridView1.Rows(J).Cells("itemcode").Value & "", DataGridView1.Rows(J).Cells("itemdesc").Value & "", DataGridView1.Rows(J).Cells("pkngunit").Value & "")
                    If Len(Trim(mErrMessage)) > 0 Then
                        Call MsgBox(mErrMessage & " {" & mQuery & "}")
                        Exit Sub
                    End If
                End If
            Next J
        End If

        If Len(Trim(mErrMessage)) <= 0 Then  'Delete all the detail records which is having cancel=true
            ' An ictran row still flagged here was not rewritten, because its line was removed or
            ' now has zero qty and amount, so it is deleted.
            mQuery = "Delete From ICTRAN Where iscancel=1 and brancode=" & sBranCode & " and vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                Call MsgBox(mErrMessage & " {" & mQuery & "}")
                Exit Sub
            End If
        End If

        If Len(Trim(mErrMessage)) <= 0 Then 'This updation is for netamount
            ' Netamnt is recalculated in SQL from the stored amount, discamnt and staxamnt,
            ' reading nulls as 0, so the stored net follows those columns. The 94.5 in the example
            ' stays 94.5.
            mQuery = "update ictran set netamnt=(isnull(amount,0)-isnull(discamnt,0))+isnull(staxamnt,0) Where brancode=" & sBranCode & " and vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                Call MsgBox(mErrMessage & " {" & mQuery & "}")
                Exit Sub
            End If
        End If

        If Len(Trim(mErrMessage)) <= 0 Then 'This Loop is for Updating the gltran table
            ' The voucher's gltran rows are flagged here and deleted below. This method writes no
            ' new gltran rows, so after a save the voucher has none.
            mQuery = "update gltran set iscancel=1 Where brancode=" & sBranCode & " and vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                Call MsgBox(mErrMessage & " {" & mQuery & "}")
                Exit Sub
            End If
        End If

        If Len(Trim(mErrMessage)) <= 0 Then  'Delete all the detail records which is having cancel=true
            mQuery = "Delete From gltran Where iscancel=1 and brancode=" & sBranCode & " and vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "
            ' The delete's result goes to txtMessage, not to mErrMessage, so the check below sees
            ' the value left by the step before.
            txtMessage.Text = exec_sql(dsnCompType, dsnCompStr, mQuery)
            '11while trial remove the messagebox ..because gridposting will wrok while some values are changed in grid
            If Len(Trim(mErrMessage)) > 0 Then
                Call MsgBox(mErrMessage & " {" & mQuery & "}")
                Exit Sub
            End If
        End If
        If Len(Trim(mErrMessage)) > 0 Then
            misErrors = misErrors + 1
            txtMessage.Text = mErrMessage
            MsgBox("Saving Failed ...... " & Trim(mErrMessage))
        Else
            ' On success the saved date becomes mCurrDate, which RefrForm uses as the date of the
            ' next new document. View mode with CurRec 1 then reloads the header from glmast and
            ' resets the controls and buttons.
            mCurrDate = vochdate.Value
            AddMode = 0
            CurRec = 1
            RefrForm()
            ActiForm()
        End If
    End Sub
#End Region

End Class
