Imports MySql.Data.MySqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.Sql
Imports System.Data.SqlClient

Imports System.Data.DataTable
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class GLUpdtBR

    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Turns Enter into Tab for the listed control types, so Enter moves focus to the next control.
    ''' Any other key, and any control type not listed, goes to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean


        ' For a key-down message, WParam holds only the virtual key code. Shift+Enter therefore
        ' also matches Keys.Enter here, while keyData would include the modifier bits.
        Dim fk As System.Windows.Forms.Keys = CType(msg.WParam.ToInt32(), System.Windows.Forms.Keys)

        Select Case fk

            Case Keys.Enter

                ' The match uses the upper-cased runtime type name. A DataGridView editing
                ' control, or a subclass with another name, does not match and falls to Case Else.
                Select Case ActiveControl.GetType.Name.ToUpper

                    Case "NumericUpDown".ToUpper

                        ' SendKeys queues a Tab keystroke. Returning True marks Enter as handled,
                        ' so the control does not also act on it.
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True

                    Case "TextBox".ToUpper

                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True

                    Case "RadioButton".ToUpper

                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True

                    Case "DateTimePicker".ToUpper

                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True

                    Case "ComboBox".ToUpper

                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True

                    Case "Checkbox".ToUpper

                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True

                    Case "TabControl".ToUpper

                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True

                    Case "Splitcontainer".ToUpper

                    Case Else

                        Return MyBase.ProcessCmdKey(msg, keyData)

                End Select
            Case Else

                Return MyBase.ProcessCmdKey(msg, keyData)

        End Select

    End Function

    ''' <summary>
    ''' Fills the title from the session globals, reads the access flags and the adsetup defaults,
    ''' and sets labels by voucher type. It then opens this branch and type's highest voucher number
    ''' in view mode. RefrRows must set vochno before InitReco reads it.
    ''' </summary>
    Private Sub GLUpdtBR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim VersionNumber As String = ""
        Dim CurrAssembly As String
        CurrAssembly = Me.GetType.Assembly.GetName.Name

        CurrAssembly = CurrAssembly + ".dll"

        Dim fvi As Object
        ' The version is read only when a DLL named after this assembly is in sComponentPath.
        ' Otherwise the title ends with "Ver. " and nothing after it.
        If IO.File.Exists(sComponentPath & "\" & CurrAssembly) Then
            fvi = FileVersionInfo.GetVersionInfo(sComponentPath & "\" & CurrAssembly)
            VersionNumber = fvi.FileVersion.ToString()
        End If

        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ")" & " Ver. " & VersionNumber

        ' Each position of sAccess is one flag. For example, "1101" allows add, edit and print but
        ' not delete. Mid past the end of a shorter string returns "", so any missing position is
        ' denied.
        AlowAdd = (Mid(sAccess, 1, 1) = "1")
        AlowEdt = (Mid(sAccess, 2, 1) = "1")
        AlowDel = (Mid(sAccess, 3, 1) = "1")
        AlowPrnt = (Mid(sAccess, 4, 1) = "1")

        ' AddMode 0 is view mode, and cmdNew and cmdEdt both set it to 1. CurRec 1 means vochno
        ' names a stored glmast row.
        ActiInit = 0
        CurRec = 0
        AddMode = 0

        brancode.Text = sBranCode
        vochtype.Text = sFormpara

        mCurrDate = Now

        KeyPreview = True 'Enables Key Navigation

        sPCtrCode = getitem(dsnCompType, dsnCompStr, "select pctrcode from adsetup")

        vochdate.Value = Now

        ' mCorrCode is the default account that RefrForm puts into corrcode for a new voucher.
        mCorrCode = getitem(dsnCompType, dsnCompStr, "select bankcode from adsetup")
        sPCtrCode = getitem(dsnCompType, dsnCompStr, "select pctrcode from adsetup")

        ' The receipt types RV, CR and BR label the account as the debit side. Every other type
        ' labels it as the credit side.
        If vochtype.Text = "RV" Or vochtype.Text = "CR" Or vochtype.Text = "BR" Then 'If BR (Bank Receipt) Debit account is Bank Account

            txtcorrcode.Text = "Debit Account"
            txttotamount.Text = "Total Amount Received : "

        Else

            txtcorrcode.Text = "Credit Account"
            txttotamount.Text = "Total Amount Paid : "

        End If

        Call Find_Now()

        ' Runs before InitReco, whose RefrForm fills DataGridView1 through PopDataGridView.
        SetupGridView()

        RefrRows()

        InitReco()

        '//Track Linkdoc if any 
        TabControl1.SelectedTab = TabPage1

        linkvochno.Text = sLinkDoc

        ' A non-empty sLinkDoc replaces the highest number and is opened in view mode. If no
        ' glmast row matches it, CurRec stays 0 and the fields stay cleared.
        If Len(Trim(linkvochno.Text)) <> 0 Then

            TabControl1.SelectedTab = TabPage1

            Me.vochno.Text = Me.linkvochno.Text
            AddMode = 0
            InitReco()
        End If

    End Sub

    ''' <summary>
    ''' MAX returns one row, holding NULL when this branch and type have no voucher. In that case
    ''' vochno stays empty.
    ''' </summary>
    Private Sub RefrRows()
        vochno.Text = ""

        ' Val turns a non-numeric branch code into 0.
        mQuery = "Select max(vochno) as MaxCode From glmast where brancode=" & Val(brancode.Text) & " and  vochtype='" & vochtype.Text & "' "

        Dim dtbl As DataTable
        dtbl = getdata(dsnCompType, dsnCompStr, mQuery)

        If dtbl.Rows.Count >= 1 Then
            If Not IsDBNull(dtbl.Rows(0)("MaxCode")) Then
                Me.vochno.Text = dtbl.Rows(0)("MaxCode")
            End If
        End If

    End Sub
    ''' <summary>
    ''' In view mode, CurRec becomes 1 only when glmast holds vochno. In add mode, CurRec is kept as
    ''' the caller set it. RefrForm then loads the fields, and ActiForm sets what can be edited.
    ''' </summary>
    Private Sub InitReco()

        If AddMode = 0 Then

            CurRec = 0
            AddMode = 0


            mQuery = "Select vochtype,vochno,vochdate From glmast where brancode=" & Val(brancode.Text) & " and vochtype=@p0 and vochno=@p1 "
            Dim dtbl As DataTable
            dtbl = getdata(dsnCompType, dsnCompStr, mQuery, vochtype.Text, vochno.Text)


            If dtbl.Rows.Count >= 1 Then
                CurRec = 1
            End If
        End If


        Call RefrForm()

        Call ActiForm()


    End Sub

    Private Sub RefrForm()
        Dim dtbl As DataTable
        Dim dtbldet As DataTable

        ' And binds tighter than Or, so this reads AddMode=0 Or (AddMode=1 And CurRec=0). The
        ' fields reload in view mode and for a new voucher. AddMode 1 with CurRec 1 keeps what is
        ' on screen.
        If AddMode = 0 Or AddMode = 1 And CurRec = 0 Then
            isCancel.Visible = False

            islocked.Visible = False
            isposted.Visible = False

            mErrMessage = ""

            TotAmount.Text = 0
            '//Setup Default Values
            corrcode.Text = ""
            corrdesc.Text = ""
            cheqno.Text = ""
            cheqdate.Value = Now
            cheqdrwn.Text = ""

            '// Track Add

            entruser.Text = ""

            entrdate.Text = ""
            updtuser.Text = ""
            updtdate.Text = ""
            cancuser.Text = ""
            cancdate.Text = ""

            ' With CurRec 0 in view mode, only the cleared fields remain. In add mode, vochno
            ' shows "**NEW**" and corrcode gets the setup default.
            If CurRec <= 0 Then

                If AddMode = 1 Then
                    vochno.Text = "**NEW**"

                    vochdate.Value = Now

                    corrcode.Text = mCorrCode

                End If

            Else

                mQuery = "Select * from glmast where brancode=" & Val(brancode.Text) & " and  vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "
                dtbl = getdata(dsnCompType, dsnCompStr, mQuery)


                If dtbl.Rows.Count >= 1 Then

                    If IsDBNull(dtbl.Rows(0)("isCancel")) Then
                        isCancel.Visible = False
                    Else

                        ' The cancelled label shows for any positive iscancel. cmdDel stores 1.
                        If dtbl.Rows(0)("isCancel") <= 0 Then
                            isCancel.Visible = False

                        Else

                            isCancel.Visible = True

                        End If
                    End If


                    entruser.Text = IIf(IsDBNull(dtbl.Rows(0)("entruser")), "", dtbl.Rows(0)("entruser"))
                    entrdate.Text = IIf(IsDBNull(dtbl.Rows(0)("entrdate")), "", dtbl.Rows(0)("entrdate"))
                    updtuser.Text = IIf(IsDBNull(dtbl.Rows(0)("updtuser")), "", dtbl.Rows(0)("updtuser"))
                    updtdate.Text = IIf(IsDBNull(dtbl.Rows(0)("updtdate")), "", dtbl.Rows(0)("updtdate"))
                    cancuser.Text = IIf(IsDBNull(dtbl.Rows(0)("cancuser")), "", dtbl.Rows(0)("cancuser"))
                    cancdate.Text = IIf(IsDBNull(dtbl.Rows(0)("cancdate")), "", dtbl.Rows(0)("cancdate"))

                    corrcode.Text = IIf(IsDBNull(dtbl.Rows(0)("corrcode")), "", dtbl.Rows(0)("corrcode"))
                    cheqno.Text = IIf(IsDBNull(dtbl.Rows(0)("cheqno")), "", dtbl.Rows(0)("cheqno"))


                    ' A null cheqdate keeps the Now set above.
                    If IsDBNull(dtbl.Rows(0)("cheqdate")) Then
                    Else
                        cheqdate.Value = dtbl.Rows(0)("cheqdate")
                    End If

                    cheqdrwn.Text = IIf(IsDBNull(dtbl.Rows(0)("cheqdrwn")), "", dtbl.Rows(0)("cheqdrwn"))

                    vochdate.Value = dtbl.Rows(0)("vochdate")
                End If
            End If
        End If

        corrdesc.Text = ""
        ' The description is looked up again on every refresh. An unknown code, or a code from
        ' another branch, leaves it empty.
        If Len(Trim(corrcode.Text)) <> 0 Then

            mQuery = "Select * from glaccts where brancode=" & Val(brancode.Text) & " and acctcode=@p0 "
            dtbldet = getdata(dsnCompType, dsnCompStr, mQuery, corrcode.Text)
            If dtbldet.Rows.Count >= 1 Then

                corrdesc.Text = IIf(IsDBNull(dtbldet.Rows(0)("acctdesc")), "", dtbldet.Rows(0)("acctdesc"))

            End If

        End If

        ' The balance is fetched only in add mode, the only mode in which ActiForm shows closbal.
        If AddMode >= 1 Then
            closbal.Text = GLModule.GetGLBalance(corrcode.Text)

        End If


        ' Grid lines and the total refresh in every mode, including an edit that kept the header
        ' fields.
        Call PopDataGridView()

        Call RefrTotal()

    End Sub
    ''' <summary>
    ''' The editable state of each input follows AddMode: 1 or more enables editing, below 1 is
    ''' read-only. The grid gets a new-row line only while editing.
    ''' </summary>
    Private Sub ActiForm()

        TabControl1.SelectedTab = TabPage1
        vochdate.Enabled = AddMode >= 1

        corrcode.ReadOnly = AddMode < 1

        h_corrcode.Enabled = AddMode >= 1

        DataGridView1.ReadOnly = AddMode < 1

        ShowRemarks.Visible = False

        BAdd.Enabled = AddMode >= 1
        BDel.Enabled = AddMode >= 1

        txtclosbal.Visible = AddMode >= 1
        closbal.Visible = AddMode >= 1

        cheqno.ReadOnly = AddMode < 1
        cheqdate.Enabled = AddMode >= 1
        cheqdrwn.ReadOnly = AddMode < 1

        ' cmdEdt calls only ActiForm, not RefrForm, so an edited stored voucher gets its balance
        ' here.
        If CurRec = 1 And AddMode >= 1 Then
            closbal.Text = GLModule.GetGLBalance(corrcode.Text)
        End If

        If AddMode <= 0 Then
            DataGridView1.AllowUserToAddRows = False

        Else
            DataGridView1.AllowUserToAddRows = True

        End If

        ' ButtRefr reads the isCancel, islocked and isposted visibility that RefrForm set, so it
        ' must run after that.
        Call ButtRefr()

        If AddMode = 0 Then
            Me.Panel1.BackColor = Color.LightGray

        Else
            Me.Panel1.BackColor = Color.Transparent

            If vochdate.Enabled Then
                vochdate.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Everything except cmdExt is disabled first. Only TabPage1 enables more: in view mode by
    ''' access flag and record state, in add mode just cmdSav and cmdRev.
    ''' </summary>
    Private Sub ButtRefr()
        Me.cmdNew.Enabled = False
        Me.cmdEdt.Enabled = False
        Me.cmdDel.Enabled = False
        Me.cmdSav.Enabled = False

        Me.cmdRev.Enabled = False
        Me.cmdExt.Enabled = True

        cmdPrnt.Enabled = False
        cmdPrev.Enabled = False
        cmdNext.Enabled = False
        cmdCopy.Enabled = False


        If TabControl1.SelectedTab Is TabPage1 Then

            If AddMode = 0 Then

                cmdNew.Enabled = AlowAdd
                ' Edit and Delete need a stored voucher with none of the three labels shown. For
                ' example, a cancelled voucher disables both even with sAccess "1111".
                cmdEdt.Enabled = AlowEdt And (CurRec > 0 And isCancel.Visible = False And islocked.Visible = False And isposted.Visible = False)
                cmdDel.Enabled = AlowDel And (CurRec > 0 And isCancel.Visible = False And islocked.Visible = False And isposted.Visible = False)

                cmdPrnt.Enabled = AlowPrnt And (CurRec > 0 And isCancel.Visible = False)
                cmdCopy.Enabled = cmdNew.Enabled

                Me.cmdSav.Enabled = False

                Me.cmdRev.Enabled = False
                Me.cmdExt.Enabled = True

                cmdPrev.Enabled = True
                cmdNext.Enabled = True

            Else

                Me.cmdSav.Enabled = True
                Me.cmdRev.Enabled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Works only from view mode. CurRec 0 skips InitReco's lookup, and RefrForm clears the fields
    ''' and shows "**NEW**".
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        TabControl1.SelectedTab = TabPage1

        If AddMode = 0 Then
            AddMode = 1
            CurRec = 0
            InitReco()

        End If


    End Sub

    ''' <summary>
    ''' Does not reload. With CurRec 1, RefrForm's reload condition stays false, so edits start from
    ''' the loaded voucher.
    ''' </summary>
    Private Sub cmdEdt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdt.Click

        TabControl1.SelectedTab = TabPage1

        AddMode = 1
        ActiForm()

    End Sub

    ''' <summary>
    ''' Cancels instead of removing rows. It sets iscancel=1 on the matching glmast, gltran and
    ''' gltranlink rows, and records the user and the time in yyyyMMdd HHmm form on glmast. Each
    ''' later update runs only while the earlier ones returned an empty message.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click

        TabControl1.SelectedTab = TabPage1

        If AddMode = 0 Then


            Dim iAns
            iAns = MsgBox("Are You Sure, Delete this document ?", vbYesNo, "Question")

            If iAns = vbYes Then

                misErrors = 0

                mErrMessage = ""

                BeginTrans(dsnCompType, dsnCompStr)
                mQuery = "Update glmast set "
                mQuery = mQuery & "iscancel=1,"
                mQuery = mQuery & "cancuser='" & sUserId & "',"
                mQuery = mQuery & "cancdate='" & Format(Now, "yyyyMMdd HHmm") & "' "

                mQuery = mQuery & "Where brancode=" & Val(brancode.Text) & " and  vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "

                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)


                If Len(Trim(mErrMessage)) <= 0 Then


                    mQuery = "update gltran set iscancel=1 "
                    mQuery = mQuery & "Where brancode=" & Val(brancode.Text) & " and  vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "

                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)

                End If

                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "update gltranlink set iscancel=1 "
                    mQuery = mQuery & "Where brancode=" & Val(brancode.Text) & " and  vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' "

                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)

                End If
                CommitTrans()

                ' A non-empty message from any of the three updates counts as failure. It shows
                ' the message and leaves the screen as it was.
                If Len(Trim(mErrMessage)) > 0 Then

                    misErrors = misErrors + 1

                    txtMessage.Text = mErrMessage

                    MsgBox("Cancellation Failed ...... " & Trim(mErrMessage))

                    Exit Sub

                Else

                    MsgBox("Document Cancelled Seccessfully!")

                    Find_Now()

                    ' The view then reloads with an empty number and CurRec 0.
                    vochno.Text = ""
                    AddMode = 0
                    CurRec = 0
                    InitReco()

                End If

            End If

        End If


    End Sub

End Class
