Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Globalization
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GLUpdtBR
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's cleanup runs even if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose, not when called from the
            ' finalizer, and the container is Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cancuser As System.Windows.Forms.TextBox
    Friend WithEvents cancdate As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents updtuser As System.Windows.Forms.TextBox
    Friend WithEvents updtdate As System.Windows.Forms.TextBox
    Friend WithEvents entruser As System.Windows.Forms.TextBox
    Friend WithEvents entrdate As System.Windows.Forms.TextBox
    Friend WithEvents isposted As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdCopy As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' These fields have no initializers, so the Integers start at 0 and the Strings, Date and
    ''' DataTable at their defaults until assigned.
    ''' </summary>
    Private ActiInit As Integer
    Private CurRec As Integer
    Private AddMode As Integer
    Private misErrors As Integer
    Private mQuery As String
    Private MaxCode As Integer
    Private CurrCode As Integer
    Private mtranno As Integer
    Private dtFindHelpData As DataTable
    Private mFindQuery, mFindCond As String
    Private mErrMessage As String
    Private mCurrDate As Date
    Private mCorrCode As String

    ''' <summary>
    ''' Each of these flags starts as False.
    ''' </summary>
    Private AlowAdd As Boolean
    Private AlowEdt As Boolean
    Private AlowDel As Boolean
    Private AlowPrnt As Boolean

    ''' <summary>
    ''' This starts as an empty string rather than Nothing, so string operations on it before
    ''' assignment do not fail.
    ''' </summary>
    Private sPCtrCode As String = ""
    ''' <summary>
    ''' A fixed culture, so number and date text built or parsed with it does not change with the
    ''' machine's regional settings.
    ''' </summary>
    Private ci As CultureInfo = CultureInfo.CreateSpecificCulture("en-US")

    ''' <summary>
    ''' Any code added to this constructor that uses the controls must come after
    ''' InitializeComponent, which creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
