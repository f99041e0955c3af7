' Builds, fills and edits the line-item grid of a voucher form, and offers code lookups for those
' lines. SetupGridView rebuilds 16 columns in a fixed order. PopulateDataGridView calls it, reads
' the voucher's uncancelled transaction lines for the current branch and adds one row per line,
' with values placed by that same column order. CellClick and KeyDown act only while AddMode is at
' least 1: a click on a ">" button column or F2 on a code column opens HelpShow and writes the
' chosen code into the current row. After a click the code is checked again against its master
' table to set mErrMessage and, for items, fill the description, pack size and unit. These methods
' share the form fields mQuery, mErrMessage, AddMode, sBranCode, dsnCompType and dsnCompStr.
Partial Public Class OEUpdtSQT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds every column from scratch on each call. Rows in this file are added by position with
    ''' Rows.Add, so the order of the Columns.Add calls at the end, not the variable names, decides
    ''' which value lands in which column.
    ''' </summary>
    Private Sub SetupGridView()
        ' VB names are case-insensitive, so Column2 and column2, Column6 and column6, and Column9
        ' and column9 are each one variable.
        Dim Column1, Column2, column6, column8, column9 As DataGridViewTextBoxColumn
        Dim Column5, Column7 As DataGridViewButtonColumn
        Dim Column10, Column11, Column12, Column13, Column14, Column15 As DataGridViewNumericTextBoxColumn
        Dim Column16, Column17, Column18 As DataGridViewNumericTextBoxColumn


        Column1 = New DataGridViewTextBoxColumn
        With Column1
            .HeaderText = "#."
            .Name = "tranno"
            .DataPropertyName = "tranno"
            .Width = 35
            ' The transaction number is held as Double, is read-only and is centred, so it serves
            ' as the row's display number.
            .ValueType = GetType(Double)
            .ReadOnly = TRUE
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        column2 = New DataGridViewTextBoxColumn
        With column2
            .HeaderText = "Material Center"
            .Name = "locacode"
            .DataPropertyName = "locacode"
            .ValueType = GetType(String)
            .Width = 75
            .ReadOnly = false
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' The location column and its button are both hidden. A hidden column cannot become
            ' the current cell, so while these stay hidden neither the H_LOCACODE branch in
            ' CellClick nor F2 on locacode can be reached from the grid.
            .Visible = False
        End With

        Column5 = New DataGridViewButtonColumn
        With Column5
            .HeaderText = ">"
            .Text = ">"
            ' The button column's name is the code column's name with an "h_" prefix, and
            ' CellClick matches on these names in upper case.
            .Name = "h_locacode"
            .DataPropertyName = "h_locacode"
            .Width = 20
            .ReadOnly = true
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Visible = False
        End With

        column6 = New DataGridViewTextBoxColumn
        With column6
            .HeaderText = "ItemCode"
            .Name = "itemcode"
            .DataPropertyName = "itemcode"
            .ValueType = GetType(String)
            .Width = 75
            .ReadOnly = false
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        Column7 = New DataGridViewButtonColumn
        With Column7
            .HeaderText = ">"
            .Text = ">"
            .Name = "h_itemcode"
            .DataPropertyName = "h_itemcode"
            .Width = 20
            .ReadOnly = true
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        column8 = New DataGridViewTextBoxColumn
        With column8
            .HeaderText = "Description"
            .Name = "itemdesc"
            .DataPropertyName = "itemdesc"
            .ValueType = GetType(String)
            .Width = 125
            .ReadOnly = false
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        Column10 = New DataGridViewNumericTextBoxColumn
        With Column10
            ' Pack size comes from the item master and is read-only. Its format shows no decimals,
            ' so a fractional pack size is displayed rounded while the cell value keeps its
            ' fraction.
            .HeaderText = "Pack Size"
            .Name = "packsize"
            .DataPropertyName = "packsize"
            .AllowDecimal = True
            .Width = 50
            .ReadOnly = true
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0"
        End With

        Column11 = New DataGridViewNumericTextBoxColumn
        With Column11
            .HeaderText = "Quantity"
            .Name = "qty"
            .DataPropertyName = "qty"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = false
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            ' Quantity, rate, discount percent and tax percent display four decimals, so 2.5 is
            ' shown as 2.5000.
            .DefaultCellStyle.Format = "#,##0.0000"
        End With

        ' Declared beside the other text columns but added after qty, so the unit sits to the
        ' right of the quantity.
        Column9 = New DataGridViewTextBoxColumn
        With Column9
            .HeaderText = "Unit"
            .Name = "pkngunit"
            .DataPropertyName = "pkngunit"
            .ValueType = GetType(String)
            .Width = 40
            .ReadOnly = true
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        Column12 = New DataGridViewNumericTextBoxColumn
        With Column12
            .HeaderText = "@Rate"
            .Name = "rate"
            .DataPropertyName = "rate"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = false
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With

        Column13 = New DataGridViewNumericTextBoxColumn
        With Column13
            .HeaderText = "Amount"
            .Name = "amount"
            .DataPropertyName = "amount"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = false
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            ' Money columns (amount, discount, sales tax, net) display two decimals with thousands
            ' separators, so 1234.5 is shown as 1,234.50.
            .DefaultCellStyle.Format = "#,##0.00"
        End With

        Column14 = New DataGridViewNumericTextBoxColumn
        With Column14
            .HeaderText = "Disc%"
            .Name = "discpct"
            .DataPropertyName = "discpct"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = false
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With

        Column15 = New DataGridViewNumericTextBoxColumn
        With Column15
            .HeaderText = "Discount"
            .Name = "discamnt"
            .DataPropertyName = "discamnt"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = false
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With

        Column16 = New DataGridViewNumericTextBoxColumn
        With Column16
            .HeaderText = "Stax%"
            .Name = "staxpct"
            .DataPropertyName = "staxpct"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = false
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With

        Column17 = New DataGridViewNumericTextBoxColumn
        With Column17
            .HeaderText = "SalesTax"
            .Name = "staxamnt"
            .DataPropertyName = "staxamnt"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = false
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With

        Column18 = New DataGridViewNumericTextBoxColumn
        With Column18
            .HeaderText = "NetAmount"
            .Name = "netamnt"
            .DataPropertyName = "netamnt"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = false
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With


        ' With AllowUserToAddRows off there is no blank new-row line, so Rows.Count counts only
        ' real rows and Rows.Count - 1 is the last loaded line. Rows can't be added or deleted
        ' from the grid itself.
        With DataGridView1
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            ' Clearing first lets SetupGridView run on every reload without duplicating columns.
            .Columns.Clear()
            ' Resulting positions: 0 tranno, 1 locacode, 2 h_locacode, 3 itemcode, 4 h_itemcode, 5
            ' itemdesc, 6 packsize, 7 qty, 8 pkngunit, 9 rate, 10 amount, 11 discpct, 12 discamnt,
            ' 13 staxpct, 14 staxamnt, 15 netamnt. These match the sval indexes in
            ' PopulateDataGridView.
            .Columns.Add(Column1)
            .Columns.Add(Column2)
            .Columns.Add(Column5)
            .Columns.Add(Column6)
            .Columns.Add(Column7)
            .Columns.Add(Column8)
            .Columns.Add(Column10)
            .Columns.Add(Column11)
            .Columns.Add(Column9)
            .Columns.Add(Column12)
            .Columns.Add(Column13)
            .Columns.Add(Column14)
            .Columns.Add(Column15)
            .Columns.Add(Column16)
            .Columns.Add(Column17)
            .Columns.Add(Column18)
            .Refresh()
        End With

    End Sub
    ''' <summary>
    ''' Reloads the grid for the voucher type and number typed on the form. Old rows are removed and
    ''' the columns are rebuilt before the query runs.
    ''' </summary>
    Private Sub PopulateDataGridView()
        Dim RowsCount As Integer
        Dim dtable As DataTable
        ' sval(15) has 16 slots, indexes 0 to 15, one per grid column. Because it is a String
        ' array, every number is stored as text before it reaches the grid.
        Dim sval(15), DescStr As String
        DataGridView1.Rows.Clear()
        SetupGridView()
        ' The description comes from the transaction line's remarks, not from the item master.
        ' Pack size and unit come from icitems through a left join, so an item missing from the
        ' master yields nulls, which become 0 and "".
        mQuery = "Select b.tranno,b.locacode,b.itemcode,b.remarks as itemdesc,c.packsize,"
        mQuery &= "b.qty,c.pkngunit,b.rate,b.amount,"
        mQuery &= "b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt "
        mQuery &= "From ictran b "
        mQuery &= "left join icitems c on c.itemcode=b.itemcode "
        ' Lines whose iscancel is null, zero or negative are kept; any positive value drops the
        ' line.
        mQuery &= "where (b.iscancel is null or b.iscancel<=0) "
        ' sBranCode is concatenated without quotes, so it must already be valid SQL by itself.
        ' Voucher type and number have single quotes doubled, so O'B becomes 'O''B' inside the
        ' literal.
        mQuery &= "and b.brancode=" & sBranCode & " and b.vochtype='" & Replace(vochtype.Text, "'", "''") & "' and b.vochno='" & Replace(vochno.Text, "'", "''") & "' "
        ' Sorting by tranno makes the grid order follow the line numbers.
        mQuery &= "order by b.tranno "
        dtable = getdata(dsnCompType, dsnCompStr, mQuery)
        For RowsCount = 0 To dtable.Rows.Count - 1
            ' Lines with a null item code are skipped entirely, so the " " default for sval(3)
            ' below is never used.
            If Not IsDBNull(dtable.Rows(RowsCount)("itemcode")) Then
                ' IIf evaluates both of its branches, which is harmless here because reading the
                ' column works either way. A null description is shown as a single space.
                DescStr = IIf(IsDBNull(dtable.Rows(RowsCount)("itemdesc")), " ", dtable.Rows(RowsCount)("itemdesc"))
                sval(0) = IIf(IsDBNull(dtable.Rows(RowsCount)("tranno")), 0, dtable.Rows(RowsCount)("tranno"))
                sval(1) = IIf(IsDBNull(dtable.Rows(RowsCount)("locacode")), " ", dtable.Rows(RowsCount)("locacode"))
                ' The two button columns receive empty strings so that each later value stays at
                ' its column index.
                sval(2) = ""
                sval(3) = IIf(IsDBNull(dtable.Rows(RowsCount)("itemcode")), " ", dtable.Rows(RowsCount)("itemcode"))
                sval(4) = ""
                sval(5) = DescStr
                ' Null numbers become 0 and a null unit becomes "", so every one of the 16 cells
                ' gets a value.
                sval(6) = IIf(IsDBNull(dtable.Rows(RowsCount)("packsize")), 0, dtable.Rows(RowsCount)("packsize"))
                sval(7) = IIf(IsDBNull(dtable.Rows(RowsCount)("qty")), 0, dtable.Rows(RowsCount)("qty"))
                sval(8) = IIf(IsDBNull(dtable.Rows(RowsCount)("pkngunit")), "", dtable.Rows(RowsCount)("pkngunit"))
                sval(9) = IIf(IsDBNull(dtable.Rows(RowsCount)("rate")), 0, dtable.Rows(RowsCount)("rate"))
                sval(10) = IIf(IsDBNull(dtable.Rows(RowsCount)("amount")), 0, dtable.Rows(RowsCount)("amount"))
                sval(11) = IIf(IsDBNull(dtable.Rows(RowsCount)("discpct")), 0, dtable.Rows(RowsCount)("discpct"))
                sval(12) = IIf(IsDBNull(dtable.Rows(RowsCount)("discamnt")), 0, dtable.Rows(RowsCount)("discamnt"))
                sval(13) = IIf(IsDBNull(dtable.Rows(RowsCount)("staxpct")), 0, dtable.Rows(RowsCount)("staxpct"))
                sval(14) = IIf(IsDBNull(dtable.Rows(RowsCount)("staxamnt")), 0, dtable.Rows(RowsCount)("staxamnt"))
                sval(15) = IIf(IsDBNull(dtable.Rows(RowsCount)("netamnt")), 0, dtable.Rows(RowsCount)("netamnt"))
                ' A String array passed to Rows.Add's Object ParamArray is used as the array
                ' itself, so element n fills column n.
                DataGridView1.Rows.Add(sval)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handling this event stops the grid's default error dialog. Cancel stops the failing
    ''' operation, such as text that cannot convert to a Decimal column.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Runs lookups from the "&gt;" button columns. Only the button columns trigger anything;
    ''' clicks on other cells pass through unchanged.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' When AddMode is below 1 the grid is view-only and lookups are ignored.
        If AddMode < 1 Then Exit Sub
        Dim Data1, Data2 As DataTable
        With DataGridView1
            ' An empty grid has no current row, so the code would have nothing to write into.
            If .Rows.Count < 1 Then Exit Sub
            If UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "H_LOCACODE" Then
                ' The chosen code is written into the cell before it is checked, so an invalid
                ' code stays in the cell and only mErrMessage, the selection and a beep signal the
                ' problem.
                DataGridView1.CurrentRow.Cells("LOCACODE").Value = HelpShow("locacode", Me.Name, "", "locacode", "")
                mQuery = "Select * from icloca "
                mQuery &= "where (iscancel is null or iscancel<=0) "
                mQuery = mQuery & "and locacode='" & Replace(CStr(DataGridView1.CurrentRow.Cells("locacode").Value), "'", "''") & "' "
                Data1 = getdata(dsnCompType, dsnCompStr, mQuery)
                ' Reset before each check so a message from an earlier lookup doesn't carry over.
                mErrMessage = " "
                ' No matching location. A blank code, such as an empty lookup result, is accepted
                ' without error.
                If Data1.Rows.Count <= 0 Then
                    If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 Then
                        mErrMessage = "Invalid Code, please enter a valid one!"
                        .CurrentCell.Selected = True
                        Beep()
                    End If
                Else
                    ' A row was found but its code is null. The error is raised only when the code
                    ' is non-blank and the clicked row is not the last row. And does not
                    ' short-circuit, so both tests always run.
                    If IsDBNull(Data1.Rows(0)("locacode")) Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("locacode").Value)) > 0 And Not e.RowIndex = DataGridView1.Rows.Count - 1 Then
                            mErrMessage = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    End If
                End If
            ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "H_ITEMCODE" Then
                ' Same lookup and check as for locations, but against icitems. A valid item also
                ' fills the row's description, pack size and unit.
                DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Me.Name, "", "itemcode", "")
                mQuery = "Select * from icitems "
                mQuery &= "where (iscancel is null or iscancel<=0) "
                mQuery = mQuery & "and itemcode='" & Replace(CStr(DataGridView1.CurrentRow.Cells("itemcode").Value), "'", "''") & "' "
                Data2 = getdata(dsnCompType, dsnCompStr, mQuery)
                mErrMessage = " "
                If Data2.Rows.Count <= 0 Then
                    If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 Then
                        mErrMessage = "Invalid Code, please enter a valid one!"
                        .CurrentCell.Selected = True
                        Beep()
                    End If
                Else
                    If IsDBNull(Data2.Rows(0)("itemcode")) Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 And Not e.RowIndex = DataGridView1.Rows.Count - 1 Then
                            mErrMessage = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    Else
                        ' Replaces the description loaded from the line's remarks with the item
                        ' master's description. Nulls become "" or 0.
                        DataGridView1.CurrentRow.Cells("itemdesc").Value = IIf(IsDBNull(Data2.Rows(0)("itemdesc")), "", Data2.Rows(0)("itemdesc"))
                        DataGridView1.CurrentRow.Cells("packsize").Value = IIf(IsDBNull(Data2.Rows(0)("packsize")), 0, Data2.Rows(0)("packsize"))
                        DataGridView1.CurrentRow.Cells("pkngunit").Value = IIf(IsDBNull(Data2.Rows(0)("pkngunit")), "", Data2.Rows(0)("pkngunit"))
                    End If
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' F2 on the location or item code cell opens the same HelpShow lookup as the button columns.
    ''' No master-table check follows, and description, pack size and unit are not refilled.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If AddMode < 1 Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F2
                With DataGridView1
                    If .Rows.Count < 1 Then Exit Sub
                    ' Matches the code column names in upper case, not the h_ button columns used
                    ' by CellClick.
                    If UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "LOCACODE" Then
                        DataGridView1.CurrentRow.Cells("locacode").Value = HelpShow("locacode", Me.Name, "", "locacode", "")
                    ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "ITEMCODE" Then
                        DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Me.Name, "", "itemcode", "")
                    End If
                    ' Returns keyboard focus to the grid after the lookup, whichever column was
                    ' current.
                    .Focus()
                End With
        End Select
    End Sub

End Class
