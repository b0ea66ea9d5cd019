' Runs the modal-style editor for one conventional radio channel: EditConvChnlData sets shared
' state (SP, ButtonClicked), adapts controls and frequency limits to RadioType and ModelName, then
' loads stored data or defaults. It then pumps messages until ButtonClicked becomes True. The
' selection handlers keep the frequency table, the receive and transmit tone lists and the
' dependent check boxes consistent. Where a DQC code (an index above LAST_CTCSS_QC_CODE) is
' chosen, they force manual frequency entry, and where a table frequency is chosen, they drop DQC.
' The shared loading flag stops the receive tone handler from overwriting the transmit tone while
' stored data is loaded.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmConvChnl
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Warns when narrowband is turned on for a channel whose receive or transmit frequency equals
	''' one of the listed values. Because the tests are chained with ElseIf, a channel matching
	''' several tests still shows a single warning. Under Option Strict Off, a Checked state (1)
	''' counts as True in the And. Val reads the leading number of the text, so "452.93750" also
	''' matches 452.9375.
	''' </summary>
	Private Sub chkNarrow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNarrow.Click
		Dim sMsg As String
		
        If (Val(txtRxFreq.Text) = 452.9375 Or Val(txtRxFreq.Text) = 457.9375) And chkNarrow.CheckState Then
            sMsg = "This channel is programmed for EOT/HOT operation and Narrowband. For the proper operation for both EOT/HOT operation, uncheck the narrowband box. Failure to use this setting will result in too low a deviation for satisfactory EOT/HOT communication."
            MsgBox(sMsg, MsgBoxStyle.Exclamation, "Warning!")
        ElseIf (Val(txtTxFreq.Text) = 452.9375 Or Val(txtTxFreq.Text) = 457.9375) And chkNarrow.CheckState Then
            sMsg = "This channel is programmed for EOT/HOT operation and Narrowband. For the proper operation for both EOT/HOT operation, uncheck the narrowband box. Failure to use this setting will result in too low a deviation for satisfactory EOT/HOT communication."
            MsgBox(sMsg, MsgBoxStyle.Exclamation, "Warning!")
        ElseIf (Val(txtRxFreq.Text) = 459.4375 Or Val(txtRxFreq.Text) = 469.4375) And chkNarrow.CheckState Then
            sMsg = "This channel is programmed for EOT/HOT operation and Narrowband. For the proper operation for both EOT/HOT operation, uncheck the narrowband box. Failure to use this setting will result in too low a deviation for satisfactory EOT/HOT communication."
            MsgBox(sMsg, MsgBoxStyle.Exclamation, "Warning!")
        ElseIf (Val(txtTxFreq.Text) = 459.4375 Or Val(txtTxFreq.Text) = 469.4375) And chkNarrow.CheckState Then
            sMsg = "This channel is programmed for EOT/HOT operation and Narrowband. For the proper operation for both EOT/HOT operation, uncheck the narrowband box. Failure to use this setting will result in too low a deviation for satisfactory EOT/HOT communication."
            MsgBox(sMsg, MsgBoxStyle.Exclamation, "Warning!")
        End If
	End Sub

    Private Sub chkPQC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPQC.Click
        ' IIf yields 1 or 0, which Option Strict Off converts to Boolean. Any non-Unchecked state,
        ' Indeterminate included, enables the button.
        cmdPQC.Enabled = IIf(chkPQC.CheckState <> 0, 1, 0)
    End Sub

	''' <summary>
	''' Fills DQCTable indices 0 through 82, 83 entries in all. The trailing comments give the code
	''' label for each position, and the positions must stay in this order.
	''' </summary>
	Public Sub DQCTableInit()
		'Initialize DCS Quiet Call Table (DO NOT SORT!)
		DQCTable(0) = 19 '023-N
		DQCTable(1) = 21 '025-N
		DQCTable(2) = 22 '026-N
		DQCTable(3) = 25 '031-N
		DQCTable(4) = 26 '032-N
		DQCTable(5) = 35 '043-N
		DQCTable(6) = 39 '047-N
		DQCTable(7) = 41 '051-N
		DQCTable(8) = 44 '054-N
		DQCTable(9) = 53 '065-N
		DQCTable(10) = 57 '071-N
		DQCTable(11) = 58 '072-N
		DQCTable(12) = 59 '073-N
		DQCTable(13) = 60 '074-N
		DQCTable(14) = 76 '114-N
		DQCTable(15) = 77 '115-N
		DQCTable(16) = 78 '116-N
		DQCTable(17) = 85 '125-N
		DQCTable(18) = 89 '131-N
		DQCTable(19) = 90 '132-N
		DQCTable(20) = 92 '134-N
		DQCTable(21) = 99 '143-N
		DQCTable(22) = 106 '152-N
		DQCTable(23) = 109 '155-N
		DQCTable(24) = 110 '156-N
		DQCTable(25) = 114 '162-N
		DQCTable(26) = 117 '165-N
		DQCTable(27) = 122 '172-N
		DQCTable(28) = 124 '174-N
		DQCTable(29) = 133 '205-N
		DQCTable(30) = 147 '223-N
		DQCTable(31) = 150 '226-N
		DQCTable(32) = 163 '243-N
		DQCTable(33) = 164 '244-N
		DQCTable(34) = 165 '245-N
		DQCTable(35) = 169 '251-N
		DQCTable(36) = 177 '261-N
		DQCTable(37) = 179 '263-N
		DQCTable(38) = 181 '265-N
		DQCTable(39) = 185 '271-N
		DQCTable(40) = 198 '306-N
		DQCTable(41) = 201 '311-N
		DQCTable(42) = 205 '315-N
		DQCTable(43) = 217 '331-N
		DQCTable(44) = 227 '343-N
		DQCTable(45) = 230 '346-N
		DQCTable(46) = 233 '351-N
		DQCTable(47) = 244 '364-N
		DQCTable(48) = 245 '365-N
		DQCTable(49) = 249 '371-N
		DQCTable(50) = 265 '411-N
		DQCTable(51) = 266 '412-N
		DQCTable(52) = 267 '413-N
		DQCTable(53) = 275 '423-N
		DQCTable(54) = 281 '431-N
		DQCTable(55) = 282 '432-N
		DQCTable(56) = 293 '445-N
		DQCTable(57) = 308 '464-N
		DQCTable(58) = 309 '465-N
		DQCTable(59) = 310 '466-N
		DQCTable(60) = 323 '503-N
		DQCTable(61) = 326 '506-N
		DQCTable(62) = 334 '516-N
		DQCTable(63) = 346 '532-N
		DQCTable(64) = 358 '546-N
		DQCTable(65) = 373 '565-N
		DQCTable(66) = 390 '606-N
		DQCTable(67) = 394 '612-N
		DQCTable(68) = 404 '624-N
		DQCTable(69) = 407 '627-N
		DQCTable(70) = 409 '631-N
		DQCTable(71) = 410 '632-N
		DQCTable(72) = 428 '654-N
		DQCTable(73) = 434 '662-N
		DQCTable(74) = 436 '664-N
		DQCTable(75) = 451 '703-N
		DQCTable(76) = 458 '712-N
		DQCTable(77) = 467 '723-N
		DQCTable(78) = 473 '731-N
		DQCTable(79) = 474 '732-N
		DQCTable(80) = 476 '734-N
		DQCTable(81) = 483 '743-N
		DQCTable(82) = 492 '754-N
	End Sub

    ''' <summary>
    ''' Prepares and shows the editor for channel WhichSystem and blocks until ButtonClicked is set.
    ''' It returns True on every path that reaches the end. UseDefaults is ByRef, so a True forced
    ''' by a channel flag is seen by the caller.
    ''' </summary>
    Public Function EditConvChnlData(ByRef WhichSystem As Short, ByRef UseDefaults As Boolean) As Boolean
        ' SP holds the channel index that the ChanStruct lookups below read.
        SP = WhichSystem
        ' Cleared before showing, so the wait loop below only ends on a click made during this
        ' edit.
        ButtonClicked = False

        ' Addition binds tighter than &, so WhichSystem 0 gives the title " Channel 1".
        Text = " Channel " & WhichSystem + 1
        lblModel.Text = "Model:  " & ModelDescription
        lblCustID.Text = "Customer ID:  " & RadioData.UserPrefs.EECust
        ' Both polarity boxes start cleared for every radio type, before the stored data may set
        ' them.
        chkQCDecodePol.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkQCEncodePol.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' The receive frequency table panel is shown only when MURS is True.
        If MURS = True Then
            pnlRxFrqTable.Visible = True
        Else
            pnlRxFrqTable.Visible = False
        End If

        ' Radio types not listed in a Case keep the control states set at design time.
        Select Case RadioType

            Case DTX142, DTX142B, DTX145A, DTX446, DTX145B 'XPL-F or LTR or Redstone or GMRS or GMRS Mobile 2to4W

                chkMonitorLO.Enabled = False
                chkQCDecodePol.Enabled = True
                chkQCEncodePol.Enabled = True

                chkRXOnly.Enabled = False
                chkRxRogerBeep.Enabled = False
                chkTxInhibit.Enabled = False
                chkTxInhibit.CheckState = System.Windows.Forms.CheckState.Unchecked
                chkTxClearToTalkEna.Enabled = False
                chkTxClearToTalkEna.CheckState = System.Windows.Forms.CheckState.Unchecked
                chkScanResume.Enabled = False

                cmbSquelch.Enabled = False
                Label2.Enabled = False

                cmdPQC.Visible = False
                chkPQC.Visible = False

                ' The Tag holds "F", the lower limit and the upper limit, separated by pipes. A
                ' model not named in any branch keeps whatever Tag the text boxes already carry.
                If ((ModelName = "DTX-142-G") Or (ModelName = "DTX-142-O") Or (ModelName = "DR-142-G") Or (ModelName = "DR-142-O") Or (ModelName = "DTX-145-G") Or (ModelName = "DTX-145-O") Or (ModelName = "DR-145-G") Or (ModelName = "DR-145-O") Or (ModelName = "DTX-145M")) Then  'Frequency limits set for XPL
                    txtRxFreq.Tag = "F|136.0000|174.2650|"
                    txtTxFreq.Tag = "F|136.0000|174.2650|"
                ElseIf ((ModelName = "DTX-442-G") Or (ModelName = "DTX-442-O") Or (ModelName = "DR-442-G") Or (ModelName = "DR-442-O") Or (ModelName = "DTX-445-G") Or (ModelName = "DTX-445-O") Or (ModelName = "DR-445-G") Or (ModelName = "DR-445-H") Or (ModelName = "DR-445-O")) Then  'Frequency limits set for LTR
                    txtRxFreq.Tag = "F|399.0000|471.0000|"
                    txtTxFreq.Tag = "F|399.0000|471.0000|"
                ElseIf ModelName = "DTX-446-O" Then
                    txtRxFreq.Tag = "F|450.0000|490.0000|"
                    txtTxFreq.Tag = "F|450.0000|490.0000|"
                ElseIf ModelName = "DTX-446-G" Then
                    txtRxFreq.Tag = "F|400.0000|440.0000|"
                    txtTxFreq.Tag = "F|400.0000|440.0000|"
                End If

                If ((ModelName = "DR-142-G") Or (ModelName = "DR-142-O") Or (ModelName = "DR-442-G") Or (ModelName = "DR-442-O") Or (ModelName = "DR-145-G") Or (ModelName = "DR-145-O") Or (ModelName = "DR-445-G") Or (ModelName = "DR-445-H") Or (ModelName = "DR-445-O")) Then 'XPR or LTR small case models
                    FrameRX.Visible = True
                    FrameTX.Visible = False
                ElseIf ((ModelName = "DT-142-G") Or (ModelName = "DT-142-O") Or (ModelName = "DT-442-G") Or (ModelName = "DT-442-O") Or (ModelName = "DT-145-G") Or (ModelName = "DT-145-O") Or (ModelName = "DT-445-G") Or (ModelName = "DT-445-H") Or (ModelName = "DT-445-O")) Then 'XPL or LTR or redstone mobile models
                    FrameRX.Visible = False
                    FrameTX.Visible = True
                Else
                    FrameTX.Visible = True
                    FrameTX.Visible = True '2-way radios
                End If
                'MURS
                If RadioData.ChanStruct(SP, 3) And &H2 Then
                    UseDefaults = True
                End If
            Case DTX142C ' XPR
                chkMonitorLO.Enabled = False
                chkQCDecodePol.Enabled = True
                chkQCEncodePol.Enabled = True

                chkRXOnly.Enabled = False
                chkRxRogerBeep.Enabled = False
                chkTxInhibit.Enabled = False
                chkTxInhibit.CheckState = System.Windows.Forms.CheckState.Unchecked
                chkTxClearToTalkEna.Enabled = False
                chkTxClearToTalkEna.CheckState = System.Windows.Forms.CheckState.Unchecked
                chkScanResume.Enabled = False

                cmbSquelch.Enabled = False
                Label2.Enabled = False

                cmdPQC.Visible = False
                chkPQC.Visible = False

                ' Only the 2to4W and 4W model names get limits here, and other names keep the
                ' existing Tag.
                If ((ModelName = "DTX-142-G") Or (ModelName = "DTX-142-O") Or (ModelName = "DR-142-G") Or (ModelName = "DR-142-O")) Then  'Frequency limits set for XPR 2to4W
                    txtRxFreq.Tag = "F|136.0000|174.2650|"
                    txtTxFreq.Tag = "F|136.0000|174.2650|"
                ElseIf ((ModelName = "DTX-442-G") Or (ModelName = "DTX-442-O") Or (ModelName = "DR-442-G") Or (ModelName = "DR-442-O")) Then  'Frequency limits set for XPR 4W
                    txtRxFreq.Tag = "F|399.0000|471.0000|"
                    txtTxFreq.Tag = "F|399.0000|471.0000|"
                End If
                If ((ModelName = "DR-142-G") Or (ModelName = "DR-142-O") Or (ModelName = "DR-442-G") Or (ModelName = "DR-442-O")) Then 'XPR 2to4W models
                    FrameTX.Visible = False
                Else
                    FrameTX.Visible = True '2-way radios (XPR 4W)
                End If
                'MURS
                If RadioData.ChanStruct(SP, 3) And &H2 Then
                    UseDefaults = True
                End If
            Case JMX141X  'IDT/DTX/DIVER

                chkMonitorLO.Enabled = False
                chkQCDecodePol.Enabled = False
                chkQCEncodePol.Enabled = False

                chkRXOnly.Enabled = False
                chkRxRogerBeep.Enabled = False
                chkTxInhibit.Enabled = False
                chkTxInhibit.CheckState = System.Windows.Forms.CheckState.Unchecked
                chkTxClearToTalkEna.Enabled = False
                chkTxClearToTalkEna.CheckState = System.Windows.Forms.CheckState.Unchecked
                chkScanResume.Enabled = False

                cmbSquelch.Enabled = False
                Label2.Enabled = False

                cmdPQC.Visible = False
                chkPQC.Visible = False

                'Frequency limits set to IDT
                txtRxFreq.Tag = "F|136.0000|174.0000|"
                ' All JMX141X models share one limit range, with no check of ModelName.
                txtTxFreq.Tag = "F|136.0000|174.0000|"

                'removes extra items from combo list boxes
                Dim i As Short
                i = cmbRxFrqTable.Items.Count - 1
                ' The same index is removed from both tone lists, so they must hold the same
                ' items. The Do ... Loop Until body runs before the test, and it removes every
                ' index above LAST_CTCSS_QC_CODE. This leaves only the non-DQC entries, 0 through
                ' LAST_CTCSS_QC_CODE.
                i = cmbRxScc.Items.Count - 1
                Do
                    cmbRxScc.Items.RemoveAt(i)
                    cmbTxScc.Items.RemoveAt(i)
                    i = i - 1
                Loop Until i <= LAST_CTCSS_QC_CODE
                'MURS
                If RadioData.ChanStruct(SP, 3) And &H2 Then
                    UseDefaults = True
                End If
        End Select
        ' Show is not modal, so the caller's thread continues into loading the data and then into
        ' the wait loop. Mono maps a form only after its Load, so it is hidden and shown again to
        ' appear now.
        Visible = False
        Show()

        If (Not UseDefaults) Then
            ' While loading is True, cmbRxScc_SelectedIndexChanged does not copy the receive tone
            ' over the transmit tone, so the stored transmit tone survives the load.
            loading = True
            LoadConvData()
            loading = False
        Else
            ' Index 0 of the table list means manual frequency entry. Index 44 of the tone lists
            ' is one of the two indices, with 0, at which the tone handlers disable Monitor LO and
            ' Tx Inhibit.
            cmbRxFrqTable.SelectedIndex = 0
            cmbRxScc.SelectedIndex = 44
            cmbTxScc.SelectedIndex = 44
            cmbSquelch.SelectedIndex = 2
        End If

        ' DoEvents keeps the form responsive and lets its handlers run. The loop spins until
        ' something sets ButtonClicked.
        Do While Not ButtonClicked
            System.Windows.Forms.Application.DoEvents()
        Loop

        EditConvChnlData = True
        ' The result is assigned before Close, so the function reports True whichever button ended
        ' the wait.
        Close()

    End Function

	Private Sub cmbRxFrqTable_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRxFrqTable.SelectedIndexChanged
		
		' Index 0 restores manual entry and re-enables the boxes that a table pick disables.
		' RX-only and PQC are re-enabled only for SST444X.
		If cmbRxFrqTable.SelectedIndex = 0 Then
			If RadioType = SST444X Then
				chkRXOnly.Enabled = True
				chkPQC.Enabled = True
			End If
			chkNarrow.Enabled = True
		Else
			' A table frequency cannot be combined with a DQC receive code, except on the
			' DTX142-family types listed here. Otherwise the receive code falls back to index 44.
			If cmbRxScc.SelectedIndex > LAST_CTCSS_QC_CODE And (Not (RadioType = DTX142 Or RadioType = DTX142B Or RadioType = DTX142C Or RadioType = DTX145A)) Then
				MsgBox("Table Frequency and DQC Quiet Call selection not possible!")
				cmbRxScc.SelectedIndex = 44
			End If
			If chkPQC.CheckState <> 0 Then
				MsgBox("Table Frequency and 2-Tone selection not possible!")
				chkPQC.CheckState = 0
			End If
			chkRXOnly.CheckState = 0
			chkRXOnly.Enabled = False
			chkPQC.CheckState = 0
			chkPQC.Enabled = False
			cmdPQC.Enabled = False
			' Table entries are offset by one because index 0 is manual entry. For example,
			' SelectedIndex 3 reads FreqTable(2) and BWTable(2).
			txtRxFreq.Text = FormatFreq(RadioData.FreqTable(cmbRxFrqTable.SelectedIndex - 1))
			' A table channel transmits and receives on the same frequency, and both boxes are
			' then range-checked, the receive box with True and the transmit box with False.
			txtTxFreq.Text = txtRxFreq.Text
            FreqRangeCheck3(txtRxFreq, True)
            FreqRangeCheck3(txtTxFreq, False)
			cmbTxScc.SelectedIndex = cmbRxScc.SelectedIndex
			' The stored bandwidth value is assigned directly as the check state, so 0 means
			' unchecked and 1 means checked. The box is then locked to that value.
			chkNarrow.CheckState = RadioData.BWTable(cmbRxFrqTable.SelectedIndex - 1)
			chkNarrow.Enabled = False
		End If
	End Sub
	
	Private Sub cmbRxScc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRxScc.SelectedIndexChanged
        ' Outside loading, choosing a receive tone also sets the same transmit tone, which then
        ' fires cmbTxScc_SelectedIndexChanged.
        If Not loading Then cmbTxScc.SelectedIndex = cmbRxScc.SelectedIndex
		If cmbRxScc.SelectedIndex > LAST_CTCSS_QC_CODE Then 'DQC quiet call selected
			' A DQC receive code forces manual frequency entry, the counterpart of the check in
			' cmbRxFrqTable_SelectedIndexChanged.
			cmbRxFrqTable.SelectedIndex = 0
			chkQCDecodePol.Enabled = True
			Label12.Visible = False
		Else
			chkQCDecodePol.Enabled = False
			Label12.Visible = True
		End If
		'Disallow if sub-audible tone is chosen
		If cmbRxScc.SelectedIndex = 0 Or cmbRxScc.SelectedIndex = 44 Then
			chkMonitorLO.CheckState = 0
			chkMonitorLO.Enabled = False
        ElseIf RadioType <> JMX141X And RadioType <> DTX142 And RadioType <> DTX142B And RadioType <> DTX142C And RadioType <> DTX145A And RadioType <> DTX145B Then 'GMRS MOBILE 2to4W
            chkMonitorLO.Enabled = True
        End If
	End Sub
	
	Private Sub cmbTxScc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTxScc.SelectedIndexChanged
		'Disallow if DQC quiet call is chosen
		If cmbTxScc.SelectedIndex > LAST_CTCSS_QC_CODE Then ''DQC quiet call selected
			' A DQC transmit code also forces manual frequency entry and enables the encode
			' polarity box.
			cmbRxFrqTable.SelectedIndex = 0
			chkQCEncodePol.Enabled = True
			Label13.Visible = False
		Else
			chkQCEncodePol.Enabled = False
			Label13.Visible = True
		End If
		
		'Disallow if sub-audible tone is chosen
		If cmbTxScc.SelectedIndex = 0 Or cmbTxScc.SelectedIndex = 44 Then
			chkTxInhibit.CheckState = 0
			chkTxInhibit.Enabled = False
        ElseIf RadioType <> JMX141X And RadioType <> DTX142 And RadioType <> DTX142B And RadioType <> DTX142C And RadioType <> DTX145A And RadioType <> DTX446 And RadioType <> DTX145B Then ' XPL does not have Tx Inhibit
            chkTxInhibit.Enabled = True
        End If
	End Sub
End Class
