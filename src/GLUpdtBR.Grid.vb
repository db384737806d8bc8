' Builds and fills the voucher-line grid on this form and reacts to clicks on its lookup button
' columns. PopDataGridView clears the grid and calls SetupGridView to recreate the eleven columns.
' It then queries the voucher's transaction lines for the branch, type and number in the text
' boxes and adds one row per line, with the amount's sign set by the voucher type.
' DataGridView1_CellClick runs only when AddMode is at least 1: it opens a lookup for the clicked
' button's code column, checks the returned code against its table, then fills the description or
' sets mErrMessage. Both paths share the form fields mQuery and mErrMessage and the culture ci.
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class GLUpdtBR
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds text to place inside a quoted SQL literal by doubling each single quote, so a'b
    ''' becomes a''b; Nothing and DBNull both give an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return Replace(CStr(value), "'", "''")
    End Function

    ''' <summary>
    ''' Recreates the grid's columns. The order they are added in must match the array that
    ''' PopDataGridView builds for each row, because rows are added by position, not by name.
    ''' </summary>
    Private Sub SetupGridView()
        Dim tranno As New DataGridViewTextBoxColumn
        With tranno
            .HeaderText = "#."
            .Name = "tranno"
            .DataPropertyName = "tranno"
            .Width = 35
            ' The column is typed Double, but PopDataGridView fills it with the running count
            ' mtranno, not the stored tranno.
            .ValueType = GetType(System.Double)
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        Dim acctcode As New DataGridViewTextBoxColumn
        With acctcode
            .HeaderText = "Code"
            .Name = "acctcode"
            .DataPropertyName = "acctcode"
            .ValueType = GetType(System.String)
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ' Button columns are recognised in DataGridView1_CellClick by their upper-cased Name, so
        ' renaming h_acctcode, h_remarks or h_projcode breaks their lookups.
        Dim h_acctcode As New DataGridViewButtonColumn
        With h_acctcode
            .HeaderText = ">"
            .Name = "h_acctcode"
            .DataPropertyName = "h_acctcode"
            .Text = ">"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(System.String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With


        Dim acctdesc As New DataGridViewTextBoxColumn
        With acctdesc
            .HeaderText = "Description"
            .Name = "acctdesc"
            .DataPropertyName = "acctdesc"
            .ValueType = GetType(System.String)
            .Width = 200
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' The grey background marks a read-only column that is filled from the lookup rather
            ' than typed.
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With

        Dim refno As New DataGridViewTextBoxColumn
        With refno
            .HeaderText = "RefNo"
            .Name = "refno"
            .DataPropertyName = "refno"
            .Width = 100
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(System.String)
            ' MaxInputLength only limits typing in the cell; values loaded from the database are
            ' not cut to this length.
            .MaxInputLength = 50
        End With

        Dim remarks As New DataGridViewTextBoxColumn
        With remarks
            .HeaderText = "Narration"
            .Name = "remarks"
            .DataPropertyName = "remarks"
            .Width = 300
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(System.String)
            .MaxInputLength = 200
        End With

        Dim h_remarks As New DataGridViewButtonColumn
        With h_remarks
            .HeaderText = ">"
            .Name = "h_remarks"
            .DataPropertyName = "h_remarks"
            .Text = ">"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(System.String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ' AllowMinus is needed because PopDataGridView shows one side of each voucher as negative
        ' amounts.
        Dim amount As New DataGridViewNumericTextBoxColumn
        With amount
            .HeaderText = "Amount"
            .Name = "amount"
            .DataPropertyName = "amount"
            .AllowDecimal = True
            .AllowMinus = True
            .Width = 90
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(System.Double)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            ' ci is a form-level culture; with the N2 format it shows two decimals with group
            ' separators, for example 1234.5 as 1,234.50 in a culture that uses comma grouping.
            .DefaultCellStyle.FormatProvider = ci
            .DefaultCellStyle.Format = "N2"
        End With


        ' The project columns are hidden but still filled by PopDataGridView, so their values stay
        ' in each row.
        Dim projcode As New DataGridViewTextBoxColumn
        With projcode
            .HeaderText = "Project"
            .Name = "projcode"
            .DataPropertyName = "projcode"
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(System.String)
            .MaxInputLength = 15
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Visible = False
        End With

        Dim h_projcode As New DataGridViewButtonColumn
        With h_projcode
            .HeaderText = ">"
            .Name = "h_projcode"
            .DataPropertyName = "h_projcode"
            .Text = ">"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(System.String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Visible = False
        End With

        Dim projdesc As New DataGridViewTextBoxColumn
        With projdesc
            .HeaderText = "Project"
            .Name = "projdesc"
            .DataPropertyName = "projdesc"
            .ValueType = GetType(System.String)
            .Width = 150
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
            .Visible = False
        End With

        With DataGridView1
            ' Users cannot add or delete lines here; every row comes from PopDataGridView.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            ' Clearing first lets this method run on every refill without adding duplicate
            ' columns.
            .Columns.Clear()
            .Columns.Add(tranno)
            .Columns.Add(acctcode)
            .Columns.Add(h_acctcode)
            .Columns.Add(acctdesc)
            .Columns.Add(refno)
            .Columns.Add(remarks)
            .Columns.Add(h_remarks)
            .Columns.Add(amount)
            .Columns.Add(projcode)
            .Columns.Add(h_projcode)
            .Columns.Add(projdesc)
            .Refresh()
        End With

    End Sub

    Private Sub PopDataGridView()
        Dim ds As DataTable
        Dim I As Integer
        Dim strarray() As String
        Dim amt As Double
        ' Rows are removed before SetupGridView clears and re-adds the columns.
        DataGridView1.Rows.Clear()

        Call SetupGridView()

        ' The left joins keep lines whose account or project is missing from the lookup tables,
        ' with a null description.
        mQuery = "Select b.tranno,b.acctcode,c.acctdesc,b.refno,b.refdate,b.remarks,"
        mQuery &= "b.drcrtype,b.drcrsign,b.amount,b.dramount,b.cramount, "
        mQuery &= "b.cctrcode,b.pctrcode,b.projcode,e.projdesc "
        mQuery &= "From (((gltran b "
        mQuery &= "left join glaccts c on c.brancode=b.brancode and c.acctcode=b.acctcode) "
        mQuery &= "left join glmast a on a.brancode=b.brancode and a.vochtype=b.vochtype and a.vochno=b.vochno) "
        mQuery &= "left join glprojects e on e.brancode=b.brancode and e.projcode=b.projcode) "
        mQuery &= "where (b.iscancel is null or b.iscancel<=0) "
        ' Val turns the branch text into a number, so 12abc becomes 12 and non-numeric text
        ' becomes 0. The type and number are quoted through SqlText.
        mQuery &= "and b.brancode=" & Val(brancode.Text) & " and b.vochtype='" & SqlText(vochtype.Text) & "' and b.vochno='" & SqlText(vochno.Text) & "' "
        ' This leaves out lines posted to the voucher's corrcode account. Because comparing with a
        ' null corrcode is never true in SQL, it also drops lines whose glmast row is missing.
        mQuery &= "and b.acctcode<>a.corrcode "
        mQuery &= "order by b.tranno "
        ds = getdata(dsnCompType, dsnCompStr, mQuery)
        ' mtranno is a display counter reset on each fill, so the # column reads 1, 2, 3 even when
        ' stored tranno values have gaps.
        mtranno = 0
        For I = 0 To ds.Rows.Count - 1
            ' Lines with a null account are skipped and do not advance mtranno, which keeps the
            ' numbering without gaps.
            If Not IsDBNull(ds.Rows(I).Item("acctcode")) Then
                amt = 0.0
                If IsDBNull(ds.Rows(I).Item("amount")) Then
                Else
                    amt = Val(ds.Rows(I).Item("amount"))
                End If
                ' For RV, CR and BR vouchers debit lines are shown negative. For every other type,
                ' non-debit lines are negative. For example, 100 with drcrtype D is -100 on a BR
                ' voucher but stays 100 on any other type, where a C line would show -100.
                If vochtype.Text = "RV" Or vochtype.Text = "CR" Or vochtype.Text = "BR" Then
                    If ds.Rows(I).Item("drcrtype") = "D" Then
                        amt = amt * -1
                    End If
                Else
                    If ds.Rows(I).Item("drcrtype") = "D" Then
                    Else
                        amt = amt * -1
                    End If
                End If
                mtranno = mtranno + 1
                ' Values go in column order: number, code, empty button text, description, refno,
                ' narration, empty button text, formatted amount, project code, empty button text,
                ' project description. Nulls become a single space, and the amount is text such as
                ' -1,234.50.
                strarray = New String() _
                {mtranno, IIf(IsDBNull(ds.Rows(I).Item("acctcode")), " ", ds.Rows(I).Item("acctcode")), "", _
                IIf(IsDBNull(ds.Rows(I).Item("acctdesc")), " ", ds.Rows(I).Item("acctdesc")), IIf(IsDBNull(ds.Rows(I).Item("refno")), " ", ds.Rows(I).Item("refno")), _
                IIf(IsDBNull(ds.Rows(I).Item("remarks")), " ", ds.Rows(I).Item("remarks")), "", _
                Format(amt, "#,##0.00"), IIf(IsDBNull(ds.Rows(I).Item("projcode")), " ", ds.Rows(I).Item("projcode")), "", IIf(IsDBNull(ds.Rows(I).Item("projdesc")), " ", ds.Rows(I).Item("projdesc"))}
                DataGridView1.Rows.Add(strarray)
            End If
        Next

        ' After the rows are added, the amount column's type, right alignment and N2 format with
        ' ci are set again.
        Dim col = Me.DataGridView1.Columns("amount")
        col.ValueType = GetType(System.Double)
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        col.DefaultCellStyle.FormatProvider = ci
        col.DefaultCellStyle.Format = "N2"

    End Sub

    ''' <summary>
    ''' Handles clicks on the lookup button columns by reading the current cell's column name, not
    ''' e.ColumnIndex. Results are reported through mErrMessage, a selected cell and a beep rather
    ''' than by raising an error.
    ''' </summary>
    Private Sub DataGridView1_CellClick( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DataGridViewCellEventArgs _
    ) Handles DataGridView1.CellClick
        ' Outside add or edit mode (AddMode below 1), clicks do nothing.
        If AddMode < 1 Then
            Exit Sub
        End If
        With DataGridView1
            If .Rows.Count < 1 Then
                Exit Sub
            End If
            ' Column names are compared in upper case, so the case used in SetupGridView does not
            ' matter.
            If UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "H_ACCTCODE" Then
                Dim ds As DataTable
                Dim dr As DataGridViewRow
                dr = .CurrentRow()
                ' Whatever the lookup returns is written to the code cell before validation, so
                ' the query below checks the newly chosen code.
                dr.Cells.Item("acctcode").Value = HelpModule.HelpShow("acctcode", Me.Name, "", "acctcode", "")
                mQuery = "Select * from glaccts "
                mQuery &= "where (iscancel is null or iscancel<=0) "
                mQuery &= "and (inactive is null or inactive<=0) "
                mQuery &= "and brancode=" & Val(brancode.Text) & " " & _
                    "and acctcode='" & SqlText(DataGridView1.CurrentRow.Cells.Item("acctcode").Value) & "' "
                ds = getdata(dsnCompType, dsnCompStr, mQuery)
                ' mErrMessage is reset to a single space and replaced only when the code fails a
                ' check.
                mErrMessage = " "
                ' An empty code with no match is accepted quietly, which covers a lookup that was
                ' closed without a choice.
                If ds.Rows.Count <= 0 Then
                    If Len(Trim(DataGridView1.CurrentRow.Cells.Item("acctcode").Value)) > 0 Then
                        mErrMessage = "Invalid Code, please enter a valid one!"
                        .CurrentCell.Selected = True
                        Beep()
                    End If
                Else
                    If IsDBNull(ds.Rows(0).Item("acctcode")) Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells.Item("acctcode").Value)) > 0 Then
                            mErrMessage = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    Else
                        ' The description is filled before the control-account check, so a
                        ' rejected control account still shows its name and keeps its code in the
                        ' cell.
                        DataGridView1.CurrentRow.Cells("acctdesc").Value = IIf(IsDBNull(ds.Rows(0).Item("acctdesc")), "", ds.Rows(0).Item("acctdesc"))
                        ' Accounts whose ctrldetl is 1 or less (0 for null or non-numeric) are
                        ' treated as control accounts and rejected for entry.
                        If Val(ds.Rows(0).Item("ctrldetl")) <= 1 Then
                            mErrMessage = "Entry is not allowed in Control Account!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    End If
                End If
            ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "H_REFDATE" Then
                SelectPickDate = False
                Dim F As New ADPickDate
                F.ShowDialog()
                F.Dispose()
                If SelectPickDate = True Then
                    DataGridView1.CurrentRow.Cells("REFDATE").Value = Format(sPickDate, "yyyyMMdd")
                End If
            ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "H_REMARKS" Then
                ' Copies the row's narration into the remarks text box and shows the ShowRemarks
                ' panel for editing. The grid cell itself is not changed here.
                remarks.Text = DataGridView1.CurrentRow.Cells("remarks").Value
                ShowRemarks.Visible = True
                remarks.Focus()
            ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "H_PROJCODE" Then
                Dim ds As DataTable
                Dim dr As DataGridViewRow
                dr = .CurrentRow()
                ' The project lookup works like the account lookup but passes the code to getdata
                ' as parameter @p0. Appending an empty string turns a Nothing cell value into an
                ' empty string.
                dr.Cells.Item("projcode").Value = HelpModule.HelpShow("projcode", Me.Name, "", "projcode", "")
                mQuery = "Select * from glprojects "
                mQuery &= "where (iscancel is null or iscancel<=0) "
                mQuery &= "and brancode=" & Val(brancode.Text) & " and projcode=@p0 "
                ds = getdata(dsnCompType, dsnCompStr, mQuery, DataGridView1.CurrentRow.Cells.Item("projcode").Value & "")
                mErrMessage = " "
                If ds.Rows.Count <= 0 Then
                    If Len(Trim(DataGridView1.CurrentRow.Cells.Item("projcode").Value)) > 0 Then
                        mErrMessage = "Invalid Code, please enter a valid one!"
                        .CurrentCell.Selected = True
                        Beep()
                    End If
                Else
                    If IsDBNull(ds.Rows(0).Item("projcode")) Then
                        ' Unlike the account check, a null project code in the found row is not
                        ' reported when the clicked row is the grid's last row.
                        If Len(Trim(DataGridView1.CurrentRow.Cells.Item("projcode").Value)) > 0 And Not (e.RowIndex = .Rows.Count - 1) Then
                            mErrMessage = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    Else
                        ' Only the description is filled here; project codes have no
                        ' control-account check.
                        DataGridView1.CurrentRow.Cells("projdesc").Value = IIf(IsDBNull(ds.Rows(0).Item("projdesc")), "", ds.Rows(0).Item("projdesc"))
                    End If
                End If

            ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "H_CCTRCODE" Then
                Dim ds As DataTable
                Dim dr As DataGridViewRow
                dr = .CurrentRow()
                dr.Cells.Item("cctrcode").Value = HelpModule.HelpShow("cctrcode", Me.Name, "", "cctrcode", "")
                mQuery = "Select * from glcostctrs "
                mQuery &= "where (iscancel is null or iscancel<=0) "
                mQuery &= "and brancode=" & Val(brancode.Text) & " " & _
                    "and cctrcode='" & SqlText(DataGridView1.CurrentRow.Cells.Item("cctrcode").Value) & "' "
                ds = getdata(dsnCompType, dsnCompStr, mQuery)
                mErrMessage = " "
                If ds.Rows.Count <= 0 Then
                    If Len(Trim(DataGridView1.CurrentRow.Cells.Item("cctrcode").Value)) > 0 Then
                        mErrMessage = "Invalid Code, please enter a valid one!"
                        .CurrentCell.Selected = True
                        Beep()
                    End If
                Else
                    If IsDBNull(ds.Rows(0).Item("cctrcode")) Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells.Item("cctrcode").Value)) > 0 And Not (e.RowIndex = .Rows.Count - 1) Then
                            mErrMessage = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    End If
                End If
            ElseIf UCase(.Columns(.CurrentCell.ColumnIndex).Name) = "H_PCTRCODE" Then
                Dim ds As DataTable
                Dim dr As DataGridViewRow
                dr = .CurrentRow()
                dr.Cells.Item("pctrcode").Value = HelpModule.HelpShow("pctrcode", Me.Name, "", "pctrcode", "")
                mQuery = "Select * from glprofctrs "
                mQuery &= "where (iscancel is null or iscancel<=0) "
                mQuery &= "and brancode=" & Val(brancode.Text) & " " & _
                    "and pctrcode='" & SqlText(DataGridView1.CurrentRow.Cells.Item("pctrcode").Value) & "' "
                ds = getdata(dsnCompType, dsnCompStr, mQuery)
                mErrMessage = " "
                If ds.Rows.Count <= 0 Then
                    If Len(Trim(DataGridView1.CurrentRow.Cells.Item("pctrcode").Value)) > 0 Then
                        mErrMessage = "Invalid Code, please enter a valid one!"
                        .CurrentCell.Selected = True
                        Beep()
                    End If
                Else
                    If IsDBNull(ds.Rows(0).Item("pctrcode")) Then
                        If Len(Trim(DataGridView1.CurrentRow.Cells.Item("pctrcode").Value)) > 0 And Not (e.RowIndex = .Rows.Count - 1) Then
                            mErrMessage = "Invalid Code, please enter a valid one!"
                            .CurrentCell.Selected = True
                            Beep()
                        End If
                    End If
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Handling this event stops the grid's default error dialog when a cell value cannot be
    ''' converted or formatted, for example text in the Double-typed amount or tranno columns.
    ''' Setting Cancel abandons the failing operation.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        e.Cancel = True
    End Sub

End Class
