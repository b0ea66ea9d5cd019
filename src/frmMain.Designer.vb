Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsCopyChan = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsPasteChan = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmsPasteAllChan = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me._menuFile_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mfileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mfileSave = New System.Windows.Forms.ToolStripMenuItem
        Me._mFile_3 = New System.Windows.Forms.ToolStripSeparator
        Me.mfilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me._mFile_5 = New System.Windows.Forms.ToolStripSeparator
        Me.mfileQuit = New System.Windows.Forms.ToolStripMenuItem
        Me._menuEdit_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mRadioID = New System.Windows.Forms.ToolStripMenuItem
        Me._mEdit_6 = New System.Windows.Forms.ToolStripSeparator
        Me.mTuneRadio = New System.Windows.Forms.ToolStripMenuItem
        Me._menuRadio_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mradioRead = New System.Windows.Forms.ToolStripMenuItem
        Me.mradioProgram = New System.Windows.Forms.ToolStripMenuItem
        Me._mRadio_3 = New System.Windows.Forms.ToolStripSeparator
        Me.mradioTerminal = New System.Windows.Forms.ToolStripMenuItem
        Me.mradioFirmware = New System.Windows.Forms.ToolStripMenuItem
        Me.cbComPorts = New System.Windows.Forms.ToolStripComboBox
        Me.AutoRead = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDebug = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.flpMain = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlDebug = New System.Windows.Forms.Panel
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me._lbl1_10 = New System.Windows.Forms.Label
        Me.cmbType = New System.Windows.Forms.ComboBox
        Me._lbl1_11 = New System.Windows.Forms.Label
        Me.rtbCustID = New System.Windows.Forms.RichTextBox
        Me._lblMain_0 = New System.Windows.Forms.Label
        Me._txtMain_0 = New System.Windows.Forms.TextBox
        Me._lblUOM_0 = New System.Windows.Forms.Label
        Me.chkPowerSave = New System.Windows.Forms.CheckBox
        Me.chkQuickSleep = New System.Windows.Forms.CheckBox
        Me.chk_Aux_Out_On = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dgvChannel = New System.Windows.Forms.DataGridView
        Me.RXData = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TXData = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.rtbTerminal = New System.Windows.Forms.RichTextBox
        Me.fmChCntrls = New System.Windows.Forms.GroupBox
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.cmdDown = New System.Windows.Forms.Button
        Me.FrameStatus = New System.Windows.Forms.GroupBox
        Me.LabelStatus = New System.Windows.Forms.Label
        Me.LabelStatus2 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.flpMain.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvChannel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmChCntrls.SuspendLayout()
        Me.FrameStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsCopyChan, Me.cmsPasteChan, Me.ToolStripSeparator1, Me.cmsPasteAllChan, Me.cmsDelete})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.cmsCopyChan.Name = "cmsCopyChan"
        Me.cmsCopyChan.Text = "Copy Channel"
        Me.cmsPasteChan.Enabled = False
        Me.cmsPasteChan.Name = "cmsPasteChan"
        Me.cmsPasteChan.Text = "Paste Channel"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.cmsPasteAllChan.Enabled = False
        Me.cmsPasteAllChan.Name = "cmsPasteAllChan"
        Me.cmsPasteAllChan.Text = "Paste to All Channels"
        Me.cmsDelete.Name = "cmsDelete"
        Me.cmsDelete.Text = "Delete Channel"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._menuFile_0, Me._menuEdit_0, Me._menuRadio_0, Me.tsmDebug, Me.menuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(560, 24)
        Me._menuFile_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mfileOpen, Me.mfileSave, Me._mFile_3, Me.mfilePrint, Me._mFile_5, Me.mfileQuit})
        Me._menuFile_0.Name = "_menuFile_0"
        Me._menuFile_0.Text = "&File"
        Me.mfileOpen.Name = "mfileOpen"
        Me.mfileOpen.Text = "&Open..."
        Me.mfileSave.Name = "mfileSave"
        Me.mfileSave.Text = "&Save..."
        Me._mFile_3.Name = "_mFile_3"
        Me.mfilePrint.Name = "mfilePrint"
        Me.mfilePrint.Text = "&Print..."
        Me._mFile_5.Name = "_mFile_5"
        Me.mfileQuit.Name = "mfileQuit"
        Me.mfileQuit.Text = "&Quit"
        Me._menuEdit_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mRadioID, Me._mEdit_6, Me.mTuneRadio})
        Me._menuEdit_0.Name = "_menuEdit_0"
        Me._menuEdit_0.Text = "&Edit"
        Me.mRadioID.Name = "mRadioID"
        Me.mRadioID.Text = "Radio &ID"
        Me._mEdit_6.Name = "_mEdit_6"
        Me.mTuneRadio.Name = "mTuneRadio"
        Me.mTuneRadio.Text = "&Tune"
        Me._menuRadio_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mradioRead, Me.mradioProgram, Me._mRadio_3, Me.mradioTerminal, Me.mradioFirmware, Me.cbComPorts, Me.AutoRead})
        Me._menuRadio_0.Name = "_menuRadio_0"
        Me._menuRadio_0.Text = "&Radio"
        Me.mradioRead.Name = "mradioRead"
        Me.mradioRead.Text = "&Read"
        Me.mradioProgram.Name = "mradioProgram"
        Me.mradioProgram.Text = "&Program"
        Me._mRadio_3.Name = "_mRadio_3"
        Me.mradioTerminal.Name = "mradioTerminal"
        Me.mradioTerminal.Text = "&Terminal"
        Me.mradioFirmware.Name = "mradioFirmware"
        Me.mradioFirmware.Text = "&Firmware..."
        Me.cbComPorts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cbComPorts.Name = "cbComPorts"
        Me.cbComPorts.Size = New System.Drawing.Size(140, 23)
        Me.AutoRead.Name = "AutoRead"
        Me.AutoRead.Text = "&Auto Read"
        Me.tsmDebug.Name = "tsmDebug"
        Me.tsmDebug.Text = "&Debug"
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelp.Text = "&Help"
        '
        'flpMain
        '
        Me.flpMain.Controls.Add(Me.pnlMain)
        Me.flpMain.Controls.Add(Me.pnlDebug)
        Me.flpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpMain.Name = "flpMain"
        Me.pnlDebug.Name = "pnlDebug"
        Me.pnlDebug.Size = New System.Drawing.Size(0, 0)
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.Image1)
        Me.pnlMain.Controls.Add(Me._lbl1_10)
        Me.pnlMain.Controls.Add(Me.cmbType)
        Me.pnlMain.Controls.Add(Me._lbl1_11)
        Me.pnlMain.Controls.Add(Me.rtbCustID)
        Me.pnlMain.Controls.Add(Me._lblMain_0)
        Me.pnlMain.Controls.Add(Me._txtMain_0)
        Me.pnlMain.Controls.Add(Me._lblUOM_0)
        Me.pnlMain.Controls.Add(Me.chkPowerSave)
        Me.pnlMain.Controls.Add(Me.chkQuickSleep)
        Me.pnlMain.Controls.Add(Me.chk_Aux_Out_On)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.rtbTerminal)
        Me.pnlMain.Controls.Add(Me.dgvChannel)
        Me.pnlMain.Controls.Add(Me.fmChCntrls)
        Me.pnlMain.Controls.Add(Me.FrameStatus)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(550, 430)
        Me.Image1.Location = New System.Drawing.Point(470, 8)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(64, 48)
        Me._lbl1_10.Location = New System.Drawing.Point(8, 12)
        Me._lbl1_10.Name = "_lbl1_10"
        Me._lbl1_10.Size = New System.Drawing.Size(90, 17)
        Me._lbl1_10.Text = "Model:"
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Items.AddRange(New Object() {"DTX-142-G", "DTX-142-O", "DT-142-G", "DT-142-O", "DR-142-G", "DR-142-O", "DTX-442-G", "DTX-442-O", "DT-442-G", "DT-442-O", "DR-442-G", "DR-442-O", "DTX-145-G", "DTX-145-O", "DTX-145M", "DT-145-G", "DT-145-O", "DR-145-G", "DR-145-O", "DTX-445-G", "DTX-445-O", "DTX-445-H", "DTX-446-O", "DTX-446-G", "DT-445-G", "DT-445-O", "DT-445-H", "DT-446-T", "DR-445-G", "DR-445-O", "DR-445-H", "DR-446-T", "Other"})
        Me.cmbType.Location = New System.Drawing.Point(100, 8)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(200, 21)
        Me._lbl1_11.Location = New System.Drawing.Point(8, 40)
        Me._lbl1_11.Name = "_lbl1_11"
        Me._lbl1_11.Size = New System.Drawing.Size(90, 17)
        Me._lbl1_11.Text = "Customer ID:"
        Me.rtbCustID.Location = New System.Drawing.Point(100, 36)
        Me.rtbCustID.Multiline = False
        Me.rtbCustID.Name = "rtbCustID"
        Me.rtbCustID.Size = New System.Drawing.Size(300, 22)
        Me._lblMain_0.Location = New System.Drawing.Point(8, 68)
        Me._lblMain_0.Name = "_lblMain_0"
        Me._lblMain_0.Size = New System.Drawing.Size(90, 17)
        Me._lblMain_0.Text = "TX Timeout:"
        Me._txtMain_0.Location = New System.Drawing.Point(100, 64)
        Me._txtMain_0.Name = "_txtMain_0"
        Me._txtMain_0.Size = New System.Drawing.Size(50, 20)
        Me._txtMain_0.Tag = "I|0|255|"
        Me._lblUOM_0.Location = New System.Drawing.Point(154, 68)
        Me._lblUOM_0.Name = "_lblUOM_0"
        Me._lblUOM_0.Size = New System.Drawing.Size(40, 17)
        Me._lblUOM_0.Text = "sec"
        Me.chkPowerSave.Location = New System.Drawing.Point(8, 92)
        Me.chkPowerSave.Name = "chkPowerSave"
        Me.chkPowerSave.Size = New System.Drawing.Size(110, 20)
        Me.chkPowerSave.Text = "Power Save"
        Me.chkQuickSleep.Location = New System.Drawing.Point(124, 92)
        Me.chkQuickSleep.Name = "chkQuickSleep"
        Me.chkQuickSleep.Size = New System.Drawing.Size(110, 20)
        Me.chkQuickSleep.Text = "Quick Sleep"
        Me.chk_Aux_Out_On.Location = New System.Drawing.Point(240, 92)
        Me.chk_Aux_Out_On.Name = "chk_Aux_Out_On"
        Me.chk_Aux_Out_On.Size = New System.Drawing.Size(160, 20)
        Me.chk_Aux_Out_On.Text = "Auxiliary Out Always On"
        Me.Label2.Location = New System.Drawing.Point(8, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 17)
        Me.Label2.Text = "Channels:"
        '
        'dgvChannel
        '
        Me.dgvChannel.AllowUserToAddRows = False
        Me.dgvChannel.AllowUserToDeleteRows = False
        Me.dgvChannel.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RXData, Me.TXData, Me.BW})
        Me.dgvChannel.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvChannel.Location = New System.Drawing.Point(8, 140)
        Me.dgvChannel.Name = "dgvChannel"
        Me.dgvChannel.ReadOnly = True
        Me.dgvChannel.Size = New System.Drawing.Size(534, 220)
        Me.RXData.HeaderText = "Receive"
        Me.RXData.Name = "RXData"
        Me.RXData.Width = 220
        Me.TXData.HeaderText = "Transmit"
        Me.TXData.Name = "TXData"
        Me.TXData.Width = 220
        Me.BW.HeaderText = "BW"
        Me.BW.Name = "BW"
        Me.BW.Width = 40
        Me.rtbTerminal.Location = New System.Drawing.Point(8, 140)
        Me.rtbTerminal.Name = "rtbTerminal"
        Me.rtbTerminal.Size = New System.Drawing.Size(534, 220)
        Me.rtbTerminal.Visible = False
        '
        'fmChCntrls
        '
        Me.fmChCntrls.Controls.Add(Me.cmdEdit)
        Me.fmChCntrls.Controls.Add(Me.cmdDelete)
        Me.fmChCntrls.Controls.Add(Me.cmdUp)
        Me.fmChCntrls.Controls.Add(Me.cmdDown)
        Me.fmChCntrls.Location = New System.Drawing.Point(8, 364)
        Me.fmChCntrls.Name = "fmChCntrls"
        Me.fmChCntrls.Size = New System.Drawing.Size(260, 56)
        Me.fmChCntrls.Text = "Channel"
        Me.cmdEdit.Location = New System.Drawing.Point(6, 20)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(58, 26)
        Me.cmdEdit.Text = "&Edit"
        Me.cmdDelete.Location = New System.Drawing.Point(68, 20)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(58, 26)
        Me.cmdDelete.Text = "De&lete"
        Me.cmdUp.Location = New System.Drawing.Point(130, 20)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(58, 26)
        Me.cmdUp.Text = "&Up"
        Me.cmdDown.Location = New System.Drawing.Point(192, 20)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(58, 26)
        Me.cmdDown.Text = "Do&wn"
        '
        'FrameStatus
        '
        Me.FrameStatus.Controls.Add(Me.LabelStatus)
        Me.FrameStatus.Controls.Add(Me.LabelStatus2)
        Me.FrameStatus.Controls.Add(Me.ProgressBar1)
        Me.FrameStatus.Location = New System.Drawing.Point(276, 364)
        Me.FrameStatus.Name = "FrameStatus"
        Me.FrameStatus.Size = New System.Drawing.Size(266, 64)
        Me.FrameStatus.Text = "Status"
        Me.LabelStatus.Location = New System.Drawing.Point(6, 16)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(120, 17)
        Me.LabelStatus2.Location = New System.Drawing.Point(130, 16)
        Me.LabelStatus2.Name = "LabelStatus2"
        Me.LabelStatus2.Size = New System.Drawing.Size(130, 17)
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 38)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(254, 18)
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(560, 460)
        Me.Controls.Add(Me.flpMain)
        Me.Controls.Add(Me.MainMenu1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "frmMain"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.flpMain.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvChannel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmChCntrls.ResumeLayout(False)
        Me.FrameStatus.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
