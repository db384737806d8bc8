' Supports a general-ledger voucher form: grid keystrokes and cell edits, a running total, a
' search tab, printing and starting a copy. While AddMode is 1 or more, entries in the detail grid
' are checked against the account or project tables for the entered branch, their descriptions are
' filled in, and RefrTotal rebuilds the total. Find_Now runs a filtered voucher query into
' FindGrid whenever the search tab is shown or a filter box changes. Double-clicking a search
' result sets vochno, leaves edit mode and calls InitReco on the main tab. cmdCopy_Click switches
' a displayed voucher into add mode with a placeholder number.
Imports System.Globalization

Partial Public Class GLUpdtBR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid keys are handled only in edit mode: Enter moves across cells, and F2 opens a lookup or
    ''' a date picker for the current column.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If AddMode >= 1 Then
            Dim colidx As Integer
            Dim rowidx As Integer
            Dim entr As DataTable
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Suppressing the key stops the grid's own Enter handling, so only the move
                    ' coded below takes place.
                    e.SuppressKeyPress = True
                    colidx = DataGridView1.CurrentCell.ColumnIndex
                    rowidx = DataGridView1.CurrentCell.RowIndex
                    ' With five columns, Enter in column 4 of row 2 goes to column 0 of row 3. On
                    ' the last row the cell does not change.
                    If colidx = DataGridView1.Columns.Count - 1 Then
                        If rowidx < DataGridView1.Rows.Count - 1 Then
                            DataGridView1.CurrentCell = DataGridView1.Item(0, rowidx + 1)
                        End If
                    Else
                        DataGridView1.CurrentCell = DataGridView1.Item(colidx + 1, rowidx)
                    End If
                    Exit Sub
                Case Keys.F2
                    With DataGridView1
                        If .Rows.Count >= 1 Then
                            ' Column names are upper-cased before comparing, so the grid's column
                            ' names may be in any case.
                            If UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "ACCTCODE" Then
                                ' The picked code is then checked with the same query and rules as
                                ' in DataGridView1_CellEndEdit, because setting the value in code
                                ' does not run that edit handler.
                                DataGridView1.CurrentRow.Cells("acctcode").Value = HelpModule.HelpShow("acctcode", Me.Name, "", "acctcode", "")
                                mQuery = "Select * from glaccts "
                                mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
                                mQuery = mQuery & "and (inactive is null or inactive<=0) "
                                ' The branch is taken as a number through Val. Single quotes in
                                ' the code are doubled so the SQL string literal stays whole, e.g.
                                ' A'1 becomes A''1.
                                mQuery = mQuery & "and brancode=" & Val(brancode.Text) & " and acctcode='" & Replace(DataGridView1.CurrentRow.Cells("acctcode").Value & "", "'", "''") & "' "
                                entr = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mQuery)

                                ' mErrMessage is reset to a single space before each check, so a
                                ' message left over from an earlier cell does not carry on.
                                mErrMessage = " "
                                ' A code that is not found is only flagged when it is not blank.
                                ' Clearing the cell gives no message.
                                If entr.Rows.Count <= 0 Then
                                    If Len(Trim(DataGridView1.CurrentRow.Cells("acctcode").Value)) > 0 Then
                                        mErrMessage = "Invalid Code, please enter a valid one!"
                                        Beep()
                                    End If
                                Else
                                    If IsDBNull(entr.Rows(0)("acctcode")) Then
                                        If Len(Trim(DataGridView1.CurrentRow.Cells("acctcode").Value)) > 0 Then
                                            mErrMessage = "Invalid Code, please enter a valid one!"
                                            Beep()
                                        End If
                                    Else
                                        DataGridView1.CurrentRow.Cells("acctdesc").Value = IIf(IsDBNull(entr.Rows(0)("acctdesc")), "", entr.Rows(0)("acctdesc"))
                                        ' A ctrldetl value of 1 or below is treated as a control
                                        ' account. The description is still filled in before the
                                        ' warning.
                                        If Val(entr.Rows(0)("ctrldetl")) <= 1 Then
                                            mErrMessage = "Entry is not allowed in Control Account!"
                                            Beep()
                                        End If
                                    End If
                                End If
                            ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "REFDATE" Then
                                ' The flag is cleared before the dialog opens, so closing the
                                ' picker without a choice leaves the cell as it was.
                                SelectPickDate = False
                                Dim f2 As New ADPickDate
                                With f2
                                    .ShowDialog()
                                    .Dispose()
                                End With
                                If SelectPickDate = True Then
                                    ' The picked date is stored as eight-digit text: year, then
                                    ' month, then day.
                                    DataGridView1.CurrentRow.Cells("REFDATE").Value = Format(sPickDate, "yyyyMMdd")
                                End If
                            ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "PROJCODE" Then
                                DataGridView1.CurrentRow.Cells("projcode").Value = HelpModule.HelpShow("projcode", Me.Name, "", "projcode", "")
                            ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "CCTRCODE" Then
                                DataGridView1.CurrentRow.Cells("cctrcode").Value = HelpModule.HelpShow("cctrcode", Me.Name, "", "cctrcode", "")
                            ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "PCTRCODE" Then
                                DataGridView1.CurrentRow.Cells("pctrcode").Value = HelpModule.HelpShow("pctrcode", Me.Name, "", "pctrcode", "")
                            End If
                            ' Focus goes back to the grid after any lookup window closes.
                            .Focus()
                        End If
                    End With
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Checks the edited account or project code when an edit ends, filling in its description. The
    ''' total is recomputed on every edit made in add mode.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        If AddMode < 1 Then Exit Sub
        Dim entr As DataTable
        Dim prj As DataTable
        ' Read-only or empty grids skip validation but still fall through to RefrTotal.
        If Not DataGridView1.ReadOnly And DataGridView1.RowCount > 0 Then
            With DataGridView1
                If UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "ACCTCODE" Then
                    mQuery = "Select * from glaccts "
                    mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
                    mQuery = mQuery & "and (inactive is null or inactive<=0) "
                    mQuery = mQuery & "and brancode=" & Val(brancode.Text) & " and acctcode='" & Replace(DataGridView1.CurrentRow.Cells("acctcode").Value & "", "'", "''") & "' "
                    entr = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mQuery)

                    mErrMessage = " "
                    If entr.Rows.Count <= 0 Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("acctcode").Value)) > 0 Then
                            mErrMessage = "Invalid Code, please enter a valid one!"
                            Beep()
                        End If
                    Else
                        If IsDBNull(entr.Rows(0)("acctcode")) Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("acctcode").Value)) > 0 Then
                                mErrMessage = "Invalid Code, please enter a valid one!"
                                Beep()
                            End If
                        Else
                            DataGridView1.CurrentRow.Cells("acctdesc").Value = IIf(IsDBNull(entr.Rows(0)("acctdesc")), "", entr.Rows(0)("acctdesc"))
                            If Val(entr.Rows(0)("ctrldetl")) <= 1 Then
                                mErrMessage = "Entry is not allowed in Control Account!"
                                Beep()
                            End If
                        End If
                    End If
                ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "PROJCODE" Then
                    mQuery = "Select * from glprojects "
                    ' The project code is compared as text within the branch.
                    mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text) & " and projcode=@p0 "
                    ' Here the code goes to getdata as a separate argument for @p0 instead of
                    ' being built into the SQL text. The trailing & "" turns an empty cell into an
                    ' empty string.
                    prj = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mQuery, DataGridView1.CurrentRow.Cells("projcode").Value & "")

                    mErrMessage = " "
                    ' Same outcomes as the account check, except that a project has no
                    ' control-account rule.
                    If prj.Rows.Count <= 0 Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells("projcode").Value)) > 0 Then
                            mErrMessage = "Invalid Code, please enter a valid one!"
                            Beep()
                        End If
                    Else
                        If IsDBNull(prj.Rows(0)("projcode")) Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("projcode").Value)) > 0 Then
                                mErrMessage = "Invalid Code, please enter a valid one!"
                                Beep()
                            End If
                        Else
                            DataGridView1.CurrentRow.Cells("projdesc").Value = IIf(IsDBNull(prj.Rows(0)("projdesc")), "", prj.Rows(0)("projdesc"))
                        End If
                    End If
                End If
            End With
        End If
        ' Runs for any edited column, so changing an amount updates the displayed total right
        ' away.
        RefrTotal()
    End Sub

    Private Sub DataGridView1_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.UserDeletedRow
        ' After the user deletes a row, the total is rebuilt from the rows that are left.
        RefrTotal()
    End Sub

    ''' <summary>
    ''' Sums the amount column into TotAmount, using the text box itself as the running total.
    ''' </summary>
    Private Sub RefrTotal()
        ' With Resume Next, a cell that throws is skipped and summing goes on, so one bad value
        ' does not stop the total from showing.
        On Error Resume Next
        TotAmount.Text = 0
        For cntr As Integer = 0 To DataGridView1.Rows.Count - 1
            ' Null amounts, such as those in rows not yet filled in, are skipped.
            If IsDBNull(DataGridView1.Rows(cntr).Cells("amount").Value) Then
                Continue For
            End If
            ' Commas are removed before Val, because Val stops at a comma. For example, 1,250.50
            ' and 300 add up to 1550.5.
            TotAmount.Text = Val(TotAmount.Text) + Val(Replace(DataGridView1.Rows(cntr).Cells("amount").Value, ",", ""))
        Next
        ' The final sum is shown with thousands separators and two decimals, e.g. 1550.5 shows as
        ' 1,550.50.
        TotAmount.Text = Format(Val(TotAmount.Text), "#,##0.00")
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Closes the remarks panel and writes its trimmed text into the current row's REMARKS cell.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ShowRemarks.Visible = False
        DataGridView1.CurrentRow.Cells("REMARKS").Value = Trim(remarks.Text)
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' Restyles FindGrid and rebinds it to a fresh query of voucher lines for the current branch
    ''' and voucher type, filtered by the search boxes.
    ''' </summary>
    Private Sub Find_Now()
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
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = True
        End With
        ' Left joins keep every voucher header, even one with no lines or with an account missing
        ' from glaccts, in which case the line columns are null.
        mFindQuery = "select a.VochDate,a.VochType,a.VochNo," & "b.acctcode,c.acctdesc,b.refno,b.remarks," & _
            "b.dramount as Debit,b.cramount as Credit " & _
           "from (((glmast a " & _
           "left join gltran b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno)  " & _
           "left join glaccts c on c.brancode=a.brancode and c.acctcode=b.acctcode) " & _
           "left join glprojects d on d.projcode=b.projcode) "
        ' Results are always limited to the branch and voucher type shown on the main tab.
        mFindQuery &= "where a.brancode=" & Val(brancode.Text) & " and a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' "
        If Len(Trim(FindAcct.Text)) > 0 Then
            ' Each filter box that is not blank adds a contains-match. Typing cash, for example,
            ' matches any account description containing cash.
            mFindQuery = mFindQuery + "and c.acctdesc like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' "
        End If
        If Len(Trim(findvoch.Text)) > 0 Then
            mFindQuery = mFindQuery + "and a.vochno like '%" & Replace(Trim(findvoch.Text), "'", "''") & "%' "
        End If
        ' Newest dates come first, and within a voucher the lines keep their tranno order.
        mFindQuery = mFindQuery & "order by a.Vochdate desc,a.vochtype,a.vochno desc,b.tranno "

        dtFindHelpData = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mFindQuery)
        ' Binding to the DefaultView replaces the grid's columns, so the widths and headers below
        ' are set again on every search.
        FindGrid.DataSource = dtFindHelpData.DefaultView

        With FindGrid
            ' These names must match the query's column names and aliases, or the lookups fail.
            .Columns("VochDate").Width = 75
            .Columns("VochDate").HeaderText = "Date"
            .Columns("VochType").Width = 75
            .Columns("VochType").HeaderText = "Type"
            .Columns("VochNo").Width = 75
            .Columns("VochNo").HeaderText = "Document#"
            .Columns("acctcode").Width = 100
            .Columns("acctcode").HeaderText = "Acct-Code"
            .Columns("acctdesc").Width = 200
            .Columns("acctdesc").HeaderText = "Acct-Description"
            .Columns("refno").Width = 100
            .Columns("refno").HeaderText = "Ref"
            .Columns("remarks").Width = 200
            .Columns("remarks").HeaderText = "Remarks"
            .Columns("Debit").Width = 100
            .Columns("Debit").HeaderText = "Debit"
            .Columns("Credit").Width = 100
            .Columns("Credit").HeaderText = "Credit"
        End With

        With FindGrid.Columns("Debit")
            ' Debit and Credit are shown right-aligned with two decimals, formatted through ci.
            .ValueType = GetType(Double)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.FormatProvider = ci
            .DefaultCellStyle.Format = "N2"
        End With

        With FindGrid.Columns("Credit")
            .ValueType = GetType(Double)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.FormatProvider = ci
            .DefaultCellStyle.Format = "N2"
        End With

    End Sub

    Private Sub FindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNow.Click
        Find_Now()
    End Sub

    ''' <summary>
    ''' Loads the voucher on the clicked row into the main tab. Header clicks, which have a row
    ''' index of -1, are ignored.
    ''' </summary>
    Private Sub FindGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellDoubleClick
        If FindGrid.Rows.Count > 0 Then
            If e.RowIndex >= 0 Then
                Dim rwsel As String = ""
                With FindGrid
                    rwsel = .Rows(e.RowIndex).Cells("vochno").Value
                End With

                ' A blank voucher number is ignored, so the form keeps its current record.
                If Not (Len(Trim(rwsel)) = 0) Then
                    vochno.Text = rwsel
                    ' vochno and AddMode are set before the tab switch and InitReco, so InitReco
                    ' runs with the chosen number in view mode.
                    AddMode = 0
                    TabControl1.SelectedTab = TabPage1
                    InitReco()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The search is re-run on every keystroke in this box.
    ''' </summary>
    Private Sub FindAcct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindAcct.TextChanged
        Find_Now()
    End Sub

    ''' <summary>
    ''' As with the account filter, each change re-queries the database.
    ''' </summary>
    Private Sub findvoch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findvoch.TextChanged
        Find_Now()
    End Sub

    Private Sub cmdPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrnt.Click
        RefrPrnt(2)
    End Sub

    Private Sub cmdPrvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefrPrnt(1)
    End Sub

    ''' <summary>
    ''' Builds the report HTML from ConvertToHtml and shows it in a modal browser window, which is
    ''' disposed once it closes.
    ''' </summary>
    Private Sub RefrPrnt(ByVal destout As Integer)
        TabControl1.SelectedTab = TabPage1
        Me.Cursor = Cursors.Default
        Dim f2 As ShowHTMLRpt
        Dim htmlstring As String = ""
        htmlstring = ConvertToHtml()
        Me.Cursor = Cursors.Default
        f2 = New ShowHTMLRpt
        With f2
            .WebBrowser1.DocumentText = htmlstring
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub cmdext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    Private Sub corrcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles corrcode.TextChanged
    End Sub

    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
    End Sub

    ''' <summary>
    ''' Button states are refreshed on every tab change, and the search tab reloads its results each
    ''' time it is opened.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ButtRefr()
        If TabControl1.SelectedTab Is TabPage2 Then
            Find_Now()
        End If
    End Sub

    ''' <summary>
    ''' Has the same effect as the SelectedIndexChanged handler.
    ''' </summary>
    Private Sub TabControl1_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.TabIndexChanged
        ButtRefr()
        If TabControl1.SelectedTab Is TabPage2 Then
            Find_Now()
        End If
    End Sub

    Private Sub projname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Find_Now()
    End Sub

    ''' <summary>
    ''' Turns the voucher on screen into a new entry. Its header fields are reset here, but the grid
    ''' rows are not cleared, so they stay as the new entry's lines.
    ''' </summary>
    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        TabControl1.SelectedTab = TabPage1
        If AddMode = 0 Then
            ' Only a voucher in view mode is switched. If already in add mode, the fields are left
            ' as they are.
            AddMode = 1
            CurRec = 0
            vochdate.Value = Now()
            ' The placeholder **NEW** stands in for a voucher number not yet assigned, and the
            ' audit-trail fields are blanked.
            vochno.Text = "**NEW**"
            isposted.Visible = False
            islocked.Visible = False
            entruser.Text = ""
            entrdate.Text = ""
            updtuser.Text = ""
            updtdate.Text = ""
            cancuser.Text = ""
            cancdate.Text = ""
        End If
        ' ActiForm is called whether or not the mode changed.
        ActiForm()
    End Sub
End Class
