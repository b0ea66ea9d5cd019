Partial Class frmConvChnl
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConvChnl))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbTxScc = New System.Windows.Forms.ComboBox
        Me.chkTxInhibit = New System.Windows.Forms.CheckBox
        Me.chkQCEncodePol = New System.Windows.Forms.CheckBox
        Me.txtTxFreq = New System.Windows.Forms.TextBox
        Me.chkPQC = New System.Windows.Forms.CheckBox
        Me.chkRxRogerBeep = New System.Windows.Forms.CheckBox
        Me.chkMonitorLO = New System.Windows.Forms.CheckBox
        Me.txtRxFreq = New System.Windows.Forms.TextBox
        Me.cmbRxScc = New System.Windows.Forms.ComboBox
        Me.chkQCDecodePol = New System.Windows.Forms.CheckBox
        Me.chkNarrow = New System.Windows.Forms.CheckBox
        Me.cmbSquelch = New System.Windows.Forms.ComboBox
        Me.cmdPQC = New System.Windows.Forms.Button
        Me.cmbRxFrqTable = New System.Windows.Forms.ComboBox
        Me.FrameTX = New System.Windows.Forms.GroupBox
        Me.txtDTMF = New System.Windows.Forms.TextBox
        Me.chkTxClearToTalkEna = New System.Windows.Forms.CheckBox
        Me.frmPwrGroup = New System.Windows.Forms.GroupBox
        Me.optHi = New System.Windows.Forms.RadioButton
        Me.optLo = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblDTMF = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.FrameRX = New System.Windows.Forms.GroupBox
        Me.chkScanResume = New System.Windows.Forms.CheckBox
        Me.chkRXOnly = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmdDone = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblCustID = New System.Windows.Forms.Label
        Me.lblModel = New System.Windows.Forms.Label
        Me.pnlRxFrqTable = New System.Windows.Forms.Panel
        Me.FrameTX.SuspendLayout()
        Me.frmPwrGroup.SuspendLayout()
        Me.FrameRX.SuspendLayout()
        Me.pnlRxFrqTable.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 9000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'cmbTxScc
        '
        Me.cmbTxScc.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTxScc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTxScc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTxScc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTxScc.Items.AddRange(New Object() {"00 None", "01 QC 67", "02 QC 71.9", "03 QC 74.4", "04 QC 77.0", "05 QC 79.7", "06 QC 82.5", "07 QC 85.4", "08 QC 88.5", "09 QC 91.5", "10 QC 94.8", "11 QC 97.4", "12 QC 100.0", "13 QC 103.5", "14 QC 107.2", "15 QC 110.9", "16 QC 114.8", "17 QC 118.8", "18 QC 123.0", "19 QC 127.3", "20 QC 131.8", "21 QC 136.5", "22 QC 141.3", "23 QC 146.2", "24 QC 151.4", "25 QC 156.7", "26 QC 162.2", "27 QC 167.9", "28 QC 173.8", "29 QC 179.9", "30 QC 186.2", "31 QC 192.8", "32 QC 203.5", "33 QC 210.7", "34 QC 218.1", "35 QC 225.7", "36 QC 233.6", "37 QC 241.8", "38 QC 250.3", "39 QC 69.4", "40 QC 159.8", "41 QC 165.5", "42 QC 171.3", "43 QC 177.3", "44 None", "45 QC 183.5", "46 QC 189.9", "47 QC 196.6", "48 QC 199.5", "49 QC 206.5", "50 QC 229.1", "51 QC 254.1", "DQC 023", "DQC 025", "DQC 026", "DQC 031", "DQC 032", "DQC 043", "DQC 047", "DQC 051", "DQC 054", "DQC 065", "DQC 071", "DQC 072", "DQC 073", "DQC 074", "DQC 114", "DQC 115", "DQC 116", "DQC 125", "DQC 131", "DQC 132", "DQC 134", "DQC 143", "DQC 152", "DQC 155", "DQC 156", "DQC 162", "DQC 165", "DQC 172", "DQC 174", "DQC 205", "DQC 223", "DQC 226", "DQC 243", "DQC 244", "DQC 245", "DQC 251", "DQC 261", "DQC 263", "DQC 265", "DQC 271", "DQC 306", "DQC 311", "DQC 315", "DQC 331", "DQC 343", "DQC 346", "DQC 351", "DQC 364", "DQC 365", "DQC 371", "DQC 411", "DQC 412", "DQC 413", "DQC 423", "DQC 431", "DQC 432", "DQC 445", "DQC 464", "DQC 465", "DQC 466", "DQC 503", "DQC 506", "DQC 516", "DQC 532", "DQC 546", "DQC 565", "DQC 606", "DQC 612", "DQC 624", "DQC 627", "DQC 631", "DQC 632", "DQC 654", "DQC 662", "DQC 664", "DQC 703", "DQC 712", "DQC 723", "DQC 731", "DQC 732", "DQC 734", "DQC 743", "DQC 754"})
        Me.cmbTxScc.Location = New System.Drawing.Point(128, 48)
        Me.cmbTxScc.Name = "cmbTxScc"
        Me.cmbTxScc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTxScc.Size = New System.Drawing.Size(88, 21)
        Me.cmbTxScc.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.cmbTxScc, "select a CTCSS tone or DQC code for transmit")
        '
        'chkTxInhibit
        '
        Me.chkTxInhibit.BackColor = System.Drawing.SystemColors.Control
        Me.chkTxInhibit.Checked = True
        Me.chkTxInhibit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTxInhibit.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTxInhibit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTxInhibit.Location = New System.Drawing.Point(16, 176)
        Me.chkTxInhibit.Name = "chkTxInhibit"
        Me.chkTxInhibit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTxInhibit.Size = New System.Drawing.Size(220, 17)
        Me.chkTxInhibit.TabIndex = 18
        Me.chkTxInhibit.Text = "Tx Inhibit on Busy Channel"
        Me.ToolTip1.SetToolTip(Me.chkTxInhibit, "Transmit inhibit on busy channel")
        Me.chkTxInhibit.UseVisualStyleBackColor = False
        Me.chkTxInhibit.Visible = False
        '
        'chkQCEncodePol
        '
        Me.chkQCEncodePol.BackColor = System.Drawing.SystemColors.Control
        Me.chkQCEncodePol.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkQCEncodePol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkQCEncodePol.Location = New System.Drawing.Point(16, 152)
        Me.chkQCEncodePol.Name = "chkQCEncodePol"
        Me.chkQCEncodePol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkQCEncodePol.Size = New System.Drawing.Size(220, 17)
        Me.chkQCEncodePol.TabIndex = 17
        Me.chkQCEncodePol.Text = "DQC Encode Polarity Invert"
        Me.ToolTip1.SetToolTip(Me.chkQCEncodePol, "polarity inversion may be needed for transmitted signal to properly decode on som" & _
                "e radios")
        Me.chkQCEncodePol.UseVisualStyleBackColor = False
        '
        'txtTxFreq
        '
        Me.txtTxFreq.AcceptsReturn = True
        Me.txtTxFreq.BackColor = System.Drawing.SystemColors.Window
        Me.txtTxFreq.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTxFreq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTxFreq.Location = New System.Drawing.Point(129, 24)
        Me.txtTxFreq.MaxLength = 0
        Me.txtTxFreq.Name = "txtTxFreq"
        Me.txtTxFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTxFreq.Size = New System.Drawing.Size(70, 20)
        Me.txtTxFreq.TabIndex = 12
        Me.txtTxFreq.Tag = "F|400.0000|499.0000|"
        Me.ToolTip1.SetToolTip(Me.txtTxFreq, "edit the transmit frequency for this channel")
        '
        'chkPQC
        '
        Me.chkPQC.BackColor = System.Drawing.SystemColors.Control
        Me.chkPQC.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPQC.Enabled = False
        Me.chkPQC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPQC.Location = New System.Drawing.Point(32, 80)
        Me.chkPQC.Name = "chkPQC"
        Me.chkPQC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPQC.Size = New System.Drawing.Size(100, 25)
        Me.chkPQC.TabIndex = 4
        Me.chkPQC.Text = "2-Tone Paging Decode Enable"
        Me.ToolTip1.SetToolTip(Me.chkPQC, "2-Tone Paging Decode Enable")
        Me.chkPQC.UseVisualStyleBackColor = False
        '
        'chkRxRogerBeep
        '
        Me.chkRxRogerBeep.BackColor = System.Drawing.SystemColors.Control
        Me.chkRxRogerBeep.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRxRogerBeep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRxRogerBeep.Location = New System.Drawing.Point(32, 128)
        Me.chkRxRogerBeep.Name = "chkRxRogerBeep"
        Me.chkRxRogerBeep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRxRogerBeep.Size = New System.Drawing.Size(220, 17)
        Me.chkRxRogerBeep.TabIndex = 7
        Me.chkRxRogerBeep.Text = "Rx Courtesy Beep"
        Me.ToolTip1.SetToolTip(Me.chkRxRogerBeep, "Rx Courtesy Beep")
        Me.chkRxRogerBeep.UseVisualStyleBackColor = False
        Me.chkRxRogerBeep.Visible = False
        '
        'chkMonitorLO
        '
        Me.chkMonitorLO.BackColor = System.Drawing.SystemColors.Control
        Me.chkMonitorLO.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMonitorLO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMonitorLO.Location = New System.Drawing.Point(32, 176)
        Me.chkMonitorLO.Name = "chkMonitorLO"
        Me.chkMonitorLO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMonitorLO.Size = New System.Drawing.Size(220, 17)
        Me.chkMonitorLO.TabIndex = 9
        Me.chkMonitorLO.Text = "Monitor LockOut"
        Me.ToolTip1.SetToolTip(Me.chkMonitorLO, "Monitor LockOut")
        Me.chkMonitorLO.UseVisualStyleBackColor = False
        Me.chkMonitorLO.Visible = False
        '
        'txtRxFreq
        '
        Me.txtRxFreq.AcceptsReturn = True
        Me.txtRxFreq.BackColor = System.Drawing.SystemColors.Window
        Me.txtRxFreq.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRxFreq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRxFreq.Location = New System.Drawing.Point(144, 24)
        Me.txtRxFreq.MaxLength = 0
        Me.txtRxFreq.Name = "txtRxFreq"
        Me.txtRxFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRxFreq.Size = New System.Drawing.Size(70, 20)
        Me.txtRxFreq.TabIndex = 2
        Me.txtRxFreq.Tag = "F|400.0000|499.0000|"
        Me.ToolTip1.SetToolTip(Me.txtRxFreq, "edit the receive frequency for this channel")
        '
        'cmbRxScc
        '
        Me.cmbRxScc.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRxScc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRxScc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRxScc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRxScc.Items.AddRange(New Object() {"00 None", "01 QC 67", "02 QC 71.9", "03 QC 74.4", "04 QC 77.0", "05 QC 79.7", "06 QC 82.5", "07 QC 85.4", "08 QC 88.5", "09 QC 91.5", "10 QC 94.8", "11 QC 97.4", "12 QC 100.0", "13 QC 103.5", "14 QC 107.2", "15 QC 110.9", "16 QC 114.8", "17 QC 118.8", "18 QC 123.0", "19 QC 127.3", "20 QC 131.8", "21 QC 136.5", "22 QC 141.3", "23 QC 146.2", "24 QC 151.4", "25 QC 156.7", "26 QC 162.2", "27 QC 167.9", "28 QC 173.8", "29 QC 179.9", "30 QC 186.2", "31 QC 192.8", "32 QC 203.5", "33 QC 210.7", "34 QC 218.1", "35 QC 225.7", "36 QC 233.6", "37 QC 241.8", "38 QC 250.3", "39 QC 69.4", "40 QC 159.8", "41 QC 165.5", "42 QC 171.3", "43 QC 177.3", "44 None", "45 QC 183.5", "46 QC 189.9", "47 QC 196.6", "48 QC 199.5", "49 QC 206.5", "50 QC 229.1", "51 QC 254.1", "DQC 023", "DQC 025", "DQC 026", "DQC 031", "DQC 032", "DQC 043", "DQC 047", "DQC 051", "DQC 054", "DQC 065", "DQC 071", "DQC 072", "DQC 073", "DQC 074", "DQC 114", "DQC 115", "DQC 116", "DQC 125", "DQC 131", "DQC 132", "DQC 134", "DQC 143", "DQC 152", "DQC 155", "DQC 156", "DQC 162", "DQC 165", "DQC 172", "DQC 174", "DQC 205", "DQC 223", "DQC 226", "DQC 243", "DQC 244", "DQC 245", "DQC 251", "DQC 261", "DQC 263", "DQC 265", "DQC 271", "DQC 306", "DQC 311", "DQC 315", "DQC 331", "DQC 343", "DQC 346", "DQC 351", "DQC 364", "DQC 365", "DQC 371", "DQC 411", "DQC 412", "DQC 413", "DQC 423", "DQC 431", "DQC 432", "DQC 445", "DQC 464", "DQC 465", "DQC 466", "DQC 503", "DQC 506", "DQC 516", "DQC 532", "DQC 546", "DQC 565", "DQC 606", "DQC 612", "DQC 624", "DQC 627", "DQC 631", "DQC 632", "DQC 654", "DQC 662", "DQC 664", "DQC 703", "DQC 712", "DQC 723", "DQC 731", "DQC 732", "DQC 734", "DQC 743", "DQC 754"})
        Me.cmbRxScc.Location = New System.Drawing.Point(144, 48)
        Me.cmbRxScc.Name = "cmbRxScc"
        Me.cmbRxScc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRxScc.Size = New System.Drawing.Size(88, 21)
        Me.cmbRxScc.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbRxScc, "select the CTCSS tone or DQC code for receive")
        '
        'chkQCDecodePol
        '
        Me.chkQCDecodePol.BackColor = System.Drawing.SystemColors.Control
        Me.chkQCDecodePol.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkQCDecodePol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkQCDecodePol.Location = New System.Drawing.Point(32, 152)
        Me.chkQCDecodePol.Name = "chkQCDecodePol"
        Me.chkQCDecodePol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkQCDecodePol.Size = New System.Drawing.Size(220, 17)
        Me.chkQCDecodePol.TabIndex = 8
        Me.chkQCDecodePol.Text = "DQC Decode Polarity Invert"
        Me.ToolTip1.SetToolTip(Me.chkQCDecodePol, "polarity inversion may be needed to properly decode signals from some radios")
        Me.chkQCDecodePol.UseVisualStyleBackColor = False
        '
        'chkNarrow
        '
        Me.chkNarrow.BackColor = System.Drawing.SystemColors.Control
        Me.chkNarrow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNarrow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNarrow.Location = New System.Drawing.Point(320, 40)
        Me.chkNarrow.Name = "chkNarrow"
        Me.chkNarrow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNarrow.Size = New System.Drawing.Size(124, 17)
        Me.chkNarrow.TabIndex = 39
        Me.chkNarrow.Text = "Narrowband Mode"
        Me.ToolTip1.SetToolTip(Me.chkNarrow, "When checked the unit operates in a 12.5 kHz channel bandwidth mode," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "otherwise the unit" & _
                " operates in a 25 kHz channel bandwidth mode" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.chkNarrow.UseVisualStyleBackColor = False
        '
        'cmbSquelch
        '
        Me.cmbSquelch.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSquelch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSquelch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSquelch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSquelch.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.cmbSquelch.Location = New System.Drawing.Point(160, 176)
        Me.cmbSquelch.Name = "cmbSquelch"
        Me.cmbSquelch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSquelch.Size = New System.Drawing.Size(41, 21)
        Me.cmbSquelch.TabIndex = 6
        Me.cmbSquelch.Visible = False
        '
        'cmdPQC
        '
        Me.cmdPQC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPQC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPQC.Enabled = False
        Me.cmdPQC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPQC.Location = New System.Drawing.Point(160, 147)
        Me.cmdPQC.Name = "cmdPQC"
        Me.cmdPQC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPQC.Size = New System.Drawing.Size(89, 25)
        Me.cmdPQC.TabIndex = 5
        Me.cmdPQC.Text = "2-Tone Settings"
        Me.cmdPQC.UseVisualStyleBackColor = False
        '
        'cmbRxFrqTable
        '
        Me.cmbRxFrqTable.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRxFrqTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRxFrqTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRxFrqTable.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRxFrqTable.Items.AddRange(New Object() {"none", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21"})
        Me.cmbRxFrqTable.Location = New System.Drawing.Point(116, 1)
        Me.cmbRxFrqTable.Name = "cmbRxFrqTable"
        Me.cmbRxFrqTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRxFrqTable.Size = New System.Drawing.Size(157, 21)
        Me.cmbRxFrqTable.TabIndex = 1
        '
        'FrameTX
        '
        Me.FrameTX.BackColor = System.Drawing.SystemColors.Control
        Me.FrameTX.Controls.Add(Me.txtDTMF)
        Me.FrameTX.Controls.Add(Me.chkTxClearToTalkEna)
        Me.FrameTX.Controls.Add(Me.cmbTxScc)
        Me.FrameTX.Controls.Add(Me.frmPwrGroup)
        Me.FrameTX.Controls.Add(Me.chkTxInhibit)
        Me.FrameTX.Controls.Add(Me.chkQCEncodePol)
        Me.FrameTX.Controls.Add(Me.txtTxFreq)
        Me.FrameTX.Controls.Add(Me.Label13)
        Me.FrameTX.Controls.Add(Me.lblDTMF)
        Me.FrameTX.Controls.Add(Me.Label1)
        Me.FrameTX.Controls.Add(Me.Label4)
        Me.FrameTX.Controls.Add(Me.Label6)
        Me.FrameTX.Controls.Add(Me.Label7)
        Me.FrameTX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameTX.Location = New System.Drawing.Point(312, 72)
        Me.FrameTX.Name = "FrameTX"
        Me.FrameTX.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameTX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameTX.Size = New System.Drawing.Size(273, 249)
        Me.FrameTX.TabIndex = 26
        Me.FrameTX.TabStop = False
        Me.FrameTX.Text = "Transmitter"
        '
        'txtDTMF
        '
        Me.txtDTMF.AcceptsReturn = True
        Me.txtDTMF.BackColor = System.Drawing.SystemColors.Window
        Me.txtDTMF.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDTMF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDTMF.Location = New System.Drawing.Point(112, 224)
        Me.txtDTMF.MaxLength = 0
        Me.txtDTMF.Name = "txtDTMF"
        Me.txtDTMF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDTMF.Size = New System.Drawing.Size(145, 20)
        Me.txtDTMF.TabIndex = 35
        Me.txtDTMF.Visible = False
        '
        'chkTxClearToTalkEna
        '
        Me.chkTxClearToTalkEna.BackColor = System.Drawing.SystemColors.Control
        Me.chkTxClearToTalkEna.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTxClearToTalkEna.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTxClearToTalkEna.Location = New System.Drawing.Point(16, 200)
        Me.chkTxClearToTalkEna.Name = "chkTxClearToTalkEna"
        Me.chkTxClearToTalkEna.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTxClearToTalkEna.Size = New System.Drawing.Size(153, 17)
        Me.chkTxClearToTalkEna.TabIndex = 32
        Me.chkTxClearToTalkEna.Text = "Transmit Clear to Talk Beep"
        Me.chkTxClearToTalkEna.UseVisualStyleBackColor = False
        Me.chkTxClearToTalkEna.Visible = False
        '
        'frmPwrGroup
        '
        Me.frmPwrGroup.BackColor = System.Drawing.SystemColors.Control
        Me.frmPwrGroup.Controls.Add(Me.optHi)
        Me.frmPwrGroup.Controls.Add(Me.optLo)
        Me.frmPwrGroup.Controls.Add(Me.Label11)
        Me.frmPwrGroup.Controls.Add(Me.Label10)
        Me.frmPwrGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmPwrGroup.Location = New System.Drawing.Point(128, 96)
        Me.frmPwrGroup.Name = "frmPwrGroup"
        Me.frmPwrGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.frmPwrGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmPwrGroup.Size = New System.Drawing.Size(97, 24)
        Me.frmPwrGroup.TabIndex = 16
        Me.frmPwrGroup.TabStop = False
        Me.frmPwrGroup.Visible = False
        '
        'optHi
        '
        Me.optHi.BackColor = System.Drawing.SystemColors.Control
        Me.optHi.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHi.Location = New System.Drawing.Point(24, 8)
        Me.optHi.Name = "optHi"
        Me.optHi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHi.Size = New System.Drawing.Size(14, 14)
        Me.optHi.TabIndex = 14
        Me.optHi.TabStop = True
        Me.optHi.UseVisualStyleBackColor = False
        '
        'optLo
        '
        Me.optLo.BackColor = System.Drawing.SystemColors.Control
        Me.optLo.Checked = True
        Me.optLo.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLo.Location = New System.Drawing.Point(72, 8)
        Me.optLo.Name = "optLo"
        Me.optLo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLo.Size = New System.Drawing.Size(14, 14)
        Me.optLo.TabIndex = 15
        Me.optLo.TabStop = True
        Me.optLo.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(56, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(22, 13)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "Lo"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(22, 14)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Hi"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(224, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "Hz"
        '
        'lblDTMF
        '
        Me.lblDTMF.BackColor = System.Drawing.SystemColors.Control
        Me.lblDTMF.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDTMF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDTMF.Location = New System.Drawing.Point(16, 224)
        Me.lblDTMF.Name = "lblDTMF"
        Me.lblDTMF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDTMF.Size = New System.Drawing.Size(97, 17)
        Me.lblDTMF.TabIndex = 36
        Me.lblDTMF.Text = "DTMF ANI String"
        Me.lblDTMF.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(113, 19)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Transmit Power:"
        Me.Label1.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Tx Frequency:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(113, 53)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Tx Quiet Call (QC) and Digital Quiet Call (DQC) Codes:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(209, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(38, 21)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "MHz"
        '
        'FrameRX
        '
        Me.FrameRX.BackColor = System.Drawing.SystemColors.Control
        Me.FrameRX.Controls.Add(Me.chkPQC)
        Me.FrameRX.Controls.Add(Me.chkScanResume)
        Me.FrameRX.Controls.Add(Me.chkRXOnly)
        Me.FrameRX.Controls.Add(Me.chkRxRogerBeep)
        Me.FrameRX.Controls.Add(Me.chkMonitorLO)
        Me.FrameRX.Controls.Add(Me.txtRxFreq)
        Me.FrameRX.Controls.Add(Me.cmbRxScc)
        Me.FrameRX.Controls.Add(Me.chkQCDecodePol)
        Me.FrameRX.Controls.Add(Me.Label12)
        Me.FrameRX.Controls.Add(Me.Label2)
        Me.FrameRX.Controls.Add(Me.Label3)
        Me.FrameRX.Controls.Add(Me.Label5)
        Me.FrameRX.Controls.Add(Me.Label8)
        Me.FrameRX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameRX.Location = New System.Drawing.Point(16, 72)
        Me.FrameRX.Name = "FrameRX"
        Me.FrameRX.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameRX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameRX.Size = New System.Drawing.Size(273, 249)
        Me.FrameRX.TabIndex = 21
        Me.FrameRX.TabStop = False
        Me.FrameRX.Text = "Receiver"
        '
        'chkScanResume
        '
        Me.chkScanResume.BackColor = System.Drawing.SystemColors.Control
        Me.chkScanResume.Checked = True
        Me.chkScanResume.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkScanResume.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkScanResume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkScanResume.Location = New System.Drawing.Point(32, 224)
        Me.chkScanResume.Name = "chkScanResume"
        Me.chkScanResume.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkScanResume.Size = New System.Drawing.Size(164, 17)
        Me.chkScanResume.TabIndex = 11
        Me.chkScanResume.Text = "Scan Resume Delay Enable"
        Me.chkScanResume.UseVisualStyleBackColor = False
        Me.chkScanResume.Visible = False
        '
        'chkRXOnly
        '
        Me.chkRXOnly.BackColor = System.Drawing.SystemColors.Control
        Me.chkRXOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRXOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRXOnly.Location = New System.Drawing.Point(32, 200)
        Me.chkRXOnly.Name = "chkRXOnly"
        Me.chkRXOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRXOnly.Size = New System.Drawing.Size(140, 17)
        Me.chkRXOnly.TabIndex = 10
        Me.chkRXOnly.Text = "Receive Only"
        Me.chkRXOnly.UseVisualStyleBackColor = False
        Me.chkRXOnly.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(240, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Hz"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(32, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(113, 17)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Squelch Tightener:"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(32, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Rx Frequency:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(32, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(113, 53)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Rx Quiet Call (QC) and Digital Quiet Call (DQC) Codes:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(224, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(38, 21)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "MHz"
        '
        'cmdDone
        '
        Me.cmdDone.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDone.Location = New System.Drawing.Point(264, 336)
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDone.Size = New System.Drawing.Size(81, 32)
        Me.cmdDone.TabIndex = 0
        Me.cmdDone.Text = "&OK"
        Me.cmdDone.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(4, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(97, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Frequency Table #"
        '
        'lblCustID
        '
        Me.lblCustID.BackColor = System.Drawing.SystemColors.Control
        Me.lblCustID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCustID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCustID.Location = New System.Drawing.Point(320, 16)
        Me.lblCustID.Name = "lblCustID"
        Me.lblCustID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCustID.Size = New System.Drawing.Size(273, 17)
        Me.lblCustID.TabIndex = 20
        Me.lblCustID.Text = "Customer ID:"
        '
        'lblModel
        '
        Me.lblModel.BackColor = System.Drawing.SystemColors.Control
        Me.lblModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblModel.Location = New System.Drawing.Point(16, 16)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblModel.Size = New System.Drawing.Size(297, 17)
        Me.lblModel.TabIndex = 19
        Me.lblModel.Text = "Model:"
        '
        'pnlRxFrqTable
        '
        Me.pnlRxFrqTable.Controls.Add(Me.Label9)
        Me.pnlRxFrqTable.Controls.Add(Me.cmbRxFrqTable)
        Me.pnlRxFrqTable.Location = New System.Drawing.Point(16, 42)
        Me.pnlRxFrqTable.Name = "pnlRxFrqTable"
        Me.pnlRxFrqTable.Size = New System.Drawing.Size(272, 24)
        Me.pnlRxFrqTable.TabIndex = 41
        '
        'frmConvChnl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(603, 374)
        Me.Controls.Add(Me.pnlRxFrqTable)
        Me.Controls.Add(Me.cmbSquelch)
        Me.Controls.Add(Me.cmdPQC)
        Me.Controls.Add(Me.FrameTX)
        Me.Controls.Add(Me.FrameRX)
        Me.Controls.Add(Me.cmdDone)
        Me.Controls.Add(Me.lblCustID)
        Me.Controls.Add(Me.lblModel)
        Me.Controls.Add(Me.chkNarrow)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(210, 200)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConvChnl"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " "
        Me.FrameTX.ResumeLayout(False)
        Me.FrameTX.PerformLayout()
        Me.frmPwrGroup.ResumeLayout(False)
        Me.FrameRX.ResumeLayout(False)
        Me.FrameRX.PerformLayout()
        Me.pnlRxFrqTable.ResumeLayout(False)
        Me.pnlRxFrqTable.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
