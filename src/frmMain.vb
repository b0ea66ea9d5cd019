' Partial main Windows Forms window class that declares the designer controls as event-bound
' fields, imports the Win32 ShellExecute and GetDesktopWindow functions with ShellExecute's show
' flag and error codes, and holds some form-level state. The constructor builds the controls
' through InitializeComponent. Dispose releases the component container before the base form
' cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets handler methods attach to their events with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cbComPorts As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents dgvChannel As System.Windows.Forms.DataGridView
    Friend WithEvents rtbTerminal As System.Windows.Forms.RichTextBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents rtbCustID As System.Windows.Forms.RichTextBox
    Friend WithEvents RXData As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TXData As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AutoRead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents flpMain As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlDebug As System.Windows.Forms.Panel
    Friend WithEvents tsmDebug As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The ShellExecuteA alias is the ANSI entry point, so the string arguments are marshaled as
    ''' ANSI text; a return above 32 means success.
    ''' </summary>
    Private Declare Function ShellExecute _
        Lib "shell32.dll" _
        Alias "ShellExecuteA" ( _
            ByVal hWnd As Int32, _
            ByVal lpszOp As String, _
            ByVal lpszFile As String, _
            ByVal lpszParams As String, _
            ByVal lpszDir As String, _
            ByVal FsShowCmd As Int32 _
    ) As Int32

    ''' <summary>
    ''' Returns the desktop window's handle, typed here as Int32 like ShellExecute's hWnd parameter.
    ''' </summary>
    Private Declare Function GetDesktopWindow Lib "user32" () As Int32

    ''' <summary>
    ''' Show command passed as FsShowCmd to activate and display the window at its normal size and
    ''' position.
    ''' </summary>
    Const SW_SHOWNORMAL As Short = 1

    ''' <summary>
    ''' ShellExecute error returns; any result of 32 or less is one of these failures, with 32
    ''' itself the upper boundary.
    ''' </summary>
    Const SE_ERR_FNF As Short = 2
    Const SE_ERR_PNF As Short = 3
    Const SE_ERR_ACCESSDENIED As Short = 5
    Const SE_ERR_OOM As Short = 8
    Const SE_ERR_DLLNOTFOUND As Short = 32
    Const SE_ERR_SHARE As Short = 26
    Const SE_ERR_ASSOCINCOMPLETE As Short = 27
    Const SE_ERR_DDETIMEOUT As Short = 28
    Const SE_ERR_DDEFAIL As Short = 29
    Const SE_ERR_DDEBUSY As Short = 30
    Const SE_ERR_NOASSOC As Short = 31
    Const ERROR_BAD_FORMAT As Short = 11

    Public MyPath As String = ""
    ''' <summary>
    ''' Declared with upper bound 9, so it has ten slots, indexed 0 to 9.
    ''' </summary>
    Dim SelectStr(9) As String
    Dim WaitForModel As Boolean
    Dim chanselect As Short = 1 'only editing channel 1 for now
    Public CommErr As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' Managed components are released only on an explicit dispose, not when called from
            ' finalization with disposing False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
