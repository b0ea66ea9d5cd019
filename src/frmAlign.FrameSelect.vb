' Holds the alignment form's control fields and its panel switching. On load it sets explanatory
' tooltips, shows the bandwidth box for every radio type except DTX446, calls the Load*Data
' routines and then opens the Frequency panel. cmdSelect_Click is shared by the five section
' buttons and picks a branch by the clicked button's caption. Each branch records the caption in
' ActiveFrame, brings its panel to the front and fills the frequency and bandwidth boxes, either
' through GetFreq or from frmMain's channel grid. Closing the form, by any route, deactivates
' radio transmit through TuningComm.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class frmAlign
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Option buttons and text boxes share numeric suffixes; cmdSelect_Click turns a checked
	''' _OptSelect_n into the number n, which it passes to GetFreq or uses to choose a channel grid
	''' row.
	''' </summary>
	Public WithEvents _hsbAdjust_5 As System.Windows.Forms.HScrollBar
	Public WithEvents _cmdTune_5 As System.Windows.Forms.Button
	Public WithEvents _cmdSave_5 As System.Windows.Forms.Button
	Public WithEvents _cmdCancel_5 As System.Windows.Forms.Button
	Public WithEvents FraPwrIndChan As System.Windows.Forms.Panel
	Public WithEvents _txtSelect_45 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_44 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_43 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_42 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_38 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_25 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_25 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_24 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_24 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_23 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_23 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_22 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_21 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_20 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_19 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_18 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_40 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_39 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_19 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_18 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_20 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_40 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_39 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_38 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_41 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_21 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_43 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_44 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_45 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_41 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_22 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_42 As System.Windows.Forms.RadioButton
	Public WithEvents _lblpwr_4 As System.Windows.Forms.Label
	Public WithEvents _lblpwr_3 As System.Windows.Forms.Label
	Public WithEvents _lblpwr_2 As System.Windows.Forms.Label
	Public WithEvents _lblpwr_1 As System.Windows.Forms.Label
	Public WithEvents _lblpwr_0 As System.Windows.Forms.Label
	Public WithEvents _txtAdjust_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtAdjust_3 As System.Windows.Forms.TextBox
	Public WithEvents lblBW As System.Windows.Forms.Label
	Public WithEvents txtBW As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_7 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_7 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_6 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_6B As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_7B As System.Windows.Forms.TextBox

	''' <summary>
	''' This handler runs however the form is closed, whether through cmdExit or the window's close
	''' box, so transmit is deactivated on every exit path.
	''' </summary>
	Private Sub frmAlign_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        TuningComm.DeactivateRadioTx()
    End Sub

    Private Sub frmAlign_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strToolText As String

        strToolText = "Trims the unit on frequency. Special equipment and expertise is required to" & vbCrLf & _
        "set this correctly. Incorrect setting could cause violation of FCC rules."
        ToolTip1.SetToolTip(cmdFreq, strToolText)

        strToolText = "Set the PLL Frequency Synthesizer for nominal transmit audio frequency response." & vbCrLf & _
        "Special equipment and expertise is required to set this correctly."
        ToolTip1.SetToolTip(cmdModBal, strToolText)

        strToolText = "Sets the maximum modulation levels for the voice audio components. Special equipment" & vbCrLf & _
                    "and expertise is required to set this correctly. Setting this value too high will" & vbCrLf & _
                    "cause violation of FCC rules."
        ToolTip1.SetToolTip(cmdDev, strToolText)

        strToolText = "Used to set the high and low power. Special equipment and expertise is required to" & vbCrLf & _
                    "set this correctly. Setting power too high will cause violation of FCC."
        ToolTip1.SetToolTip(cmdPower, strToolText)

        strToolText = "Used to set the Squelch, Aux In and Aux Out gain."
        ToolTip1.SetToolTip(cmdUser, strToolText)

        strToolText = "Selects the default alignment frequency."
        ToolTip1.SetToolTip(_optchansel_0, strToolText)

        strToolText = "Selects the active channel using pins 1,2 and 3 of the DB15 connector."
        ToolTip1.SetToolTip(_optchansel_1, strToolText)

        ' For DTX446 the bandwidth label and box are only hidden; cmdSelect_Click still writes
        ' txtBW, so the value is kept but not shown.
        If RadioType = DTX446 Then
            lblBW.Visible = False
            txtBW.Visible = False
        Else
            lblBW.Visible = True
            txtBW.Visible = True
        End If

        ' All six loaders are called before the simulated click below, so the first panel is
        ' opened only after every load routine has run.
        LoadCommonData()
        LoadFreqData()
        LoadModData()
        LoadVoiceData()
        LoadPowerData()
        LoadMiscData()

        ' Passing cmdFreq as the sender makes cmdSelect_Click read its caption "&Frequency", so
        ' the form opens on the Frequency panel without a user click.
        cmdSelect_Click(cmdFreq, New System.EventArgs())

    End Sub

	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click

		' Code after Close still runs in this handler, so the radio command and the main form's
		' activation happen as this form goes away.
		Me.Close()

		Call SendCommandToRadio("*00", 2, Echo)

		frmMain.BringToFront()

	End Sub

    ''' <summary>
    ''' Branches compare the sender's caption, including its "&amp;" accelerator marker, so changing
    ''' a button's Text without changing the matching string here leaves that button doing nothing.
    ''' ActiveFrame keeps the same caption string.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPower.Click, cmdModBal.Click, cmdUser.Click, cmdFreq.Click, cmdDev.Click
        Dim strTemp As String
        Dim index As Integer

        ' Option Strict Off allows the late-bound .text read on an Object sender, and later the
        ' comparison of grid cell Values with strings.
        strTemp = eventSender.text

        If strTemp = "&Frequency" Then

            ActiveFrame = "&Frequency"
            pnlFreq.BringToFront()

			' These are separate Ifs rather than ElseIf, so every option found checked triggers
			' its own GetFreq call.
			If _OptSelect_1.Checked Then
				GetFreq((1))
			End If
			If _OptSelect_2.Checked Then
				GetFreq((2))
			End If
			If _OptSelect_3.Checked Then
				GetFreq((3))
			End If

		ElseIf strTemp = "Mod &Bal" Then

            ActiveFrame = "Mod &Bal"
            pnlModbal.BringToFront()

			If _OptSelect_4.Checked Then
				GetFreq((4))
			End If
			If _OptSelect_5.Checked Then
				GetFreq((5))
			End If
			If _OptSelect_6.Checked Then
				GetFreq((6))
			End If
			If _OptSelect_7.Checked Then
				GetFreq((7))
			End If

        ElseIf strTemp = "&Deviation Limit" Then

            ActiveFrame = "&Deviation Limit"
            pnlDev.BringToFront()

			If _OptSelect_10.Checked Then
				GetFreq((10))
			End If
			If _OptSelect_11.Checked Then
				GetFreq((11))
			End If

        ElseIf strTemp = "&Power" Then

            ActiveFrame = "&Power"
            pnlPower.BringToFront()

			' Options 14 and 15 are checked first. Only when neither is set does the code read the
			' per-channel options from frmMain's grid instead of calling GetFreq.
			If _OptSelect_14.Checked Then
				GetFreq((14))
			ElseIf _OptSelect_15.Checked Then
				GetFreq((15))
			Else
				index = 0

				' Each later test overwrites index, so if several options were checked, the last
				' one in this order would decide the row.
				If _OptSelect_18.Checked Then
					index = 18
				End If
				If _OptSelect_19.Checked Then
					index = 19
				End If
				If _OptSelect_20.Checked Then
					index = 20
				End If
				If _OptSelect_21.Checked Then
					index = 21
				End If
				If _OptSelect_22.Checked Then
					index = 22
				End If
				If _OptSelect_23.Checked Then
					index = 23
				End If
				If _OptSelect_24.Checked Then
					index = 24
				End If
				If _OptSelect_25.Checked Then
					index = 25
				End If
				If _OptSelect_38.Checked Then
					index = 38
				End If
				If _OptSelect_39.Checked Then
					index = 39
				End If
				If _OptSelect_40.Checked Then
					index = 40
				End If
				If _OptSelect_41.Checked Then
					index = 41
				End If
				If _OptSelect_42.Checked Then
					index = 42
				End If
				If _OptSelect_43.Checked Then
					index = 43
				End If
				If _OptSelect_44.Checked Then
					index = 44
				End If
				If _OptSelect_45.Checked Then
					index = 45
				End If

				' Options 18–25 and 38–45 both map onto grid rows 0–7. For example, option 20
				' gives row 20-18=2, and option 40 gives row 40-38=2, the same row.
				If index < 38 Then
					' A row whose first cell reads "Deleted" shows "Deleted" as the frequency and
					' clears the bandwidth box.
					If frmMain.dgvChannel.Rows(index - 18).Cells.Item(0).Value = "Deleted" Then
						txtFreq.Text = "Deleted"
						txtBW.Text = ""
					Else
						' Mid is 1-based and takes up to 9 characters starting at position 5 of
						' column 1. For example, a 13-character cell yields its characters 5 to
						' 13.
						txtFreq.Text = Mid(frmMain.dgvChannel.Rows(index-18).Cells.Item(1).Value,5,9)
                        txtBW.Text = CStr(frmMain.dgvChannel.Rows(index - 18).Cells.Item(2).Value)

                        ' Grid bandwidth codes are turned into words: "WB" and "RR" both show as
                        ' "Wideband", "NB" as "Narrowband", and any other code is shown unchanged.
                        If txtBW.Text = "WB" Or txtBW.Text = "RR" Then
                            txtBW.Text = "Wideband"
                        ElseIf txtBW.Text = "NB" Then
                            txtBW.Text = "Narrowband"
                        End If
                    End If
                Else
                    ' Same lookup as the branch above, with offset 38 so that options 38–45 land
                    ' on rows 0–7.
                    If frmMain.dgvChannel.Rows(index - 38).Cells.Item(0).Value = "Deleted" Then
                        txtFreq.Text = "Deleted"
                        txtBW.Text = ""
                    Else
                        txtFreq.Text = Mid(frmMain.dgvChannel.Rows(index - 38).Cells.Item(1).Value, 5, 9)
                        txtBW.Text = CStr(frmMain.dgvChannel.Rows(index - 38).Cells.Item(2).Value)

                        If txtBW.Text = "WB" Or txtBW.Text = "RR" Then
                            txtBW.Text = "Wideband"
                        ElseIf txtBW.Text = "NB" Then
                            txtBW.Text = "Narrowband"
                        End If
                    End If

                End If
            End If

        ElseIf strTemp = "&User Setup" Then

            ActiveFrame = "&User Setup"
            pnlUser.BringToFront()

            ' GetFreq(1) always runs first here. When the default alignment frequency is selected,
            ' a second GetFreq with 29 or 26 then follows, depending on _OptSelect_29.
            GetFreq((1))

            If _optchansel_0.Checked Then
				If _OptSelect_29.Checked Then
					GetFreq((29))
				Else
					GetFreq((26))
				End If
			Else

                ' With DB15 channel selection there is no GetFreq call; the boxes show placeholder
                ' text, and bandwidth reads "Wideband" only when _OptSelect_28 is checked.
                txtFreq.Text = "User Selected"
                If _OptSelect_28.Checked Then
                    txtBW.Text = "Wideband"
                Else
                    txtBW.Text = "User Selected"
                End If
			End If

		End If

	End Sub

End Class
