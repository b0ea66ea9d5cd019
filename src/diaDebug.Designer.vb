<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diaDebug
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.tlpFrequency = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTX_Channel8 = New System.Windows.Forms.Label()
        Me.lblRX_Channel8 = New System.Windows.Forms.Label()
        Me.lblTX_Channel7 = New System.Windows.Forms.Label()
        Me.lblRX_Channel7 = New System.Windows.Forms.Label()
        Me.lblTX_Channel6 = New System.Windows.Forms.Label()
        Me.lblTX_Channel5 = New System.Windows.Forms.Label()
        Me.lblRX_Channel5 = New System.Windows.Forms.Label()
        Me.lblTX_Channel4 = New System.Windows.Forms.Label()
        Me.lblRX_Channel4 = New System.Windows.Forms.Label()
        Me.lblTX_Channel3 = New System.Windows.Forms.Label()
        Me.lblRX_Channel3 = New System.Windows.Forms.Label()
        Me.lblTX_Channel2 = New System.Windows.Forms.Label()
        Me.lblRX_Channel2 = New System.Windows.Forms.Label()
        Me.lblTX_Channel1 = New System.Windows.Forms.Label()
        Me.lblRX_Channel1 = New System.Windows.Forms.Label()
        Me.lblTX = New System.Windows.Forms.Label()
        Me.lblRX = New System.Windows.Forms.Label()
        Me.lblRX_Channel6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTX_N_PosPullFreq = New System.Windows.Forms.Label()
        Me.rtbTX_N_PosPullFreq = New System.Windows.Forms.RichTextBox()
        Me.lblTX_R_PosPullFreq = New System.Windows.Forms.Label()
        Me.rtbTX_R_PosPullFreq = New System.Windows.Forms.RichTextBox()
        Me.lblTX_N_CntrPullFreq = New System.Windows.Forms.Label()
        Me.rtbTX_N_CntrPullFreq = New System.Windows.Forms.RichTextBox()
        Me.lblrtbTX_R_CntrPullFreq = New System.Windows.Forms.Label()
        Me.rtbTX_R_CntrPullFreq = New System.Windows.Forms.RichTextBox()
        Me.lblTX_N_NegPullFreq = New System.Windows.Forms.Label()
        Me.rtbTX_N_NegPullFreq = New System.Windows.Forms.RichTextBox()
        Me.lblTX_R_NegPullFreq = New System.Windows.Forms.Label()
        Me.rtbTX_R_NegPullFreq = New System.Windows.Forms.RichTextBox()
        Me.lblTCVXO_PosPull = New System.Windows.Forms.Label()
        Me.rtbTCVXO_PosPull = New System.Windows.Forms.RichTextBox()
        Me.lblTCVXO_NegPull = New System.Windows.Forms.Label()
        Me.rtbTCVXO_NegPull = New System.Windows.Forms.RichTextBox()
        Me.lblTCVXO_NegPull2 = New System.Windows.Forms.Label()
        Me.lblTCVXO_PosPull2 = New System.Windows.Forms.Label()
        Me.lblTX_R_NegPullFreq2 = New System.Windows.Forms.Label()
        Me.lblTX_N_NegPullFreq2 = New System.Windows.Forms.Label()
        Me.lblrtbTX_R_CntrPullFreq2 = New System.Windows.Forms.Label()
        Me.lblTX_N_CntrPullFreq2 = New System.Windows.Forms.Label()
        Me.lblTX_R_PosPullFreq2 = New System.Windows.Forms.Label()
        Me.lblTX_N_PosPullFreq2 = New System.Windows.Forms.Label()
        Me.cmbPullingConfig_Model = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tlpFrequency.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(593, 381)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'tlpFrequency
        '
        Me.tlpFrequency.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpFrequency.ColumnCount = 2
        Me.tlpFrequency.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFrequency.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFrequency.Controls.Add(Me.lblTX_Channel8, 1, 8)
        Me.tlpFrequency.Controls.Add(Me.lblRX_Channel8, 0, 8)
        Me.tlpFrequency.Controls.Add(Me.lblTX_Channel7, 1, 7)
        Me.tlpFrequency.Controls.Add(Me.lblRX_Channel7, 0, 7)
        Me.tlpFrequency.Controls.Add(Me.lblTX_Channel6, 1, 6)
        Me.tlpFrequency.Controls.Add(Me.lblTX_Channel5, 1, 5)
        Me.tlpFrequency.Controls.Add(Me.lblRX_Channel5, 0, 5)
        Me.tlpFrequency.Controls.Add(Me.lblTX_Channel4, 1, 4)
        Me.tlpFrequency.Controls.Add(Me.lblRX_Channel4, 0, 4)
        Me.tlpFrequency.Controls.Add(Me.lblTX_Channel3, 1, 3)
        Me.tlpFrequency.Controls.Add(Me.lblRX_Channel3, 0, 3)
        Me.tlpFrequency.Controls.Add(Me.lblTX_Channel2, 1, 2)
        Me.tlpFrequency.Controls.Add(Me.lblRX_Channel2, 0, 2)
        Me.tlpFrequency.Controls.Add(Me.lblTX_Channel1, 1, 1)
        Me.tlpFrequency.Controls.Add(Me.lblRX_Channel1, 0, 1)
        Me.tlpFrequency.Controls.Add(Me.lblTX, 1, 0)
        Me.tlpFrequency.Controls.Add(Me.lblRX, 0, 0)
        Me.tlpFrequency.Controls.Add(Me.lblRX_Channel6, 0, 6)
        Me.tlpFrequency.Location = New System.Drawing.Point(12, 12)
        Me.tlpFrequency.Name = "tlpFrequency"
        Me.tlpFrequency.RowCount = 9
        Me.tlpFrequency.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpFrequency.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpFrequency.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpFrequency.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpFrequency.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpFrequency.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpFrequency.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpFrequency.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpFrequency.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpFrequency.Size = New System.Drawing.Size(199, 283)
        Me.tlpFrequency.TabIndex = 1
        '
        'lblTX_Channel8
        '
        Me.lblTX_Channel8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_Channel8.AutoSize = True
        Me.lblTX_Channel8.Location = New System.Drawing.Point(103, 259)
        Me.lblTX_Channel8.Name = "lblTX_Channel8"
        Me.lblTX_Channel8.Size = New System.Drawing.Size(39, 13)
        Me.lblTX_Channel8.TabIndex = 17
        Me.lblTX_Channel8.Text = "Label1"
        '
        'lblRX_Channel8
        '
        Me.lblRX_Channel8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRX_Channel8.AutoSize = True
        Me.lblRX_Channel8.Location = New System.Drawing.Point(4, 259)
        Me.lblRX_Channel8.Name = "lblRX_Channel8"
        Me.lblRX_Channel8.Size = New System.Drawing.Size(39, 13)
        Me.lblRX_Channel8.TabIndex = 16
        Me.lblRX_Channel8.Text = "Label1"
        '
        'lblTX_Channel7
        '
        Me.lblTX_Channel7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_Channel7.AutoSize = True
        Me.lblTX_Channel7.Location = New System.Drawing.Point(103, 226)
        Me.lblTX_Channel7.Name = "lblTX_Channel7"
        Me.lblTX_Channel7.Size = New System.Drawing.Size(39, 13)
        Me.lblTX_Channel7.TabIndex = 15
        Me.lblTX_Channel7.Text = "Label1"
        '
        'lblRX_Channel7
        '
        Me.lblRX_Channel7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRX_Channel7.AutoSize = True
        Me.lblRX_Channel7.Location = New System.Drawing.Point(4, 226)
        Me.lblRX_Channel7.Name = "lblRX_Channel7"
        Me.lblRX_Channel7.Size = New System.Drawing.Size(39, 13)
        Me.lblRX_Channel7.TabIndex = 14
        Me.lblRX_Channel7.Text = "Label1"
        '
        'lblTX_Channel6
        '
        Me.lblTX_Channel6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_Channel6.AutoSize = True
        Me.lblTX_Channel6.Location = New System.Drawing.Point(103, 195)
        Me.lblTX_Channel6.Name = "lblTX_Channel6"
        Me.lblTX_Channel6.Size = New System.Drawing.Size(39, 13)
        Me.lblTX_Channel6.TabIndex = 13
        Me.lblTX_Channel6.Text = "Label1"
        '
        'lblTX_Channel5
        '
        Me.lblTX_Channel5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_Channel5.AutoSize = True
        Me.lblTX_Channel5.Location = New System.Drawing.Point(103, 164)
        Me.lblTX_Channel5.Name = "lblTX_Channel5"
        Me.lblTX_Channel5.Size = New System.Drawing.Size(39, 13)
        Me.lblTX_Channel5.TabIndex = 11
        Me.lblTX_Channel5.Text = "Label1"
        '
        'lblRX_Channel5
        '
        Me.lblRX_Channel5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRX_Channel5.AutoSize = True
        Me.lblRX_Channel5.Location = New System.Drawing.Point(4, 164)
        Me.lblRX_Channel5.Name = "lblRX_Channel5"
        Me.lblRX_Channel5.Size = New System.Drawing.Size(39, 13)
        Me.lblRX_Channel5.TabIndex = 10
        Me.lblRX_Channel5.Text = "Label1"
        '
        'lblTX_Channel4
        '
        Me.lblTX_Channel4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_Channel4.AutoSize = True
        Me.lblTX_Channel4.Location = New System.Drawing.Point(103, 133)
        Me.lblTX_Channel4.Name = "lblTX_Channel4"
        Me.lblTX_Channel4.Size = New System.Drawing.Size(39, 13)
        Me.lblTX_Channel4.TabIndex = 9
        Me.lblTX_Channel4.Text = "Label1"
        '
        'lblRX_Channel4
        '
        Me.lblRX_Channel4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRX_Channel4.AutoSize = True
        Me.lblRX_Channel4.Location = New System.Drawing.Point(4, 133)
        Me.lblRX_Channel4.Name = "lblRX_Channel4"
        Me.lblRX_Channel4.Size = New System.Drawing.Size(39, 13)
        Me.lblRX_Channel4.TabIndex = 8
        Me.lblRX_Channel4.Text = "Label1"
        '
        'lblTX_Channel3
        '
        Me.lblTX_Channel3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_Channel3.AutoSize = True
        Me.lblTX_Channel3.Location = New System.Drawing.Point(103, 102)
        Me.lblTX_Channel3.Name = "lblTX_Channel3"
        Me.lblTX_Channel3.Size = New System.Drawing.Size(39, 13)
        Me.lblTX_Channel3.TabIndex = 7
        Me.lblTX_Channel3.Text = "Label1"
        '
        'lblRX_Channel3
        '
        Me.lblRX_Channel3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRX_Channel3.AutoSize = True
        Me.lblRX_Channel3.Location = New System.Drawing.Point(4, 102)
        Me.lblRX_Channel3.Name = "lblRX_Channel3"
        Me.lblRX_Channel3.Size = New System.Drawing.Size(39, 13)
        Me.lblRX_Channel3.TabIndex = 6
        Me.lblRX_Channel3.Text = "Label1"
        '
        'lblTX_Channel2
        '
        Me.lblTX_Channel2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_Channel2.AutoSize = True
        Me.lblTX_Channel2.Location = New System.Drawing.Point(103, 71)
        Me.lblTX_Channel2.Name = "lblTX_Channel2"
        Me.lblTX_Channel2.Size = New System.Drawing.Size(39, 13)
        Me.lblTX_Channel2.TabIndex = 5
        Me.lblTX_Channel2.Text = "Label1"
        '
        'lblRX_Channel2
        '
        Me.lblRX_Channel2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRX_Channel2.AutoSize = True
        Me.lblRX_Channel2.Location = New System.Drawing.Point(4, 71)
        Me.lblRX_Channel2.Name = "lblRX_Channel2"
        Me.lblRX_Channel2.Size = New System.Drawing.Size(39, 13)
        Me.lblRX_Channel2.TabIndex = 4
        Me.lblRX_Channel2.Text = "Label1"
        '
        'lblTX_Channel1
        '
        Me.lblTX_Channel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_Channel1.AutoSize = True
        Me.lblTX_Channel1.Location = New System.Drawing.Point(103, 40)
        Me.lblTX_Channel1.Name = "lblTX_Channel1"
        Me.lblTX_Channel1.Size = New System.Drawing.Size(39, 13)
        Me.lblTX_Channel1.TabIndex = 3
        Me.lblTX_Channel1.Text = "Label1"
        '
        'lblRX_Channel1
        '
        Me.lblRX_Channel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRX_Channel1.AutoSize = True
        Me.lblRX_Channel1.Location = New System.Drawing.Point(4, 40)
        Me.lblRX_Channel1.Name = "lblRX_Channel1"
        Me.lblRX_Channel1.Size = New System.Drawing.Size(39, 13)
        Me.lblRX_Channel1.TabIndex = 2
        Me.lblRX_Channel1.Text = "Label1"
        '
        'lblTX
        '
        Me.lblTX.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTX.AutoSize = True
        Me.lblTX.Location = New System.Drawing.Point(138, 9)
        Me.lblTX.Name = "lblTX"
        Me.lblTX.Size = New System.Drawing.Size(21, 13)
        Me.lblTX.TabIndex = 2
        Me.lblTX.Text = "TX"
        '
        'lblRX
        '
        Me.lblRX.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRX.AutoSize = True
        Me.lblRX.Location = New System.Drawing.Point(39, 9)
        Me.lblRX.Name = "lblRX"
        Me.lblRX.Size = New System.Drawing.Size(22, 13)
        Me.lblRX.TabIndex = 0
        Me.lblRX.Text = "RX"
        '
        'lblRX_Channel6
        '
        Me.lblRX_Channel6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRX_Channel6.AutoSize = True
        Me.lblRX_Channel6.Location = New System.Drawing.Point(4, 195)
        Me.lblRX_Channel6.Name = "lblRX_Channel6"
        Me.lblRX_Channel6.Size = New System.Drawing.Size(39, 13)
        Me.lblRX_Channel6.TabIndex = 12
        Me.lblRX_Channel6.Text = "Label1"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.lblTX_N_PosPullFreq2, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTX_R_PosPullFreq2, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTX_N_CntrPullFreq2, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblrtbTX_R_CntrPullFreq2, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTX_N_NegPullFreq2, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTX_R_NegPullFreq2, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTX_N_PosPullFreq, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.rtbTX_N_PosPullFreq, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTX_R_PosPullFreq, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.rtbTX_R_PosPullFreq, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTX_N_CntrPullFreq, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.rtbTX_N_CntrPullFreq, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblrtbTX_R_CntrPullFreq, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.rtbTX_R_CntrPullFreq, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTX_N_NegPullFreq, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.rtbTX_N_NegPullFreq, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTX_R_NegPullFreq, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.rtbTX_R_NegPullFreq, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTCVXO_PosPull, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.rtbTCVXO_PosPull, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTCVXO_NegPull, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.rtbTCVXO_NegPull, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTCVXO_NegPull2, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTCVXO_PosPull2, 2, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(228, 12)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 9
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(231, 283)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'lblTX_N_PosPullFreq
        '
        Me.lblTX_N_PosPullFreq.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_N_PosPullFreq.AutoSize = True
        Me.lblTX_N_PosPullFreq.Location = New System.Drawing.Point(4, 259)
        Me.lblTX_N_PosPullFreq.Name = "lblTX_N_PosPullFreq"
        Me.lblTX_N_PosPullFreq.Size = New System.Drawing.Size(97, 13)
        Me.lblTX_N_PosPullFreq.TabIndex = 16
        Me.lblTX_N_PosPullFreq.Text = "TX_N_PosPullFreq"
        '
        'rtbTX_N_PosPullFreq
        '
        Me.rtbTX_N_PosPullFreq.Location = New System.Drawing.Point(110, 252)
        Me.rtbTX_N_PosPullFreq.MaxLength = 4
        Me.rtbTX_N_PosPullFreq.Name = "rtbTX_N_PosPullFreq"
        Me.rtbTX_N_PosPullFreq.Size = New System.Drawing.Size(69, 23)
        Me.rtbTX_N_PosPullFreq.TabIndex = 17
        Me.rtbTX_N_PosPullFreq.Text = ""
        '
        'lblTX_R_PosPullFreq
        '
        Me.lblTX_R_PosPullFreq.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_R_PosPullFreq.AutoSize = True
        Me.lblTX_R_PosPullFreq.Location = New System.Drawing.Point(4, 226)
        Me.lblTX_R_PosPullFreq.Name = "lblTX_R_PosPullFreq"
        Me.lblTX_R_PosPullFreq.Size = New System.Drawing.Size(97, 13)
        Me.lblTX_R_PosPullFreq.TabIndex = 14
        Me.lblTX_R_PosPullFreq.Text = "TX_R_PosPullFreq"
        '
        'rtbTX_R_PosPullFreq
        '
        Me.rtbTX_R_PosPullFreq.Location = New System.Drawing.Point(110, 221)
        Me.rtbTX_R_PosPullFreq.MaxLength = 4
        Me.rtbTX_R_PosPullFreq.Name = "rtbTX_R_PosPullFreq"
        Me.rtbTX_R_PosPullFreq.Size = New System.Drawing.Size(69, 23)
        Me.rtbTX_R_PosPullFreq.TabIndex = 15
        Me.rtbTX_R_PosPullFreq.Text = ""
        '
        'lblTX_N_CntrPullFreq
        '
        Me.lblTX_N_CntrPullFreq.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_N_CntrPullFreq.AutoSize = True
        Me.lblTX_N_CntrPullFreq.Location = New System.Drawing.Point(4, 195)
        Me.lblTX_N_CntrPullFreq.Name = "lblTX_N_CntrPullFreq"
        Me.lblTX_N_CntrPullFreq.Size = New System.Drawing.Size(98, 13)
        Me.lblTX_N_CntrPullFreq.TabIndex = 12
        Me.lblTX_N_CntrPullFreq.Text = "TX_N_CntrPullFreq"
        '
        'rtbTX_N_CntrPullFreq
        '
        Me.rtbTX_N_CntrPullFreq.Location = New System.Drawing.Point(110, 190)
        Me.rtbTX_N_CntrPullFreq.MaxLength = 4
        Me.rtbTX_N_CntrPullFreq.Name = "rtbTX_N_CntrPullFreq"
        Me.rtbTX_N_CntrPullFreq.Size = New System.Drawing.Size(69, 23)
        Me.rtbTX_N_CntrPullFreq.TabIndex = 13
        Me.rtbTX_N_CntrPullFreq.Text = ""
        '
        'lblrtbTX_R_CntrPullFreq
        '
        Me.lblrtbTX_R_CntrPullFreq.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblrtbTX_R_CntrPullFreq.AutoSize = True
        Me.lblrtbTX_R_CntrPullFreq.Location = New System.Drawing.Point(4, 164)
        Me.lblrtbTX_R_CntrPullFreq.Name = "lblrtbTX_R_CntrPullFreq"
        Me.lblrtbTX_R_CntrPullFreq.Size = New System.Drawing.Size(98, 13)
        Me.lblrtbTX_R_CntrPullFreq.TabIndex = 10
        Me.lblrtbTX_R_CntrPullFreq.Text = "TX_R_CntrPullFreq"
        '
        'rtbTX_R_CntrPullFreq
        '
        Me.rtbTX_R_CntrPullFreq.Location = New System.Drawing.Point(110, 159)
        Me.rtbTX_R_CntrPullFreq.MaxLength = 4
        Me.rtbTX_R_CntrPullFreq.Name = "rtbTX_R_CntrPullFreq"
        Me.rtbTX_R_CntrPullFreq.Size = New System.Drawing.Size(69, 23)
        Me.rtbTX_R_CntrPullFreq.TabIndex = 11
        Me.rtbTX_R_CntrPullFreq.Text = ""
        '
        'lblTX_N_NegPullFreq
        '
        Me.lblTX_N_NegPullFreq.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_N_NegPullFreq.AutoSize = True
        Me.lblTX_N_NegPullFreq.Location = New System.Drawing.Point(4, 133)
        Me.lblTX_N_NegPullFreq.Name = "lblTX_N_NegPullFreq"
        Me.lblTX_N_NegPullFreq.Size = New System.Drawing.Size(99, 13)
        Me.lblTX_N_NegPullFreq.TabIndex = 8
        Me.lblTX_N_NegPullFreq.Text = "TX_N_NegPullFreq"
        '
        'rtbTX_N_NegPullFreq
        '
        Me.rtbTX_N_NegPullFreq.Location = New System.Drawing.Point(110, 128)
        Me.rtbTX_N_NegPullFreq.MaxLength = 4
        Me.rtbTX_N_NegPullFreq.Name = "rtbTX_N_NegPullFreq"
        Me.rtbTX_N_NegPullFreq.Size = New System.Drawing.Size(69, 23)
        Me.rtbTX_N_NegPullFreq.TabIndex = 9
        Me.rtbTX_N_NegPullFreq.Text = ""
        '
        'lblTX_R_NegPullFreq
        '
        Me.lblTX_R_NegPullFreq.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTX_R_NegPullFreq.AutoSize = True
        Me.lblTX_R_NegPullFreq.Location = New System.Drawing.Point(4, 102)
        Me.lblTX_R_NegPullFreq.Name = "lblTX_R_NegPullFreq"
        Me.lblTX_R_NegPullFreq.Size = New System.Drawing.Size(99, 13)
        Me.lblTX_R_NegPullFreq.TabIndex = 6
        Me.lblTX_R_NegPullFreq.Text = "TX_R_NegPullFreq"
        '
        'rtbTX_R_NegPullFreq
        '
        Me.rtbTX_R_NegPullFreq.Location = New System.Drawing.Point(110, 97)
        Me.rtbTX_R_NegPullFreq.MaxLength = 4
        Me.rtbTX_R_NegPullFreq.Name = "rtbTX_R_NegPullFreq"
        Me.rtbTX_R_NegPullFreq.Size = New System.Drawing.Size(69, 23)
        Me.rtbTX_R_NegPullFreq.TabIndex = 7
        Me.rtbTX_R_NegPullFreq.Text = ""
        '
        'lblTCVXO_PosPull
        '
        Me.lblTCVXO_PosPull.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTCVXO_PosPull.AutoSize = True
        Me.lblTCVXO_PosPull.Location = New System.Drawing.Point(4, 71)
        Me.lblTCVXO_PosPull.Name = "lblTCVXO_PosPull"
        Me.lblTCVXO_PosPull.Size = New System.Drawing.Size(84, 13)
        Me.lblTCVXO_PosPull.TabIndex = 4
        Me.lblTCVXO_PosPull.Text = "TCVXO_PosPull"
        '
        'rtbTCVXO_PosPull
        '
        Me.rtbTCVXO_PosPull.Location = New System.Drawing.Point(110, 66)
        Me.rtbTCVXO_PosPull.MaxLength = 4
        Me.rtbTCVXO_PosPull.Name = "rtbTCVXO_PosPull"
        Me.rtbTCVXO_PosPull.Size = New System.Drawing.Size(69, 23)
        Me.rtbTCVXO_PosPull.TabIndex = 5
        Me.rtbTCVXO_PosPull.Text = ""
        '
        'lblTCVXO_NegPull
        '
        Me.lblTCVXO_NegPull.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTCVXO_NegPull.AutoSize = True
        Me.lblTCVXO_NegPull.Location = New System.Drawing.Point(4, 40)
        Me.lblTCVXO_NegPull.Name = "lblTCVXO_NegPull"
        Me.lblTCVXO_NegPull.Size = New System.Drawing.Size(86, 13)
        Me.lblTCVXO_NegPull.TabIndex = 0
        Me.lblTCVXO_NegPull.Text = "TCVXO_NegPull"
        '
        'rtbTCVXO_NegPull
        '
        Me.rtbTCVXO_NegPull.Location = New System.Drawing.Point(110, 35)
        Me.rtbTCVXO_NegPull.MaxLength = 4
        Me.rtbTCVXO_NegPull.Name = "rtbTCVXO_NegPull"
        Me.rtbTCVXO_NegPull.Size = New System.Drawing.Size(69, 24)
        Me.rtbTCVXO_NegPull.TabIndex = 1
        Me.rtbTCVXO_NegPull.Text = ""
        '
        'lblTCVXO_NegPull2
        '
        Me.lblTCVXO_NegPull2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTCVXO_NegPull2.AutoSize = True
        Me.lblTCVXO_NegPull2.Location = New System.Drawing.Point(191, 40)
        Me.lblTCVXO_NegPull2.Name = "lblTCVXO_NegPull2"
        Me.lblTCVXO_NegPull2.Size = New System.Drawing.Size(31, 13)
        Me.lblTCVXO_NegPull2.TabIndex = 18
        Me.lblTCVXO_NegPull2.Text = "0000"
        '
        'lblTCVXO_PosPull2
        '
        Me.lblTCVXO_PosPull2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTCVXO_PosPull2.AutoSize = True
        Me.lblTCVXO_PosPull2.Location = New System.Drawing.Point(191, 71)
        Me.lblTCVXO_PosPull2.Name = "lblTCVXO_PosPull2"
        Me.lblTCVXO_PosPull2.Size = New System.Drawing.Size(31, 13)
        Me.lblTCVXO_PosPull2.TabIndex = 19
        Me.lblTCVXO_PosPull2.Text = "0000"
        '
        'lblTX_R_NegPullFreq2
        '
        Me.lblTX_R_NegPullFreq2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTX_R_NegPullFreq2.AutoSize = True
        Me.lblTX_R_NegPullFreq2.Location = New System.Drawing.Point(191, 102)
        Me.lblTX_R_NegPullFreq2.Name = "lblTX_R_NegPullFreq2"
        Me.lblTX_R_NegPullFreq2.Size = New System.Drawing.Size(31, 13)
        Me.lblTX_R_NegPullFreq2.TabIndex = 19
        Me.lblTX_R_NegPullFreq2.Text = "0000"
        '
        'lblTX_N_NegPullFreq2
        '
        Me.lblTX_N_NegPullFreq2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTX_N_NegPullFreq2.AutoSize = True
        Me.lblTX_N_NegPullFreq2.Location = New System.Drawing.Point(191, 133)
        Me.lblTX_N_NegPullFreq2.Name = "lblTX_N_NegPullFreq2"
        Me.lblTX_N_NegPullFreq2.Size = New System.Drawing.Size(31, 13)
        Me.lblTX_N_NegPullFreq2.TabIndex = 19
        Me.lblTX_N_NegPullFreq2.Text = "0000"
        '
        'lblrtbTX_R_CntrPullFreq2
        '
        Me.lblrtbTX_R_CntrPullFreq2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblrtbTX_R_CntrPullFreq2.AutoSize = True
        Me.lblrtbTX_R_CntrPullFreq2.Location = New System.Drawing.Point(191, 164)
        Me.lblrtbTX_R_CntrPullFreq2.Name = "lblrtbTX_R_CntrPullFreq2"
        Me.lblrtbTX_R_CntrPullFreq2.Size = New System.Drawing.Size(31, 13)
        Me.lblrtbTX_R_CntrPullFreq2.TabIndex = 19
        Me.lblrtbTX_R_CntrPullFreq2.Text = "0000"
        '
        'lblTX_N_CntrPullFreq2
        '
        Me.lblTX_N_CntrPullFreq2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTX_N_CntrPullFreq2.AutoSize = True
        Me.lblTX_N_CntrPullFreq2.Location = New System.Drawing.Point(191, 195)
        Me.lblTX_N_CntrPullFreq2.Name = "lblTX_N_CntrPullFreq2"
        Me.lblTX_N_CntrPullFreq2.Size = New System.Drawing.Size(31, 13)
        Me.lblTX_N_CntrPullFreq2.TabIndex = 19
        Me.lblTX_N_CntrPullFreq2.Text = "0000"
        '
        'lblTX_R_PosPullFreq2
        '
        Me.lblTX_R_PosPullFreq2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTX_R_PosPullFreq2.AutoSize = True
        Me.lblTX_R_PosPullFreq2.Location = New System.Drawing.Point(191, 226)
        Me.lblTX_R_PosPullFreq2.Name = "lblTX_R_PosPullFreq2"
        Me.lblTX_R_PosPullFreq2.Size = New System.Drawing.Size(31, 13)
        Me.lblTX_R_PosPullFreq2.TabIndex = 19
        Me.lblTX_R_PosPullFreq2.Text = "0000"
        '
        'lblTX_N_PosPullFreq2
        '
        Me.lblTX_N_PosPullFreq2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTX_N_PosPullFreq2.AutoSize = True
        Me.lblTX_N_PosPullFreq2.Location = New System.Drawing.Point(191, 259)
        Me.lblTX_N_PosPullFreq2.Name = "lblTX_N_PosPullFreq2"
        Me.lblTX_N_PosPullFreq2.Size = New System.Drawing.Size(31, 13)
        Me.lblTX_N_PosPullFreq2.TabIndex = 19
        Me.lblTX_N_PosPullFreq2.Text = "0000"
        '
        'cmbPullingConfig_Model
        '
        Me.cmbPullingConfig_Model.FormattingEnabled = True
        Me.cmbPullingConfig_Model.Location = New System.Drawing.Point(478, 18)
        Me.cmbPullingConfig_Model.Name = "cmbPullingConfig_Model"
        Me.cmbPullingConfig_Model.Size = New System.Drawing.Size(212, 21)
        Me.cmbPullingConfig_Model.TabIndex = 3
        '
        'diaDebug
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(751, 422)
        Me.Controls.Add(Me.cmbPullingConfig_Model)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.tlpFrequency)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "diaDebug"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "diaDebug"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tlpFrequency.ResumeLayout(False)
        Me.tlpFrequency.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents tlpFrequency As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTX_Channel8 As System.Windows.Forms.Label
    Friend WithEvents lblRX_Channel8 As System.Windows.Forms.Label
    Friend WithEvents lblTX_Channel7 As System.Windows.Forms.Label
    Friend WithEvents lblRX_Channel7 As System.Windows.Forms.Label
    Friend WithEvents lblTX_Channel6 As System.Windows.Forms.Label
    Friend WithEvents lblRX_Channel6 As System.Windows.Forms.Label
    Friend WithEvents lblTX_Channel5 As System.Windows.Forms.Label
    Friend WithEvents lblRX_Channel5 As System.Windows.Forms.Label
    Friend WithEvents lblTX_Channel4 As System.Windows.Forms.Label
    Friend WithEvents lblRX_Channel4 As System.Windows.Forms.Label
    Friend WithEvents lblTX_Channel3 As System.Windows.Forms.Label
    Friend WithEvents lblRX_Channel3 As System.Windows.Forms.Label
    Friend WithEvents lblTX_Channel2 As System.Windows.Forms.Label
    Friend WithEvents lblRX_Channel2 As System.Windows.Forms.Label
    Friend WithEvents lblTX_Channel1 As System.Windows.Forms.Label
    Friend WithEvents lblRX_Channel1 As System.Windows.Forms.Label
    Friend WithEvents lblTX As System.Windows.Forms.Label
    Friend WithEvents lblRX As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTCVXO_NegPull As System.Windows.Forms.Label
    Friend WithEvents rtbTCVXO_NegPull As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbTX_N_PosPullFreq As System.Windows.Forms.RichTextBox
    Friend WithEvents lblTX_R_PosPullFreq As System.Windows.Forms.Label
    Friend WithEvents rtbTX_R_PosPullFreq As System.Windows.Forms.RichTextBox
    Friend WithEvents lblTX_N_CntrPullFreq As System.Windows.Forms.Label
    Friend WithEvents rtbTX_N_CntrPullFreq As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbTX_R_CntrPullFreq As System.Windows.Forms.RichTextBox
    Friend WithEvents lblTX_N_NegPullFreq As System.Windows.Forms.Label
    Friend WithEvents rtbTX_N_NegPullFreq As System.Windows.Forms.RichTextBox
    Friend WithEvents lblTX_R_NegPullFreq As System.Windows.Forms.Label
    Friend WithEvents rtbTX_R_NegPullFreq As System.Windows.Forms.RichTextBox
    Friend WithEvents lblTCVXO_PosPull As System.Windows.Forms.Label
    Friend WithEvents rtbTCVXO_PosPull As System.Windows.Forms.RichTextBox
    Friend WithEvents lblrtbTX_R_CntrPullFreq As System.Windows.Forms.Label
    Friend WithEvents lblTX_N_PosPullFreq As System.Windows.Forms.Label
    Friend WithEvents lblTCVXO_NegPull2 As System.Windows.Forms.Label
    Friend WithEvents lblTX_N_PosPullFreq2 As System.Windows.Forms.Label
    Friend WithEvents lblTX_R_PosPullFreq2 As System.Windows.Forms.Label
    Friend WithEvents lblTX_N_CntrPullFreq2 As System.Windows.Forms.Label
    Friend WithEvents lblrtbTX_R_CntrPullFreq2 As System.Windows.Forms.Label
    Friend WithEvents lblTX_N_NegPullFreq2 As System.Windows.Forms.Label
    Friend WithEvents lblTX_R_NegPullFreq2 As System.Windows.Forms.Label
    Friend WithEvents lblTCVXO_PosPull2 As System.Windows.Forms.Label
    Friend WithEvents cmbPullingConfig_Model As System.Windows.Forms.ComboBox
End Class
