' Manages the receive and transmit frequency boxes of this form and converts a frequency into
' stored divisor, count and offset values for one channel. Key presses and both Validating
' handlers go through EnterFreq, which on Enter (code 13) snaps the text to the radio's channel
' step and records it in OldFreq, or restores OldFreq if the text is not numeric. Validating then
' keeps focus in the box while FreqCompareMinMax or freqMultOK fails, and the transmit box's
' Validated handler runs a range check chosen by RadioType. ConvfreqToValues writes its results at
' index SP of RadioChannelData, so SP must name the target channel first, which
' PreConvfreqToValues3 arranges by setting SP before its call.
Partial Friend Class frmConvChnl
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Caret position read by EnterFreq when it decides whether to insert the decimal point.
	''' </summary>
	Dim SelStart As Integer
	
	''' <summary>
	''' Reacts to one key code for the given box: Enter normalizes the whole text, other keys may
	''' insert a decimal point, and backspace is left alone; KeyAscii is never changed here.
	''' </summary>
	Public Sub EnterFreq(ByRef KeyAscii As Object, ByRef CurText As System.Windows.Forms.TextBox)
		Dim FreqText As String
		Dim CurChar As String
		Select Case KeyAscii
			Case 8
			Case 13
				' Each "-" becomes "0", so a partly typed "146.5--" is read as 146.500.
				FreqText = ""
				Dim I As Integer
				For I = 1 To Len(CurText.Text)
					CurChar = Mid(CurText.Text, I, 1)
					If CurChar = "-" Then
						FreqText = FreqText & "0"
					Else
						FreqText = FreqText & CurChar
					End If
				Next 
				If IsNumeric(FreqText) Then
					Dim FreqVal As Double
					Dim FreqCorrectLong As Long
					' The step depends on RadioType and ModelName; for DTX142B with a DTX-142
					' model it is 0.0025, so 146.5261 / 0.0025 = 58610.44 rounds to 58610 and the
					' box shows 146.52500.
					Select Case RadioType
						Case DTX142
							Select Case ModelName
								Case "DTX-142-G", "DTX-142-O", "DR-142-O", "DR-142-G"
									FreqVal = Val(FreqText) * 100000 + 75
									FreqCorrectLong = FreqVal \ 500
									CurText.Text = Format(System.Math.Round(0.005 * System.Math.Round(CDbl(FreqText) / 0.005, 0), 5), "###.00000")
								Case "DTX-442-G", "DTX-442-O", "DR-442-O", "DR-442-G"
									FreqVal = Val(FreqText) * 100000 + 75
									FreqCorrectLong = FreqVal \ 1250
									CurText.Text = Format(System.Math.Round(0.0125 * System.Math.Round(CDbl(FreqText) / 0.0125, 0), 5), "###.00000")
							End Select
						Case DTX142B
							Select Case ModelName
								Case "DTX-142-G", "DTX-142-O", "DR-142-O", "DR-142-G"
									FreqVal = Val(FreqText) * 100000 + 75
									FreqCorrectLong = FreqVal \ 250
									CurText.Text = Format(System.Math.Round(0.0025 * System.Math.Round(CDbl(FreqText) / 0.0025, 0), 5), "###.00000")
								Case "DTX-442-G", "DTX-442-O", "DR-442-O", "DR-442-G"
									FreqVal = Val(FreqText) * 100000 + 75
									FreqCorrectLong = FreqVal \ 625
									CurText.Text = Format(System.Math.Round(0.00625 * System.Math.Round(CDbl(FreqText) / 0.00625, 0), 5), "###.00000")
							End Select
						Case DTX145A, DTX145B
							Select Case ModelName
								Case "DTX-145-G", "DTX-145-O", "DR-145-O", "DR-145-G", "DTX-145M"
									' When AnyFreq is set, both model groups round to the finer
									' 0.00025 step instead.
									If AnyFreq = False Then
										FreqVal = Val(FreqText) * 100000 + 75
										FreqCorrectLong = FreqVal \ 250
										CurText.Text = Format(System.Math.Round(0.0025 * System.Math.Round(CDbl(FreqText) / 0.0025, 0), 5), "###.00000")
									Else
										CurText.Text = Format(System.Math.Round(0.00025 * System.Math.Round(CDbl(FreqText) / 0.00025, 0), 5), "###.00000")
									End If
								Case "DTX-445-G", "DTX-445-O", "DR-445-O", "DR-445-G"
									If AnyFreq = False Then
										FreqVal = Val(FreqText) * 100000 + 75
										FreqCorrectLong = FreqVal \ 625
										CurText.Text = Format(System.Math.Round(0.00625 * System.Math.Round(CDbl(FreqText) / 0.00625, 0), 5), "###.00000")
									Else
										CurText.Text = Format(System.Math.Round(0.00025 * System.Math.Round(CDbl(FreqText) / 0.00025, 0), 5), "###.00000")
									End If
							End Select
						' DTX142C only reformats to five decimals without snapping to a step.
						Case DTX142C
							Select Case ModelName
								Case "DTX-142-G", "DTX-142-O", "DR-142-O", "DR-142-G"
									CurText.Text = Format(CDbl(FreqText), "###.00000")
								Case "DTX-442-G", "DTX-442-O", "DR-442-O", "DR-442-G"
									CurText.Text = Format(CDbl(FreqText), "###.00000")
							End Select
					End Select
					' The normalized text becomes the value restored if a later entry is not
					' numeric.
					OldFreq = CurText.Text
					If txtTxFreq.Text <> "" Then
						' An Enter in either box rechecks the transmit box whenever it holds text.
						CKFrequency(txtTxFreq)
					End If
				Else
					' Non-numeric text is replaced by the last accepted value, kept in OldFreq.
					CurText.Text = OldFreq
				End If
			Case 46
				If InStr(1, CurText.Text, ".", CompareMethod.Text) Then
				End If
			Case Else
				' With the caret at position 3 and no point yet, a point is inserted there before
				' the typed key lands, so typing 1465 gives 146.5.
				SelStart = CurText.SelectionStart
				If SelStart = 3 And InStr(1, CurText.Text, ".", CompareMethod.Text) = 0 Then
					CurText.Text = Microsoft.VisualBasic.Left(CurText.Text, SelStart) & "." & Microsoft.VisualBasic.Right(CurText.Text, Len(CurText.Text) - SelStart)
					SelStart = SelStart + 1
					CurText.SelectionStart = SelStart
					If CurText.SelectionLength > 0 Then
						CurText.SelectionLength = CurText.SelectionLength - 1
					End If
				End If
		End Select
	End Sub
	
	Private Sub txtRxFreq_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRxFreq.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		EnterFreq(KeyAscii, Me.txtRxFreq)
		' Enter is swallowed (Handled) once EnterFreq has processed it, so the key never reaches
		' the box.
		If KeyAscii = 13 Then KeyAscii = 0
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Typing "=" copies the receive frequency and "+" sets receive plus 5; Str leaves a leading
	''' space on a positive result.
	''' </summary>
	Private Sub txtTxFreq_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTxFreq.TextChanged
		If txtTxFreq.Text = "=" Then
			txtTxFreq.Text = txtRxFreq.Text
		End If
		If txtTxFreq.Text = "+" Then
			txtTxFreq.Text = Str(Val(txtRxFreq.Text) + 5)
		End If
	End Sub
	
	Private Sub txtTxFreq_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTxFreq.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		EnterFreq(KeyAscii, Me.txtTxFreq)
		If KeyAscii = 13 Then KeyAscii = 0
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtTxFreq_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTxFreq.Enter
		' Saves the current text as the restore point and selects it all, so typing replaces it.
		OldFreq = txtTxFreq.Text
		txtTxFreq.ForeColor = System.Drawing.Color.White
		txtTxFreq.BackColor = System.Drawing.Color.Black
		txtTxFreq.SelectionStart = 0
		txtTxFreq.SelectionLength = Len(txtTxFreq.Text)
	End Sub
	
	' Runs after Validating, like txtRxFreq_Validated.
	Private Sub txtTxFreq_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTxFreq.Validated
		' The table selector goes back to its first entry whenever the transmit frequency is
		' accepted.
		cmbRxFrqTable.SelectedIndex = 0
		Select Case RadioType
			Case DTX142B
				FreqRangeCheck(Me.txtTxFreq)
			Case DTX142C
				If FreqRangeCheck2(Me.txtTxFreq, False) = False Then
					MsgBox("Frequency entered has an offset correction beyond this radios limits.", MsgBoxStyle.Exclamation, "Warning!")
					txtTxFreq.Text = ""
				End If
			Case DTX145A, DTX145B
				If FreqRangeCheck3(Me.txtTxFreq, False) = False Then
					MsgBox("Frequency entered has an offset correction beyond this radios limits.", MsgBoxStyle.Exclamation, "Warning!")
					txtTxFreq.Text = ""
				End If
			Case DTX446
				If FreqRangeCheck4(Me.txtTxFreq, False) = False Then
					MsgBox("Frequency entered has an offset correction beyond this radios limits.", MsgBoxStyle.Exclamation, "Warning!")
					txtTxFreq.Text = ""
				End If
		End Select
		txtTxFreq.ForeColor = System.Drawing.Color.Black
		txtTxFreq.BackColor = System.Drawing.Color.White
	End Sub
	
	Private Sub cmbRxScc_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRxScc.Leave
		cmbRxScc.ForeColor = System.Drawing.Color.Black
		cmbRxScc.BackColor = System.Drawing.Color.White
	End Sub
	
	Private Sub cmbTxScc_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTxScc.Leave
		cmbTxScc.ForeColor = System.Drawing.Color.Black
		cmbTxScc.BackColor = System.Drawing.Color.White
	End Sub
	
	''' <summary>
	''' Runs the Enter normalization before checking, then keeps focus here if the value is out of
	''' range or not an allowed multiple; freqMultOK is only tried after the range test passes.
	''' </summary>
	Private Sub txtRxFreq_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRxFreq.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim KeyAscii As Short = 13
		EnterFreq(KeyAscii, Me.txtRxFreq)
		Cancel = Not FreqCompareMinMax(Me.txtRxFreq)
		If Not Cancel Then Cancel = Not freqMultOK(Me.txtRxFreq)
		eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub txtTxFreq_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTxFreq.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim KeyAscii As Short = 13
		EnterFreq(KeyAscii, Me.txtTxFreq)
		Cancel = Not FreqCompareMinMax(Me.txtTxFreq)
		If Not Cancel Then Cancel = Not freqMultOK(Me.txtTxFreq)
		eventArgs.Cancel = Cancel
	End Sub
	
	
	
	Private Function DQCCodeFromIndex(ByRef Index As Short) As Integer
		Dim DQCCode As String
		
		' The code is the digits of the list entry at Index, so "DQC 023" gives 32768 + 23.
		DQCCode = Mid(cmbRxScc.Items(Index), 5)
		' Adding 32768 sets bit 15 (&H8000) on top of the parsed code; text after the fourth
		' character that is not a number makes CInt throw.
		DQCCodeFromIndex = 32768 + CInt(DQCCode)
	End Function
	
	Private Sub frmConvChnl_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		' The modifier bits of KeyData sit above bit 16, so this division leaves only them.
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		
		Select Case KeyCode
			Case System.Windows.Forms.Keys.F1
				' any help entry
		End Select
	End Sub
	
	''' <summary>
	''' Searches reference divisors of 14.4 MHz for the one whose nearest integer multiple comes
	''' closest to the offset local frequency, then stores that divisor, the multiple and an offset
	''' byte; returns False and stores nothing when the best error exceeds IFUnits.
	''' </summary>
	Public Function ConvfreqToValues(ByRef field As System.Windows.Forms.TextBox, ByRef TXorRX As Boolean) As Boolean
		ConvfreqToValues = True
		Dim MinDivisor, MaxDivisor As Integer
		Dim FFLO, FFLO_IFpWx2, Freq As Double
		Dim Wmult As Single
		Dim IFUnits As Double
		Dim FDeltaMin As Double
		Dim FmaxCalc As Double
		Dim RDSC As Double
		
		Freq = CDbl(field.Text)
		
		FFLO = (CDbl(field.Text)) * 1000000
		' Below 200 MHz divisors 480 to 720 are tried with a 5100 Hz limit; above 350 MHz divisors
		' 320 to 384 with a 12500 Hz limit.
		If Freq < 200 Then
			MinDivisor = Int(32 * 15)
		End If
		If Freq < 200 Then
			MaxDivisor = Int(24 * 30)
		End If
		If Freq < 200 Then
			IFUnits = 5100
		End If
		If Freq > 350 Then
			MinDivisor = Int(32 * 10)
		End If
		If Freq > 350 Then
			MaxDivisor = Int(24 * 16)
		End If
		If Freq > 350 Then
			IFUnits = 12500
		End If
		' The local frequency is 43.65 MHz above the entered one in the low band and 43.65 MHz
		' below it in the high band.
		If Freq < 200 Then
			FFLO_IFpWx2 = FFLO + 43650000
		End If
		If Freq > 350 Then
			FFLO_IFpWx2 = FFLO - 43650000
		End If
		
		Dim i As Double
		Dim Q_LO As Double
		Dim FD2, FD2abs, FDeltaMin2, Q_LO_BEST As Double
		Dim BestDivisor, FD2rel As Double
		'LOOP THRU CRYSTAL POSSIBILITIES
		'FIND XTAL THAT GETS WITHIN MIN
		FDeltaMin = IFUnits
		' Only errors under 100 kHz can be kept, and the strict comparison keeps the smallest
		' divisor on ties.
		FDeltaMin2 = 100000
		For i = MinDivisor To MaxDivisor
			'   FUNDAMENTAL CASE
			Q_LO = FFLO_IFpWx2 * i / 14400000
			Q_LO = Int(Q_LO + 0.5)
			RDSC = 14400000 / i
			FD2 = (RDSC * Q_LO) - FFLO_IFpWx2
			FD2abs = System.Math.Abs(FD2)
			If FD2abs < FDeltaMin2 Then BestDivisor = i
			If FD2abs < FDeltaMin2 Then Q_LO_BEST = Q_LO
			If FD2abs < FDeltaMin2 Then FD2rel = FD2
			If FD2abs < FDeltaMin2 Then FDeltaMin2 = FD2abs
		Next i
		
		
		FmaxCalc = FFLO_IFpWx2 / 1000000
		' Each higher threshold overwrites the previous ratio; at 126 MHz or below Wmult stays 0.
		If Freq > 126 Then Wmult = 169.65 / FmaxCalc
		If Freq > 144 Then Wmult = 187.65 / FmaxCalc
		If Freq > 390 Then Wmult = 346.35 / FmaxCalc
		If Freq > 440 Then Wmult = 396.35 / FmaxCalc
		
		
		' fmax is not declared in this method, so its value is left in place for other code.
		If Freq < 200 Then fmax = 5000
		If Freq > 350 Then fmax = 12500
		Dim DeltaF As Double
		' Zero error maps to 127; with Wmult near 0.987, fmax 5000 and an error of +1000 Hz this
		' gives Int(102.3) = 102.
		DeltaF = Int(-127.5 * (Wmult) * FD2rel / fmax + 127.5)
		
		
		If FDeltaMin2 > IFUnits Then
			ConvfreqToValues = False
		End If
		' The count is split into high and low bytes, so 6339 stores 24 and 195; a True flag fills
		' bytes 0 and 1 with the RX arrays, and False fills bytes 4 and 5 with the TX arrays.
		If ConvfreqToValues Then
			If TXorRX Then
				RadioChannelData.B_ChanStruct(SP, 1) = Int(Q_LO_BEST / 256)
				RadioChannelData.B_ChanStruct(SP, 0) = Q_LO_BEST Mod 256
				RadioChannelData.RXChanDataR(SP) = BestDivisor
				RadioChannelData.RXChanDataC(SP) = DeltaF
			Else
				RadioChannelData.B_ChanStruct(SP, 5) = Int(Q_LO_BEST / 256)
				RadioChannelData.B_ChanStruct(SP, 4) = Q_LO_BEST Mod 256
				RadioChannelData.TXChanDataR(SP) = BestDivisor
				RadioChannelData.TXChanDataC(SP) = DeltaF
			End If
		End If
	End Function
	''' <summary>
	''' Sets the shared channel index SP to chan before calling ConvfreqToValues3, and SP keeps that
	''' value afterwards.
	''' </summary>
	Public Sub PreConvfreqToValues3(ByRef field As System.Windows.Forms.TextBox, ByRef TXorRX As Boolean, ByRef chan As Short)
		SP = chan
		Call ConvfreqToValues3(field, TXorRX)
	End Sub
End Class
