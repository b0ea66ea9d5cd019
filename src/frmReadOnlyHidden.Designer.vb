<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReadOnlyHidden
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents lblMinFreq As System.Windows.Forms.Label
	Public WithEvents lblMaxFreq As System.Windows.Forms.Label
	Public WithEvents lblAlignFreq As System.Windows.Forms.Label
	Public WithEvents FrameRF As System.Windows.Forms.GroupBox
	Public WithEvents cmdDone As System.Windows.Forms.Button
	Public WithEvents txtPw As System.Windows.Forms.TextBox
	Public WithEvents txtFinger As System.Windows.Forms.TextBox
	Public WithEvents lblDLFW As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents frmHidden As System.Windows.Forms.GroupBox
	Public WithEvents lblFCCID As System.Windows.Forms.Label
	Public WithEvents lblEEDOM As System.Windows.Forms.Label
	Public WithEvents lblFWRev As System.Windows.Forms.Label
	Public WithEvents lblSERIALN As System.Windows.Forms.Label
	Public WithEvents frmRO As System.Windows.Forms.GroupBox
	Public WithEvents lblModel As System.Windows.Forms.Label
	Public WithEvents lblCustID As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReadOnlyHidden))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FrameRF = New System.Windows.Forms.GroupBox
        Me.lblMinFreq = New System.Windows.Forms.Label
        Me.lblMaxFreq = New System.Windows.Forms.Label
        Me.lblAlignFreq = New System.Windows.Forms.Label
        Me.cmdDone = New System.Windows.Forms.Button
        Me.frmHidden = New System.Windows.Forms.GroupBox
        Me.txtPw = New System.Windows.Forms.TextBox
        Me.txtFinger = New System.Windows.Forms.TextBox
        Me.lblDLFW = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.frmRO = New System.Windows.Forms.GroupBox
        Me.lblFCCID = New System.Windows.Forms.Label
        Me.lblEEDOM = New System.Windows.Forms.Label
        Me.lblFWRev = New System.Windows.Forms.Label
        Me.lblSERIALN = New System.Windows.Forms.Label
        Me.lblModel = New System.Windows.Forms.Label
        Me.lblCustID = New System.Windows.Forms.Label
        Me.FrameRF.SuspendLayout()
        Me.frmHidden.SuspendLayout()
        Me.frmRO.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 9000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'FrameRF
        '
        Me.FrameRF.BackColor = System.Drawing.SystemColors.Control
        Me.FrameRF.Controls.Add(Me.lblMinFreq)
        Me.FrameRF.Controls.Add(Me.lblMaxFreq)
        Me.FrameRF.Controls.Add(Me.lblAlignFreq)
        Me.FrameRF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameRF.Location = New System.Drawing.Point(288, 72)
        Me.FrameRF.Name = "FrameRF"
        Me.FrameRF.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameRF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameRF.Size = New System.Drawing.Size(305, 137)
        Me.FrameRF.TabIndex = 14
        Me.FrameRF.TabStop = False
        Me.FrameRF.Text = "Radio Frequency Data"
        '
        'lblMinFreq
        '
        Me.lblMinFreq.BackColor = System.Drawing.SystemColors.Control
        Me.lblMinFreq.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinFreq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinFreq.Location = New System.Drawing.Point(24, 32)
        Me.lblMinFreq.Name = "lblMinFreq"
        Me.lblMinFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinFreq.Size = New System.Drawing.Size(252, 19)
        Me.lblMinFreq.TabIndex = 17
        Me.lblMinFreq.Text = "Minimum Frequency:"
        '
        'lblMaxFreq
        '
        Me.lblMaxFreq.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxFreq.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxFreq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxFreq.Location = New System.Drawing.Point(24, 56)
        Me.lblMaxFreq.Name = "lblMaxFreq"
        Me.lblMaxFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxFreq.Size = New System.Drawing.Size(252, 19)
        Me.lblMaxFreq.TabIndex = 16
        Me.lblMaxFreq.Text = "Maximum Frequency:"
        '
        'lblAlignFreq
        '
        Me.lblAlignFreq.BackColor = System.Drawing.SystemColors.Control
        Me.lblAlignFreq.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAlignFreq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlignFreq.Location = New System.Drawing.Point(24, 80)
        Me.lblAlignFreq.Name = "lblAlignFreq"
        Me.lblAlignFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAlignFreq.Size = New System.Drawing.Size(252, 19)
        Me.lblAlignFreq.TabIndex = 15
        Me.lblAlignFreq.Text = "Alignment Frequency:"
        '
        'cmdDone
        '
        Me.cmdDone.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDone.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdDone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDone.Location = New System.Drawing.Point(264, 336)
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDone.Size = New System.Drawing.Size(81, 32)
        Me.cmdDone.TabIndex = 0
        Me.cmdDone.Text = "&OK"
        Me.cmdDone.UseVisualStyleBackColor = False
        '
        'frmHidden
        '
        Me.frmHidden.BackColor = System.Drawing.SystemColors.Control
        Me.frmHidden.Controls.Add(Me.txtPw)
        Me.frmHidden.Controls.Add(Me.txtFinger)
        Me.frmHidden.Controls.Add(Me.lblDLFW)
        Me.frmHidden.Controls.Add(Me.Label12)
        Me.frmHidden.Controls.Add(Me.Label4)
        Me.frmHidden.Controls.Add(Me.Label3)
        Me.frmHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmHidden.Location = New System.Drawing.Point(8, 240)
        Me.frmHidden.Name = "frmHidden"
        Me.frmHidden.Padding = New System.Windows.Forms.Padding(0)
        Me.frmHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmHidden.Size = New System.Drawing.Size(585, 81)
        Me.frmHidden.TabIndex = 4
        Me.frmHidden.TabStop = False
        Me.frmHidden.Text = "Programming Data"
        '
        'txtPw
        '
        Me.txtPw.AcceptsReturn = True
        Me.txtPw.BackColor = System.Drawing.SystemColors.Window
        Me.txtPw.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPw.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPw.Location = New System.Drawing.Point(424, 48)
        Me.txtPw.MaxLength = 0
        Me.txtPw.Name = "txtPw"
        Me.txtPw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPw.Size = New System.Drawing.Size(137, 20)
        Me.txtPw.TabIndex = 9
        '
        'txtFinger
        '
        Me.txtFinger.AcceptsReturn = True
        Me.txtFinger.BackColor = System.Drawing.SystemColors.Window
        Me.txtFinger.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFinger.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFinger.Location = New System.Drawing.Point(160, 24)
        Me.txtFinger.MaxLength = 0
        Me.txtFinger.Name = "txtFinger"
        Me.txtFinger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFinger.Size = New System.Drawing.Size(73, 20)
        Me.txtFinger.TabIndex = 8
        '
        'lblDLFW
        '
        Me.lblDLFW.BackColor = System.Drawing.SystemColors.Control
        Me.lblDLFW.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDLFW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDLFW.Location = New System.Drawing.Point(160, 48)
        Me.lblDLFW.Name = "lblDLFW"
        Me.lblDLFW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDLFW.Size = New System.Drawing.Size(81, 17)
        Me.lblDLFW.TabIndex = 18
        Me.lblDLFW.Text = "Label1"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(288, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(135, 19)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Programming Password:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(24, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(135, 19)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Finger Code:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(24, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(135, 19)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Date Last Re-Programmed:"
        '
        'frmRO
        '
        Me.frmRO.BackColor = System.Drawing.SystemColors.Control
        Me.frmRO.Controls.Add(Me.lblFCCID)
        Me.frmRO.Controls.Add(Me.lblEEDOM)
        Me.frmRO.Controls.Add(Me.lblFWRev)
        Me.frmRO.Controls.Add(Me.lblSERIALN)
        Me.frmRO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmRO.Location = New System.Drawing.Point(8, 72)
        Me.frmRO.Name = "frmRO"
        Me.frmRO.Padding = New System.Windows.Forms.Padding(0)
        Me.frmRO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmRO.Size = New System.Drawing.Size(259, 135)
        Me.frmRO.TabIndex = 1
        Me.frmRO.TabStop = False
        Me.frmRO.Text = "Radio Identification"
        '
        'lblFCCID
        '
        Me.lblFCCID.BackColor = System.Drawing.SystemColors.Control
        Me.lblFCCID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFCCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFCCID.Location = New System.Drawing.Point(24, 104)
        Me.lblFCCID.Name = "lblFCCID"
        Me.lblFCCID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFCCID.Size = New System.Drawing.Size(212, 19)
        Me.lblFCCID.TabIndex = 11
        Me.lblFCCID.Text = "FCC ID:"
        '
        'lblEEDOM
        '
        Me.lblEEDOM.BackColor = System.Drawing.SystemColors.Control
        Me.lblEEDOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEEDOM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEEDOM.Location = New System.Drawing.Point(24, 80)
        Me.lblEEDOM.Name = "lblEEDOM"
        Me.lblEEDOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEEDOM.Size = New System.Drawing.Size(212, 19)
        Me.lblEEDOM.TabIndex = 10
        Me.lblEEDOM.Text = "Date of Manufacture:"
        '
        'lblFWRev
        '
        Me.lblFWRev.BackColor = System.Drawing.SystemColors.Control
        Me.lblFWRev.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFWRev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFWRev.Location = New System.Drawing.Point(24, 32)
        Me.lblFWRev.Name = "lblFWRev"
        Me.lblFWRev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFWRev.Size = New System.Drawing.Size(212, 19)
        Me.lblFWRev.TabIndex = 3
        Me.lblFWRev.Text = "Firmware Version:"
        '
        'lblSERIALN
        '
        Me.lblSERIALN.BackColor = System.Drawing.SystemColors.Control
        Me.lblSERIALN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSERIALN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSERIALN.Location = New System.Drawing.Point(24, 56)
        Me.lblSERIALN.Name = "lblSERIALN"
        Me.lblSERIALN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSERIALN.Size = New System.Drawing.Size(228, 19)
        Me.lblSERIALN.TabIndex = 2
        Me.lblSERIALN.Text = "Case Serial Number:"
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
        Me.lblModel.TabIndex = 13
        Me.lblModel.Text = "Model:"
        '
        'lblCustID
        '
        Me.lblCustID.BackColor = System.Drawing.SystemColors.Control
        Me.lblCustID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCustID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCustID.Location = New System.Drawing.Point(16, 40)
        Me.lblCustID.Name = "lblCustID"
        Me.lblCustID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCustID.Size = New System.Drawing.Size(305, 17)
        Me.lblCustID.TabIndex = 12
        Me.lblCustID.Text = "Customer ID:"
        '
        'frmReadOnlyHidden
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(603, 374)
        Me.Controls.Add(Me.FrameRF)
        Me.Controls.Add(Me.cmdDone)
        Me.Controls.Add(Me.frmHidden)
        Me.Controls.Add(Me.frmRO)
        Me.Controls.Add(Me.lblModel)
        Me.Controls.Add(Me.lblCustID)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(146, 84)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReadOnlyHidden"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Radio ID"
        Me.FrameRF.ResumeLayout(False)
        Me.frmHidden.ResumeLayout(False)
        Me.frmHidden.PerformLayout()
        Me.frmRO.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
