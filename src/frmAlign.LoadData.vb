' Shows and adjusts a radio's alignment settings, one tuning frame at a time. Each Load function
' copies values from currAlignmentData into that frame's boxes, converting some of them for
' display. It then disables Save, Cancel and the slider and enables Tune. cmdTune_Click and
' OptSelect_Click both branch on the caption text in ActiveFrame, so those strings must match the
' frame captions exactly, ampersands included. Clicking an option shows the test frequency and
' bandwidth for it, taken from the model name or from the channel grid on frmMain. When a slider
' move ends, the value goes into the box picked by NowTuning and is sent to the radio.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmAlign
    Inherits System.Windows.Forms.Form
#Region "Event Handlers"
	
    ''' <summary>
    ''' Runs on every option click in every frame, including the channel options 18 to 25 and the
    ''' two channel-mode options, so the frequency and bandwidth shown always follow the option that
    ''' is checked now. Only the branch for the current ActiveFrame acts; options checked in other
    ''' frames are ignored.
    ''' </summary>
    Private Sub OptSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _OptSelect_29.Click, _OptSelect_28.Click, _OptSelect_27.Click, _OptSelect_26.Click, _OptSelect_25.Click, _OptSelect_24.Click, _OptSelect_23.Click, _OptSelect_22.Click, _OptSelect_21.Click, _OptSelect_20.Click, _OptSelect_19.Click, _OptSelect_18.Click, _OptSelect_17.Click, _OptSelect_16.Click, _OptSelect_15.Click, _OptSelect_14.Click, _OptSelect_11.Click, _OptSelect_10.Click, _OptSelect_7.Click, _OptSelect_6.Click, _OptSelect_5.Click, _OptSelect_4.Click, _OptSelect_3.Click, _OptSelect_2.Click, _OptSelect_1.Click, _optchansel_0.Click, _optchansel_1.Click
        ' Stays 0 if none of options 18 to 25 is checked, so the first grid row is read in that
        ' case.
        Dim Chan_select As Integer 'selects channel val
        Select Case ActiveFrame
            Case "&Frequency"
                If _OptSelect_1.Checked = True Then GetFreq((1)) 'Low Freq
                If _OptSelect_2.Checked = True Then GetFreq((2)) 'Center Freq
                If _OptSelect_3.Checked = True Then GetFreq((3)) 'High Freq
            Case "Mod &Bal"
                If _OptSelect_4.Checked = True Then GetFreq((4))
                If _OptSelect_5.Checked = True Then GetFreq((5))
                If _OptSelect_6.Checked = True Then GetFreq((6))
                If _OptSelect_7.Checked = True Then GetFreq((7))
            Case "&Deviation Limit"
                If _OptSelect_10.Checked = True Then GetFreq((10))
                If _OptSelect_11.Checked = True Then GetFreq((11))
            Case "&Power"
                ' Options 16 and 17 mean per-channel power; any other power option shows the fixed
                ' test frequency for index 14 instead of a channel.
                If _OptSelect_16.Checked = True Or _OptSelect_17.Checked = True Then
                    FraPwrIndChan.Enabled = True
                    ' Options 18 to 25 pick grid rows 0 to 7, the same order in which
                    ' ShowPowerLevels fills boxes 18 to 25 from IndPWRL(0) to IndPWRL(7).
                    If _OptSelect_18.Checked = True Then Chan_select = 0
                    If _OptSelect_19.Checked = True Then Chan_select = 1
                    If _OptSelect_20.Checked = True Then Chan_select = 2
                    If _OptSelect_21.Checked = True Then Chan_select = 3
                    If _OptSelect_22.Checked = True Then Chan_select = 4
                    If _OptSelect_23.Checked = True Then Chan_select = 5
                    If _OptSelect_24.Checked = True Then Chan_select = 6
                    If _OptSelect_25.Checked = True Then Chan_select = 7
                    ' A row whose first cell reads "Deleted" has no frequency or bandwidth to
                    ' show, so both boxes are given placeholder text.
                    If frmMain.dgvChannel.Rows(Chan_select).Cells(0).Value = "Deleted" Then
                        txtFreq.Text = "Deleted"
                        txtBW.Text = ""
                    Else
                        ' Mid takes up to 9 characters starting at the 5th character of the grid's
                        ' frequency cell.
                        txtFreq.Text = Mid(CStr(frmMain.dgvChannel.Rows(Chan_select).Cells(1).Value), 5, 9)
                        txtBW.Text = CStr(frmMain.dgvChannel.Rows(Chan_select).Cells(2).Value)
                        ' The codes WB and RR both show as Wideband and NB shows as Narrowband;
                        ' any other code is shown as it is.
                        If txtBW.Text = "WB" Or txtBW.Text = "RR" Then
                            txtBW.Text = "Wideband"
                        ElseIf txtBW.Text = "NB" Then
                            txtBW.Text = "Narrowband"
                        End If
                    End If
                Else
                    FraPwrIndChan.Enabled = False
                    GetFreq((14))
                End If
            Case "&User Setup"
                ' With _optchansel_0 checked, each user-setup option shows its fixed test
                ' frequency from GetFreq; otherwise the radio uses channels the user picked, so no
                ' frequency can be given.
                If _optchansel_0.Checked = True Then
                    If _OptSelect_26.Checked = True Then GetFreq((26))
                    If _OptSelect_27.Checked = True Then GetFreq((27))
                    If _OptSelect_28.Checked = True Then GetFreq((28))
                    If _OptSelect_29.Checked = True Then GetFreq((29))
                Else 'user selected channels
                    txtFreq.Text = "User Selected"
                    If _OptSelect_28.Checked = True Then
                        txtBW.Text = "Wideband"
                    Else
                        txtBW.Text = "User Selected"
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' When a move of the slider ends, its value goes into the box of the option being tuned and
    ''' out to the radio the way the Tune routine sent the starting value.
    ''' </summary>
    Private Sub hsbAdjust_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles _hsbAdjust_1.Scroll, _hsbAdjust_2.Scroll, _hsbAdjust_3.Scroll, _hsbAdjust_5.Scroll, _hsbAdjust_6.Scroll
        Dim myCommand As String
        Dim inValue As Byte

        ' Only the end of a move is acted on, so dragging does not send each intermediate value to
        ' the radio.
        If eventArgs.Type <> System.Windows.Forms.ScrollEventType.EndScroll Then Exit Sub

        ' Str puts a leading space before a non-negative number, so 120 shows as " 120"; boxes 26
        ' to 29 below use CStr and get no space.
        If (NowTuning = 1) Then _txtSelect_1.Text = Str(eventArgs.NewValue)
        If (NowTuning = 2) Then _txtSelect_2.Text = Str(eventArgs.NewValue)
        If (NowTuning = 3) Then _txtSelect_3.Text = Str(eventArgs.NewValue)
        If (NowTuning = 4) Then _txtSelect_4.Text = Str(eventArgs.NewValue)
        If (NowTuning = 5) Then _txtSelect_5.Text = Str(eventArgs.NewValue)
        If (NowTuning = 6) Then _txtSelect_6.Text = Str(eventArgs.NewValue)
        If (NowTuning = 7) Then _txtSelect_7.Text = Str(eventArgs.NewValue)
        If (NowTuning = 10) Then _txtSelect_10.Text = Str(eventArgs.NewValue)
        If (NowTuning = 11) Then _txtSelect_11.Text = Str(eventArgs.NewValue)
        If (NowTuning = 14) Then _txtSelect_14.Text = Str(eventArgs.NewValue)
        If (NowTuning = 15) Then _txtSelect_15.Text = Str(eventArgs.NewValue)
        If (NowTuning = 18) Then _txtSelect_18.Text = Str(eventArgs.NewValue)
        If (NowTuning = 19) Then _txtSelect_19.Text = Str(eventArgs.NewValue)
        If (NowTuning = 20) Then _txtSelect_20.Text = Str(eventArgs.NewValue)
        If (NowTuning = 21) Then _txtSelect_21.Text = Str(eventArgs.NewValue)
        If (NowTuning = 22) Then _txtSelect_22.Text = Str(eventArgs.NewValue)
        If (NowTuning = 23) Then _txtSelect_23.Text = Str(eventArgs.NewValue)
        If (NowTuning = 24) Then _txtSelect_24.Text = Str(eventArgs.NewValue)
        If (NowTuning = 25) Then _txtSelect_25.Text = Str(eventArgs.NewValue)
        If (NowTuning = 38) Then _txtSelect_38.Text = Str(eventArgs.NewValue)
        If (NowTuning = 39) Then _txtSelect_39.Text = Str(eventArgs.NewValue)
        If (NowTuning = 40) Then _txtSelect_40.Text = Str(eventArgs.NewValue)
        If (NowTuning = 41) Then _txtSelect_41.Text = Str(eventArgs.NewValue)
        If (NowTuning = 42) Then _txtSelect_42.Text = Str(eventArgs.NewValue)
        If (NowTuning = 43) Then _txtSelect_43.Text = Str(eventArgs.NewValue)
        If (NowTuning = 44) Then _txtSelect_44.Text = Str(eventArgs.NewValue)
        If (NowTuning = 45) Then _txtSelect_45.Text = Str(eventArgs.NewValue)
        If (NowTuning = 26) Then _txtSelect_26.Text = CStr(eventArgs.NewValue)
        If (NowTuning = 27) Then _txtSelect_27.Text = CStr(eventArgs.NewValue)
        If (NowTuning = 28) Then _txtSelect_28.Text = CStr(eventArgs.NewValue)
        If (NowTuning = 29) Then _txtSelect_29.Text = CStr(eventArgs.NewValue)

        ' Noise squelch is shown as 255 minus what the radio takes, as TuneMisc sends it.
        If NowTuning = 26 Then
            inValue = 255 - eventArgs.NewValue
        Else
            ' inValue is a Byte, so the slider range must stay within 0 to 255 or this assignment
            ' throws an OverflowException.
            inValue = eventArgs.NewValue
        End If
        myCommand = FormattedHex(inValue)
        SendDatatoRadio(myCommand)
    End Sub
#End Region
#Region "General Functions"
	''' <summary>
	''' Callers wrap the argument in extra parentheses, which passes a copy, so the ByRef parameter
	''' cannot change their variable. The bandwidth is set to Wideband first for every model and
	''' index. The model is found by substring search in the order below, and the first match wins.
	''' If no branch matches, or the index is not listed for that model, txtFreq keeps its old text.
	''' Example: a name containing "445-G" with Index 14 shows "408.00000".
	''' </summary>
	Public Sub GetFreq(ByRef Index As Short)
		txtBW.Text = "Wideband"
		' InStr returns the 1-based position of the match or 0; with Option Strict Off any
		' non-zero position counts as True.
		If InStr(ModelName, "145-O") Then
			If Index = 1 Then txtFreq.Text = "155.00000"
			If Index = 2 Then txtFreq.Text = "155.00000"
			If Index = 3 Then txtFreq.Text = "155.00000"
			If Index = 4 Then txtFreq.Text = "136.00000"
			If Index = 5 Then txtFreq.Text = "174.00000"
            If Index = 6 Then txtFreq.Text = "148.00000"
			If Index = 7 Then txtFreq.Text = "174.00000"
			If Index = 10 Then txtFreq.Text = "136.00000"
			If Index = 11 Then txtFreq.Text = "174.00000"
			If Index = 12 Then txtFreq.Text = "174.00000"
			If Index = 14 Then txtFreq.Text = "161.00000"
			If Index = 15 Then txtFreq.Text = "161.00000"
			If Index = 26 Then txtFreq.Text = "161.10000"
			If Index = 27 Then txtFreq.Text = "161.10000"
			If Index = 28 Then txtFreq.Text = "161.10000"
			If Index = 29 Then txtFreq.Text = "161.00000"
		ElseIf InStr(ModelName, "145-G") Then 
			If Index = 1 Then txtFreq.Text = "155.00000"
			If Index = 2 Then txtFreq.Text = "155.00000"
			If Index = 3 Then txtFreq.Text = "155.00000"
			If Index = 4 Then txtFreq.Text = "136.00000"
			If Index = 5 Then txtFreq.Text = "174.00000"
			If Index = 6 Then txtFreq.Text = "136.00000"
			If Index = 7 Then txtFreq.Text = "156.00000"
			If Index = 10 Then txtFreq.Text = "136.00000"
			If Index = 11 Then txtFreq.Text = "174.00000"
			If Index = 12 Then txtFreq.Text = "174.00000"
			If Index = 14 Then txtFreq.Text = "152.00000"
			If Index = 15 Then txtFreq.Text = "152.00000"
			If Index = 26 Then txtFreq.Text = "152.10000"
			If Index = 27 Then txtFreq.Text = "152.10000"
			If Index = 28 Then txtFreq.Text = "152.10000"
			If Index = 29 Then txtFreq.Text = "152.00000"
		ElseIf InStr(ModelName, "445-G") Then 
			If Index = 1 Then txtFreq.Text = "410.20000"
			If Index = 2 Then txtFreq.Text = "410.20000"
			If Index = 3 Then txtFreq.Text = "410.20000"
			If Index = 4 Then txtFreq.Text = "400.50000"
			If Index = 5 Then txtFreq.Text = "416.50000"
			If Index = 6 Then txtFreq.Text = "400.50000"
			If Index = 7 Then txtFreq.Text = "416.50000"
			If Index = 10 Then txtFreq.Text = "400.50000"
			If Index = 11 Then txtFreq.Text = "416.50000"
			If Index = 12 Then txtFreq.Text = "416.50000"
			If Index = 14 Then txtFreq.Text = "408.00000"
			If Index = 15 Then txtFreq.Text = "408.00000"
			If Index = 26 Then txtFreq.Text = "408.00000"
			If Index = 27 Then txtFreq.Text = "408.00000"
			If Index = 28 Then txtFreq.Text = "408.00000"
			If Index = 29 Then txtFreq.Text = "408.00000"
		ElseIf InStr(ModelName, "445-H") Then 
			If Index = 1 Then txtFreq.Text = "425.00000"
			If Index = 2 Then txtFreq.Text = "425.00000"
			If Index = 3 Then txtFreq.Text = "425.00000"
			If Index = 4 Then txtFreq.Text = "411.00000"
			If Index = 5 Then txtFreq.Text = "429.000000"
			If Index = 6 Then txtFreq.Text = "411.00000"
			If Index = 7 Then txtFreq.Text = "429.000000"
			If Index = 10 Then txtFreq.Text = "411.00000"
			If Index = 11 Then txtFreq.Text = "429.00000"
            If Index = 12 Then txtFreq.Text = "429.00000"
			If Index = 14 Then txtFreq.Text = "420.00000"
			If Index = 15 Then txtFreq.Text = "420.00000"
			If Index = 26 Then txtFreq.Text = "420.00000"
			If Index = 27 Then txtFreq.Text = "420.00000"
			If Index = 28 Then txtFreq.Text = "420.00000"
			If Index = 29 Then txtFreq.Text = "420.00000"
		ElseIf InStr(ModelName, "445-B") Then 
			If Index = 1 Then txtFreq.Text = "430.00000"
			If Index = 2 Then txtFreq.Text = "430.00000"
			If Index = 3 Then txtFreq.Text = "430.00000"
			If Index = 4 Then txtFreq.Text = "430.00000"
			If Index = 5 Then txtFreq.Text = "450.00000"
			If Index = 6 Then txtFreq.Text = "430.00000"
			If Index = 7 Then txtFreq.Text = "450.00000"
			If Index = 10 Then txtFreq.Text = "430.00000"
			If Index = 11 Then txtFreq.Text = "450.00000"
			If Index = 12 Then txtFreq.Text = "450.00000"
			If Index = 14 Then txtFreq.Text = "440.00000"
			If Index = 15 Then txtFreq.Text = "440.00000"
			If Index = 26 Then txtFreq.Text = "440.10000"
			If Index = 27 Then txtFreq.Text = "440.10000"
			If Index = 28 Then txtFreq.Text = "440.10000"
			If Index = 29 Then txtFreq.Text = "440.00000"
		ElseIf InStr(ModelName, "445-O") Then 
			' This is an exact Single comparison, so only a firmware revision equal to 30.04F gets
			' the three distinct low, center and high frequencies; every other revision gets
			' 469.00000 for all three.
			If FWRev = 30.04F Then
				If Index = 1 Then txtFreq.Text = "460.00000"
				If Index = 2 Then txtFreq.Text = "467.99375"
				If Index = 3 Then txtFreq.Text = "468.00625"
			Else
				If Index = 1 Then txtFreq.Text = "469.00000"
				If Index = 2 Then txtFreq.Text = "469.00000"
				If Index = 3 Then txtFreq.Text = "469.00000"
			End If
			If Index = 4 Then txtFreq.Text = "450.00000"
			If Index = 5 Then txtFreq.Text = "470.00000"
			If Index = 6 Then txtFreq.Text = "450.00000"
			If Index = 7 Then txtFreq.Text = "470.00000"
			If Index = 10 Then txtFreq.Text = "450.00000"
			If Index = 11 Then txtFreq.Text = "470.00000"
            If Index = 12 Then txtFreq.Text = "470.00000"
			If Index = 14 Then txtFreq.Text = "460.00000"
			If Index = 15 Then txtFreq.Text = "460.00000"
			If Index = 26 Then txtFreq.Text = "460.10000"
			If Index = 27 Then txtFreq.Text = "460.10000"
			If Index = 28 Then txtFreq.Text = "460.10000"
			If Index = 29 Then txtFreq.Text = "460.00000"
		ElseIf InStr(ModelName, "446-O") Then 
			If Index = 1 Then txtFreq.Text = "469.00000"
			If Index = 2 Then txtFreq.Text = "469.00000"
			If Index = 3 Then txtFreq.Text = "469.00000"
			If Index = 4 Then txtFreq.Text = "450.00000"
			If Index = 5 Then txtFreq.Text = "490.00000"
			If Index = 6 Then txtFreq.Text = "473.17500"
			If Index = 7 Then txtFreq.Text = "473.22500"
			
			If Index = 10 Then txtFreq.Text = "450.00000"
			If Index = 11 Then txtFreq.Text = "490.00000"
			If Index = 12 Then txtFreq.Text = "470.00000"
			
			If Index = 14 Then txtFreq.Text = "473.17500"
			If Index = 15 Then txtFreq.Text = "473.17500"
			If Index = 26 Then txtFreq.Text = "470.10000"
			If Index = 27 Then txtFreq.Text = "470.10000"
			If Index = 28 Then txtFreq.Text = "470.10000"
			If Index = 29 Then txtFreq.Text = "473.17500"
		ElseIf InStr(ModelName, "446-T") Then 
			If Index = 1 Then txtFreq.Text = "469.00000"
			If Index = 2 Then txtFreq.Text = "469.00000"
			If Index = 3 Then txtFreq.Text = "469.00000"
			If Index = 4 Then txtFreq.Text = "450.00000"
			If Index = 5 Then txtFreq.Text = "490.00000"
			If Index = 6 Then txtFreq.Text = "473.17500"
			If Index = 7 Then txtFreq.Text = "473.22500"
			If Index = 10 Then txtFreq.Text = "450.00000"
			If Index = 11 Then txtFreq.Text = "490.00000"
			If Index = 12 Then txtFreq.Text = "490.00000"
			If Index = 14 Then txtFreq.Text = "473.17500"
			If Index = 15 Then txtFreq.Text = "473.17500"
			If Index = 26 Then txtFreq.Text = "470.10000"
			If Index = 27 Then txtFreq.Text = "470.10000"
			If Index = 28 Then txtFreq.Text = "470.10000"
			If Index = 29 Then txtFreq.Text = "473.17500"
		ElseIf InStr(ModelName, "446-G") Then 
			If Index = 1 Then txtFreq.Text = "424.00000"
			If Index = 2 Then txtFreq.Text = "424.00000"
			If Index = 3 Then txtFreq.Text = "424.00000"
			If Index = 4 Then txtFreq.Text = "404.00000"
			If Index = 5 Then txtFreq.Text = "444.00000"
			If Index = 6 Then txtFreq.Text = "427.70000"
			If Index = 7 Then txtFreq.Text = "427.70000"
			If Index = 10 Then txtFreq.Text = "404.00000"
			If Index = 11 Then txtFreq.Text = "444.00000"
			If Index = 12 Then txtFreq.Text = "490.00000"
			If Index = 14 Then txtFreq.Text = "427.70000"
			If Index = 15 Then txtFreq.Text = "427.70000"
			If Index = 26 Then txtFreq.Text = "424.10000"
			If Index = 27 Then txtFreq.Text = "424.10000"
			If Index = 28 Then txtFreq.Text = "424.10000"
			If Index = 29 Then txtFreq.Text = "427.70000"
		ElseIf InStr(ModelName, "DTX-145M") Then 
			If Index = 1 Then txtFreq.Text = "155.00000"
			If Index = 2 Then txtFreq.Text = "155.00000"
			If Index = 3 Then txtFreq.Text = "155.00000"
			If Index = 4 Then txtFreq.Text = "136.00000"
			If Index = 5 Then txtFreq.Text = "174.00000"
			If Index = 6 Then txtFreq.Text = "148.00000"
			If Index = 7 Then txtFreq.Text = "174.00000"
			If Index = 10 Then txtFreq.Text = "136.00000"
			If Index = 11 Then txtFreq.Text = "174.00000"
			If Index = 12 Then txtFreq.Text = "174.00000"
			If Index = 14 Then txtFreq.Text = "149.00000"
			If Index = 15 Then txtFreq.Text = "149.00000"
			If Index = 26 Then txtFreq.Text = "161.10000"
			If Index = 27 Then txtFreq.Text = "161.10000"
			If Index = 28 Then txtFreq.Text = "161.10000"
			If Index = 29 Then txtFreq.Text = "161.00000"
		End If
		
	End Sub
	
	''' <summary>
	''' Fills the labels shared by all frames and clears txtFreq, so no frequency shows until an
	''' option is clicked.
	''' </summary>
	Private Sub LoadCommonData()
		lblCustID.Text = "Customer ID:  " & RadioData.UserPrefs.EECust
		txtFreq.Text = "" 'set txtFreq to nothing
		lblModel.Text = "Model:  " & ModelDescription
		Me.BringToFront()
	End Sub
	
    ''' <summary>
    ''' The stored reference values are shown in two different ways depending on whether the model
    ''' name starts with "DR". Math.Round rounds a .5 result to the even neighbour, and Math.Abs
    ''' keeps every shown value non-negative. LoadOK is set True without any check, so this function
    ''' returns True.
    ''' </summary>
    Private Function LoadFreqData() As Boolean
        Dim LoadOK As Boolean = False

        If VB.Left(ModelName, 2) = "DR" Then 'zoomies
            ' Example for a DR model, with FREF1 = 20 and FREFM = 64: box 1 shows 20, and box 3
            ' shows |Round(64 * 108 / 256 - 20)| = |27 - 20| = 7.
            _txtSelect_1.Text = CStr(currAlignmentData.FREF1)
            _txtSelect_2.Text = CStr(Math.Abs(Math.Round((currAlignmentData.FREFP * 108) / 256 + currAlignmentData.FREF1)))
            _txtSelect_3.Text = CStr(Math.Abs(Math.Round((currAlignmentData.FREFM * 108) / 256 - currAlignmentData.FREF1)))
        Else 'not zoomies
            ' Example for a non-DR model, with FREF1 = 200 and FREFP = 128: box 1 shows |200 -
            ' 255| = 55. Box 2 shows Round(128 * 108 / 256 - 200 + 255) = Round(54 + 55) = 109.
            _txtSelect_1.Text = CStr(Math.Abs(currAlignmentData.FREF1 - 255))
            _txtSelect_2.Text = CStr(Math.Abs(Math.Round((currAlignmentData.FREFP * 108) / 256 - currAlignmentData.FREF1 + 255)))
            _txtSelect_3.Text = CStr(Math.Abs(Math.Round((currAlignmentData.FREFM * 108) / 256 + currAlignmentData.FREF1 - 255)))
        End If
        LoadOK = True

        FrameSelect.Enabled = True
        _cmdSave_1.Enabled = False
        _cmdCancel_1.Enabled = False
        _cmdTune_1.Enabled = True 'enables the tune button
        _OptSelect_1.Enabled = True
        _OptSelect_2.Enabled = True
        _OptSelect_3.Enabled = True

        ' The slider stays off until Tune is pressed, and Save and Cancel stay off as well, so a
        ' freshly loaded frame cannot send or store anything.
        _hsbAdjust_1.Enabled = False 'disables when first loaded
        Return LoadOK
    End Function
	
    ''' <summary>
    ''' The low and high values are shown as stored. Only the model type DTX446 shows and fills the
    ''' two pull boxes, whose values are worked out from the low and high values and the signed pull
    ''' bytes. Other models only hide those controls and leave their text and enabled state
    ''' untouched.
    ''' </summary>
    Private Function LoadModData() As Boolean
        Dim LoadOK As Boolean
        Dim Pull_Value As Short

        LoadOK = False

        _txtSelect_4.Text = CStr(currAlignmentData.MODBAL_LOW)
        _txtSelect_5.Text = CStr(currAlignmentData.MODBAL_HIGH)
        LoadOK = True

        _cmdSave_2.Enabled = False
        _cmdCancel_2.Enabled = False
        _cmdTune_2.Enabled = True
        _OptSelect_4.Enabled = True
        _OptSelect_5.Enabled = True

        If RadioType = DTX446 Then
            _txtSelect_6.Visible = True
            _txtSelect_6B.Visible = True
            _txtSelect_7.Visible = True
            _txtSelect_7B.Visible = True
            _OptSelect_6.Visible = True
            _OptSelect_7.Visible = True

            Dim U1, L1, Center As Short

            U1 = currAlignmentData.MODBAL_HIGH
            L1 = currAlignmentData.MODBAL_LOW
            ' Center lies 58% of the way from low to high. Example: low 100 and high 200 give 100
            ' + 100 * 0.58 = 158. CShort rounds any fraction to the nearest whole number, with .5
            ' going to the even neighbour.
            Center = CShort(L1 + (U1 - L1) * 0.58)
            ' A pull of 128 or more is read as a signed byte, so 250 becomes -6. Divided by 2.4 it
            ' moves the center: -6/2.4 = -2.5, giving 155.5, which CByte rounds to the even 156.
            ' A sum below 0 shows as 0, as one above 255 shows as 255 below.
            If currAlignmentData.MODBAL_Pos_Pull >= 128 Then
                _txtSelect_6.Text = CByte(Math.Max(((currAlignmentData.MODBAL_Pos_Pull - 256) / 2.4) + Center, 0)).ToString
            Else
                ' A pull below 128 is positive. Example: a pull of 10 with center 158 gives 10 /
                ' 2.4 + 158 = 162.17, stored as 162. The cap keeps the result inside the Byte
                ' range before CByte converts it.
                Pull_Value = CShort((currAlignmentData.MODBAL_Pos_Pull / 2.4) + Center)
                If Pull_Value > 255 Then Pull_Value = 255
                _txtSelect_6.Text = CByte(Pull_Value).ToString
            End If
            ' The negative pull is handled exactly like the positive pull above, but its result
            ' goes into box 7.
            If currAlignmentData.MODBAL_Neg_Pull >= 128 Then
                _txtSelect_7.Text = CByte(Math.Max(((currAlignmentData.MODBAL_Neg_Pull - 256) / 2.4) + Center, 0)).ToString
            Else
                Pull_Value = CShort((currAlignmentData.MODBAL_Neg_Pull / 2.4) + Center)
                If Pull_Value > 255 Then Pull_Value = 255
                _txtSelect_7.Text = CByte(Pull_Value).ToString
            End If
            _OptSelect_6.Enabled = True
            _OptSelect_7.Enabled = True

        Else
            _txtSelect_6.Visible = False
            _txtSelect_6B.Visible = False
            _txtSelect_7.Visible = False
            _txtSelect_7B.Visible = False
            _OptSelect_6.Visible = False
            _OptSelect_7.Visible = False
        End If
        Return LoadOK
    End Function
	
	''' <summary>
	''' Shows the stored low and high deviation values and checks the Low option by default, so the
	''' frame opens with the low limit selected. Like the other Load functions, it returns True
	''' without any check.
	''' </summary>
	Private Function LoadVoiceData() As Boolean
		Dim LoadOK As Boolean
		
		LoadOK = False
		_txtSelect_10.Text = CStr(currAlignmentData.DEV_LOW)
		_txtSelect_11.Text = CStr(currAlignmentData.DEV_HIGH)
		_OptSelect_10.Checked = True 'default to Low
		LoadOK = True
		
		_cmdSave_3.Enabled = False
		_cmdCancel_3.Enabled = False
		_cmdTune_3.Enabled = True
		_OptSelect_10.Enabled = True
		_OptSelect_11.Enabled = True
		
		_hsbAdjust_2.Enabled = False 'disables when first loaded
		LoadVoiceData = LoadOK
	End Function

    Private Function LoadPowerData() As Boolean
        Dim LoadOK As Boolean
        LoadOK = False
        ' loading is True only while the check box and the default options 14 and 18 are set, and
        ' is False again before the buttons are enabled.
        loading = True
        chkInvPow.CheckState = CInt(IIf(RadioData.UserPrefs.InvPowr, CheckState.Checked, CheckState.Unchecked))
        ' This sets the check box from the InvPowr preference again, the same state that the IIf
        ' line above just gave it.
        If RadioData.UserPrefs.InvPowr Then
            chkInvPow.CheckState = CheckState.Checked
        Else
            chkInvPow.CheckState = CheckState.Unchecked
        End If
        ' The per-channel frame starts greyed out because option 14, checked below, is not a
        ' per-channel option; OptSelect_Click enables the frame only when option 16 or 17 is
        ' checked.
        FraPwrIndChan.Enabled = False 'this greys out the frame
        ShowPowerLevels()

        ' Option 14 is the default power option and option 18 the default channel, which is the
        ' first grid row, index 0.
        _OptSelect_14.Checked = True
        _OptSelect_18.Checked = True
        LoadOK = True
        loading = False

        _cmdSave_5.Enabled = False
        _cmdCancel_5.Enabled = False
        _cmdTune_5.Enabled = True
        _OptSelect_14.Enabled = True
        _OptSelect_15.Enabled = True
        _OptSelect_16.Enabled = True
        _OptSelect_18.Enabled = True
        _OptSelect_19.Enabled = True
        _OptSelect_20.Enabled = True
        _OptSelect_21.Enabled = True
        _OptSelect_22.Enabled = True
        _OptSelect_23.Enabled = True
        _OptSelect_24.Enabled = True
        _OptSelect_25.Enabled = True

        _OptSelect_18.Enabled = True
        _OptSelect_19.Enabled = True
        _OptSelect_20.Enabled = True
        _OptSelect_21.Enabled = True
        _OptSelect_22.Enabled = True
        _OptSelect_23.Enabled = True
        _OptSelect_24.Enabled = True
        _OptSelect_25.Enabled = True

        _hsbAdjust_5.Enabled = False 'disables when first loaded
        LoadPowerData = LoadOK
    End Function

    ''' <summary>
    ''' Fills the power boxes from the alignment data read from the radio.
    ''' </summary>
    Private Sub ShowPowerLevels()
        _txtSelect_18.Text = CStr(currAlignmentData.IndPWRL(0))
        _txtSelect_19.Text = CStr(currAlignmentData.IndPWRL(1))
        _txtSelect_20.Text = CStr(currAlignmentData.IndPWRL(2))
        _txtSelect_21.Text = CStr(currAlignmentData.IndPWRL(3))
        _txtSelect_22.Text = CStr(currAlignmentData.IndPWRL(4))
        _txtSelect_23.Text = CStr(currAlignmentData.IndPWRL(5))
        _txtSelect_24.Text = CStr(currAlignmentData.IndPWRL(6))
        _txtSelect_25.Text = CStr(currAlignmentData.IndPWRL(7))

        _txtSelect_38.Text = CStr(currAlignmentData.IndPWRH(0))
        _txtSelect_39.Text = CStr(currAlignmentData.IndPWRH(1))
        _txtSelect_40.Text = CStr(currAlignmentData.IndPWRH(2))
        _txtSelect_41.Text = CStr(currAlignmentData.IndPWRH(3))
        _txtSelect_42.Text = CStr(currAlignmentData.IndPWRH(4))
        _txtSelect_43.Text = CStr(currAlignmentData.IndPWRH(5))
        _txtSelect_44.Text = CStr(currAlignmentData.IndPWRH(6))
        _txtSelect_45.Text = CStr(currAlignmentData.IndPWRH(7))

        _txtSelect_14.Text = CStr(currAlignmentData.PWRL)
        _txtSelect_15.Text = CStr(currAlignmentData.PWRH)
    End Sub
	
	''' <summary>
	''' Shows the four user-setup values and checks noise squelch and the fixed-frequency channel
	''' mode by default. With those defaults, OptSelect_Click takes the GetFreq path for option 26.
	''' </summary>
	Private Function LoadMiscData() As Boolean
		Dim LoadOK As Boolean
		
		LoadOK = False
		_txtSelect_29.Text = CStr(currAlignmentData.AUXINSET) 'auxin
		_txtSelect_28.Text = CStr(currAlignmentData.AUXOUTSET) 'auxout
		' The noise squelch box shows the stored value inverted. Example: a stored 40 shows as
		' 215, and hsbAdjust_Scroll turns 215 back into 40 before sending it.
		_txtSelect_26.Text = CStr(255 - currAlignmentData.NOISE_SQSET) 'Noise Squelch
		_txtSelect_27.Text = CStr(currAlignmentData.RSSI_SQSET) 'RSSI SQuelch
		
		_OptSelect_26.Checked = True
		_optchansel_0.Checked = True
		LoadOK = True
		
		_cmdSave_6.Enabled = False
		_cmdCancel_6.Enabled = False
		_cmdTune_6.Enabled = True
		_OptSelect_26.Enabled = True
		_OptSelect_27.Enabled = True
		_OptSelect_28.Enabled = True
		_OptSelect_29.Enabled = True
		
		_hsbAdjust_6.Enabled = False 'disables when first loaded
		LoadMiscData = LoadOK
	End Function
	
	''' <summary>
	''' The frame selector is disabled first so the user cannot switch frames while a Tune routine
	''' runs for the current one. The Select Case picks the routine with the same caption strings
	''' that OptSelect_Click uses.
	''' </summary>
	Private Sub cmdTune_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cmdTune_1.Click, _cmdTune_2.Click, _cmdTune_3.Click, _cmdTune_5.Click, _cmdTune_6.Click
		FrameSelect.Enabled = False 'disables frame select
		
		'runs the appropriate tune routine depending on the active frame
		Select Case ActiveFrame
			Case "&Frequency"
				TuneFreq()
			Case "Mod &Bal"
				TuneMod()
			Case "&Deviation Limit"
				TuneVoice()
			Case "&Power"
				TunePower()
			Case "&User Setup"
				TuneMisc()
		End Select
	End Sub
#End Region
End Class
