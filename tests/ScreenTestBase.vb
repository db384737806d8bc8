Imports System.Reflection
Imports MODGLUPDTBR

''' <summary>
''' Opens the real voucher screen on the private test database (GLUPDTBR_TEST_DSN) with the
''' session set as the start sets it, and answers the windows that the screen opens.
''' </summary>
<Apartment(Threading.ApartmentState.STA)>
Public MustInherit Class ScreenTestBase
    Protected Const Company As String = "Test Company"
    Private ReadOnly forms As New List(Of GLUpdtBR)

    <SetUp> Public Sub ResetDatabase()
        dsnCompType = "MYSQL"
        dsnCompStr = Environment.GetEnvironmentVariable("GLUPDTBR_TEST_DSN")
        Assert.AreEqual("", exec_sql(dsnCompType, dsnCompStr,
            "delete from glmast; delete from gltran; delete from gltranlink; delete from glaccts; " &
            "update adsetup set bankcode='1001', pctrcode=''; " &
            "insert into glaccts (brancode,acctcode,acctdesc,ctrldetl) values " &
            "(1,'1001','Main Bank Account',2),(1,'4001','Sales Income',2),(1,'4002','Other Income',2)," &
            "(1,'1000','Bank Accounts Control',1),(1,'4''9','Quoted Account',2),(2,'1001','Branch Two Bank',2),(2,'4001','Branch Two Sales',2)"))
    End Sub

    <TearDown> Public Sub CloseForms()
        For Each f In forms
            f.Dispose()
        Next
        forms.Clear()
    End Sub

    ''' <summary>Sets the session globals as the start does and shows the screen.</summary>
    Protected Function Open(ByVal vochtype As String, Optional ByVal access As String = "1111",
                            Optional ByVal branch As String = "1", Optional ByVal linkdoc As String = "") As GLUpdtBR
        sComponentPath = IO.Path.GetDirectoryName(GetType(GLUpdtBR).Assembly.Location)
        sMenudesc = "Voucher" : sCompName = Company : sUserId = "TESTER"
        sAccess = access : sBranCode = branch : sFormpara = vochtype : sLinkDoc = linkdoc
        Dim f As New GLUpdtBR
        forms.Add(f)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Types text into a grid cell as the editing box would and ends the edit.</summary>
    Protected Sub TypeCell(ByVal f As GLUpdtBR, ByVal row As Integer, ByVal column As String, ByVal text As String)
        Dim g = f.DataGridView1
        g.CurrentCell = g.Rows(row).Cells(column)
        g.BeginEdit(True)
        g.EditingControl.Text = text
        g.EndEdit()
    End Sub

    ''' <summary>Adds a line with the Add button and types its account, narration and amount.</summary>
    Protected Sub AddLine(ByVal f As GLUpdtBR, ByVal acctcode As String, ByVal narration As String, ByVal amount As String)
        f.BAdd.PerformClick()
        Dim row = f.DataGridView1.Rows.Count - 2
        TypeCell(f, row, "acctcode", acctcode)
        TypeCell(f, row, "remarks", narration)
        TypeCell(f, row, "amount", amount)
    End Sub

    ''' <summary>New, the given date, lines of (account, amount), Save; returns the new number.</summary>
    Protected Function SaveNew(ByVal f As GLUpdtBR, ByVal day As Date, ParamArray lines() As String) As String
        f.cmdNew.PerformClick()
        f.vochdate.Value = day
        For i = 0 To lines.Length - 1 Step 2
            AddLine(f, lines(i), "line " & (i \ 2 + 1), lines(i + 1))
        Next
        f.cmdSav.PerformClick()
        Return f.vochno.Text
    End Function

    ''' <summary>
    ''' Runs the action while a timer answers each window that opens, in turn, by the given
    ''' button text ("" closes it) or by an Action(Of Form), and closes any window past those;
    ''' returns what the message boxes said.
    ''' </summary>
    Protected Function Answer(ByVal action As Action, ParamArray answers() As Object) As List(Of String)
        Dim said As New List(Of String), n = 0
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim w = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Modal)
                               If w Is Nothing Then Exit Sub
                               Dim fld = w.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                               said.Add(If(fld Is Nothing, w.GetType.Name, CStr(fld.GetValue(w))))
                               Dim reply = If(n < answers.Length, answers(n), "")
                               Dim act = TryCast(reply, Action(Of Form))
                               Dim b = w.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Text = CStr(If(act Is Nothing, reply, "")))
                               n += 1
                               If act IsNot Nothing Then
                                   act(w)
                               ElseIf b IsNot Nothing Then
                                   b.PerformClick()
                               Else
                                   w.Close()
                               End If
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Assert.AreEqual(answers.Length, n, "windows answered: " & String.Join(" | ", said))
        Return said
    End Function

    ''' <summary>Raises a protected grid event (OnCellClick, OnCellDoubleClick) as a mouse would.</summary>
    Protected Sub RaiseCell(ByVal g As DataGridView, ByVal handler As String, ByVal row As Integer, ByVal column As String)
        g.CurrentCell = g.Rows(row).Cells(column)
        g.GetType.GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g,
            New Object() {New DataGridViewCellEventArgs(g.Columns(column).Index, row)})
    End Sub

    Protected Function Query(ByVal sql As String, ParamArray args() As Object) As DataTable
        Return getdata(dsnCompType, dsnCompStr, sql, args)
    End Function

    ''' <summary>The voucher's gltran lines as "acctcode drcrtype amount", tranno order.</summary>
    Protected Function Lines(ByVal vochtype As String, ByVal vochno As String) As String()
        Return Query("select acctcode,drcrtype,amount from gltran where vochtype=@p0 and vochno=@p1 " &
                     "order by tranno,acctcode", vochtype, vochno).Rows.Cast(Of DataRow).
            Select(Function(r) CStr(r(0) & " " & r(1) & " " & Format(r(2), "0.00"))).ToArray
    End Function
End Class
