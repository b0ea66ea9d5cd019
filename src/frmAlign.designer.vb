Partial Class frmAlign
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlign))
		Me.FrameSelect = New System.Windows.Forms.GroupBox
		Me.cmdPower = New System.Windows.Forms.Button
		Me.cmdModBal = New System.Windows.Forms.Button
		Me.cmdUser = New System.Windows.Forms.Button
		Me.cmdFreq = New System.Windows.Forms.Button
		Me.cmdDev = New System.Windows.Forms.Button
		Me.cmdExit = New System.Windows.Forms.Button
		Me.txtFreq = New System.Windows.Forms.TextBox
		Me._lblFreq_0 = New System.Windows.Forms.Label
		Me._lbl2_1 = New System.Windows.Forms.Label
		Me.lblModel = New System.Windows.Forms.Label
		Me.lblCustID = New System.Windows.Forms.Label
		Me.pnlFreq = New System.Windows.Forms.Panel
		Me._txtAdjust_1 = New System.Windows.Forms.TextBox
		Me._OptSelect_2 = New System.Windows.Forms.RadioButton
		Me._txtSelect_2 = New System.Windows.Forms.TextBox
		Me._txtSelect_3 = New System.Windows.Forms.TextBox
		Me._OptSelect_3 = New System.Windows.Forms.RadioButton
		Me._cmdCancel_1 = New System.Windows.Forms.Button
		Me._cmdSave_1 = New System.Windows.Forms.Button
		Me._cmdTune_1 = New System.Windows.Forms.Button
		Me._txtSelect_1 = New System.Windows.Forms.TextBox
		Me._hsbAdjust_1 = New System.Windows.Forms.HScrollBar
		Me._OptSelect_1 = New System.Windows.Forms.RadioButton
		Me.pnlModbal = New System.Windows.Forms.Panel
		Me._txtSelect_7B = New System.Windows.Forms.TextBox
		Me._txtSelect_6B = New System.Windows.Forms.TextBox
		Me._txtAdjust_2 = New System.Windows.Forms.TextBox
		Me._txtSelect_7 = New System.Windows.Forms.TextBox
		Me._txtSelect_5 = New System.Windows.Forms.TextBox
		Me._OptSelect_6 = New System.Windows.Forms.RadioButton
		Me._txtSelect_6 = New System.Windows.Forms.TextBox
		Me._OptSelect_5 = New System.Windows.Forms.RadioButton
		Me._OptSelect_7 = New System.Windows.Forms.RadioButton
		Me._OptSelect_4 = New System.Windows.Forms.RadioButton
		Me._txtSelect_4 = New System.Windows.Forms.TextBox
		Me._cmdTune_2 = New System.Windows.Forms.Button
		Me._cmdSave_2 = New System.Windows.Forms.Button
		Me._cmdCancel_2 = New System.Windows.Forms.Button
		Me._hsbAdjust_2 = New System.Windows.Forms.HScrollBar
		Me.pnlDev = New System.Windows.Forms.Panel
		Me._txtAdjust_3 = New System.Windows.Forms.TextBox
		Me._OptSelect_10 = New System.Windows.Forms.RadioButton
		Me._OptSelect_11 = New System.Windows.Forms.RadioButton
		Me._txtSelect_10 = New System.Windows.Forms.TextBox
		Me._txtSelect_11 = New System.Windows.Forms.TextBox
		Me._cmdCancel_3 = New System.Windows.Forms.Button
		Me._cmdSave_3 = New System.Windows.Forms.Button
		Me._cmdTune_3 = New System.Windows.Forms.Button
		Me._hsbAdjust_3 = New System.Windows.Forms.HScrollBar
		Me.pnlPower = New System.Windows.Forms.Panel
		Me.chkInvPow = New System.Windows.Forms.CheckBox
		Me._OptSelect_14 = New System.Windows.Forms.RadioButton
		Me._txtSelect_14 = New System.Windows.Forms.TextBox
		Me._txtSelect_15 = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me._OptSelect_16 = New System.Windows.Forms.RadioButton
		Me._OptSelect_17 = New System.Windows.Forms.RadioButton
		Me._hsbAdjust_5 = New System.Windows.Forms.HScrollBar
		Me._cmdTune_5 = New System.Windows.Forms.Button
		Me._cmdSave_5 = New System.Windows.Forms.Button
		Me._cmdCancel_5 = New System.Windows.Forms.Button
		Me.FraPwrIndChan = New System.Windows.Forms.Panel
		Me._txtSelect_45 = New System.Windows.Forms.TextBox
		Me._txtSelect_44 = New System.Windows.Forms.TextBox
		Me._txtSelect_43 = New System.Windows.Forms.TextBox
		Me._txtSelect_42 = New System.Windows.Forms.TextBox
		Me._txtSelect_38 = New System.Windows.Forms.TextBox
		Me._txtSelect_25 = New System.Windows.Forms.TextBox
		Me._OptSelect_25 = New System.Windows.Forms.RadioButton
		Me._txtSelect_24 = New System.Windows.Forms.TextBox
		Me._OptSelect_24 = New System.Windows.Forms.RadioButton
		Me._txtSelect_23 = New System.Windows.Forms.TextBox
		Me._OptSelect_23 = New System.Windows.Forms.RadioButton
		Me._txtSelect_22 = New System.Windows.Forms.TextBox
		Me._txtSelect_21 = New System.Windows.Forms.TextBox
		Me._txtSelect_20 = New System.Windows.Forms.TextBox
		Me._txtSelect_19 = New System.Windows.Forms.TextBox
		Me._txtSelect_18 = New System.Windows.Forms.TextBox
		Me._txtSelect_40 = New System.Windows.Forms.TextBox
		Me._txtSelect_39 = New System.Windows.Forms.TextBox
		Me._OptSelect_19 = New System.Windows.Forms.RadioButton
		Me._OptSelect_18 = New System.Windows.Forms.RadioButton
		Me._OptSelect_20 = New System.Windows.Forms.RadioButton
		Me._OptSelect_40 = New System.Windows.Forms.RadioButton
		Me._OptSelect_39 = New System.Windows.Forms.RadioButton
		Me._OptSelect_38 = New System.Windows.Forms.RadioButton
		Me._txtSelect_41 = New System.Windows.Forms.TextBox
		Me._OptSelect_21 = New System.Windows.Forms.RadioButton
		Me._OptSelect_43 = New System.Windows.Forms.RadioButton
		Me._OptSelect_44 = New System.Windows.Forms.RadioButton
		Me._OptSelect_45 = New System.Windows.Forms.RadioButton
		Me._OptSelect_41 = New System.Windows.Forms.RadioButton
		Me._OptSelect_22 = New System.Windows.Forms.RadioButton
		Me._OptSelect_42 = New System.Windows.Forms.RadioButton
		Me._lblpwr_4 = New System.Windows.Forms.Label
		Me._lblpwr_3 = New System.Windows.Forms.Label
		Me._lblpwr_2 = New System.Windows.Forms.Label
		Me._lblpwr_1 = New System.Windows.Forms.Label
		Me._lblpwr_0 = New System.Windows.Forms.Label
		Me._txtAdjust_5 = New System.Windows.Forms.TextBox
		Me._OptSelect_15 = New System.Windows.Forms.RadioButton
		Me.pnlUser = New System.Windows.Forms.Panel
		Me._txtAdjust_6 = New System.Windows.Forms.TextBox
		Me.frachansel = New System.Windows.Forms.Panel
		Me._optchansel_1 = New System.Windows.Forms.RadioButton
		Me._optchansel_0 = New System.Windows.Forms.RadioButton
		Me._OptSelect_29 = New System.Windows.Forms.RadioButton
		Me._txtSelect_29 = New System.Windows.Forms.TextBox
		Me._OptSelect_28 = New System.Windows.Forms.RadioButton
		Me._txtSelect_28 = New System.Windows.Forms.TextBox
		Me._hsbAdjust_6 = New System.Windows.Forms.HScrollBar
		Me._OptSelect_27 = New System.Windows.Forms.RadioButton
		Me._cmdTune_6 = New System.Windows.Forms.Button
		Me._txtSelect_27 = New System.Windows.Forms.TextBox
		Me._OptSelect_26 = New System.Windows.Forms.RadioButton
		Me._cmdSave_6 = New System.Windows.Forms.Button
		Me._cmdCancel_6 = New System.Windows.Forms.Button
		Me._txtSelect_26 = New System.Windows.Forms.TextBox
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.lblBW = New System.Windows.Forms.Label
		Me.txtBW = New System.Windows.Forms.TextBox
		Me.FrameSelect.SuspendLayout()
		Me.pnlFreq.SuspendLayout()
		Me.pnlModbal.SuspendLayout()
		Me.pnlDev.SuspendLayout()
		Me.pnlPower.SuspendLayout()
		Me.FraPwrIndChan.SuspendLayout()
		Me.pnlUser.SuspendLayout()
		Me.frachansel.SuspendLayout()
		Me.SuspendLayout()
		'
		'FrameSelect
		'
		Me.FrameSelect.BackColor = System.Drawing.SystemColors.Control
		Me.FrameSelect.Controls.Add(Me.cmdPower)
		Me.FrameSelect.Controls.Add(Me.cmdModBal)
		Me.FrameSelect.Controls.Add(Me.cmdUser)
		Me.FrameSelect.Controls.Add(Me.cmdFreq)
		Me.FrameSelect.Controls.Add(Me.cmdDev)
		Me.FrameSelect.Controls.Add(Me.cmdExit)
		Me.FrameSelect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FrameSelect.Location = New System.Drawing.Point(12, 55)
		Me.FrameSelect.Name = "FrameSelect"
		Me.FrameSelect.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameSelect.Size = New System.Drawing.Size(88, 293)
		Me.FrameSelect.TabIndex = 41
		Me.FrameSelect.TabStop = False
		Me.FrameSelect.Text = "Select"
		'
		'cmdPower
		'
		Me.cmdPower.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPower.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPower.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPower.Location = New System.Drawing.Point(8, 156)
		Me.cmdPower.Name = "cmdPower"
		Me.cmdPower.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPower.Size = New System.Drawing.Size(68, 34)
		Me.cmdPower.TabIndex = 6
		Me.cmdPower.Text = "&Power"
		Me.cmdPower.UseVisualStyleBackColor = False
		'
		'cmdModBal
		'
		Me.cmdModBal.BackColor = System.Drawing.SystemColors.Control
		Me.cmdModBal.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdModBal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdModBal.Location = New System.Drawing.Point(8, 68)
		Me.cmdModBal.Name = "cmdModBal"
		Me.cmdModBal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdModBal.Size = New System.Drawing.Size(68, 34)
		Me.cmdModBal.TabIndex = 2
		Me.cmdModBal.Text = "Mod &Bal"
		Me.cmdModBal.UseVisualStyleBackColor = False
		'
		'cmdUser
		'
		Me.cmdUser.BackColor = System.Drawing.SystemColors.Control
		Me.cmdUser.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUser.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUser.Location = New System.Drawing.Point(8, 200)
		Me.cmdUser.Name = "cmdUser"
		Me.cmdUser.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdUser.Size = New System.Drawing.Size(68, 34)
		Me.cmdUser.TabIndex = 7
		Me.cmdUser.Text = "&User Setup"
		Me.cmdUser.UseVisualStyleBackColor = False
		'
		'cmdFreq
		'
		Me.cmdFreq.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFreq.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFreq.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFreq.Location = New System.Drawing.Point(8, 24)
		Me.cmdFreq.Name = "cmdFreq"
		Me.cmdFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFreq.Size = New System.Drawing.Size(68, 34)
		Me.cmdFreq.TabIndex = 1
		Me.cmdFreq.Text = "&Frequency"
		Me.cmdFreq.UseVisualStyleBackColor = False
		'
		'cmdDev
		'
		Me.cmdDev.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDev.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDev.Location = New System.Drawing.Point(8, 112)
		Me.cmdDev.Name = "cmdDev"
		Me.cmdDev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDev.Size = New System.Drawing.Size(68, 34)
		Me.cmdDev.TabIndex = 3
		Me.cmdDev.Text = "&Deviation Limit"
		Me.cmdDev.UseVisualStyleBackColor = False
		'
		'cmdExit
		'
		Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.Location = New System.Drawing.Point(8, 244)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExit.Size = New System.Drawing.Size(68, 34)
		Me.cmdExit.TabIndex = 0
		Me.cmdExit.Text = "&Exit"
		Me.cmdExit.UseVisualStyleBackColor = False
		'
		'txtFreq
		'
		Me.txtFreq.AcceptsReturn = True
		Me.txtFreq.BackColor = System.Drawing.SystemColors.Window
		Me.txtFreq.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFreq.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFreq.Location = New System.Drawing.Point(465, 6)
		Me.txtFreq.MaxLength = 0
		Me.txtFreq.Name = "txtFreq"
		Me.txtFreq.ReadOnly = True
		Me.txtFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFreq.Size = New System.Drawing.Size(81, 20)
		Me.txtFreq.TabIndex = 46
		Me.txtFreq.TabStop = False
		Me.txtFreq.Text = "450.050"
		'
		'_lblFreq_0
		'
		Me._lblFreq_0.AutoSize = True
		Me._lblFreq_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblFreq_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFreq_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblFreq_0.Location = New System.Drawing.Point(337, 9)
		Me._lblFreq_0.Name = "_lblFreq_0"
		Me._lblFreq_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFreq_0.Size = New System.Drawing.Size(109, 13)
		Me._lblFreq_0.TabIndex = 48
		Me._lblFreq_0.Text = "Alignment Frequency:"
		'
		'_lbl2_1
		'
		Me._lbl2_1.AutoSize = True
		Me._lbl2_1.BackColor = System.Drawing.SystemColors.Control
		Me._lbl2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl2_1.Location = New System.Drawing.Point(552, 9)
		Me._lbl2_1.Name = "_lbl2_1"
		Me._lbl2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl2_1.Size = New System.Drawing.Size(29, 13)
		Me._lbl2_1.TabIndex = 47
		Me._lbl2_1.Text = "MHz"
		'
		'lblModel
		'
		Me.lblModel.BackColor = System.Drawing.SystemColors.Control
		Me.lblModel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblModel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblModel.Location = New System.Drawing.Point(9, 9)
		Me.lblModel.Name = "lblModel"
		Me.lblModel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblModel.Size = New System.Drawing.Size(297, 19)
		Me.lblModel.TabIndex = 45
		Me.lblModel.Text = "Model:"
		'
		'lblCustID
		'
		Me.lblCustID.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustID.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustID.Location = New System.Drawing.Point(9, 33)
		Me.lblCustID.Name = "lblCustID"
		Me.lblCustID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustID.Size = New System.Drawing.Size(281, 19)
		Me.lblCustID.TabIndex = 44
		Me.lblCustID.Text = "Customer ID:"
		'
		'pnlFreq
		'
		Me.pnlFreq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlFreq.Controls.Add(Me._txtAdjust_1)
		Me.pnlFreq.Controls.Add(Me._OptSelect_2)
		Me.pnlFreq.Controls.Add(Me._txtSelect_2)
		Me.pnlFreq.Controls.Add(Me._txtSelect_3)
		Me.pnlFreq.Controls.Add(Me._OptSelect_3)
		Me.pnlFreq.Controls.Add(Me._cmdCancel_1)
		Me.pnlFreq.Controls.Add(Me._cmdSave_1)
		Me.pnlFreq.Controls.Add(Me._cmdTune_1)
		Me.pnlFreq.Controls.Add(Me._txtSelect_1)
		Me.pnlFreq.Controls.Add(Me._hsbAdjust_1)
		Me.pnlFreq.Controls.Add(Me._OptSelect_1)
		Me.pnlFreq.Location = New System.Drawing.Point(111, 59)
		Me.pnlFreq.Name = "pnlFreq"
		Me.pnlFreq.Size = New System.Drawing.Size(485, 289)
		Me.pnlFreq.TabIndex = 49
		'
		'_txtAdjust_1
		'
		Me._txtAdjust_1.AcceptsReturn = True
		Me._txtAdjust_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtAdjust_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAdjust_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAdjust_1.Location = New System.Drawing.Point(235, 0)
		Me._txtAdjust_1.MaxLength = 0
		Me._txtAdjust_1.Multiline = True
		Me._txtAdjust_1.Name = "_txtAdjust_1"
		Me._txtAdjust_1.ReadOnly = True
		Me._txtAdjust_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAdjust_1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtAdjust_1.Size = New System.Drawing.Size(249, 288)
		Me._txtAdjust_1.TabIndex = 176
		Me._txtAdjust_1.TabStop = False
		Me._txtAdjust_1.Text = resources.GetString("_txtAdjust_1.Text")
		'
		'_OptSelect_2
		'
		Me._OptSelect_2.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_2.Location = New System.Drawing.Point(3, 45)
		Me._OptSelect_2.Name = "_OptSelect_2"
		Me._OptSelect_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_2.Size = New System.Drawing.Size(175, 21)
		Me._OptSelect_2.TabIndex = 175
		Me._OptSelect_2.TabStop = True
		Me._OptSelect_2.Text = "Positive Correction Factor"
		Me._OptSelect_2.UseVisualStyleBackColor = False
		'
		'_txtSelect_2
		'
		Me._txtSelect_2.AcceptsReturn = True
		Me._txtSelect_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_2.Enabled = False
		Me._txtSelect_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_2.Location = New System.Drawing.Point(179, 45)
		Me._txtSelect_2.MaxLength = 0
		Me._txtSelect_2.Name = "_txtSelect_2"
		Me._txtSelect_2.ReadOnly = True
		Me._txtSelect_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_2.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_2.TabIndex = 174
		Me._txtSelect_2.TabStop = False
		Me._txtSelect_2.Tag = "I|0|255|"
		Me._txtSelect_2.Text = "45"
		'
		'_txtSelect_3
		'
		Me._txtSelect_3.AcceptsReturn = True
		Me._txtSelect_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_3.Enabled = False
		Me._txtSelect_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_3.Location = New System.Drawing.Point(179, 77)
		Me._txtSelect_3.MaxLength = 0
		Me._txtSelect_3.Name = "_txtSelect_3"
		Me._txtSelect_3.ReadOnly = True
		Me._txtSelect_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_3.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_3.TabIndex = 173
		Me._txtSelect_3.TabStop = False
		Me._txtSelect_3.Tag = "I|0|255|"
		Me._txtSelect_3.Text = "34"
		'
		'_OptSelect_3
		'
		Me._OptSelect_3.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_3.Location = New System.Drawing.Point(3, 77)
		Me._OptSelect_3.Name = "_OptSelect_3"
		Me._OptSelect_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_3.Size = New System.Drawing.Size(175, 21)
		Me._OptSelect_3.TabIndex = 172
		Me._OptSelect_3.TabStop = True
		Me._OptSelect_3.Text = "Negative Correction Factor"
		Me._OptSelect_3.UseVisualStyleBackColor = False
		'
		'_cmdCancel_1
		'
		Me._cmdCancel_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdCancel_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdCancel_1.Enabled = False
		Me._cmdCancel_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdCancel_1.Location = New System.Drawing.Point(156, 260)
		Me._cmdCancel_1.Name = "_cmdCancel_1"
		Me._cmdCancel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdCancel_1.Size = New System.Drawing.Size(65, 25)
		Me._cmdCancel_1.TabIndex = 169
		Me._cmdCancel_1.Text = "&Cancel"
		Me._cmdCancel_1.UseVisualStyleBackColor = False
		'
		'_cmdSave_1
		'
		Me._cmdSave_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSave_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSave_1.Enabled = False
		Me._cmdSave_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSave_1.Location = New System.Drawing.Point(84, 260)
		Me._cmdSave_1.Name = "_cmdSave_1"
		Me._cmdSave_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSave_1.Size = New System.Drawing.Size(65, 25)
		Me._cmdSave_1.TabIndex = 168
		Me._cmdSave_1.Text = "&Save"
		Me._cmdSave_1.UseVisualStyleBackColor = False
		'
		'_cmdTune_1
		'
		Me._cmdTune_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdTune_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdTune_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdTune_1.Location = New System.Drawing.Point(12, 260)
		Me._cmdTune_1.Name = "_cmdTune_1"
		Me._cmdTune_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdTune_1.Size = New System.Drawing.Size(65, 25)
		Me._cmdTune_1.TabIndex = 167
		Me._cmdTune_1.Text = "&Tune"
		Me._cmdTune_1.UseVisualStyleBackColor = False
		'
		'_txtSelect_1
		'
		Me._txtSelect_1.AcceptsReturn = True
		Me._txtSelect_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_1.Enabled = False
		Me._txtSelect_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_1.Location = New System.Drawing.Point(179, 13)
		Me._txtSelect_1.MaxLength = 0
		Me._txtSelect_1.Name = "_txtSelect_1"
		Me._txtSelect_1.ReadOnly = True
		Me._txtSelect_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_1.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_1.TabIndex = 171
		Me._txtSelect_1.TabStop = False
		Me._txtSelect_1.Tag = "I|0|255|"
		Me._txtSelect_1.Text = "35"
		'
		'_hsbAdjust_1
		'
		Me._hsbAdjust_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._hsbAdjust_1.Enabled = False
		Me._hsbAdjust_1.Location = New System.Drawing.Point(12, 236)
		Me._hsbAdjust_1.Maximum = 264
		Me._hsbAdjust_1.Name = "_hsbAdjust_1"
		Me._hsbAdjust_1.Size = New System.Drawing.Size(209, 17)
		Me._hsbAdjust_1.TabIndex = 170
		'
		'_OptSelect_1
		'
		Me._OptSelect_1.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_1.Checked = True
		Me._OptSelect_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_1.Location = New System.Drawing.Point(3, 13)
		Me._OptSelect_1.Name = "_OptSelect_1"
		Me._OptSelect_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_1.Size = New System.Drawing.Size(175, 21)
		Me._OptSelect_1.TabIndex = 1
		Me._OptSelect_1.TabStop = True
		Me._OptSelect_1.Text = "Frequency Adjustment"
		Me._OptSelect_1.UseVisualStyleBackColor = False
		'
		'pnlModbal
		'
		Me.pnlModbal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlModbal.Controls.Add(Me._txtSelect_7B)
		Me.pnlModbal.Controls.Add(Me._txtSelect_6B)
		Me.pnlModbal.Controls.Add(Me._txtAdjust_2)
		Me.pnlModbal.Controls.Add(Me._txtSelect_7)
		Me.pnlModbal.Controls.Add(Me._txtSelect_5)
		Me.pnlModbal.Controls.Add(Me._OptSelect_6)
		Me.pnlModbal.Controls.Add(Me._txtSelect_6)
		Me.pnlModbal.Controls.Add(Me._OptSelect_5)
		Me.pnlModbal.Controls.Add(Me._OptSelect_7)
		Me.pnlModbal.Controls.Add(Me._OptSelect_4)
		Me.pnlModbal.Controls.Add(Me._txtSelect_4)
		Me.pnlModbal.Controls.Add(Me._cmdTune_2)
		Me.pnlModbal.Controls.Add(Me._cmdSave_2)
		Me.pnlModbal.Controls.Add(Me._cmdCancel_2)
		Me.pnlModbal.Controls.Add(Me._hsbAdjust_2)
		Me.pnlModbal.Location = New System.Drawing.Point(111, 59)
		Me.pnlModbal.Name = "pnlModbal"
		Me.pnlModbal.Size = New System.Drawing.Size(485, 289)
		Me.pnlModbal.TabIndex = 50
		'
		'_txtSelect_7B
		'
		Me._txtSelect_7B.AcceptsReturn = True
		Me._txtSelect_7B.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_7B.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_7B.Enabled = False
		Me._txtSelect_7B.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_7B.Location = New System.Drawing.Point(137, 108)
		Me._txtSelect_7B.MaxLength = 0
		Me._txtSelect_7B.Name = "_txtSelect_7B"
		Me._txtSelect_7B.ReadOnly = True
		Me._txtSelect_7B.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_7B.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_7B.TabIndex = 165
		Me._txtSelect_7B.TabStop = False
		Me._txtSelect_7B.Tag = "I|0|255|"
		Me._txtSelect_7B.Text = "19"
		'
		'_txtSelect_6B
		'
		Me._txtSelect_6B.AcceptsReturn = True
		Me._txtSelect_6B.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_6B.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_6B.Enabled = False
		Me._txtSelect_6B.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_6B.Location = New System.Drawing.Point(137, 75)
		Me._txtSelect_6B.MaxLength = 0
		Me._txtSelect_6B.Name = "_txtSelect_6B"
		Me._txtSelect_6B.ReadOnly = True
		Me._txtSelect_6B.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_6B.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_6B.TabIndex = 164
		Me._txtSelect_6B.TabStop = False
		Me._txtSelect_6B.Tag = "I|0|255|"
		Me._txtSelect_6B.Text = "45"
		'
		'_txtAdjust_2
		'
		Me._txtAdjust_2.AcceptsReturn = True
		Me._txtAdjust_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtAdjust_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAdjust_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAdjust_2.Location = New System.Drawing.Point(235, 0)
		Me._txtAdjust_2.MaxLength = 0
		Me._txtAdjust_2.Multiline = True
		Me._txtAdjust_2.Name = "_txtAdjust_2"
		Me._txtAdjust_2.ReadOnly = True
		Me._txtAdjust_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAdjust_2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtAdjust_2.Size = New System.Drawing.Size(249, 288)
		Me._txtAdjust_2.TabIndex = 159
		Me._txtAdjust_2.TabStop = False
		Me._txtAdjust_2.Text = resources.GetString("_txtAdjust_2.Text")
		'
		'_txtSelect_7
		'
		Me._txtSelect_7.AcceptsReturn = True
		Me._txtSelect_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_7.Enabled = False
		Me._txtSelect_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_7.Location = New System.Drawing.Point(179, 108)
		Me._txtSelect_7.MaxLength = 0
		Me._txtSelect_7.Name = "_txtSelect_7"
		Me._txtSelect_7.ReadOnly = True
		Me._txtSelect_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_7.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_7.TabIndex = 163
		Me._txtSelect_7.TabStop = False
		Me._txtSelect_7.Tag = "I|0|255|"
		Me._txtSelect_7.Text = "19"
		'
		'_txtSelect_5
		'
		Me._txtSelect_5.AcceptsReturn = True
		Me._txtSelect_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_5.Enabled = False
		Me._txtSelect_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_5.Location = New System.Drawing.Point(179, 45)
		Me._txtSelect_5.MaxLength = 0
		Me._txtSelect_5.Name = "_txtSelect_5"
		Me._txtSelect_5.ReadOnly = True
		Me._txtSelect_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_5.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_5.TabIndex = 158
		Me._txtSelect_5.TabStop = False
		Me._txtSelect_5.Tag = "I|0|255|"
		Me._txtSelect_5.Text = "19"
		'
		'_OptSelect_6
		'
		Me._OptSelect_6.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_6.Location = New System.Drawing.Point(3, 76)
		Me._OptSelect_6.Name = "_OptSelect_6"
		Me._OptSelect_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_6.Size = New System.Drawing.Size(175, 21)
		Me._OptSelect_6.TabIndex = 161
		Me._OptSelect_6.Text = "Balance Positive Pull"
		Me._OptSelect_6.UseVisualStyleBackColor = False
		'
		'_txtSelect_6
		'
		Me._txtSelect_6.AcceptsReturn = True
		Me._txtSelect_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_6.Enabled = False
		Me._txtSelect_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_6.Location = New System.Drawing.Point(179, 76)
		Me._txtSelect_6.MaxLength = 0
		Me._txtSelect_6.Name = "_txtSelect_6"
		Me._txtSelect_6.ReadOnly = True
		Me._txtSelect_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_6.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_6.TabIndex = 160
		Me._txtSelect_6.TabStop = False
		Me._txtSelect_6.Tag = "I|0|255|"
		Me._txtSelect_6.Text = "45"
		'
		'_OptSelect_5
		'
		Me._OptSelect_5.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_5.Location = New System.Drawing.Point(3, 45)
		Me._OptSelect_5.Name = "_OptSelect_5"
		Me._OptSelect_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_5.Size = New System.Drawing.Size(175, 21)
		Me._OptSelect_5.TabIndex = 157
		Me._OptSelect_5.Text = "Balance High Frequency"
		Me._OptSelect_5.UseVisualStyleBackColor = False
		'
		'_OptSelect_7
		'
		Me._OptSelect_7.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_7.Location = New System.Drawing.Point(3, 107)
		Me._OptSelect_7.Name = "_OptSelect_7"
		Me._OptSelect_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_7.Size = New System.Drawing.Size(170, 23)
		Me._OptSelect_7.TabIndex = 162
		Me._OptSelect_7.Text = "Balance Negative Pull"
		Me._OptSelect_7.UseVisualStyleBackColor = False
		'
		'_OptSelect_4
		'
		Me._OptSelect_4.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_4.Checked = True
		Me._OptSelect_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_4.Location = New System.Drawing.Point(3, 13)
		Me._OptSelect_4.Name = "_OptSelect_4"
		Me._OptSelect_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_4.Size = New System.Drawing.Size(175, 21)
		Me._OptSelect_4.TabIndex = 156
		Me._OptSelect_4.TabStop = True
		Me._OptSelect_4.Text = "Balance Low Frequency"
		Me._OptSelect_4.UseVisualStyleBackColor = False
		'
		'_txtSelect_4
		'
		Me._txtSelect_4.AcceptsReturn = True
		Me._txtSelect_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_4.Enabled = False
		Me._txtSelect_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_4.Location = New System.Drawing.Point(179, 13)
		Me._txtSelect_4.MaxLength = 0
		Me._txtSelect_4.Name = "_txtSelect_4"
		Me._txtSelect_4.ReadOnly = True
		Me._txtSelect_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_4.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_4.TabIndex = 155
		Me._txtSelect_4.TabStop = False
		Me._txtSelect_4.Tag = "I|0|255|"
		Me._txtSelect_4.Text = "45"
		'
		'_cmdTune_2
		'
		Me._cmdTune_2.BackColor = System.Drawing.SystemColors.Control
		Me._cmdTune_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdTune_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdTune_2.Location = New System.Drawing.Point(12, 260)
		Me._cmdTune_2.Name = "_cmdTune_2"
		Me._cmdTune_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdTune_2.Size = New System.Drawing.Size(65, 25)
		Me._cmdTune_2.TabIndex = 151
		Me._cmdTune_2.Text = "&Tune"
		Me._cmdTune_2.UseVisualStyleBackColor = False
		'
		'_cmdSave_2
		'
		Me._cmdSave_2.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSave_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSave_2.Enabled = False
		Me._cmdSave_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSave_2.Location = New System.Drawing.Point(84, 260)
		Me._cmdSave_2.Name = "_cmdSave_2"
		Me._cmdSave_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSave_2.Size = New System.Drawing.Size(65, 25)
		Me._cmdSave_2.TabIndex = 152
		Me._cmdSave_2.Text = " &Save"
		Me._cmdSave_2.UseVisualStyleBackColor = False
		'
		'_cmdCancel_2
		'
		Me._cmdCancel_2.BackColor = System.Drawing.SystemColors.Control
		Me._cmdCancel_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdCancel_2.Enabled = False
		Me._cmdCancel_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdCancel_2.Location = New System.Drawing.Point(156, 260)
		Me._cmdCancel_2.Name = "_cmdCancel_2"
		Me._cmdCancel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdCancel_2.Size = New System.Drawing.Size(65, 25)
		Me._cmdCancel_2.TabIndex = 153
		Me._cmdCancel_2.Text = "&Cancel"
		Me._cmdCancel_2.UseVisualStyleBackColor = False
		'
		'_hsbAdjust_2
		'
		Me._hsbAdjust_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._hsbAdjust_2.Enabled = False
		Me._hsbAdjust_2.Location = New System.Drawing.Point(12, 236)
		Me._hsbAdjust_2.Maximum = 264
		Me._hsbAdjust_2.Name = "_hsbAdjust_2"
		Me._hsbAdjust_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._hsbAdjust_2.Size = New System.Drawing.Size(209, 17)
		Me._hsbAdjust_2.TabIndex = 154
		'
		'pnlDev
		'
		Me.pnlDev.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlDev.Controls.Add(Me._txtAdjust_3)
		Me.pnlDev.Controls.Add(Me._OptSelect_10)
		Me.pnlDev.Controls.Add(Me._OptSelect_11)
		Me.pnlDev.Controls.Add(Me._txtSelect_10)
		Me.pnlDev.Controls.Add(Me._txtSelect_11)
		Me.pnlDev.Controls.Add(Me._cmdCancel_3)
		Me.pnlDev.Controls.Add(Me._cmdSave_3)
		Me.pnlDev.Controls.Add(Me._cmdTune_3)
		Me.pnlDev.Controls.Add(Me._hsbAdjust_3)
		Me.pnlDev.Location = New System.Drawing.Point(111, 59)
		Me.pnlDev.Name = "pnlDev"
		Me.pnlDev.Size = New System.Drawing.Size(485, 289)
		Me.pnlDev.TabIndex = 50
		'
		'_txtAdjust_3
		'
		Me._txtAdjust_3.AcceptsReturn = True
		Me._txtAdjust_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtAdjust_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAdjust_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAdjust_3.Location = New System.Drawing.Point(235, 0)
		Me._txtAdjust_3.MaxLength = 0
		Me._txtAdjust_3.Multiline = True
		Me._txtAdjust_3.Name = "_txtAdjust_3"
		Me._txtAdjust_3.ReadOnly = True
		Me._txtAdjust_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAdjust_3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtAdjust_3.Size = New System.Drawing.Size(249, 288)
		Me._txtAdjust_3.TabIndex = 187
		Me._txtAdjust_3.TabStop = False
		Me._txtAdjust_3.Text = resources.GetString("_txtAdjust_3.Text")
		'
		'_OptSelect_10
		'
		Me._OptSelect_10.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_10.Checked = True
		Me._OptSelect_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_10.Location = New System.Drawing.Point(3, 13)
		Me._OptSelect_10.Name = "_OptSelect_10"
		Me._OptSelect_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_10.Size = New System.Drawing.Size(175, 21)
		Me._OptSelect_10.TabIndex = 184
		Me._OptSelect_10.TabStop = True
		Me._OptSelect_10.Text = "Deviation Low Frequency"
		Me._OptSelect_10.UseVisualStyleBackColor = False
		'
		'_OptSelect_11
		'
		Me._OptSelect_11.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_11.Location = New System.Drawing.Point(3, 45)
		Me._OptSelect_11.Name = "_OptSelect_11"
		Me._OptSelect_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_11.Size = New System.Drawing.Size(175, 21)
		Me._OptSelect_11.TabIndex = 183
		Me._OptSelect_11.Text = "Deviation High Frequency"
		Me._OptSelect_11.UseVisualStyleBackColor = False
		'
		'_txtSelect_10
		'
		Me._txtSelect_10.AcceptsReturn = True
		Me._txtSelect_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_10.Enabled = False
		Me._txtSelect_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_10.Location = New System.Drawing.Point(179, 13)
		Me._txtSelect_10.MaxLength = 0
		Me._txtSelect_10.Name = "_txtSelect_10"
		Me._txtSelect_10.ReadOnly = True
		Me._txtSelect_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_10.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_10.TabIndex = 182
		Me._txtSelect_10.TabStop = False
		Me._txtSelect_10.Tag = "I|0|255|"
		Me._txtSelect_10.Text = "35"
		'
		'_txtSelect_11
		'
		Me._txtSelect_11.AcceptsReturn = True
		Me._txtSelect_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_11.Enabled = False
		Me._txtSelect_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_11.Location = New System.Drawing.Point(179, 45)
		Me._txtSelect_11.MaxLength = 0
		Me._txtSelect_11.Name = "_txtSelect_11"
		Me._txtSelect_11.ReadOnly = True
		Me._txtSelect_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_11.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_11.TabIndex = 181
		Me._txtSelect_11.TabStop = False
		Me._txtSelect_11.Tag = "I|0|255|"
		Me._txtSelect_11.Text = "32"
		'
		'_cmdCancel_3
		'
		Me._cmdCancel_3.BackColor = System.Drawing.SystemColors.Control
		Me._cmdCancel_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdCancel_3.Enabled = False
		Me._cmdCancel_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdCancel_3.Location = New System.Drawing.Point(156, 260)
		Me._cmdCancel_3.Name = "_cmdCancel_3"
		Me._cmdCancel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdCancel_3.Size = New System.Drawing.Size(65, 25)
		Me._cmdCancel_3.TabIndex = 179
		Me._cmdCancel_3.Text = "&Cancel"
		Me._cmdCancel_3.UseVisualStyleBackColor = False
		'
		'_cmdSave_3
		'
		Me._cmdSave_3.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSave_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSave_3.Enabled = False
		Me._cmdSave_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSave_3.Location = New System.Drawing.Point(84, 260)
		Me._cmdSave_3.Name = "_cmdSave_3"
		Me._cmdSave_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSave_3.Size = New System.Drawing.Size(65, 25)
		Me._cmdSave_3.TabIndex = 178
		Me._cmdSave_3.Text = "&Save"
		Me._cmdSave_3.UseVisualStyleBackColor = False
		'
		'_cmdTune_3
		'
		Me._cmdTune_3.BackColor = System.Drawing.SystemColors.Control
		Me._cmdTune_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdTune_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdTune_3.Location = New System.Drawing.Point(12, 260)
		Me._cmdTune_3.Name = "_cmdTune_3"
		Me._cmdTune_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdTune_3.Size = New System.Drawing.Size(65, 25)
		Me._cmdTune_3.TabIndex = 177
		Me._cmdTune_3.Text = "&Tune"
		Me._cmdTune_3.UseVisualStyleBackColor = False
		'
		'_hsbAdjust_3
		'
		Me._hsbAdjust_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._hsbAdjust_3.Enabled = False
		Me._hsbAdjust_3.Location = New System.Drawing.Point(12, 236)
		Me._hsbAdjust_3.Maximum = 264
		Me._hsbAdjust_3.Name = "_hsbAdjust_3"
		Me._hsbAdjust_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._hsbAdjust_3.Size = New System.Drawing.Size(209, 17)
		Me._hsbAdjust_3.TabIndex = 180
		'
		'pnlPower
		'
		Me.pnlPower.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlPower.Controls.Add(Me.chkInvPow)
		Me.pnlPower.Controls.Add(Me._OptSelect_14)
		Me.pnlPower.Controls.Add(Me._txtSelect_14)
		Me.pnlPower.Controls.Add(Me._txtSelect_15)
		Me.pnlPower.Controls.Add(Me.Label1)
		Me.pnlPower.Controls.Add(Me._OptSelect_16)
		Me.pnlPower.Controls.Add(Me._OptSelect_17)
		Me.pnlPower.Controls.Add(Me._hsbAdjust_5)
		Me.pnlPower.Controls.Add(Me._cmdTune_5)
		Me.pnlPower.Controls.Add(Me._cmdSave_5)
		Me.pnlPower.Controls.Add(Me._cmdCancel_5)
		Me.pnlPower.Controls.Add(Me.FraPwrIndChan)
		Me.pnlPower.Controls.Add(Me._lblpwr_0)
		Me.pnlPower.Controls.Add(Me._txtAdjust_5)
		Me.pnlPower.Controls.Add(Me._OptSelect_15)
		Me.pnlPower.Location = New System.Drawing.Point(111, 59)
		Me.pnlPower.Name = "pnlPower"
		Me.pnlPower.Size = New System.Drawing.Size(485, 289)
		Me.pnlPower.TabIndex = 50
		'
		'chkInvPow
		'
		Me.chkInvPow.BackColor = System.Drawing.SystemColors.Control
		Me.chkInvPow.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInvPow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkInvPow.Location = New System.Drawing.Point(25, 18)
		Me.chkInvPow.Name = "chkInvPow"
		Me.chkInvPow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInvPow.Size = New System.Drawing.Size(185, 17)
		Me.chkInvPow.TabIndex = 185
		Me.chkInvPow.Text = "Toggle High Low Power Select"
		Me.chkInvPow.UseVisualStyleBackColor = False
		'
		'_OptSelect_14
		'
		Me._OptSelect_14.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_14.Checked = True
		Me._OptSelect_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_14.Location = New System.Drawing.Point(25, 38)
		Me._OptSelect_14.Name = "_OptSelect_14"
		Me._OptSelect_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_14.Size = New System.Drawing.Size(159, 17)
		Me._OptSelect_14.TabIndex = 184
		Me._OptSelect_14.TabStop = True
		Me._OptSelect_14.Text = "Low Power"
		Me._OptSelect_14.UseVisualStyleBackColor = False
		'
		'_txtSelect_14
		'
		Me._txtSelect_14.AcceptsReturn = True
		Me._txtSelect_14.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_14.Enabled = False
		Me._txtSelect_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_14.Location = New System.Drawing.Point(185, 35)
		Me._txtSelect_14.MaxLength = 0
		Me._txtSelect_14.Name = "_txtSelect_14"
		Me._txtSelect_14.ReadOnly = True
		Me._txtSelect_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_14.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_14.TabIndex = 183
		Me._txtSelect_14.TabStop = False
		Me._txtSelect_14.Tag = "I|0|255|"
		Me._txtSelect_14.Text = "32"
		'
		'_txtSelect_15
		'
		Me._txtSelect_15.AcceptsReturn = True
		Me._txtSelect_15.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_15.Enabled = False
		Me._txtSelect_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_15.Location = New System.Drawing.Point(185, 56)
		Me._txtSelect_15.MaxLength = 0
		Me._txtSelect_15.Name = "_txtSelect_15"
		Me._txtSelect_15.ReadOnly = True
		Me._txtSelect_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_15.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_15.TabIndex = 181
		Me._txtSelect_15.TabStop = False
		Me._txtSelect_15.Tag = "I|0|255|"
		Me._txtSelect_15.Text = "35"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(81, 7)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(65, 13)
		Me.Label1.TabIndex = 180
		Me.Label1.Text = "All Channels"
		'
		'_OptSelect_16
		'
		Me._OptSelect_16.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_16.Location = New System.Drawing.Point(27, 94)
		Me._OptSelect_16.Name = "_OptSelect_16"
		Me._OptSelect_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_16.Size = New System.Drawing.Size(87, 20)
		Me._OptSelect_16.TabIndex = 96
		Me._OptSelect_16.Text = "Low Power"
		Me._OptSelect_16.UseVisualStyleBackColor = False
		'
		'_OptSelect_17
		'
		Me._OptSelect_17.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_17.Location = New System.Drawing.Point(123, 94)
		Me._OptSelect_17.Name = "_OptSelect_17"
		Me._OptSelect_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_17.Size = New System.Drawing.Size(87, 20)
		Me._OptSelect_17.TabIndex = 94
		Me._OptSelect_17.Text = "High Power"
		Me._OptSelect_17.UseVisualStyleBackColor = False
		'
		'_hsbAdjust_5
		'
		Me._hsbAdjust_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._hsbAdjust_5.Enabled = False
		Me._hsbAdjust_5.Location = New System.Drawing.Point(12, 236)
		Me._hsbAdjust_5.Maximum = 264
		Me._hsbAdjust_5.Name = "_hsbAdjust_5"
		Me._hsbAdjust_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._hsbAdjust_5.Size = New System.Drawing.Size(209, 17)
		Me._hsbAdjust_5.TabIndex = 91
		'
		'_cmdTune_5
		'
		Me._cmdTune_5.BackColor = System.Drawing.SystemColors.Control
		Me._cmdTune_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdTune_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdTune_5.Location = New System.Drawing.Point(12, 260)
		Me._cmdTune_5.Name = "_cmdTune_5"
		Me._cmdTune_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdTune_5.Size = New System.Drawing.Size(65, 25)
		Me._cmdTune_5.TabIndex = 88
		Me._cmdTune_5.Text = "&Tune"
		Me._cmdTune_5.UseVisualStyleBackColor = False
		'
		'_cmdSave_5
		'
		Me._cmdSave_5.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSave_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSave_5.Enabled = False
		Me._cmdSave_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSave_5.Location = New System.Drawing.Point(84, 260)
		Me._cmdSave_5.Name = "_cmdSave_5"
		Me._cmdSave_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSave_5.Size = New System.Drawing.Size(65, 25)
		Me._cmdSave_5.TabIndex = 89
		Me._cmdSave_5.Text = "&Save"
		Me._cmdSave_5.UseVisualStyleBackColor = False
		'
		'_cmdCancel_5
		'
		Me._cmdCancel_5.BackColor = System.Drawing.SystemColors.Control
		Me._cmdCancel_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdCancel_5.Enabled = False
		Me._cmdCancel_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdCancel_5.Location = New System.Drawing.Point(156, 260)
		Me._cmdCancel_5.Name = "_cmdCancel_5"
		Me._cmdCancel_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdCancel_5.Size = New System.Drawing.Size(65, 25)
		Me._cmdCancel_5.TabIndex = 90
		Me._cmdCancel_5.Text = "&Cancel"
		Me._cmdCancel_5.UseVisualStyleBackColor = False
		'
		'FraPwrIndChan
		'
		Me.FraPwrIndChan.BackColor = System.Drawing.SystemColors.Control
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_45)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_44)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_43)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_42)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_38)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_25)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_25)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_24)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_24)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_23)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_23)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_22)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_21)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_20)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_19)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_18)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_40)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_39)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_19)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_18)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_20)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_40)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_39)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_38)
		Me.FraPwrIndChan.Controls.Add(Me._txtSelect_41)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_21)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_43)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_44)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_45)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_41)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_22)
		Me.FraPwrIndChan.Controls.Add(Me._OptSelect_42)
		Me.FraPwrIndChan.Controls.Add(Me._lblpwr_4)
		Me.FraPwrIndChan.Controls.Add(Me._lblpwr_3)
		Me.FraPwrIndChan.Controls.Add(Me._lblpwr_2)
		Me.FraPwrIndChan.Controls.Add(Me._lblpwr_1)
		Me.FraPwrIndChan.Cursor = System.Windows.Forms.Cursors.Default
		Me.FraPwrIndChan.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FraPwrIndChan.Location = New System.Drawing.Point(4, 116)
		Me.FraPwrIndChan.Name = "FraPwrIndChan"
		Me.FraPwrIndChan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FraPwrIndChan.Size = New System.Drawing.Size(226, 113)
		Me.FraPwrIndChan.TabIndex = 97
		'
		'_txtSelect_45
		'
		Me._txtSelect_45.AcceptsReturn = True
		Me._txtSelect_45.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_45.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_45.Enabled = False
		Me._txtSelect_45.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_45.Location = New System.Drawing.Point(187, 90)
		Me._txtSelect_45.MaxLength = 0
		Me._txtSelect_45.Name = "_txtSelect_45"
		Me._txtSelect_45.ReadOnly = True
		Me._txtSelect_45.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_45.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_45.TabIndex = 130
		Me._txtSelect_45.TabStop = False
		Me._txtSelect_45.Tag = "I|0|255|"
		Me._txtSelect_45.Text = "35"
		'
		'_txtSelect_44
		'
		Me._txtSelect_44.AcceptsReturn = True
		Me._txtSelect_44.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_44.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_44.Enabled = False
		Me._txtSelect_44.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_44.Location = New System.Drawing.Point(187, 66)
		Me._txtSelect_44.MaxLength = 0
		Me._txtSelect_44.Name = "_txtSelect_44"
		Me._txtSelect_44.ReadOnly = True
		Me._txtSelect_44.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_44.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_44.TabIndex = 127
		Me._txtSelect_44.TabStop = False
		Me._txtSelect_44.Tag = "I|0|255|"
		Me._txtSelect_44.Text = "35"
		'
		'_txtSelect_43
		'
		Me._txtSelect_43.AcceptsReturn = True
		Me._txtSelect_43.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_43.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_43.Enabled = False
		Me._txtSelect_43.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_43.Location = New System.Drawing.Point(187, 42)
		Me._txtSelect_43.MaxLength = 0
		Me._txtSelect_43.Name = "_txtSelect_43"
		Me._txtSelect_43.ReadOnly = True
		Me._txtSelect_43.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_43.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_43.TabIndex = 125
		Me._txtSelect_43.TabStop = False
		Me._txtSelect_43.Tag = "I|0|255|"
		Me._txtSelect_43.Text = "35"
		'
		'_txtSelect_42
		'
		Me._txtSelect_42.AcceptsReturn = True
		Me._txtSelect_42.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_42.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_42.Enabled = False
		Me._txtSelect_42.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_42.Location = New System.Drawing.Point(187, 18)
		Me._txtSelect_42.MaxLength = 0
		Me._txtSelect_42.Name = "_txtSelect_42"
		Me._txtSelect_42.ReadOnly = True
		Me._txtSelect_42.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_42.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_42.TabIndex = 123
		Me._txtSelect_42.TabStop = False
		Me._txtSelect_42.Tag = "I|0|255|"
		Me._txtSelect_42.Text = "35"
		'
		'_txtSelect_38
		'
		Me._txtSelect_38.AcceptsReturn = True
		Me._txtSelect_38.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_38.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_38.Enabled = False
		Me._txtSelect_38.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_38.Location = New System.Drawing.Point(75, 18)
		Me._txtSelect_38.MaxLength = 0
		Me._txtSelect_38.Name = "_txtSelect_38"
		Me._txtSelect_38.ReadOnly = True
		Me._txtSelect_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_38.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_38.TabIndex = 115
		Me._txtSelect_38.TabStop = False
		Me._txtSelect_38.Tag = "I|0|255|"
		Me._txtSelect_38.Text = "35"
		'
		'_txtSelect_25
		'
		Me._txtSelect_25.AcceptsReturn = True
		Me._txtSelect_25.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_25.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_25.Enabled = False
		Me._txtSelect_25.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_25.Location = New System.Drawing.Point(147, 90)
		Me._txtSelect_25.MaxLength = 0
		Me._txtSelect_25.Name = "_txtSelect_25"
		Me._txtSelect_25.ReadOnly = True
		Me._txtSelect_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_25.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_25.TabIndex = 103
		Me._txtSelect_25.TabStop = False
		Me._txtSelect_25.Tag = "I|0|255|"
		Me._txtSelect_25.Text = "35"
		'
		'_OptSelect_25
		'
		Me._OptSelect_25.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_25.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_25.Location = New System.Drawing.Point(115, 90)
		Me._OptSelect_25.Name = "_OptSelect_25"
		Me._OptSelect_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_25.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_25.TabIndex = 102
		Me._OptSelect_25.Text = "8"
		Me._OptSelect_25.UseVisualStyleBackColor = False
		'
		'_txtSelect_24
		'
		Me._txtSelect_24.AcceptsReturn = True
		Me._txtSelect_24.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_24.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_24.Enabled = False
		Me._txtSelect_24.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_24.Location = New System.Drawing.Point(147, 66)
		Me._txtSelect_24.MaxLength = 0
		Me._txtSelect_24.Name = "_txtSelect_24"
		Me._txtSelect_24.ReadOnly = True
		Me._txtSelect_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_24.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_24.TabIndex = 101
		Me._txtSelect_24.TabStop = False
		Me._txtSelect_24.Tag = "I|0|255|"
		Me._txtSelect_24.Text = "35"
		'
		'_OptSelect_24
		'
		Me._OptSelect_24.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_24.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_24.Location = New System.Drawing.Point(115, 66)
		Me._OptSelect_24.Name = "_OptSelect_24"
		Me._OptSelect_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_24.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_24.TabIndex = 100
		Me._OptSelect_24.Text = "7"
		Me._OptSelect_24.UseVisualStyleBackColor = False
		'
		'_txtSelect_23
		'
		Me._txtSelect_23.AcceptsReturn = True
		Me._txtSelect_23.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_23.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_23.Enabled = False
		Me._txtSelect_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_23.Location = New System.Drawing.Point(147, 42)
		Me._txtSelect_23.MaxLength = 0
		Me._txtSelect_23.Name = "_txtSelect_23"
		Me._txtSelect_23.ReadOnly = True
		Me._txtSelect_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_23.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_23.TabIndex = 99
		Me._txtSelect_23.TabStop = False
		Me._txtSelect_23.Tag = "I|0|255|"
		Me._txtSelect_23.Text = "35"
		'
		'_OptSelect_23
		'
		Me._OptSelect_23.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_23.Location = New System.Drawing.Point(115, 42)
		Me._OptSelect_23.Name = "_OptSelect_23"
		Me._OptSelect_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_23.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_23.TabIndex = 98
		Me._OptSelect_23.Text = "6"
		Me._OptSelect_23.UseVisualStyleBackColor = False
		'
		'_txtSelect_22
		'
		Me._txtSelect_22.AcceptsReturn = True
		Me._txtSelect_22.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_22.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_22.Enabled = False
		Me._txtSelect_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_22.Location = New System.Drawing.Point(147, 18)
		Me._txtSelect_22.MaxLength = 0
		Me._txtSelect_22.Name = "_txtSelect_22"
		Me._txtSelect_22.ReadOnly = True
		Me._txtSelect_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_22.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_22.TabIndex = 97
		Me._txtSelect_22.TabStop = False
		Me._txtSelect_22.Tag = "I|0|255|"
		Me._txtSelect_22.Text = "35"
		'
		'_txtSelect_21
		'
		Me._txtSelect_21.AcceptsReturn = True
		Me._txtSelect_21.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_21.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_21.Enabled = False
		Me._txtSelect_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_21.Location = New System.Drawing.Point(35, 90)
		Me._txtSelect_21.MaxLength = 0
		Me._txtSelect_21.Name = "_txtSelect_21"
		Me._txtSelect_21.ReadOnly = True
		Me._txtSelect_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_21.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_21.TabIndex = 95
		Me._txtSelect_21.TabStop = False
		Me._txtSelect_21.Tag = "I|0|255|"
		Me._txtSelect_21.Text = "35"
		'
		'_txtSelect_20
		'
		Me._txtSelect_20.AcceptsReturn = True
		Me._txtSelect_20.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_20.Enabled = False
		Me._txtSelect_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_20.Location = New System.Drawing.Point(35, 66)
		Me._txtSelect_20.MaxLength = 0
		Me._txtSelect_20.Name = "_txtSelect_20"
		Me._txtSelect_20.ReadOnly = True
		Me._txtSelect_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_20.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_20.TabIndex = 93
		Me._txtSelect_20.TabStop = False
		Me._txtSelect_20.Tag = "I|0|255|"
		Me._txtSelect_20.Text = "35"
		'
		'_txtSelect_19
		'
		Me._txtSelect_19.AcceptsReturn = True
		Me._txtSelect_19.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_19.Enabled = False
		Me._txtSelect_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_19.Location = New System.Drawing.Point(35, 42)
		Me._txtSelect_19.MaxLength = 0
		Me._txtSelect_19.Name = "_txtSelect_19"
		Me._txtSelect_19.ReadOnly = True
		Me._txtSelect_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_19.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_19.TabIndex = 91
		Me._txtSelect_19.TabStop = False
		Me._txtSelect_19.Tag = "I|0|255|"
		Me._txtSelect_19.Text = "35"
		'
		'_txtSelect_18
		'
		Me._txtSelect_18.AcceptsReturn = True
		Me._txtSelect_18.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_18.Enabled = False
		Me._txtSelect_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_18.Location = New System.Drawing.Point(35, 18)
		Me._txtSelect_18.MaxLength = 0
		Me._txtSelect_18.Name = "_txtSelect_18"
		Me._txtSelect_18.ReadOnly = True
		Me._txtSelect_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_18.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_18.TabIndex = 89
		Me._txtSelect_18.TabStop = False
		Me._txtSelect_18.Tag = "I|0|255|"
		Me._txtSelect_18.Text = "35"
		'
		'_txtSelect_40
		'
		Me._txtSelect_40.AcceptsReturn = True
		Me._txtSelect_40.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_40.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_40.Enabled = False
		Me._txtSelect_40.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_40.Location = New System.Drawing.Point(75, 66)
		Me._txtSelect_40.MaxLength = 0
		Me._txtSelect_40.Name = "_txtSelect_40"
		Me._txtSelect_40.ReadOnly = True
		Me._txtSelect_40.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_40.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_40.TabIndex = 117
		Me._txtSelect_40.TabStop = False
		Me._txtSelect_40.Tag = "I|0|255|"
		Me._txtSelect_40.Text = "35"
		'
		'_txtSelect_39
		'
		Me._txtSelect_39.AcceptsReturn = True
		Me._txtSelect_39.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_39.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_39.Enabled = False
		Me._txtSelect_39.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_39.Location = New System.Drawing.Point(75, 42)
		Me._txtSelect_39.MaxLength = 0
		Me._txtSelect_39.Name = "_txtSelect_39"
		Me._txtSelect_39.ReadOnly = True
		Me._txtSelect_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_39.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_39.TabIndex = 120
		Me._txtSelect_39.TabStop = False
		Me._txtSelect_39.Tag = "I|0|255|"
		Me._txtSelect_39.Text = "35"
		'
		'_OptSelect_19
		'
		Me._OptSelect_19.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_19.Location = New System.Drawing.Point(3, 42)
		Me._OptSelect_19.Name = "_OptSelect_19"
		Me._OptSelect_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_19.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_19.TabIndex = 90
		Me._OptSelect_19.Text = "2"
		Me._OptSelect_19.UseVisualStyleBackColor = False
		'
		'_OptSelect_18
		'
		Me._OptSelect_18.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_18.Checked = True
		Me._OptSelect_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_18.Location = New System.Drawing.Point(3, 18)
		Me._OptSelect_18.Name = "_OptSelect_18"
		Me._OptSelect_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_18.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_18.TabIndex = 88
		Me._OptSelect_18.TabStop = True
		Me._OptSelect_18.Text = "1"
		Me._OptSelect_18.UseVisualStyleBackColor = False
		'
		'_OptSelect_20
		'
		Me._OptSelect_20.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_20.Location = New System.Drawing.Point(3, 66)
		Me._OptSelect_20.Name = "_OptSelect_20"
		Me._OptSelect_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_20.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_20.TabIndex = 92
		Me._OptSelect_20.Text = "3"
		Me._OptSelect_20.UseVisualStyleBackColor = False
		'
		'_OptSelect_40
		'
		Me._OptSelect_40.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_40.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_40.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_40.Location = New System.Drawing.Point(3, 66)
		Me._OptSelect_40.Name = "_OptSelect_40"
		Me._OptSelect_40.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_40.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_40.TabIndex = 119
		Me._OptSelect_40.Text = "3"
		Me._OptSelect_40.UseVisualStyleBackColor = False
		'
		'_OptSelect_39
		'
		Me._OptSelect_39.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_39.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_39.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_39.Location = New System.Drawing.Point(3, 42)
		Me._OptSelect_39.Name = "_OptSelect_39"
		Me._OptSelect_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_39.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_39.TabIndex = 118
		Me._OptSelect_39.Text = "2"
		Me._OptSelect_39.UseVisualStyleBackColor = False
		'
		'_OptSelect_38
		'
		Me._OptSelect_38.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_38.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_38.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_38.Location = New System.Drawing.Point(3, 18)
		Me._OptSelect_38.Name = "_OptSelect_38"
		Me._OptSelect_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_38.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_38.TabIndex = 116
		Me._OptSelect_38.Text = "1"
		Me._OptSelect_38.UseVisualStyleBackColor = False
		'
		'_txtSelect_41
		'
		Me._txtSelect_41.AcceptsReturn = True
		Me._txtSelect_41.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_41.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_41.Enabled = False
		Me._txtSelect_41.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_41.Location = New System.Drawing.Point(75, 90)
		Me._txtSelect_41.MaxLength = 0
		Me._txtSelect_41.Name = "_txtSelect_41"
		Me._txtSelect_41.ReadOnly = True
		Me._txtSelect_41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_41.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_41.TabIndex = 121
		Me._txtSelect_41.TabStop = False
		Me._txtSelect_41.Tag = "I|0|255|"
		Me._txtSelect_41.Text = "35"
		'
		'_OptSelect_21
		'
		Me._OptSelect_21.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_21.Location = New System.Drawing.Point(3, 90)
		Me._OptSelect_21.Name = "_OptSelect_21"
		Me._OptSelect_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_21.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_21.TabIndex = 94
		Me._OptSelect_21.Text = "4"
		Me._OptSelect_21.UseVisualStyleBackColor = False
		'
		'_OptSelect_43
		'
		Me._OptSelect_43.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_43.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_43.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_43.Location = New System.Drawing.Point(115, 42)
		Me._OptSelect_43.Name = "_OptSelect_43"
		Me._OptSelect_43.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_43.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_43.TabIndex = 126
		Me._OptSelect_43.Text = "6"
		Me._OptSelect_43.UseVisualStyleBackColor = False
		'
		'_OptSelect_44
		'
		Me._OptSelect_44.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_44.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_44.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_44.Location = New System.Drawing.Point(115, 66)
		Me._OptSelect_44.Name = "_OptSelect_44"
		Me._OptSelect_44.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_44.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_44.TabIndex = 128
		Me._OptSelect_44.Text = "7"
		Me._OptSelect_44.UseVisualStyleBackColor = False
		'
		'_OptSelect_45
		'
		Me._OptSelect_45.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_45.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_45.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_45.Location = New System.Drawing.Point(115, 90)
		Me._OptSelect_45.Name = "_OptSelect_45"
		Me._OptSelect_45.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_45.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_45.TabIndex = 129
		Me._OptSelect_45.Text = "8"
		Me._OptSelect_45.UseVisualStyleBackColor = False
		'
		'_OptSelect_41
		'
		Me._OptSelect_41.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_41.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_41.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_41.Location = New System.Drawing.Point(3, 90)
		Me._OptSelect_41.Name = "_OptSelect_41"
		Me._OptSelect_41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_41.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_41.TabIndex = 122
		Me._OptSelect_41.Text = "4"
		Me._OptSelect_41.UseVisualStyleBackColor = False
		'
		'_OptSelect_22
		'
		Me._OptSelect_22.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_22.Location = New System.Drawing.Point(115, 18)
		Me._OptSelect_22.Name = "_OptSelect_22"
		Me._OptSelect_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_22.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_22.TabIndex = 96
		Me._OptSelect_22.Text = "5"
		Me._OptSelect_22.UseVisualStyleBackColor = False
		'
		'_OptSelect_42
		'
		Me._OptSelect_42.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_42.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_42.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_42.Location = New System.Drawing.Point(115, 18)
		Me._OptSelect_42.Name = "_OptSelect_42"
		Me._OptSelect_42.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_42.Size = New System.Drawing.Size(31, 21)
		Me._OptSelect_42.TabIndex = 124
		Me._OptSelect_42.Text = "5"
		Me._OptSelect_42.UseVisualStyleBackColor = False
		'
		'_lblpwr_4
		'
		Me._lblpwr_4.AutoSize = True
		Me._lblpwr_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblpwr_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblpwr_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblpwr_4.Location = New System.Drawing.Point(188, 2)
		Me._lblpwr_4.Name = "_lblpwr_4"
		Me._lblpwr_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblpwr_4.Size = New System.Drawing.Size(29, 13)
		Me._lblpwr_4.TabIndex = 134
		Me._lblpwr_4.Text = "High"
		'
		'_lblpwr_3
		'
		Me._lblpwr_3.AutoSize = True
		Me._lblpwr_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblpwr_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblpwr_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblpwr_3.Location = New System.Drawing.Point(149, 2)
		Me._lblpwr_3.Name = "_lblpwr_3"
		Me._lblpwr_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblpwr_3.Size = New System.Drawing.Size(27, 13)
		Me._lblpwr_3.TabIndex = 133
		Me._lblpwr_3.Text = "Low"
		'
		'_lblpwr_2
		'
		Me._lblpwr_2.AutoSize = True
		Me._lblpwr_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblpwr_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblpwr_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblpwr_2.Location = New System.Drawing.Point(76, 2)
		Me._lblpwr_2.Name = "_lblpwr_2"
		Me._lblpwr_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblpwr_2.Size = New System.Drawing.Size(29, 13)
		Me._lblpwr_2.TabIndex = 132
		Me._lblpwr_2.Text = "High"
		'
		'_lblpwr_1
		'
		Me._lblpwr_1.AutoSize = True
		Me._lblpwr_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblpwr_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblpwr_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblpwr_1.Location = New System.Drawing.Point(37, 2)
		Me._lblpwr_1.Name = "_lblpwr_1"
		Me._lblpwr_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblpwr_1.Size = New System.Drawing.Size(27, 13)
		Me._lblpwr_1.TabIndex = 131
		Me._lblpwr_1.Text = "Low"
		'
		'_lblpwr_0
		'
		Me._lblpwr_0.AutoSize = True
		Me._lblpwr_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblpwr_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblpwr_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblpwr_0.Location = New System.Drawing.Point(71, 80)
		Me._lblpwr_0.Name = "_lblpwr_0"
		Me._lblpwr_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblpwr_0.Size = New System.Drawing.Size(99, 13)
		Me._lblpwr_0.TabIndex = 92
		Me._lblpwr_0.Text = "Individual Channels"
		'
		'_txtAdjust_5
		'
		Me._txtAdjust_5.AcceptsReturn = True
		Me._txtAdjust_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtAdjust_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAdjust_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAdjust_5.Location = New System.Drawing.Point(235, 0)
		Me._txtAdjust_5.MaxLength = 0
		Me._txtAdjust_5.Multiline = True
		Me._txtAdjust_5.Name = "_txtAdjust_5"
		Me._txtAdjust_5.ReadOnly = True
		Me._txtAdjust_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAdjust_5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtAdjust_5.Size = New System.Drawing.Size(249, 288)
		Me._txtAdjust_5.TabIndex = 61
		Me._txtAdjust_5.TabStop = False
		Me._txtAdjust_5.Text = resources.GetString("_txtAdjust_5.Text")
		'
		'_OptSelect_15
		'
		Me._OptSelect_15.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_15.Location = New System.Drawing.Point(25, 59)
		Me._OptSelect_15.Name = "_OptSelect_15"
		Me._OptSelect_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_15.Size = New System.Drawing.Size(159, 18)
		Me._OptSelect_15.TabIndex = 182
		Me._OptSelect_15.Text = "High Power"
		Me._OptSelect_15.UseVisualStyleBackColor = False
		'
		'pnlUser
		'
		Me.pnlUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlUser.Controls.Add(Me._txtAdjust_6)
		Me.pnlUser.Controls.Add(Me.frachansel)
		Me.pnlUser.Controls.Add(Me._OptSelect_29)
		Me.pnlUser.Controls.Add(Me._txtSelect_29)
		Me.pnlUser.Controls.Add(Me._OptSelect_28)
		Me.pnlUser.Controls.Add(Me._txtSelect_28)
		Me.pnlUser.Controls.Add(Me._hsbAdjust_6)
		Me.pnlUser.Controls.Add(Me._OptSelect_27)
		Me.pnlUser.Controls.Add(Me._cmdTune_6)
		Me.pnlUser.Controls.Add(Me._txtSelect_27)
		Me.pnlUser.Controls.Add(Me._OptSelect_26)
		Me.pnlUser.Controls.Add(Me._cmdSave_6)
		Me.pnlUser.Controls.Add(Me._cmdCancel_6)
		Me.pnlUser.Controls.Add(Me._txtSelect_26)
		Me.pnlUser.Location = New System.Drawing.Point(111, 59)
		Me.pnlUser.Name = "pnlUser"
		Me.pnlUser.Size = New System.Drawing.Size(485, 289)
		Me.pnlUser.TabIndex = 51
		'
		'_txtAdjust_6
		'
		Me._txtAdjust_6.AcceptsReturn = True
		Me._txtAdjust_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtAdjust_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAdjust_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAdjust_6.Location = New System.Drawing.Point(235, 0)
		Me._txtAdjust_6.MaxLength = 0
		Me._txtAdjust_6.Multiline = True
		Me._txtAdjust_6.Name = "_txtAdjust_6"
		Me._txtAdjust_6.ReadOnly = True
		Me._txtAdjust_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAdjust_6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtAdjust_6.Size = New System.Drawing.Size(249, 288)
		Me._txtAdjust_6.TabIndex = 174
		Me._txtAdjust_6.TabStop = False
		Me._txtAdjust_6.Text = resources.GetString("_txtAdjust_6.Text")
		'
		'frachansel
		'
		Me.frachansel.BackColor = System.Drawing.SystemColors.Control
		Me.frachansel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.frachansel.Controls.Add(Me._optchansel_1)
		Me.frachansel.Controls.Add(Me._optchansel_0)
		Me.frachansel.Cursor = System.Windows.Forms.Cursors.Default
		Me.frachansel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frachansel.Location = New System.Drawing.Point(4, 7)
		Me.frachansel.Name = "frachansel"
		Me.frachansel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frachansel.Size = New System.Drawing.Size(214, 46)
		Me.frachansel.TabIndex = 173
		'
		'_optchansel_1
		'
		Me._optchansel_1.BackColor = System.Drawing.SystemColors.Control
		Me._optchansel_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optchansel_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optchansel_1.Location = New System.Drawing.Point(93, 4)
		Me._optchansel_1.Name = "_optchansel_1"
		Me._optchansel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optchansel_1.Size = New System.Drawing.Size(116, 33)
		Me._optchansel_1.TabIndex = 174
		Me._optchansel_1.Text = "User Selected Channel Pins 1,2,3"
		Me._optchansel_1.UseVisualStyleBackColor = False
		'
		'_optchansel_0
		'
		Me._optchansel_0.BackColor = System.Drawing.SystemColors.Control
		Me._optchansel_0.Checked = True
		Me._optchansel_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optchansel_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optchansel_0.Location = New System.Drawing.Point(6, 4)
		Me._optchansel_0.Name = "_optchansel_0"
		Me._optchansel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optchansel_0.Size = New System.Drawing.Size(81, 33)
		Me._optchansel_0.TabIndex = 173
		Me._optchansel_0.TabStop = True
		Me._optchansel_0.Text = "Alignment Frequency"
		Me._optchansel_0.UseVisualStyleBackColor = False
		'
		'_OptSelect_29
		'
		Me._OptSelect_29.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_29.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_29.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_29.Location = New System.Drawing.Point(3, 186)
		Me._OptSelect_29.Name = "_OptSelect_29"
		Me._OptSelect_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_29.Size = New System.Drawing.Size(175, 21)
		Me._OptSelect_29.TabIndex = 156
		Me._OptSelect_29.Text = "TX Auxiliary In Gain"
		Me._OptSelect_29.UseVisualStyleBackColor = False
		'
		'_txtSelect_29
		'
		Me._txtSelect_29.AcceptsReturn = True
		Me._txtSelect_29.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_29.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_29.Enabled = False
		Me._txtSelect_29.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_29.Location = New System.Drawing.Point(179, 186)
		Me._txtSelect_29.MaxLength = 0
		Me._txtSelect_29.Name = "_txtSelect_29"
		Me._txtSelect_29.ReadOnly = True
		Me._txtSelect_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_29.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_29.TabIndex = 155
		Me._txtSelect_29.TabStop = False
		Me._txtSelect_29.Tag = "I|0|255|"
		Me._txtSelect_29.Text = "35"
		'
		'_OptSelect_28
		'
		Me._OptSelect_28.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_28.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_28.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_28.Location = New System.Drawing.Point(3, 138)
		Me._OptSelect_28.Name = "_OptSelect_28"
		Me._OptSelect_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_28.Size = New System.Drawing.Size(167, 21)
		Me._OptSelect_28.TabIndex = 154
		Me._OptSelect_28.Text = "RX Auxiliary Out Gain"
		Me._OptSelect_28.UseVisualStyleBackColor = False
		'
		'_txtSelect_28
		'
		Me._txtSelect_28.AcceptsReturn = True
		Me._txtSelect_28.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_28.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_28.Enabled = False
		Me._txtSelect_28.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_28.Location = New System.Drawing.Point(179, 138)
		Me._txtSelect_28.MaxLength = 0
		Me._txtSelect_28.Name = "_txtSelect_28"
		Me._txtSelect_28.ReadOnly = True
		Me._txtSelect_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_28.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_28.TabIndex = 153
		Me._txtSelect_28.TabStop = False
		Me._txtSelect_28.Tag = "I|0|255|"
		Me._txtSelect_28.Text = "35"
		'
		'_hsbAdjust_6
		'
		Me._hsbAdjust_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._hsbAdjust_6.Enabled = False
		Me._hsbAdjust_6.Location = New System.Drawing.Point(12, 236)
		Me._hsbAdjust_6.Maximum = 264
		Me._hsbAdjust_6.Name = "_hsbAdjust_6"
		Me._hsbAdjust_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._hsbAdjust_6.Size = New System.Drawing.Size(209, 17)
		Me._hsbAdjust_6.TabIndex = 152
		Me._hsbAdjust_6.Value = 255
		'
		'_OptSelect_27
		'
		Me._OptSelect_27.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_27.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_27.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_27.Location = New System.Drawing.Point(3, 106)
		Me._OptSelect_27.Name = "_OptSelect_27"
		Me._OptSelect_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_27.Size = New System.Drawing.Size(175, 21)
		Me._OptSelect_27.TabIndex = 151
		Me._OptSelect_27.Text = "RX RSSI Squelch"
		Me._OptSelect_27.UseVisualStyleBackColor = False
		'
		'_cmdTune_6
		'
		Me._cmdTune_6.BackColor = System.Drawing.SystemColors.Control
		Me._cmdTune_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdTune_6.Enabled = False
		Me._cmdTune_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdTune_6.Location = New System.Drawing.Point(12, 260)
		Me._cmdTune_6.Name = "_cmdTune_6"
		Me._cmdTune_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdTune_6.Size = New System.Drawing.Size(65, 25)
		Me._cmdTune_6.TabIndex = 146
		Me._cmdTune_6.Text = "&Tune"
		Me._cmdTune_6.UseVisualStyleBackColor = False
		'
		'_txtSelect_27
		'
		Me._txtSelect_27.AcceptsReturn = True
		Me._txtSelect_27.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_27.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_27.Enabled = False
		Me._txtSelect_27.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_27.Location = New System.Drawing.Point(179, 106)
		Me._txtSelect_27.MaxLength = 0
		Me._txtSelect_27.Name = "_txtSelect_27"
		Me._txtSelect_27.ReadOnly = True
		Me._txtSelect_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_27.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_27.TabIndex = 150
		Me._txtSelect_27.TabStop = False
		Me._txtSelect_27.Tag = "I|0|255|"
		Me.ToolTip1.SetToolTip(Me._txtSelect_27, "0 - 7.97 seconds")
		'
		'_OptSelect_26
		'
		Me._OptSelect_26.BackColor = System.Drawing.SystemColors.Control
		Me._OptSelect_26.Checked = True
		Me._OptSelect_26.Cursor = System.Windows.Forms.Cursors.Default
		Me._OptSelect_26.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OptSelect_26.Location = New System.Drawing.Point(3, 74)
		Me._OptSelect_26.Name = "_OptSelect_26"
		Me._OptSelect_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OptSelect_26.Size = New System.Drawing.Size(175, 21)
		Me._OptSelect_26.TabIndex = 145
		Me._OptSelect_26.TabStop = True
		Me._OptSelect_26.Text = "RX Noise Squelch"
		Me._OptSelect_26.UseVisualStyleBackColor = False
		'
		'_cmdSave_6
		'
		Me._cmdSave_6.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSave_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSave_6.Enabled = False
		Me._cmdSave_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSave_6.Location = New System.Drawing.Point(84, 260)
		Me._cmdSave_6.Name = "_cmdSave_6"
		Me._cmdSave_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSave_6.Size = New System.Drawing.Size(65, 25)
		Me._cmdSave_6.TabIndex = 147
		Me._cmdSave_6.Text = "&Save"
		Me._cmdSave_6.UseVisualStyleBackColor = False
		'
		'_cmdCancel_6
		'
		Me._cmdCancel_6.BackColor = System.Drawing.SystemColors.Control
		Me._cmdCancel_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdCancel_6.Enabled = False
		Me._cmdCancel_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdCancel_6.Location = New System.Drawing.Point(156, 260)
		Me._cmdCancel_6.Name = "_cmdCancel_6"
		Me._cmdCancel_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdCancel_6.Size = New System.Drawing.Size(65, 25)
		Me._cmdCancel_6.TabIndex = 148
		Me._cmdCancel_6.Text = "&Cancel"
		Me._cmdCancel_6.UseVisualStyleBackColor = False
		'
		'_txtSelect_26
		'
		Me._txtSelect_26.AcceptsReturn = True
		Me._txtSelect_26.BackColor = System.Drawing.SystemColors.Window
		Me._txtSelect_26.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSelect_26.Enabled = False
		Me._txtSelect_26.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtSelect_26.Location = New System.Drawing.Point(179, 74)
		Me._txtSelect_26.MaxLength = 0
		Me._txtSelect_26.Name = "_txtSelect_26"
		Me._txtSelect_26.ReadOnly = True
		Me._txtSelect_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSelect_26.Size = New System.Drawing.Size(33, 20)
		Me._txtSelect_26.TabIndex = 149
		Me._txtSelect_26.TabStop = False
		Me._txtSelect_26.Tag = "I|0|255|"
		Me.ToolTip1.SetToolTip(Me._txtSelect_26, "5  -  6  VDC")
		'
		'lblBW
		'
		Me.lblBW.AutoSize = True
		Me.lblBW.BackColor = System.Drawing.SystemColors.Control
		Me.lblBW.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBW.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBW.Location = New System.Drawing.Point(337, 33)
		Me.lblBW.Name = "lblBW"
		Me.lblBW.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBW.Size = New System.Drawing.Size(60, 13)
		Me.lblBW.TabIndex = 52
		Me.lblBW.Text = "Bandwidth:"
		'
		'txtBW
		'
		Me.txtBW.AcceptsReturn = True
		Me.txtBW.BackColor = System.Drawing.SystemColors.Window
		Me.txtBW.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBW.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBW.Location = New System.Drawing.Point(465, 30)
		Me.txtBW.MaxLength = 0
		Me.txtBW.Name = "txtBW"
		Me.txtBW.ReadOnly = True
		Me.txtBW.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBW.Size = New System.Drawing.Size(81, 20)
		Me.txtBW.TabIndex = 53
		Me.txtBW.TabStop = False
		Me.txtBW.Text = "Wideband"
		'
		'frmAlign
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(601, 355)
		Me.Controls.Add(Me.txtBW)
		Me.Controls.Add(Me.lblBW)
		Me.Controls.Add(Me.txtFreq)
		Me.Controls.Add(Me._lblFreq_0)
		Me.Controls.Add(Me._lbl2_1)
		Me.Controls.Add(Me.lblModel)
		Me.Controls.Add(Me.lblCustID)
		Me.Controls.Add(Me.FrameSelect)
		Me.Controls.Add(Me.pnlUser)
		Me.Controls.Add(Me.pnlPower)
		Me.Controls.Add(Me.pnlFreq)
		Me.Controls.Add(Me.pnlModbal)
		Me.Controls.Add(Me.pnlDev)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAlign"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "frmAlign"
		Me.FrameSelect.ResumeLayout(False)
		Me.pnlFreq.ResumeLayout(False)
		Me.pnlFreq.PerformLayout()
		Me.pnlModbal.ResumeLayout(False)
		Me.pnlModbal.PerformLayout()
		Me.pnlDev.ResumeLayout(False)
		Me.pnlDev.PerformLayout()
		Me.pnlPower.ResumeLayout(False)
		Me.pnlPower.PerformLayout()
		Me.FraPwrIndChan.ResumeLayout(False)
		Me.FraPwrIndChan.PerformLayout()
		Me.pnlUser.ResumeLayout(False)
		Me.pnlUser.PerformLayout()
		Me.frachansel.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
