' Fills and maintains the conventional-channel form for the channel selected by SP. LoadConvData
' copies the byte fields of RadioData.ChanStruct and RadioChannelData.B_ChanStruct into the
' controls, with one branch per RadioType, and finishes with CKFrequency. CKFrequency then decides
' whether the narrowband box can be changed. The form's Load handler resets the frequency boxes
' and calls EditConvChnlData, and the event handlers enforce the RX-only layout, DTMF input and
' receive-frequency range checks. cmdDone_Click saves through CommitConvData, and both it and
' FormClosing set the shared ButtonClicked flag.
Option Strict Off
Option Explicit On
Partial Friend Class frmConvChnl
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Returns True after every control for channel SP is filled. Any runtime error jumps to
    ''' ErrorHandler and returns False, part way through, leaving the controls that were already
    ''' set. Such errors include an out-of-range SelectedIndex, or CSng on an empty frequency in the
    ''' MURS loop.
    ''' </summary>
    Public Function LoadConvData() As Boolean

        On Error GoTo ErrorHandler

        ' Every branch starts the same way: low power off, TX inhibit cleared, no squelch
        ' selection, and RX-only cleared and locked. Only the frequency decoding and the control
        ' enabling differ between radio types.
        If RadioType = DTX142 Then


            optLo.Checked = False

            chkTxInhibit.CheckState = System.Windows.Forms.CheckState.Unchecked

            cmbSquelch.SelectedIndex = -1


            chkRXOnly.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkRXOnly.Enabled = False

            ' The polarity boxes come from byte 3 of the channel: bit value 8 sets encode and 64
            ' sets decode. IIf yields 1 or 0, which Option Strict Off turns into Checked or
            ' Unchecked.
            chkQCEncodePol.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 8, 1, 0)
            chkQCDecodePol.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 64, 1, 0)

            ' A nonzero byte 7 means the channel uses a frequency-table entry. The combo index
            ' equals that byte, and the tables are indexed one lower. For example, byte 7 = 3
            ' selects combo item 3 and reads FreqTable(2) and BWTable(2).
            If RadioData.ChanStruct(SP, 7) Then

                cmbRxFrqTable.SelectedIndex = RadioData.ChanStruct(SP, 7)


                chkNarrow.CheckState = RadioData.BWTable(cmbRxFrqTable.SelectedIndex - 1)
                chkNarrow.Enabled = False


                txtRxFreq.Text = RadioData.FreqTable(RadioData.ChanStruct(SP, 7) - 1)
                ' With a table entry, TX mirrors RX in both frequency and code. Both codes
                ' therefore come from MakeDQCTXIndex.
                txtTxFreq.Text = txtRxFreq.Text

                cmbRxScc.SelectedIndex = MakeDQCTXIndex(SP)
                cmbTxScc.SelectedIndex = cmbRxScc.SelectedIndex
            Else

                'Changed Narrow channel flag in memory from 0 for Narrow, to 0 for Narrow and 1 for Wideband
                chkNarrow.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 1, 0, 1)
                ' Combo index 0 marks a typed-in frequency rather than a table entry.
                cmbRxFrqTable.SelectedIndex = 0
                If ModelName = "DTX-142-G" Or ModelName = "DTX-142-O" Or ModelName = "DR-142-G" Or ModelName = "DR-142-O" Then
                    ' The RX frequency is a 16-bit word, with byte 1 high and byte 0 low. For
                    ' example, bytes 1 = 2 and 0 = 10 give 2*256+10 = 522. The models listed here
                    ' format it with freqToStr4, and the others add 6984 and use freqToStr3.
                    txtRxFreq.Text = freqToStr4((RadioChannelData.B_ChanStruct(SP, 1) * 256) + RadioChannelData.B_ChanStruct(SP, 0), SP, False)
                Else
                    txtRxFreq.Text = freqToStr3(CInt(RadioChannelData.B_ChanStruct(SP, 1) * 256 + RadioChannelData.B_ChanStruct(SP, 0) + 6984))
                End If


                ' The TX word is built the same way from bytes 5 (high) and 4 (low). The
                ' True/False last argument is the only thing telling freqToStr4 whether it is
                ' formatting TX or RX.
                txtTxFreq.Text = freqToStr4((RadioChannelData.B_ChanStruct(SP, 5) * 256) + RadioChannelData.B_ChanStruct(SP, 4), SP, True)

                cmbRxScc.SelectedIndex = MakeDQCRXIndex(SP)
                cmbTxScc.SelectedIndex = MakeDQCTXIndex(SP)

            End If

        ElseIf RadioType = DTX142B Then

            optLo.Checked = False

            chkTxInhibit.CheckState = System.Windows.Forms.CheckState.Unchecked

            cmbSquelch.SelectedIndex = -1

            chkRXOnly.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkRXOnly.Enabled = False

            chkQCEncodePol.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 8, 1, 0)
            chkQCDecodePol.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 64, 1, 0)

            'Changed Narrow channel flag in memory from 0 for Narrow, to 0 for Narrow and 1 for Wideband
            chkNarrow.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 1, 0, 1)
            cmbRxFrqTable.SelectedIndex = 0
            ' This list also includes the 145-series names, so those models format RX with
            ' freqToStr4 here as well.
            If ModelName = "DTX-142-G" Or ModelName = "DTX-142-O" Or ModelName = "DR-142-G" Or ModelName = "DR-142-O" Or ModelName = "DTX-145-G" Or ModelName = "DTX-145-O" Or ModelName = "DR-145-G" Or ModelName = "DR-145-O" Or ModelName = "DTX-145M" Then
                txtRxFreq.Text = freqToStr4((RadioChannelData.B_ChanStruct(SP, 1) * 256) + RadioChannelData.B_ChanStruct(SP, 0), SP, False)
            Else
                txtRxFreq.Text = freqToStr3(CInt(RadioChannelData.B_ChanStruct(SP, 1) * 256 + RadioChannelData.B_ChanStruct(SP, 0) + 6984))
            End If


            txtTxFreq.Text = freqToStr4((RadioChannelData.B_ChanStruct(SP, 5) * 256) + RadioChannelData.B_ChanStruct(SP, 4), SP, True)

            cmbRxScc.SelectedIndex = MakeDQCRXIndex(SP)
            cmbTxScc.SelectedIndex = MakeDQCTXIndex(SP)

            ' Code indices above LAST_CTCSS_QC_CODE enable the matching polarity box and hide
            ' Label12. Lower indices lock the box and show the label. The same test is repeated
            ' for TX with Label13.
            If cmbRxScc.SelectedIndex > LAST_CTCSS_QC_CODE Then
                chkQCDecodePol.Enabled = True
                Label12.Visible = False
            Else
                chkQCDecodePol.Enabled = False
                Label12.Visible = True
            End If

            If cmbTxScc.SelectedIndex > LAST_CTCSS_QC_CODE Then
                chkQCEncodePol.Enabled = True
                Label13.Visible = False
            Else
                chkQCEncodePol.Enabled = False
                Label13.Visible = True
            End If

        ElseIf RadioType = DTX142C Then

            optLo.Checked = False

            chkTxInhibit.CheckState = System.Windows.Forms.CheckState.Unchecked

            cmbSquelch.SelectedIndex = -1


            chkRXOnly.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkRXOnly.Enabled = False

            chkQCEncodePol.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 8, 1, 0)
            chkQCDecodePol.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 64, 1, 0)

            'Changed Narrow channel flag in memory from 0 for Narrow, to 0 for Narrow and 1 for Wideband
            chkNarrow.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 1, 0, 1)
            cmbRxFrqTable.SelectedIndex = 0


            ' This type formats both words with freqToStr5. RX passes True and TX passes False,
            ' the reverse of the freqToStr4 calls.
            txtRxFreq.Text = freqToStr5(RadioChannelData.B_ChanStruct(SP, 1) * 256 + RadioChannelData.B_ChanStruct(SP, 0), SP, True)
            ' Models whose name starts with DR get no TX text here, so txtTxFreq keeps whatever
            ' the Load handler left in it.
            If Strings.Left(ModelName, 2) <> "DR" Then
                txtTxFreq.Text = freqToStr5((RadioChannelData.B_ChanStruct(SP, 5) * 256) + RadioChannelData.B_ChanStruct(SP, 4), SP, False)
            End If

            cmbRxScc.SelectedIndex = MakeDQCRXIndex(SP)
            cmbTxScc.SelectedIndex = MakeDQCTXIndex(SP)

            If cmbRxScc.SelectedIndex > LAST_CTCSS_QC_CODE Then
                chkQCDecodePol.Enabled = True
                Label12.Visible = False
            Else
                chkQCDecodePol.Enabled = False
                Label12.Visible = True
            End If

            If cmbTxScc.SelectedIndex > LAST_CTCSS_QC_CODE Then
                chkQCEncodePol.Enabled = True
                Label13.Visible = False
            Else
                chkQCEncodePol.Enabled = False
                Label13.Visible = True
            End If

        ElseIf RadioType = DTX145A Or RadioType = DTX145B Or RadioType = DTX446 Then

            optLo.Checked = False

            chkTxInhibit.CheckState = System.Windows.Forms.CheckState.Unchecked

            cmbSquelch.SelectedIndex = -1


            chkRXOnly.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkRXOnly.Enabled = False

            chkQCEncodePol.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 8, 1, 0)
            chkQCDecodePol.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 64, 1, 0)

            'Changed Narrow channel flag in memory from 0 for Narrow, to 0 for Narrow and 1 for Wideband
            chkNarrow.CheckState = IIf(RadioData.ChanStruct(SP, 3) And 1, 0, 1)
            cmbRxFrqTable.SelectedIndex = 0

            ' Model names containing 446-G use freqToStr7 and all others use freqToStr6. The same
            ' split is applied to TX below.
            If InStr(ModelName, "446-G") Then
                txtRxFreq.Text = freqToStr7((RadioChannelData.B_ChanStruct(SP, 1) * 256 + RadioChannelData.B_ChanStruct(SP, 0)), SP, True)
            Else
                txtRxFreq.Text = freqToStr6((RadioChannelData.B_ChanStruct(SP, 1) * 256 + RadioChannelData.B_ChanStruct(SP, 0)), SP, True)
            End If


            ' In MURS mode the frequency table is rebuilt, manual editing is locked, and the
            ' decoded RX frequency is matched against FreqTable to pick the combo entry. If
            ' nothing matches, the combo stays at index 0.
            If MURS Then
                Init_Freq_Table_NB2()
                SetFrequencyTable()
                chkNarrow.Enabled = False
                txtRxFreq.Enabled = False
                txtTxFreq.Enabled = False
                ' The loop runs through N_Table_Freqs inclusive. The first exact match sets the
                ' combo to i+1. For the first two entries, a checked narrow box adds 5 first, so a
                ' match at i = 1 with narrow selects combo item 7.
                For i As Short = 0 To N_Table_Freqs
                    If CSng(txtRxFreq.Text) = RadioData.FreqTable(i) Then
                        If i = 0 Or i = 1 Then
                            If chkNarrow.Checked Then i = i + 5
                            cmbRxFrqTable.SelectedIndex = i + 1
                        Else
                            cmbRxFrqTable.SelectedIndex = i + 1
                        End If
                        Exit For
                    End If
                Next i
            Else
                chkNarrow.Enabled = True
                txtRxFreq.Enabled = True
                txtTxFreq.Enabled = True

                ' Outside MURS mode, TX text is only decoded for models not starting with DR. It
                ' is never decoded under MURS.
                If Strings.Left(ModelName, 2) <> "DR" Then

                    If InStr(ModelName, "446-G") Then
                        txtTxFreq.Text = freqToStr7((RadioChannelData.B_ChanStruct(SP, 5) * 256) + RadioChannelData.B_ChanStruct(SP, 4), SP, False)
                    Else
                        txtTxFreq.Text = freqToStr6((RadioChannelData.B_ChanStruct(SP, 5) * 256) + RadioChannelData.B_ChanStruct(SP, 4), SP, False)
                    End If

                End If
            End If


            cmbRxScc.SelectedIndex = MakeDQCRXIndex(SP)
            cmbTxScc.SelectedIndex = MakeDQCTXIndex(SP)

            If cmbRxScc.SelectedIndex > LAST_CTCSS_QC_CODE Then
                chkQCDecodePol.Enabled = True
                Label12.Visible = False
            Else
                chkQCDecodePol.Enabled = False
                Label12.Visible = True
            End If

            If cmbTxScc.SelectedIndex > LAST_CTCSS_QC_CODE Then
                chkQCEncodePol.Enabled = True
                Label13.Visible = False
            Else
                chkQCEncodePol.Enabled = False
                Label13.Visible = True
            End If

        End If

        ' CKFrequency only runs when there is a TX frequency. This skips DR models whose TX box is
        ' empty.
        If txtTxFreq.Text <> "" Then

            CKFrequency(txtTxFreq)

        End If

        Return True

ErrorHandler:
        Return False

    End Function
	
	
	
	
	''' <summary>
	''' Adjusts chkNarrow according to the TX frequency in txtTxFreq, which it reads directly
	''' whatever Sender is. In MURS mode it returns immediately. When NBCompliant is set and
	''' WideAllowBit is not, frequencies in the 150–170 range (VHF models) or 450–470 range (other
	''' models) lead to narrowband being forced and the box locked. The four listed EOT/HOT
	''' frequencies are the exception on non-DTX446 radios.
	''' </summary>
	Public Sub CKFrequency(ByVal Sender As Object)

        Dim MsgString As String

        If MURS = True Then
            Return
        End If

        If NBCompliant And Not WideAllowBit Then

            ' VHF models: a TX in 150–170 with narrow unchecked gets narrow checked and locked.
            ' Any other case re-enables the box.
            If VHFmodel Then
                If (Val(txtTxFreq.Text) >= 150 And Val(txtTxFreq.Text) <= 170) And Not chkNarrow.CheckState Then
                    chkNarrow.CheckState = System.Windows.Forms.CheckState.Checked
                    chkNarrow.Enabled = False
                Else
                    chkNarrow.Enabled = True
                End If
            ElseIf (Val(txtTxFreq.Text) >= 450 And Val(txtTxFreq.Text) <= 470) And Not chkNarrow.CheckState Then
                If RadioType <> DTX446 Then
                    ' The four listed frequencies keep the box editable. When narrow is checked,
                    ' the warning is shown first. Any other frequency reaching the inner Else gets
                    ' narrow forced on and locked.
                    If ((Val(txtTxFreq.Text) = 452.9375) Or (Val(txtTxFreq.Text) = 457.9375) Or (Val(txtTxFreq.Text) = 459.4375) Or (Val(txtTxFreq.Text) = 469.4375)) And chkNarrow.CheckState Then
                        MsgString = "This channel is programmed for EOT/HOT operation and Narrowband. For the proper operation for both EOT/HOT operation, uncheck the narrowband box. Failure to use this setting will result in too low a deviation for satisfactory EOT/HOT communication."
                        MsgBox(MsgString, MsgBoxStyle.Exclamation, "Warning!")
                        chkNarrow.Enabled = True
                    ElseIf ((Val(txtTxFreq.Text) = 452.9375) Or (Val(txtTxFreq.Text) = 457.9375) Or (Val(txtTxFreq.Text) = 459.4375) Or (Val(txtTxFreq.Text) = 469.4375)) And Not chkNarrow.CheckState Then
                        chkNarrow.Enabled = True
                    Else
                        chkNarrow.CheckState = System.Windows.Forms.CheckState.Checked
                        chkNarrow.Enabled = False
                    End If
                End If
            Else
                chkNarrow.Enabled = True
            End If

        Else
            ' Without the narrowband restriction, only the four listed frequencies change anything
            ' on non-DTX446 radios. Checked narrow warns and leaves the box editable. Unchecked
            ' narrow locks the box.
            If RadioType <> DTX446 Then

                If ((Val(txtTxFreq.Text) = 452.9375) Or (Val(txtTxFreq.Text) = 457.9375) Or (Val(txtTxFreq.Text) = 459.4375) Or (Val(txtTxFreq.Text) = 469.4375)) And chkNarrow.CheckState Then
                    MsgString = "This channel is programmed for EOT/HOT operation and Narrowband. For the proper operation for both EOT/HOT operation, uncheck the narrowband box. Failure to use this setting will result in too low a deviation for satisfactory EOT/HOT communication."
                    MsgBox(MsgString, MsgBoxStyle.Exclamation, "Warning!")
                    chkNarrow.Enabled = True
                ElseIf ((Val(txtTxFreq.Text) = 452.9375) Or (Val(txtTxFreq.Text) = 457.9375) Or (Val(txtTxFreq.Text) = 459.4375) Or (Val(txtTxFreq.Text) = 469.4375)) And Not chkNarrow.CheckState Then
                    chkNarrow.Enabled = False
                End If

            End If
        End If

    End Sub
	
	
	
    ''' <summary>
    ''' For model names starting with DTX, both frequency boxes must be filled before CommitConvData
    ''' is tried. Other models commit directly. ButtonClicked is set whether or not the save
    ''' succeeded.
    ''' </summary>
    Private Sub cmdDone_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdDone.Click

        If Strings.Left(ModelName, 3) = "DTX" Then
            If txtRxFreq.Text = "" Or txtTxFreq.Text = "" Then
                MsgBox("Error saving form data...", MsgBoxStyle.OkCancel, "Form System Error")
            Else
                If Not CommitConvData() Then
                    MsgBox("Error saving form data...", MsgBoxStyle.OkCancel, "Form System Error")
                End If
            End If
        Else
            If Not CommitConvData() Then
                MsgBox("Error saving form data...", MsgBoxStyle.OkCancel, "Form System Error")
            End If
        End If

        ButtonClicked = True

    End Sub
	
    ''' <summary>
    ''' Toggling RX-only rebuilds the TX side. Unchecking copies the RX frequency and code into TX
    ''' and re-enables the TX controls. Checking clears the TX frequency and code, unchecks encode
    ''' polarity and disables every TX and power control.
    ''' </summary>
    Private Sub chkRXOnly_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkRXOnly.CheckStateChanged



        If chkRXOnly.CheckState = System.Windows.Forms.CheckState.Unchecked Then

            FrameTX.Enabled = True
            txtTxFreq.Enabled = True
            txtTxFreq.Text = txtRxFreq.Text

            Label4.Enabled = True
            Label6.Enabled = True
            Label7.Enabled = True

            cmbTxScc.Enabled = True

            cmbTxScc.SelectedIndex = cmbRxScc.SelectedIndex

            ' The encode polarity box is enabled here only for codes above LAST_CTCSS_QC_CODE. It
            ' is not disabled for lower codes.
            If cmbTxScc.SelectedIndex > LAST_CTCSS_QC_CODE Then
                chkQCEncodePol.Enabled = True
            End If

            ' TX code index 0 or 44 clears and locks TX inhibit. Any other code lets the user set
            ' it.
            If cmbTxScc.SelectedIndex = 0 Or cmbTxScc.SelectedIndex = 44 Then
                chkTxInhibit.CheckState = System.Windows.Forms.CheckState.Unchecked
                chkTxInhibit.Enabled = False
            Else
                chkTxInhibit.Enabled = True
            End If

            chkTxClearToTalkEna.Enabled = True
            chkTxClearToTalkEna.Enabled = True

            ' Narrowband stays editable only for a typed-in frequency (table index 0). A table
            ' entry fixes the bandwidth.
            If cmbRxFrqTable.SelectedIndex = 0 Then
                chkNarrow.Enabled = True
            Else
                chkNarrow.Enabled = False
            End If

            ' Power controls come back only for model names not ending in 6D, and only with a
            ' typed-in frequency. They are not disabled again in other cases.
            If Strings.Right(ModelName, 2) <> "6D" Then
                If cmbRxFrqTable.SelectedIndex = 0 Then
                    Label1.Enabled = True
                    Label10.Enabled = True
                    optHi.Enabled = True
                    optLo.Enabled = True
                    frmPwrGroup.Enabled = True
                End If
            End If

        Else

            FrameTX.Enabled = False
            txtTxFreq.Enabled = False
            txtTxFreq.Text = ""

            Label4.Enabled = False
            Label6.Enabled = False
            Label7.Enabled = False

            cmbTxScc.SelectedIndex = 0
            cmbTxScc.Enabled = False

            chkQCEncodePol.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkQCEncodePol.Enabled = False

            chkTxInhibit.Enabled = False
            chkTxClearToTalkEna.Enabled = False

            Label1.Enabled = False
            Label10.Enabled = False

            optHi.Enabled = False
            optLo.Enabled = False
            frmPwrGroup.Enabled = False
            chkNarrow.Enabled = False

        End If


    End Sub

    Private Sub cmdPQC_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdPQC.Click


    End Sub

    ''' <summary>
    ''' Closing the window sets the same ButtonClicked flag as the Done button does.
    ''' </summary>
    Private Sub frmConvChnl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ButtonClicked = True
    End Sub
	
    ''' <summary>
    ''' Frequency boxes and the narrow box are reset before EditConvChnlData runs, so nothing from a
    ''' previous channel shows through. UseDefaults is cleared first because it is passed in as the
    ''' second argument.
    ''' </summary>
    Private Sub frmConvChnl_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load



        UseDefaults = False

        txtRxFreq.Text = ""
        txtRxFreq.ForeColor = System.Drawing.Color.Black
        txtRxFreq.BackColor = System.Drawing.Color.White

        txtTxFreq.Text = ""
        txtTxFreq.ForeColor = System.Drawing.Color.Black
        txtTxFreq.BackColor = System.Drawing.Color.White

        chkNarrow.Checked = False
        chkNarrow.Enabled = True

        ' DTX446 radios hide the narrowband box altogether.
        If RadioType = DTX446 Then
            chkNarrow.Visible = False
        Else
            chkNarrow.Visible = True
        End If

        EditConvChnlData(Index, UseDefaults)


    End Sub

    ''' <summary>
    ''' Entering the box inverts its colours and selects all of its text, so typing replaces the
    ''' whole entry. The Leave handler restores the colours.
    ''' </summary>
    Private Sub txtDTMF_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtDTMF.Enter
        txtDTMF.ForeColor = System.Drawing.Color.White
        txtDTMF.BackColor = System.Drawing.Color.Black
        txtDTMF.SelectionStart = 0
        txtDTMF.SelectionLength = Len(txtDTMF.Text)
    End Sub
	
    ''' <summary>
    ''' Only digits, *, #, A–D, comma and backspace get through. Any other key beeps and is zeroed,
    ''' and the event is marked handled so the character is not inserted.
    ''' </summary>
    Private Sub txtDTMF_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDTMF.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If InStr("0123456789*#ABCD,", Chr(KeyAscii)) = 0 Then
            If Chr(KeyAscii) <> ControlChars.Back Then
                Beep()
                KeyAscii = 0
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
    Private Sub txtDTMF_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtDTMF.Leave
        txtDTMF.ForeColor = System.Drawing.Color.Black
        txtDTMF.BackColor = System.Drawing.Color.White
    End Sub
	
    ''' <summary>
    ''' OldFreq keeps the value from before editing, and the box gets the same inverted highlight
    ''' and select-all as the DTMF box.
    ''' </summary>
    Private Sub txtRxFreq_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtRxFreq.Enter
        OldFreq = txtRxFreq.Text
        txtRxFreq.ForeColor = System.Drawing.Color.White
        txtRxFreq.BackColor = System.Drawing.Color.Black
        txtRxFreq.SelectionStart = 0
        txtRxFreq.SelectionLength = Len(txtRxFreq.Text)
    End Sub
	
    ' Validated follows Validating, as VB6's LostFocus followed Validate: EnterFreq has committed
    ' the entry, or put the last one back, before the range check reads it.
    Private Sub txtRxFreq_Validated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtRxFreq.Validated
        ' A typed RX frequency drops any table selection by setting the combo back to index 0. It
        ' is then checked with the range function for this radio type.
        Dim ReturnVal As Boolean
        cmbRxFrqTable.SelectedIndex = 0
        If RadioType = DTX142B Or RadioType = DTX142 Then
            ' For DTX142 and DTX142B, the FreqRangeCheck result is not used and the text is never
            ' cleared here.
            FreqRangeCheck(txtRxFreq)
        ElseIf RadioType = DTX142C Then
            ' For the later types, a False result shows the offset warning and empties the RX box.
            ' An empty box blocks saving on DTX models in cmdDone_Click.
            ReturnVal = FreqRangeCheck2(txtRxFreq, True)
            If Not ReturnVal Then
                MsgBox("Frequency entered has an offset correction beyond this radios limits.", MsgBoxStyle.Exclamation, "Warning!")
                txtRxFreq.Text = ""
            End If
        ElseIf RadioType = DTX145A Or RadioType = DTX145B Then
            ReturnVal = FreqRangeCheck3(txtRxFreq, True)
            If Not ReturnVal Then
                MsgBox("Frequency entered has an offset correction beyond this radios limits.", MsgBoxStyle.Exclamation, "Warning!")
                txtRxFreq.Text = ""
            End If
        ElseIf RadioType = DTX446 Then
            ReturnVal = FreqRangeCheck4(txtRxFreq, True)
            If Not ReturnVal Then
                MsgBox("Frequency entered has an offset correction beyond this radios limits.", MsgBoxStyle.Exclamation, "Warning!")
                txtRxFreq.Text = ""
            End If
        End If

        ' The normal colours are restored whether or not the value passed, ending the highlight
        ' set in txtRxFreq_Enter.
        txtRxFreq.ForeColor = System.Drawing.Color.Black
        txtRxFreq.BackColor = System.Drawing.Color.White

    End Sub
End Class
