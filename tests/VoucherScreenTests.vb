Imports System.Reflection
Imports MODGLUPDTBR

''' <summary>One short test for each job of the voucher screen, then the rules they rest on.</summary>
<TestFixture>
Public Class VoucherScreenTests
    Inherits ScreenTestBase

    Private ReadOnly Dec1 As New Date(2026, 12, 1)

    ''' <summary>
    ''' Builds two BR vouchers, one PV and one BR in branch 2, so the checks below can show that the
    ''' opening screen picks only the newest voucher of its own type and branch.
    ''' </summary>
    <Test> Public Sub Start_ShowsTitleLabelsNewestVoucherAndList()
        Dim first = SaveNew(Open("BR"), Dec1, "4001", "100")
        Dim newest = SaveNew(Open("BR"), Dec1, "4001", "70", "4002", "30")
        SaveNew(Open("PV"), Dec1, "4001", "5")
        SaveNew(Open("BR", branch:="2"), Dec1, "4001", "9")

        Dim f = Open("BR")
        Dim dll = IO.Path.Combine(sComponentPath, "MODGLUPDTBR.dll")
        ' The caption joins the company, the user id in brackets and the file version read from
        ' the DLL in the component path, so any change to that format breaks this check.
        Assert.AreEqual("Voucher @ " & Company & " (TESTER) Ver. " & FileVersionInfo.GetVersionInfo(dll).FileVersion, f.Text)
        ' The corresponding-account label and the total label follow the voucher type: BR shows
        ' Debit and Received, and PV (checked at the end) shows Credit and Paid.
        Assert.AreEqual("Debit Account", f.txtcorrcode.Text)
        Assert.AreEqual("Total Amount Received : ", f.txttotamount.Text)
        Assert.AreEqual(newest, f.vochno.Text)
        ' The line grid lists only the typed lines (4001, 4002), not the corresponding account
        ' 1001, and the total is their sum: 70 + 30 = 100.00.
        Assert.AreEqual({"4001", "4002"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("acctcode").Value).ToArray)
        Assert.AreEqual("100.00", f.TotAmount.Text)
        Dim listed = f.FindGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("VochNo").Value)).Distinct.ToArray
        ' The find list holds one row per stored line, so it is made distinct first; the expected
        ' order puts the newest voucher first, and the PV and branch-2 vouchers must not appear.
        Assert.AreEqual({newest, first}, listed)

        Dim pv = Open("PV")
        Assert.AreEqual("Credit Account", pv.txtcorrcode.Text)
        Assert.AreEqual("Total Amount Paid : ", pv.txttotamount.Text)
    End Sub

    <Test> Public Sub NewAndSave_WritesNumberedVoucherWithBalancingDebit()
        Dim f = Open("BR")
        Dim no = SaveNew(f, Dec1, "4001", "100", "4002", "50.5")
        ' The number is the two-digit year and month of the voucher date followed by a four-digit
        ' count: 1 Dec 2026 gives 2612 plus 0001.
        Assert.AreEqual("26120001", no)
        Dim head = Query("select corrcode,vochdate,entruser,iscancel from glmast where vochtype='BR' and vochno='26120001'").Rows(0)
        ' The corresponding code comes out as 1001 although this test never types it, and a new
        ' voucher starts uncancelled (iscancel 0).
        Assert.AreEqual({"1001", "2026-12-01", "TESTER", "0"}, {head(0), Format(head(1), "yyyy-MM-dd"), head(2), head(3).ToString})
        ' On a receipt each typed line is credited and the corresponding account is debited with
        ' their sum: 100 + 50.5 = 150.50.
        Assert.AreEqual({"1001 D 150.50", "4001 C 100.00", "4002 C 50.50"}, Lines("BR", no))
        Assert.AreEqual("150.50", f.TotAmount.Text)
        ' Save is switched off once the voucher is stored, which leaves add mode.
        Assert.IsFalse(f.cmdSav.Enabled)
    End Sub

    <Test> Public Sub Save_WithoutCorrespondingAccount_WarnsAndWritesNothing()
        Dim f = Open("BR")
        f.cmdNew.PerformClick()
        ' The corresponding code is cleared on purpose, because it is otherwise filled in.
        f.corrcode.Text = ""
        AddLine(f, "4001", "x", "10")
        Dim said = Answer(Sub() f.cmdSav.PerformClick(), "OK")
        StringAssert.StartsWith("Enter proper corresponding Code", said(0))
        ' Both tables must stay empty, so the check runs before anything is written.
        Assert.AreEqual(0, Query("select * from glmast").Rows.Count)
        Assert.AreEqual(0, Query("select * from gltran").Rows.Count)
        ' Save stays enabled, so the user can fix the code and try again.
        Assert.IsTrue(f.cmdSav.Enabled)
    End Sub

    <Test> Public Sub EditAndSave_ReplacesLinesAndSetsUpdateUser()
        Dim f = Open("BR")
        Dim no = SaveNew(f, Dec1, "4001", "100")
        ' Changing the global user id shows that the update user is taken from it at save time.
        sUserId = "EDITOR"
        f.cmdEdt.PerformClick()
        TypeCell(f, 0, "amount", "80")
        ' A quote inside the account code, the cheque number and the drawer name checks that these
        ' values survive being saved.
        AddLine(f, "4'9", "quoted", "20")
        f.cheqno.Text = "CH'1"
        f.cheqdrwn.Text = "O'Neil"
        Answer(Sub() f.cmdSav.PerformClick())
        Assert.AreEqual(no, f.vochno.Text)
        Assert.AreEqual({"1001 D 100.00", "4001 C 80.00", "4'9 C 20.00"}, Lines("BR", no))
        Assert.AreEqual({"EDITOR", "CH'1", "O'Neil"}, Query("select updtuser,cheqno,cheqdrwn from glmast").Rows(0).ItemArray)
        Assert.AreEqual("EDITOR", f.updtuser.Text)

        f.cmdEdt.PerformClick()
        ' A 16-character code does not fit the column, so the database rejects the save with a
        ' 'Data too long' message.
        AddLine(f, "4001000000000000", "code too long", "5")
        StringAssert.Contains("Data too long", Answer(Sub() f.cmdSav.PerformClick(), "OK")(0))
        ' After the failed save the stored lines are exactly as before and no line is left marked
        ' cancelled, so the replacement of lines must fail as a whole.
        Assert.AreEqual({"1001 D 100.00", "4001 C 80.00", "4'9 C 20.00"}, Lines("BR", no))
        Assert.AreEqual(0, Query("select * from gltran where iscancel<>0").Rows.Count)
        ' Undo leaves edit mode so that the form is not left with changes waiting to be saved.
        f.cmdRev.PerformClick()
    End Sub

    <Test> Public Sub Undo_LeavesEditOrAddModeAndShowsStoredVoucher()
        Dim f = Open("BR")
        Dim no = SaveNew(f, Dec1, "4001", "100")
        f.cmdEdt.PerformClick()
        TypeCell(f, 0, "amount", "5")
        ' Undo drops the typed amount of 5 and reloads the stored total of 100.00 with the grid
        ' read-only.
        f.cmdRev.PerformClick()
        Assert.AreEqual(no, f.vochno.Text)
        Assert.AreEqual("100.00", f.TotAmount.Text)
        Assert.IsFalse(f.cmdSav.Enabled)
        Assert.IsTrue(f.cmdEdt.Enabled)
        Assert.IsTrue(f.DataGridView1.ReadOnly)

        f.cmdNew.PerformClick()
        ' Undo from add mode writes nothing, and the stored voucher keeps its two lines.
        f.cmdRev.PerformClick()
        Assert.IsFalse(f.cmdSav.Enabled)
        Assert.IsTrue(f.cmdNew.Enabled)
        Assert.AreEqual({"1001 D 100.00", "4001 C 100.00"}, Lines("BR", no))
    End Sub

    <Test> Public Sub Delete_AfterYesCancelsEverywhere_AfterNoChangesNothing()
        Dim f = Open("BR")
        Dim no = SaveNew(f, Dec1, "4001", "100")
        ' A link row pointing to the voucher lets the test check that cancelling also marks linked
        ' rows.
        Query("insert into gltranlink values (1,'BR',@p0,0)", no)
        Dim said = Answer(Sub() f.cmdDel.PerformClick(), "No")
        Assert.AreEqual("Are You Sure, Delete this document ?", said(0))
        Assert.AreEqual("0", Query("select iscancel from glmast").Rows(0)(0).ToString)

        ' Hiding the link table makes the cancel fail partway; the Finally block puts the table
        ' back even if the assertions fail, so the later steps can run.
        Query("rename table gltranlink to gltranlink_off")
        Try
            said = Answer(Sub() f.cmdDel.PerformClick(), "Yes", "OK")
        Finally
            Query("rename table gltranlink_off to gltranlink")
        End Try
        StringAssert.StartsWith("Cancellation Failed", said(1))
        ' After the failed cancel neither the header nor any line is marked cancelled, so all the
        ' cancel steps succeed or fail together.
        Assert.AreEqual(0, Query("select vochno from glmast where iscancel<>0 union all select vochno from gltran where iscancel<>0").Rows.Count)

        said = Answer(Sub() f.cmdDel.PerformClick(), "Yes", "OK")
        Assert.AreEqual("Document Cancelled Seccessfully!", said(1))
        Assert.AreEqual("1 TESTER", Query("select concat(iscancel,' ',cancuser) from glmast").Rows(0)(0))
        ' The cancel date is stored as text in yyyyMMdd HHmm form and must fall within two minutes
        ' of now.
        Dim cancelled = Date.ParseExact(CStr(Query("select cancdate from glmast").Rows(0)(0)), "yyyyMMdd HHmm", Nothing)
        Assert.LessOrEqual(Math.Abs((Now - cancelled).TotalMinutes), 2)
        Assert.AreEqual(0, Query("select * from gltran where iscancel<>1").Rows.Count)
        Assert.AreEqual({"1"}, Query("select iscancel from gltranlink").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray)

        ' Reopening the screen shows the cancelled voucher with its mark visible, and Edit and
        ' Delete are off.
        Dim again = Open("BR")
        Assert.AreEqual(no, again.vochno.Text)
        Assert.IsTrue(again.isCancel.Visible)
        Assert.IsFalse(again.cmdEdt.Enabled)
        Assert.IsFalse(again.cmdDel.Enabled)
    End Sub

    <Test> Public Sub Copy_SavesViewedLinesUnderNextNumber()
        Dim f = Open("BR")
        SaveNew(f, Dec1, "4001", "100", "4002", "20")
        ' Copy keeps the viewed lines but shows **NEW** as the number; the date is set to 1 Dec so
        ' the next count in that month, 0002, is given.
        f.cmdCopy.PerformClick()
        Assert.AreEqual("**NEW**", f.vochno.Text)
        f.vochdate.Value = Dec1
        f.cmdSav.PerformClick()
        Assert.AreEqual("26120002", f.vochno.Text)
        Assert.AreEqual({"1001 D 120.00", "4001 C 100.00", "4002 C 20.00"}, Lines("BR", "26120002"))
    End Sub

    <Test> Public Sub PreviousAndNext_MoveBetweenStoredNumbers()
        Dim f = Open("BR")
        For i = 1 To 3
            SaveNew(f, Dec1, "4001", CStr(i))
        Next
        ' Previous from the newest voucher (0003) goes to 0002, whose only line is 2.00.
        f.cmdPrev.PerformClick()
        Assert.AreEqual("26120002", f.vochno.Text)
        Assert.AreEqual("2.00", f.TotAmount.Text)
        ' Two more presses stop at 0001 and do not wrap, and three Next presses likewise stop at
        ' 0003.
        f.cmdPrev.PerformClick()
        f.cmdPrev.PerformClick()
        Assert.AreEqual("26120001", f.vochno.Text)
        f.cmdNext.PerformClick()
        f.cmdNext.PerformClick()
        f.cmdNext.PerformClick()
        Assert.AreEqual("26120003", f.vochno.Text)
        ' A link value ending in a quote mark still opens the screen, and Next from it lands on
        ' 26120003.
        Dim linked = Open("BR", linkdoc:="26120002'")
        linked.cmdNext.PerformClick()
        Assert.AreEqual("26120003", linked.vochno.Text)
    End Sub

    <Test> Public Sub Print_OpensReportWithVoucherHtml()
        Dim f = Open("BR")
        SaveNew(f, Dec1, "4001", "100", "4002", "25")
        ' The print button hands the report over to ShowHTMLRpt, which is the first call the test
        ' captures.
        Dim said = Answer(Sub() f.cmdPrnt.PerformClick(), "")
        Assert.AreEqual("ShowHTMLRpt", said(0))
        ' The private HTML builder is called by reflection; its output must hold the company, the
        ' title, the type and number, each code with its description or narration, and the total
        ' 100 + 25 = 125.00.
        Dim html = CStr(GetType(GLUpdtBR).GetMethod("ConvertToHtml", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing))
        For Each part In {Company, "Bank Receipt Voucher", "BR - 26120001", "4001", "Sales Income", "4002", "line 2", "125.00"}
            StringAssert.Contains(part, html)
        Next
    End Sub

    <Test> Public Sub ListView_FiltersNarrowRowsAndDoubleClickOpensVoucher()
        Dim f = Open("BR")
        Dim a = SaveNew(f, Dec1, "4001", "100")
        Dim b = SaveNew(f, Dec1, "4002", "50")
        f.TabControl1.SelectedTab = f.TabPage2
        Dim vochnos = Function() f.FindGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("VochNo").Value)).ToArray
        ' Two vouchers with two lines each give four rows.
        Assert.AreEqual(4, vochnos().Length)
        ' The account filter leaves a single row of voucher b, so it narrows single lines, not
        ' whole vouchers.
        f.FindAcct.Text = "Other"
        Assert.AreEqual({b}, vochnos())
        f.FindAcct.Text = ""
        f.findvoch.Text = "0001"
        ' Filtering by the number part 0001 keeps both lines of voucher a.
        Assert.AreEqual({a, a}, vochnos())
        ' Double-clicking a row switches to the first tab and loads that voucher.
        RaiseCell(f.FindGrid, "OnCellDoubleClick", 0, "VochNo")
        Assert.AreSame(f.TabPage1, f.TabControl1.SelectedTab)
        Assert.AreEqual(a, f.vochno.Text)
        Assert.AreEqual("100.00", f.TotAmount.Text)
    End Sub

    <Test> Public Sub CorrespondingAccount_DescriptionBalanceMessagesAndLookup()
        Dim f = Open("BR")
        SaveNew(f, Dec1, "4001", "150")
        f.cmdNew.PerformClick()
        ' Moving focus into corrcode and then out to cheqno runs the screen's leave handling for
        ' the code.
        Dim leave = Sub(code As String)
                        f.corrcode.Text = code
                        f.corrcode.Focus()
                        f.cheqno.Focus()
                    End Sub
        f.corrdesc.Text = ""
        leave("1001")
        Assert.AreEqual("Main Bank Account", f.corrdesc.Text)
        ' The closing balance 150.00 comes from the one receipt stored earlier, which debited 1001
        ' with 150.
        Assert.AreEqual("150.00", f.closbal.Text)
        leave("4'9")
        Assert.AreEqual("Quoted Account", f.corrdesc.Text)

        ' The lookup window is handed to this callback, which double-clicks the row for 4002 to
        ' choose it.
        Dim pick As Action(Of Form) = Sub(w As Form)
                       Dim g = w.Controls.OfType(Of DataGridView).Single
                       Dim row = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("acctcode").Value) = "4002").Index
                       RaiseCell(g, "OnCellDoubleClick", row, "acctdesc")
                   End Sub
        Answer(Sub() f.h_corrcode.PerformClick(), pick)
        Assert.AreEqual("4002", f.corrcode.Text)
        ' Closing the lookup without a choice leaves the code unchanged.
        Answer(Sub() f.h_corrcode.PerformClick(), "")
        Assert.AreEqual("4002", f.corrcode.Text)
        Assert.AreEqual({"Invalid Code, Please re-enter correct one!"}, Answer(Sub() leave("9999"), "OK"))
        ' A control account such as 1000 is refused with its own message, separate from an unknown
        ' code.
        Assert.AreEqual({"It is a Control Account, cannot enter direct entry in this Account!"}, Answer(Sub() leave("1000"), "OK"))
        f.cmdRev.PerformClick()
    End Sub

    <Test> Public Sub GridLines_DescriptionNarrationTotalAndNumericAmount()
        Dim f = Open("BR")
        f.cmdNew.PerformClick()
        AddLine(f, "4001", "first", "100")
        Assert.AreEqual("Sales Income", f.DataGridView1.Rows(0).Cells("acctdesc").Value)
        AddLine(f, "7777", "second", "40")
        ' An unknown code such as 7777 leaves the description empty, yet its amount still counts
        ' toward the total: 100 + 40 = 140.00.
        Assert.IsTrue(String.IsNullOrEmpty(CStr(f.DataGridView1.Rows(1).Cells("acctdesc").Value)))
        Assert.AreEqual("140.00", f.TotAmount.Text)

        ' Clicking the narration button cell opens the remarks panel with that line's text.
        RaiseCell(f.DataGridView1, "OnCellClick", 1, "h_remarks")
        Assert.IsTrue(f.ShowRemarks.Visible)
        Assert.AreEqual("second", f.remarks.Text)
        f.remarks.Text = "  a longer narration "
        f.Button1.PerformClick()
        ' Button1 trims the text before writing it back to the line.
        Assert.AreEqual("a longer narration", f.DataGridView1.Rows(1).Cells("remarks").Value)

        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells("acctcode")
        ' Deleting the current line takes its 40 out of the total.
        f.BDel.PerformClick()
        Assert.AreEqual("100.00", f.TotAmount.Text)

        Dim g = f.DataGridView1
        g.CurrentCell = g.Rows(0).Cells("amount")
        g.BeginEdit(True)
        ' Each key is sent to the cell editor's OnKeyPress; Handled True means the key was
        ' refused.
        Dim press = Function(c As Char)
                        Dim e As New KeyPressEventArgs(c)
                        g.EditingControl.GetType.GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g.EditingControl, {e})
                        Return e.Handled
                    End Function
        ' Only the letter is refused; a digit, the point, the minus sign and backspace are all let
        ' through.
        Assert.AreEqual({True, False, False, False, False}, {press("a"c), press("7"c), press("."c), press("-"c), press(ChrW(8))})
        ' The edit is cancelled so that the grid does not stay in edit mode.
        g.CancelEdit()
    End Sub

    <Test> Public Sub Access_NoRightsLeavesButtonsDisabled()
        SaveNew(Open("BR"), Dec1, "4001", "100")
        ' With access "0000" the five action buttons stay off, while moving between vouchers stays
        ' on.
        Dim f = Open("BR", access:="0000")
        Assert.AreEqual({False, False, False, False, False}, {f.cmdNew.Enabled, f.cmdEdt.Enabled, f.cmdDel.Enabled, f.cmdPrnt.Enabled, f.cmdCopy.Enabled})
        Assert.IsTrue(f.cmdNext.Enabled)
    End Sub

    <Test> Public Sub LinkedDocument_OpensOnThatVoucher()
        Dim f = Open("BR")
        Dim a = SaveNew(f, Dec1, "4001", "100")
        SaveNew(f, Dec1, "4001", "200")
        ' A link value opens that voucher and not the newest one.
        Dim linked = Open("BR", linkdoc:=a)
        Assert.AreEqual(a, linked.vochno.Text)
        Assert.AreEqual("100.00", linked.TotAmount.Text)
    End Sub

    <Test> Public Sub SignRule_PaymentLinesAreDebitsAndBalanceIsCredit()
        Dim no = SaveNew(Open("PV"), Dec1, "4001", "100", "4002", "-30")
        ' A payment mirrors a receipt: typed lines are debited and the balance is credited. A
        ' negative amount moves a line to the other side, so the net 100 - 30 = 70 is credited to
        ' 1001.
        Assert.AreEqual({"1001 C 70.00", "4001 D 100.00", "4002 C 30.00"}, Lines("PV", no))
        no = SaveNew(Open("BR"), Dec1, "4001", "100", "4002", "-30")
        Assert.AreEqual({"1001 D 70.00", "4001 C 100.00", "4002 D 30.00"}, Lines("BR", no))
    End Sub

    <Test> Public Sub Balancing_NoLineWhenDebitsMatchCredits()
        Dim no = SaveNew(Open("BR"), Dec1, "4001", "100", "4002", "-100")
        ' When the lines net to zero (100 - 100), no line is written for the corresponding
        ' account.
        Assert.AreEqual({"4001 C 100.00", "4002 D 100.00"}, Lines("BR", no))
    End Sub

    <Test> Public Sub Numbering_RestartsEachMonthAndRunsOnWithin()
        Dim f = Open("BR")
        ' Each month keeps its own count, so a December voucher saved after a January one still
        ' gets December's next number, 26120002.
        Assert.AreEqual({"26120001", "27010001", "26120002", "27010002"},
            {SaveNew(f, Dec1, "4001", "1"), SaveNew(f, New Date(2027, 1, 5), "4001", "1"),
             SaveNew(f, New Date(2026, 12, 31), "4001", "1"), SaveNew(f, New Date(2027, 1, 6), "4001", "1")})
    End Sub
End Class
