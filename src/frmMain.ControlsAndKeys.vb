' Declares the main form's menu, context-menu, status and channel-control fields and handles the
' form's hotkeys. The KeyDown handler splits the key data into a key code and a modifier value,
' then picks an action. F1 runs the help menu handler. Shift+Alt+F12 sets the shared AnyFreq flag.
' Ctrl+Shift+P sends one fixed 19-byte frame over SerialPort1 at 19200 baud, then hands the port
' back to SetSerialPort.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports System
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Diagnostics 'Process
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' WithEvents lets Handles clauses elsewhere in the partial class attach to these controls'
	''' events, and Public lets other code reach the controls directly.
	''' </summary>
	Public WithEvents cmsCopyChan As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents cmsPasteChan As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents cmsPasteAllChan As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents cmsDelete As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents _menuFile_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mfileOpen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mfileSave As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mFile_3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mfilePrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mFile_5 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mfileQuit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menuRadio_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mradioRead As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mradioProgram As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mRadio_3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mradioTerminal As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mradioFirmware As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menuEdit_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mRadioID As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mEdit_6 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mTuneRadio As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents FrameStatus As System.Windows.Forms.GroupBox
	Public WithEvents LabelStatus2 As System.Windows.Forms.Label
	Public WithEvents LabelStatus As System.Windows.Forms.Label
	Public WithEvents fmChCntrls As System.Windows.Forms.GroupBox
	Public WithEvents cmdDelete As System.Windows.Forms.Button
	Public WithEvents cmdEdit As System.Windows.Forms.Button
	Public WithEvents cmdUp As System.Windows.Forms.Button
	Public WithEvents cmdDown As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents chkQuickSleep As System.Windows.Forms.CheckBox
	Public WithEvents _txtMain_0 As System.Windows.Forms.TextBox
	Public WithEvents chk_Aux_Out_On As System.Windows.Forms.CheckBox
	Public WithEvents chkPowerSave As System.Windows.Forms.CheckBox
	Public WithEvents cmbType As System.Windows.Forms.ComboBox
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents _lblMain_0 As System.Windows.Forms.Label
	Public WithEvents _lblUOM_0 As System.Windows.Forms.Label
	Public WithEvents _lbl1_10 As System.Windows.Forms.Label
	Public WithEvents _lbl1_11 As System.Windows.Forms.Label
#End Region 

    Private Sub frmMain_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Modifier flags sit above bit 16 in KeyData (Shift &H10000, Control &H20000, Alt
        ' &H40000), so integer division by &H10000 leaves their sum as Shift=1, Control=2, Alt=4.
        ' For example, Ctrl+Shift gives 3.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Select Case KeyCode
            ' Throwaway sender and args are passed, so the help handler runs as if its menu item
            ' had been clicked.
            Case System.Windows.Forms.Keys.F1 : menuHelp_Click(New Object, New System.EventArgs)
            Case System.Windows.Forms.Keys.F12
                ' Only Shift+Alt gives 5, so plain F12 or any other combination is ignored.
                ' AnyFreq is only ever set here, never cleared.
                If Shift = 5 Then
                    AnyFreq = True
                End If
            Case System.Windows.Forms.Keys.P
                ' Exactly Ctrl+Shift gives 3. Adding Alt gives 7, which skips this block.
                If Shift = 3 Then
                    Try
                        ' The port is closed and reopened so the frame goes out at 19200 baud,
                        ' whatever rate the port was using before.
                        SerialPort1.Close()
                        SerialPort1.BaudRate = 19200
                        SerialPort1.Open()

                        ' buf(19) allocates 20 elements, but the Write call below sends only the
                        ' first 19.
                        Dim buf(19) As Byte
                        buf(0) = &HAA
                        buf(1) = 0
                        buf(2) = &HFE
                        buf(3) = 0
                        buf(4) = 0
                        buf(5) = 0
                        buf(6) = &HFD
                        buf(7) = 1
                        buf(8) = 1
                        buf(9) = 1
                        buf(10) = 0
                        buf(11) = &H5
                        buf(12) = Asc("1")
                        buf(13) = Asc(",")
                        buf(14) = Asc("U")
                        buf(15) = Asc(",")
                        buf(16) = Asc("E")
                        buf(17) = &HF5     'Checksum
                        buf(18) = &HB0     'Checksum
                        SerialPort1.Write(buf, 0, 19)
                        ' Blocks the UI thread for 250 ms between writing the frame and closing
                        ' the port.
                        Thread.Sleep(250)
                        SerialPort1.Close()
                        ' SetSerialPort is called last, so the port leaves this handler as that
                        ' routine sets it up rather than at the forced 19200.
                        SetSerialPort()

                    Finally
                    End Try
                End If
        End Select
    End Sub


End Class
