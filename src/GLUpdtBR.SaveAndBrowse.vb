Option Explicit On
Partial Public Class GLUpdtBR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the voucher in stages: header checks, numbering if new, header insert if absent,
    ''' header update, a rebuild of the gltran lines inside a transaction, removal of gltranlink
    ''' rows, then a form reload. Each stage runs only while mErrMessage is empty. A failure shows
    ''' the query with its message and leaves the sub.
    ''' </summary>
    Private Sub cmdsav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSav.Click
        ' RefrTotal is called before any check, so it runs even when validation then stops the
        ' save.
        Call RefrTotal()
        Dim multamt As Double

        ' Each check runs only while misErrors is still zero, so a click shows at most one
        ' warning.
        misErrors = 0
        If misErrors <= 0 And IsDBNull(vochdate.Value) = True Then
            MsgBox("Date not properly entered!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If

        If misErrors <= 0 And Len(Trim(corrcode.Text)) <= 0 Then
            MsgBox("Enter proper corresponding Code, save will not process further", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If

        If misErrors <= 0 And Me.DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Child Transactions exist, save will not process further", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If

        If misErrors > 0 Then Exit Sub

        txtMessage.Text = ""
        misErrors = 0
        mErrMessage = ""
        Dim IVno As String = ""
        ' Val reads "**NEW**" as 0, and any number of zero or less gets a fresh one from
        ' ChckGLVno. ChckGLVno is given the branch, the type and the voucher date as two-digit
        ' year and month.
        If Val(vochno.Text) <= 0 Or vochno.Text = "**NEW**" Then
            IVno = ChckGLVno(brancode.Text, vochtype.Text, Format(vochdate.Value, "yyMM"))
            vochno.Text = Trim(IVno)
        End If

        ' A header is identified by branch, type and number. The branch goes in as a number
        ' through Val, while type and number are quoted text.
        mQuery = "brancode=" & Val(brancode.Text) & " and  " & _
                   "vochtype='" & Trim(vochtype.Text) & "' "
        mQuery = mQuery & "and vochno='" & Trim(vochno.Text) & "' "
        ' The header is inserted only when no row matches that key. An existing voucher goes
        ' straight to the update. Entry user and time are written only here, and the cancel fields
        ' start at 0 and empty strings.
        If check_tranexist(dsnCompType, dsnCompStr, "glmast", mQuery) = False Then
            mQuery = "Insert Into glmast(brancode,vochtype,vochno," & _
                      "iscancel,cancuser,cancdate,entruser,entrdate) "
            mQuery = mQuery & "Values(" & Val(brancode.Text) & ",'" & vochtype.Text & "'," & _
                     "'" & Trim(vochno.Text) & "',"
            mQuery = mQuery & "0,'','','" & sUserId & "','" & _
                               Format(Now, "yyyyMMdd HH:mm") & "'"
            mQuery = mQuery & ")"
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) <= 0 Then
                CurRec = 1
            Else
                MsgBox(mQuery & " - " & mErrMessage)
                Exit Sub
            End If
        End If

        ' The update runs for new and existing headers alike. It overwrites date, corresponding
        ' code, cheque fields and update user and time. It also resets iscancel, cancuser and
        ' cancdate, so saving a cancelled voucher makes it active again.
        If Len(Trim(mErrMessage)) <= 0 Then
            mQuery = "Update glmast Set "

            mQuery = mQuery & "vochdate='" & Format(vochdate.Value, sDtQuery) & "',"
            mQuery = mQuery & "corrcode=@p0,"
            mQuery = mQuery & "cheqno=@p1,"
            mQuery = mQuery & "cheqdate='" & Format(cheqdate.Value, sDtQuery) & "',"
            mQuery = mQuery & "cheqdrwn=@p2,"
            mQuery = mQuery & "iscancel=0,cancuser='',cancdate=null,"
            mQuery = mQuery & "updtuser=@p3,"
            mQuery = mQuery & "updtdate='" & Format(Now, "yyyyMMdd HH:mm") & "' "

            mQuery = mQuery & "where brancode=" & Val(brancode.Text) & " and  " & _
                   "vochtype=@p4 and vochno=@p5 "

            ' The arguments bind in order to @p0 through @p5, so their order must follow the
            ' placeholders in the query text.
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, corrcode.Text, cheqno.Text, cheqdrwn.Text, sUserId, vochtype.Text, vochno.Text)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mQuery & " - " & mErrMessage)
                Exit Sub
            End If

        End If

        Dim myaddqry As String = ""
        Dim mynarration As String = ""
        Dim myamtcr As Double = 0
        Dim myamtdr As Double = 0
        ' myargs collects the values for the whole insert batch. bind appends a value and returns
        ' its placeholder, so the first call gives "@p0" and the next "@p1". Numbering carries on
        ' across all rows and the balancing line, matching the single call that runs the batch.
        Dim myargs As New List(Of Object)
        Dim bind = Function(value As Object) As String
                       myargs.Add(value)
                       Return "@p" & (myargs.Count - 1)
                   End Function
        If Len(Trim(mErrMessage)) <= 0 Then
            mtranno = 0
            For nRow As Integer = 0 To DataGridView1.Rows.Count - 1
                ' A row is skipped when its code or amount is DBNull, its code is blank, or Val
                ' reads its amount as zero.
                If IsDBNull(DataGridView1.Rows(nRow).Cells("acctcode").Value) Then Continue For
                If IsDBNull(DataGridView1.Rows(nRow).Cells("amount").Value) Then Continue For
                If Not Len(Trim(DataGridView1.Rows(nRow).Cells("acctcode").Value)) = 0 And Val(DataGridView1.Rows(nRow).Cells("amount").Value) <> 0 Then
                    mtranno += 1

                    multamt = 0
                    If IsDBNull(DataGridView1.Rows(nRow).Cells("amount").Value) = False Then
                        ' Commas are removed before Val, so "1,250.50" reads as 1250.5.
                        multamt = Val(Replace(DataGridView1.Rows(nRow).Cells("amount").Value, ",", ""))
                    End If
                    ' For RV, CR and BR the entered sign is flipped, so 500 becomes -500 and is
                    ' stored as a credit. For every other type the sign is kept, so 500 stays a
                    ' debit.
                    If vochtype.Text = "RV" Or vochtype.Text = "CR" Or vochtype.Text = "BR" Then
                        If multamt >= 0 Then
                            multamt = multamt * (-1)
                        Else
                            multamt = Math.Abs(multamt)
                        End If
                    Else
                        If multamt >= 0 Then
                            multamt = Math.Abs(multamt)
                        Else
                            multamt = Math.Abs(multamt) * (-1)
                        End If
                    End If

                    myaddqry = myaddqry & "Insert Into gltran(brancode,vochtype,vochno,tranno," & _
                              "vochdate,acctcode,refno,remarks,amount,drcrtype,drcrsign," & _
                              "dramount,cramount,acctcorr," & _
                              "iscancel) "
                    myaddqry = myaddqry & "Values(" & Val(brancode.Text) & ",'" & vochtype.Text & "','" & vochno.Text & "'," & mtranno & ","
                    myaddqry = myaddqry & "'" & Format(vochdate.Value, sDtQuery) & "',"

                    myaddqry = myaddqry & bind(DataGridView1.Rows(nRow).Cells("acctcode").Value) & ","
                    myaddqry = myaddqry & bind(Trim(Replace(DataGridView1.Rows(nRow).Cells("refno").Value, "'", ""))) & ","
                    myaddqry = myaddqry & bind(Trim(Replace(DataGridView1.Rows(nRow).Cells("remarks").Value, "'", ""))) & ","

                    ' amount always holds the absolute value, while the other columns carry the
                    ' direction. For example, -500 gives amount 500, 'C', -1, dramount 0 and
                    ' cramount 500.
                    myaddqry = myaddqry & "" & Math.Abs(multamt) & ","
                    If multamt >= 0 Then
                        myaddqry = myaddqry & "'D',1,"
                        myaddqry = myaddqry & "" & multamt & ",0,"
                    Else
                        myaddqry = myaddqry & "'C',-1,"
                        myaddqry = myaddqry & "0," & Math.Abs(multamt) & ","
                    End If
                    ' Each detail line's acctcorr is the header's corresponding code.
                    myaddqry = myaddqry & bind(corrcode.Text) & ","

                    myaddqry = myaddqry & "0);"

                    ' The running debit and credit totals feed the balancing line below.
                    If multamt >= 0 Then
                        myamtdr = myamtdr + multamt
                    Else
                        myamtcr = myamtcr + Math.Abs(multamt)
                    End If

                    ' Remarks are added only when they differ from the whole narration so far. For
                    ' example, "Rent", "Rent", "Fuel" gives "Rent Fuel", but a later "Rent" still
                    ' differs from "Rent Fuel" and is added again.
                    If Trim(mynarration) <> Trim(Replace(DataGridView1.Rows(nRow).Cells("remarks").Value, "'", "")) Then
                        mynarration = Trim(mynarration & " " & Trim(Replace(DataGridView1.Rows(nRow).Cells("remarks").Value, "'", "")))
                    End If


                End If
            Next

            ' The narration is cut to its first 200 characters before it is bound as remarks.
            If Len(mynarration) > 200 Then
                mynarration = Mid(mynarration, 1, 200)
            End If

            ' When debits and credits differ, one extra line with tranno 0 posts the difference to
            ' the corresponding code on the opposite side. Its reference is the voucher number and
            ' its remarks are the narration. For example, lines of 300 and 200 debit give a 500
            ' credit line. When the totals are equal, no line is added.
            If Not myamtdr = myamtcr Then
                mtranno = 0
                myaddqry = myaddqry & "Insert Into gltran(brancode,vochtype,vochno,tranno," & _
                               "vochdate,acctcode,refno,remarks,amount,drcrtype,drcrsign," & _
                               "dramount,cramount,acctcorr," & _
                               "iscancel) "
                myaddqry = myaddqry & "Values(" & Val(brancode.Text) & ",'" & vochtype.Text & "','" & vochno.Text & "'," & mtranno & ","
                myaddqry = myaddqry & "'" & Format(vochdate.Value, sDtQuery) & "',"
                myaddqry = myaddqry & bind(corrcode.Text) & ","
                myaddqry = myaddqry & "'" & vochno.Text & "',"
                myaddqry = myaddqry & bind(Trim(Replace(mynarration, "'", ""))) & ","
                myaddqry = myaddqry & "" & Math.Abs(myamtdr - myamtcr) & ","
                If myamtdr >= myamtcr Then
                    myaddqry = myaddqry & "'C',-1,"
                    myaddqry = myaddqry & "0," & Math.Abs(myamtdr - myamtcr) & ","
                Else
                    myaddqry = myaddqry & "'D',1,"
                    myaddqry = myaddqry & "" & Math.Abs(myamtdr - myamtcr) & ",0,"
                End If

                ' The balancing line is written with an empty acctcorr.
                myaddqry = myaddqry & "'',"

                myaddqry = myaddqry & "0);"
            End If

        End If

        ' The rewrite happens only when at least one line was built. Old lines are marked
        ' iscancel=1 first and the new ones are inserted with 0. Only the marked rows are then
        ' deleted. Doing the delete first, or inserting before marking, would change which rows
        ' are left.
        If Len(Trim(myaddqry)) > 0 Then
            BeginTrans(dsnCompType, dsnCompStr)
            mQuery = "update gltran set iscancel=1 "
            mQuery = mQuery & "Where brancode=" & Val(brancode.Text) & " and  " & _
                  "vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "

            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mQuery & " - " & mErrMessage)
                Exit Sub
            End If

            If Len(Trim(mErrMessage)) <= 0 Then
                ' All the insert statements go in one call with every bound value from myargs.
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, myaddqry, myargs.ToArray)
                If Len(Trim(mErrMessage)) > 0 Then
                    MsgBox(myaddqry & " - " & mErrMessage)
                    Exit Sub
                End If
            End If

            If Len(Trim(mErrMessage)) <= 0 Then
                mQuery = "Delete From gltran Where iscancel=1 "
                mQuery = mQuery & "and brancode=" & Val(brancode.Text) & " and  " & _
                      "vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "

                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) > 0 Then
                    MsgBox(mQuery & " - " & mErrMessage)
                    Exit Sub
                End If
            End If
            CommitTrans()
        End If

        If Len(Trim(mErrMessage)) <= 0 Then

            ' gltranlink rows for this voucher are marked and then deleted after CommitTrans. This
            ' happens even when no gltran lines were built.
            mQuery = "update gltranlink set iscancel=1 "
            mQuery = mQuery & "Where brancode=" & Val(brancode.Text) & " and  " & _
                "vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mQuery & " - " & mErrMessage)
                Exit Sub
            Else
                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "Delete From gltranlink Where iscancel=1 "
                    mQuery = mQuery & "and brancode=" & Val(brancode.Text) & " and  " & _
                        "vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                    If Len(Trim(mErrMessage)) > 0 Then
                        MsgBox(mQuery & " - " & mErrMessage)
                        Exit Sub
                    End If
                End If
            End If

        End If


        ' After a successful save, the form records the corresponding code in mCorrCode and the
        ' date in mCurrDate. It then sets AddMode to 0 and CurRec to 1 before refreshing and
        ' activating the form.
        If Len(Trim(mErrMessage)) > 0 Then
            misErrors = misErrors + 1
            txtMessage.Text = mErrMessage
            MsgBox("Saving Failed ...... " & Trim(mErrMessage))
        Else
            Call Find_Now()
            mCorrCode = Trim(corrcode.Text)
            mCurrDate = vochdate.Value
            AddMode = 0
            CurRec = 1
            Call RefrForm()
            Call ActiForm()
        End If

    End Sub

    ''' <summary>
    ''' Leaves add mode and reloads through InitReco with CurRec set to 0.
    ''' </summary>
    Private Sub cmdrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRev.Click
        CurRec = 0
        AddMode = 0
        Call InitReco()
    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.TabControl1.SelectedTab = TabPage1

        Dim sFindStr As String = ""
        ' HelpShow offers numbers for the current voucher type. An empty choice leaves the form
        ' unchanged.
        sFindStr = HelpShow("vochno", Me.Name, vochtype.Text, "vochno", "")
        If Not Len(Trim(sFindStr)) = 0 Then
            vochno.Text = sFindStr
            AddMode = 0
            Call InitReco()
        End If

    End Sub

    Private Sub cmdPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        Me.TabControl1.SelectedTab = TabPage1

        Dim dt As DataTable, mVochNo As String = ""
        ' An aggregate with no match still returns one row holding DBNull. That maps to an empty
        ' string and leaves the form as it is, so the first voucher stays in place.
        mQuery = "select max(vochno) as vochno From glmast Where brancode=" & Val(brancode.Text) & " and  " & _
                 "vochtype=@p0 and vochno<@p1 "
        dt = getdata(dsnCompType, dsnCompStr, mQuery, vochtype.Text, vochno.Text)
        If dt.Rows.Count <= 0 Then
            Exit Sub
        Else
            mVochNo = IIf(IsDBNull(dt.Rows(0)("vochno")), "", dt.Rows(0)("vochno"))
        End If

        If Len(Trim(mVochNo)) = 0 Then
            Exit Sub
        Else
            vochno.Text = mVochNo
            AddMode = 0
            Call InitReco()
        End If

    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Me.TabControl1.SelectedTab = TabPage1

        Dim dt As DataTable, mVochNo As String = ""
        ' Mirrors the previous button with min and ">", so the last voucher of this branch and
        ' type stays in place.
        mQuery = "select min(vochno) as vochno From glmast Where brancode=" & Val(brancode.Text) & " and  " & _
                 "vochtype=@p0 and vochno>@p1 "
        dt = getdata(dsnCompType, dsnCompStr, mQuery, vochtype.Text, vochno.Text)
        If dt.Rows.Count <= 0 Then
            Exit Sub
        Else
            mVochNo = IIf(IsDBNull(dt.Rows(0)("vochno")), "", dt.Rows(0)("vochno"))
        End If

        If Len(Trim(mVochNo)) = 0 Then
            Exit Sub
        Else
            vochno.Text = mVochNo
            AddMode = 0
            Call InitReco()
        End If

    End Sub

    Private Sub h_corrcode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles h_corrcode.Click
        ' The lookup is offered only in add mode, when AddMode is 1 or more.
        If AddMode < 1 Then Exit Sub
        corrcode.Text = HelpShow("bankcode", Me.Name, corrcode.Text, "acctcode", "")
        corrcode.Focus()

    End Sub

    Private Sub corrcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles corrcode.KeyDown
        If AddMode < 1 Then Exit Sub

        If e.KeyCode = Keys.F2 Then
            corrcode.Text = HelpShow("bankcode", Me.Name, corrcode.Text, "acctcode", "")
            corrcode.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Leaving the code in add mode looks it up in glaccts for this branch and fills the
    ''' description. A ctrldetl that Val reads as 1 or less marks a control account and is refused.
    ''' Refusals and unknown codes return focus and skip the balance. A blank code still reaches
    ''' GetGLBalance.
    ''' </summary>
    Private Sub corrcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles corrcode.LostFocus
        If AddMode < 1 Then Exit Sub

        corrdesc.Text = ""
        If Not Len(Trim(corrcode.Text)) = 0 Then
            Dim dt As DataTable

            mQuery = "Select * from glaccts where brancode=" & Val(brancode.Text) & " and acctcode=@p0 "
            dt = getdata(dsnCompType, dsnCompStr, mQuery, corrcode.Text)
            If dt.Rows.Count >= 1 Then
                corrdesc.Text = IIf(IsDBNull(dt.Rows(0).Item("acctdesc")), "", dt.Rows(0).Item("acctdesc"))
                If Val(dt.Rows(0).Item("ctrldetl")) <= 1 Then
                    MsgBox("It is a Control Account, cannot enter direct entry in this Account!")
                    corrcode.Focus()
                    Exit Sub
                End If
            Else
                MsgBox("Invalid Code, Please re-enter correct one!")
                corrcode.Focus()
                Exit Sub
            End If
        End If
        closbal.Text = GetGLBalance(corrcode.Text)
    End Sub

    Private Sub BAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BAdd.Click
        On Error Resume Next
        With Me.DataGridView1
            ' The new row's first cell is the row count plus one, so with 3 rows it shows 4.
            ' Errors from Rows.Add are ignored.
            .Rows.Add(New Object() {DataGridView1.Rows.Count + 1})
        End With
        On Error GoTo 0
        Me.DataGridView1.Focus()
    End Sub

    Private Sub BDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDel.Click
        On Error Resume Next
        ' The uncommitted new row is never removed. If there is no current row, the error is
        ' passed over. Remaining serial numbers are not renumbered, and RefrTotal then recomputes
        ' the total.
        If Me.DataGridView1.CurrentRow.IsNewRow = False Then
            Me.DataGridView1.Rows.Remove(Me.DataGridView1.CurrentRow)
        End If
        On Error GoTo 0
        Call RefrTotal()

    End Sub

End Class
