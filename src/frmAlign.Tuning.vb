' Drives the scanner alignment screens of the form. Each Tune routine locks its option group to
' the one chosen entry and records that entry in the shared NowTuning and OldValue fields. It then
' sends a channel-select command and a test command to the radio, places the matching slider and
' sends its starting value as data. Save and Cancel are enabled and Tune disabled while a session
' is open. The Commit functions read the same text boxes and write the readings into
' currAlignmentData, inverting some of them around 255 or turning them into scaled offsets.
Imports BELDATIX.Types

Partial Public Class frmAlign
    Inherits System.Windows.Forms.Form

#Region "Scanner Tuning Procedures"

    ''' <summary>
    ''' Starts a reference-frequency session for whichever of options 1 to 3 is checked. If none is
    ''' checked, NowTuning and OldValue keep the values left by the previous session.
    ''' </summary>
    Private Sub TuneFreq()

        Dim myCommand As String
        Dim CommandLength As Short
        Dim CommandTest As String

        ' All three options are disabled first and only the checked one is re-enabled, so the
        ' selection cannot change while the session is open.
        _OptSelect_1.Enabled = False
        _OptSelect_2.Enabled = False
        _OptSelect_3.Enabled = False

        If _OptSelect_1.Checked = True Then
            _OptSelect_1.Enabled = True
            NowTuning = 1
            ' Val reads the leading number and gives 0 for empty or non-numeric text, so ' 128'
            ' gives 128 and 'abc' gives 0.
            OldValue = Val(_txtSelect_1.Text)
        ElseIf _OptSelect_2.Checked = True Then
            _OptSelect_2.Enabled = True
            NowTuning = 2
            OldValue = Val(_txtSelect_2.Text)
        ElseIf _OptSelect_3.Checked = True Then
            _OptSelect_3.Enabled = True
            NowTuning = 3
            OldValue = Val(_txtSelect_3.Text)
        End If

        ' The code names no frequency command: *7714 and *14 are the channel select and test
        ' numbers that the other frames leave free.
        myCommand = "*7714" & vbCr
        CommandLength = 4
        SendCommandToRadio2(myCommand, CommandLength, Echo)

        ' ActivateRadioTx runs between the channel-select and test commands here and in the other
        ' Tune routines; only TuneMisc makes it conditional.
        ActivateRadioTx()

        CommandTest = "*14"
        CommandLength = 6
        SendCommandToRadio(CommandTest, CommandLength, Echo)

        ' Tune is disabled so it cannot be pressed again over an open session; Save and Cancel
        ' become the active buttons.
        _cmdSave_1.Enabled = True
        _cmdCancel_1.Enabled = True
        _cmdTune_1.Enabled = False
        ' A stored value inside the slider range is reused; anything else falls back to the
        ' midpoint. With Minimum 0 and Maximum 255 the midpoint is 127.5, which the Integer Value
        ' rounds to 128.
        If _hsbAdjust_1.Minimum <= OldValue And _hsbAdjust_1.Maximum >= OldValue Then
            _hsbAdjust_1.Value = OldValue
        Else
            _hsbAdjust_1.Value = (_hsbAdjust_1.Maximum - _hsbAdjust_1.Minimum) / 2 + _hsbAdjust_1.Minimum
            If _OptSelect_1.Checked = True Then
                ' Str prefixes a space for non-negative numbers, so the box shows ' 128'; Val
                ' reads it back as 128 on the next session.
                _txtSelect_1.Text = Str((_hsbAdjust_1.Value))
            ElseIf _OptSelect_2.Checked = True Then
                _txtSelect_2.Text = Str((_hsbAdjust_1.Value))
            ElseIf _OptSelect_3.Checked = True Then
                _txtSelect_3.Text = Str((_hsbAdjust_1.Value))
            End If
        End If
        ' The starting position goes out only after the test command, formatted by FormattedHex
        ' and sent as data.
        myCommand = FormattedHex(_hsbAdjust_1.Value)
        SendDatatoRadio(myCommand)
        _hsbAdjust_1.Enabled = True

    End Sub

    ''' <summary>
    ''' Same session pattern as TuneFreq for options 4 to 7, with a per-option channel-select
    ''' command and a fixed test level.
    ''' </summary>
    Private Sub TuneMod()

        Dim myCommand As String
        Dim CommandLength As Short
        Dim CommandTest As String
        Dim TuneLevel As Byte

        _OptSelect_4.Enabled = False
        _OptSelect_5.Enabled = False
        _OptSelect_6.Enabled = False
        _OptSelect_7.Enabled = False

        If _OptSelect_4.Checked = True Then
            _OptSelect_4.Enabled = True
            NowTuning = 4
            OldValue = Val(_txtSelect_4.Text)
        ElseIf _OptSelect_5.Checked = True Then
            _OptSelect_5.Enabled = True
            NowTuning = 5
            OldValue = Val(_txtSelect_5.Text)
        ElseIf _OptSelect_6.Checked = True Then
            _OptSelect_6.Enabled = True
            NowTuning = 6
            OldValue = Val(_txtSelect_6.Text)
        ElseIf _OptSelect_7.Checked = True Then
            _OptSelect_7.Enabled = True
            NowTuning = 7
            OldValue = Val(_txtSelect_7.Text)
        End If

        ' TuneLevel 18 becomes the test command '*18' below.
        TuneLevel = 18

        ' Each option maps to its own select command: 4 gives *7711, 5 gives *7713, 6 gives *7712
        ' and 7 gives *7716. If NowTuning holds any other value, no select command is sent.
        If NowTuning = 4 Then
            myCommand = "*7711" & vbCr
            CommandLength = 4
            SendCommandToRadio(myCommand, CommandLength, Echo)
        End If
        If NowTuning = 5 Then
            myCommand = "*7713" & vbCr
            CommandLength = 4
            SendCommandToRadio(myCommand, CommandLength, Echo)
        End If
        If NowTuning = 6 Then
            myCommand = "*7712" & vbCr
            CommandLength = 4
            SendCommandToRadio(myCommand, CommandLength, Echo)
        End If
        If NowTuning = 7 Then
            myCommand = "*7716" & vbCr
            CommandLength = 4
            SendCommandToRadio(myCommand, CommandLength, Echo)
        End If

        ActivateRadioTx()

        ' CStr(18) yields '*18'; like every test command in these routines it is sent with length
        ' 6.
        CommandTest = "*" & CStr(TuneLevel)
        CommandLength = 6
        SendCommandToRadio(CommandTest, CommandLength, Echo)

        _cmdSave_2.Enabled = True
        _cmdCancel_2.Enabled = True
        _cmdTune_2.Enabled = False
        If _hsbAdjust_2.Minimum <= OldValue And _hsbAdjust_2.Maximum >= OldValue Then
            _hsbAdjust_2.Value = OldValue
        Else
            _hsbAdjust_2.Value = (_hsbAdjust_2.Maximum - _hsbAdjust_2.Minimum) / 2 + _hsbAdjust_2.Minimum
            If _OptSelect_4.Checked = True Then
                _txtSelect_4.Text = Str((_hsbAdjust_2.Value))
            ElseIf _OptSelect_5.Checked = True Then
                _txtSelect_5.Text = Str((_hsbAdjust_2.Value))
            End If
        End If
        myCommand = FormattedHex(_hsbAdjust_2.Value)
        SendDatatoRadio(myCommand)
        _hsbAdjust_2.Enabled = True

    End Sub

    ''' <summary>
    ''' Runs the session for options 10 and 11, choosing *7711 or *7713 as the channel select and
    ''' *13 as the test command. Like TuneFreq, it sends the select step through
    ''' SendCommandToRadio2.
    ''' </summary>
    Private Sub TuneVoice()

        Dim myCommand As String
        Dim CommandLength As Short
        Dim CommandTest As String

        _OptSelect_10.Enabled = False
        _OptSelect_11.Enabled = False

        If _OptSelect_10.Checked = True Then
            _OptSelect_10.Enabled = True
            NowTuning = 10
            OldValue = Val(_txtSelect_10.Text)
        ElseIf _OptSelect_11.Checked = True Then
            _OptSelect_11.Enabled = True
            NowTuning = 11
            OldValue = Val(_txtSelect_11.Text)
        End If

        ' CommandTest is fixed before the select step but is sent only after ActivateRadioTx.
        CommandTest = "*13"

        If NowTuning = 10 Then
            myCommand = "*7711" & vbCr
            CommandLength = 4
            SendCommandToRadio2(myCommand, CommandLength, Echo)
        End If
        If NowTuning = 11 Then
            myCommand = "*7713" & vbCr
            CommandLength = 4
            SendCommandToRadio2(myCommand, CommandLength, Echo)
        End If

        ActivateRadioTx()

        CommandLength = 6
        SendCommandToRadio(CommandTest, CommandLength, Echo)

        _cmdSave_3.Enabled = True
        _cmdCancel_3.Enabled = True
        _cmdTune_3.Enabled = False
        If _hsbAdjust_3.Minimum <= OldValue And _hsbAdjust_3.Maximum >= OldValue Then
            _hsbAdjust_3.Value = OldValue
        Else
            _hsbAdjust_3.Value = (_hsbAdjust_3.Maximum - _hsbAdjust_3.Minimum) / 2 + _hsbAdjust_3.Minimum
            If _OptSelect_10.Checked = True Then
                _txtSelect_10.Text = Str((_hsbAdjust_3.Value))
            ElseIf _OptSelect_11.Checked = True Then
                _txtSelect_11.Text = Str((_hsbAdjust_3.Value))
            End If
        End If
        myCommand = FormattedHex(_hsbAdjust_3.Value)
        SendDatatoRadio(myCommand)
        _hsbAdjust_3.Enabled = True

    End Sub

    ''' <summary>
    ''' Power session covering two direct options (14, 15) and two banks of eight per-channel
    ''' entries. Option 16 pairs sub-options 18 to 25 with text boxes 18 to 25. Option 17 reuses the
    ''' same sub-options but maps them to NowTuning 38 to 45 and text boxes 38 to 45.
    ''' </summary>
    Private Sub TunePower()

        Dim myCommand As String
        Dim CommandLength As Short
        Dim CommandTest As String
        Dim TuneKey As Byte

        ' A deleted channel ends the session through the Cancel handler before any command reaches
        ' the radio.
        If txtFreq.Text = "Deleted" Then
            MsgBox("This channel is deleted and cannot be tuned for power!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Channel Deleted")
            cmdCancel_Click(_cmdCancel_5, New System.EventArgs)
            Exit Sub
        End If


        _OptSelect_14.Enabled = False
        _OptSelect_15.Enabled = False
        _OptSelect_16.Enabled = False
        _OptSelect_17.Enabled = False

        If _OptSelect_14.Checked = True Then
            _OptSelect_14.Enabled = True
            NowTuning = 14
            OldValue = Val(_txtSelect_14.Text)
        ElseIf _OptSelect_15.Checked = True Then
            _OptSelect_15.Enabled = True
            NowTuning = 15
            OldValue = Val(_txtSelect_15.Text)
        ElseIf _OptSelect_16.Checked = True Then
            ' Every sub-option is disabled, including radio buttons 38 to 45, and then only the
            ' checked one among 18 to 25 is re-enabled.
            _OptSelect_18.Enabled = False
            _OptSelect_19.Enabled = False
            _OptSelect_20.Enabled = False
            _OptSelect_21.Enabled = False
            _OptSelect_22.Enabled = False
            _OptSelect_23.Enabled = False
            _OptSelect_24.Enabled = False
            _OptSelect_25.Enabled = False
            _OptSelect_38.Enabled = False
            _OptSelect_39.Enabled = False
            _OptSelect_40.Enabled = False
            _OptSelect_41.Enabled = False
            _OptSelect_42.Enabled = False
            _OptSelect_43.Enabled = False
            _OptSelect_44.Enabled = False
            _OptSelect_45.Enabled = False

            _OptSelect_16.Enabled = True
            If _OptSelect_18.Checked = True Then
                _OptSelect_18.Enabled = True
                NowTuning = 18
                OldValue = Val(_txtSelect_18.Text)
            ElseIf _OptSelect_19.Checked = True Then
                _OptSelect_19.Enabled = True
                NowTuning = 19
                OldValue = Val(_txtSelect_19.Text)
            ElseIf _OptSelect_20.Checked = True Then
                _OptSelect_20.Enabled = True
                NowTuning = 20
                OldValue = Val(_txtSelect_20.Text)
            ElseIf _OptSelect_21.Checked = True Then
                _OptSelect_21.Enabled = True
                NowTuning = 21
                OldValue = Val(_txtSelect_21.Text)
            ElseIf _OptSelect_22.Checked = True Then
                _OptSelect_22.Enabled = True
                NowTuning = 22
                OldValue = Val(_txtSelect_22.Text)
            ElseIf _OptSelect_23.Checked = True Then
                _OptSelect_23.Enabled = True
                NowTuning = 23
                OldValue = Val(_txtSelect_23.Text)
            ElseIf _OptSelect_24.Checked = True Then
                _OptSelect_24.Enabled = True
                NowTuning = 24
                OldValue = Val(_txtSelect_24.Text)
            ElseIf _OptSelect_25.Checked = True Then
                _OptSelect_25.Enabled = True
                NowTuning = 25
                OldValue = Val(_txtSelect_25.Text)
            End If

        ElseIf _OptSelect_17.Checked = True Then
            _OptSelect_18.Enabled = False
            _OptSelect_19.Enabled = False
            _OptSelect_20.Enabled = False
            _OptSelect_21.Enabled = False
            _OptSelect_22.Enabled = False
            _OptSelect_23.Enabled = False
            _OptSelect_24.Enabled = False
            _OptSelect_25.Enabled = False
            _OptSelect_38.Enabled = False
            _OptSelect_39.Enabled = False
            _OptSelect_40.Enabled = False
            _OptSelect_41.Enabled = False
            _OptSelect_42.Enabled = False
            _OptSelect_43.Enabled = False
            _OptSelect_44.Enabled = False
            _OptSelect_45.Enabled = False

            _OptSelect_17.Enabled = True
            If _OptSelect_18.Checked = True Then
                _OptSelect_18.Enabled = True
                ' Under option 17 the checked sub-option 18 stands for entry 38: NowTuning is
                ' offset by 20 and the value comes from text box 38.
                NowTuning = 38
                OldValue = Val(_txtSelect_38.Text)
            ElseIf _OptSelect_19.Checked = True Then
                _OptSelect_19.Enabled = True
                NowTuning = 39
                OldValue = Val(_txtSelect_39.Text)
            ElseIf _OptSelect_20.Checked = True Then
                _OptSelect_20.Enabled = True
                NowTuning = 40
                OldValue = Val(_txtSelect_40.Text)
            ElseIf _OptSelect_21.Checked = True Then
                _OptSelect_21.Enabled = True
                NowTuning = 41
                OldValue = Val(_txtSelect_41.Text)
            ElseIf _OptSelect_22.Checked = True Then
                _OptSelect_22.Enabled = True
                NowTuning = 42
                OldValue = Val(_txtSelect_42.Text)
            ElseIf _OptSelect_23.Checked = True Then
                _OptSelect_23.Enabled = True
                NowTuning = 43
                OldValue = Val(_txtSelect_43.Text)
            ElseIf _OptSelect_24.Checked = True Then
                _OptSelect_24.Enabled = True
                NowTuning = 44
                OldValue = Val(_txtSelect_44.Text)
            ElseIf _OptSelect_25.Checked = True Then
                _OptSelect_25.Enabled = True
                NowTuning = 45
                OldValue = Val(_txtSelect_45.Text)
            End If

        End If


        ' Options 14 and 15 share one select command. Bank entries send *770 followed by their
        ' position; for example, NowTuning 41 gives TuneKey 4 and '*7704'.
        If NowTuning = 14 Or NowTuning = 15 Then
            myCommand = "*7712"
            CommandLength = 4
            SendCommandToRadio(myCommand, CommandLength, Echo)
        Else
            ' TuneKey is a Byte that starts at 0, so a NowTuning outside 18 to 25 and 38 to 45
            ' would send '*7700'.
            If NowTuning = 18 Or NowTuning = 38 Then       '1
                TuneKey = 1
            ElseIf NowTuning = 19 Or NowTuning = 39 Then   '2
                TuneKey = 2
            ElseIf NowTuning = 20 Or NowTuning = 40 Then   '3
                TuneKey = 3
            ElseIf NowTuning = 21 Or NowTuning = 41 Then   '4
                TuneKey = 4
            ElseIf NowTuning = 22 Or NowTuning = 42 Then   '5
                TuneKey = 5
            ElseIf NowTuning = 23 Or NowTuning = 43 Then   '6 
                TuneKey = 6
            ElseIf NowTuning = 24 Or NowTuning = 44 Then   '7
                TuneKey = 7
            ElseIf NowTuning = 25 Or NowTuning = 45 Then   '8
                TuneKey = 8
            End If
            If txtFreq.Text <> "Deleted" Then
                myCommand = "*770" & CStr(TuneKey)
                CommandLength = 4
                SendCommandToRadio(myCommand, CommandLength, Echo)
            End If

        End If

        ActivateRadioTx()

        '--------------------------------------------------------------------
        'Determine if the transmitter needs to be keyed before tuning can occur...
        '--------------------------------------------------------------------
        'Needs to be keyed
        '--------------------------------------------------------------------
        CommandTest = "*17"

        CommandLength = 6
        SendCommandToRadio(CommandTest, CommandLength, Echo)
        ' Pauses after the test command before the slider value is sent.
        Sleep(10)

        _cmdSave_5.Enabled = True
        _cmdCancel_5.Enabled = True
        _cmdTune_5.Enabled = False

        If _hsbAdjust_5.Minimum <= OldValue And _hsbAdjust_5.Maximum >= OldValue Then
            _hsbAdjust_5.Value = OldValue
        Else
            _hsbAdjust_5.Value = (_hsbAdjust_5.Maximum - _hsbAdjust_5.Minimum) / 2 + _hsbAdjust_5.Minimum
            If _OptSelect_14.Checked = True Then
                _txtSelect_14.Text = Str((_hsbAdjust_5.Value))
            ElseIf _OptSelect_15.Checked = True Then
                _txtSelect_15.Text = Str((_hsbAdjust_5.Value))
            ElseIf _OptSelect_16.Checked = True Or _OptSelect_17.Checked = True Then
                ' NowTuning, not the checked option, picks the text box, so the midpoint lands in
                ' the low or high bank entry that was read.
                Select Case NowTuning
                    Case 18
                        _txtSelect_18.Text = Str((_hsbAdjust_5.Value))
                    Case 19
                        _txtSelect_19.Text = Str((_hsbAdjust_5.Value))
                    Case 20
                        _txtSelect_20.Text = Str((_hsbAdjust_5.Value))
                    Case 21
                        _txtSelect_21.Text = Str((_hsbAdjust_5.Value))
                    Case 22
                        _txtSelect_22.Text = Str((_hsbAdjust_5.Value))
                    Case 23
                        _txtSelect_23.Text = Str((_hsbAdjust_5.Value))
                    Case 24
                        _txtSelect_24.Text = Str((_hsbAdjust_5.Value))
                    Case 25
                        _txtSelect_25.Text = Str((_hsbAdjust_5.Value))
                    Case 38
                        _txtSelect_38.Text = Str((_hsbAdjust_5.Value))
                    Case 39
                        _txtSelect_39.Text = Str((_hsbAdjust_5.Value))
                    Case 40
                        _txtSelect_40.Text = Str((_hsbAdjust_5.Value))
                    Case 41
                        _txtSelect_41.Text = Str((_hsbAdjust_5.Value))
                    Case 42
                        _txtSelect_42.Text = Str((_hsbAdjust_5.Value))
                    Case 43
                        _txtSelect_43.Text = Str((_hsbAdjust_5.Value))
                    Case 44
                        _txtSelect_44.Text = Str((_hsbAdjust_5.Value))
                    Case 45
                        _txtSelect_45.Text = Str((_hsbAdjust_5.Value))
                End Select
            End If
        End If
        myCommand = FormattedHex(_hsbAdjust_5.Value)
        SendDatatoRadio(myCommand)
        _hsbAdjust_5.Enabled = True

    End Sub

    ''' <summary>
    ''' Session for options 26 to 29, each with its own test command. The channel-select step here
    ''' depends on _optchansel_0, and frachansel is locked during the session.
    ''' </summary>
    Private Sub TuneMisc()

        Dim myCommand As String
        Dim CommandLength As Short
        Dim CommandTest As String = ""
        Dim inValue As Byte

        ' setup holds 255 only while the select and test commands go out and is reset to 0 before
        ' the slider is placed. Any other code reading this shared field sees that window.
        setup = 255

        _OptSelect_26.Enabled = False
        _OptSelect_27.Enabled = False
        _OptSelect_28.Enabled = False
        _OptSelect_29.Enabled = False
        frachansel.Enabled = False

        If _OptSelect_26.Checked = True Then
            _OptSelect_26.Enabled = True
            NowTuning = 26
            OldValue = Val(_txtSelect_26.Text)
        ElseIf _OptSelect_27.Checked = True Then
            _OptSelect_27.Enabled = True
            NowTuning = 27
            OldValue = Val(_txtSelect_27.Text)
        ElseIf _OptSelect_28.Checked = True Then
            _OptSelect_28.Enabled = True
            NowTuning = 28
            OldValue = Val(_txtSelect_28.Text)
        ElseIf _OptSelect_29.Checked = True Then
            _OptSelect_29.Enabled = True
            NowTuning = 29
            OldValue = Val(_txtSelect_29.Text)
        End If

        ' Each option's text is rewritten from Val's result, which turns an entry such as '12abc'
        ' into '12'.
        Select Case NowTuning
            Case 26
                CommandTest = "*12"
                _txtSelect_26.Text = CStr(OldValue)
            Case 27
                CommandTest = "*11"
                _txtSelect_27.Text = CStr(OldValue)
            Case 28
                CommandTest = "*10"
                _txtSelect_28.Text = CStr(OldValue)
            Case 29
                CommandTest = "*15"
                _txtSelect_29.Text = CStr(OldValue)
        End Select

        ' With _optchansel_0 checked, *7712 is sent through SendCommandToRadio2. Otherwise '*00'
        ' is sent with length 2 and PingRadio follows.
        If _optchansel_0.Checked Then
            myCommand = "*7712" & vbCr
            CommandLength = 4
            SendCommandToRadio2(myCommand, CommandLength, Echo)
        Else
            myCommand = "*00"
            CommandLength = 2
            SendCommandToRadio(myCommand, CommandLength, Echo)
            PingRadio()
        End If

        ' Only the *15 test (option 29) activates transmit first.
        If CommandTest = "*15" Then ActivateRadioTx()
        CommandLength = 6
        SendCommandToRadio(CommandTest, CommandLength, Echo)

        setup = 0

        _cmdSave_6.Enabled = True
        _cmdCancel_6.Enabled = True
        _cmdTune_6.Enabled = False
        ' Option 26 is handled inverted: the radio receives 255 minus the reading, so 200 gives
        ' 55. CommitMiscData stores NOISE_SQSET the same way.
        If NowTuning = 26 Then
            If _hsbAdjust_6.Minimum >= OldValue And _hsbAdjust_6.Maximum <= OldValue Then
                _hsbAdjust_6.Value = OldValue
                _txtSelect_26.Text = OldValue
                _txtSelect_26.Refresh()
            ElseIf _hsbAdjust_6.Minimum <= OldValue And _hsbAdjust_6.Maximum >= OldValue Then
                _hsbAdjust_6.Value = OldValue
                _txtSelect_26.Text = OldValue
                _txtSelect_26.Refresh()
            End If
            ' inValue is a Byte, so OldValue must lie between 0 and 255; anything else raises an
            ' overflow on this assignment. This value is sent even when the slider was left
            ' unchanged.
            inValue = 255 - OldValue
            myCommand = FormattedHex(inValue)
            SendDatatoRadio(myCommand)
        Else
            ' For options 27 to 29, an out-of-range reading leaves the slider untouched and sends
            ' nothing to the radio.
            If _hsbAdjust_6.Minimum <= OldValue And _hsbAdjust_6.Maximum >= OldValue Then
                _hsbAdjust_6.Value = OldValue
                Select Case NowTuning
                    Case 27
                        _txtSelect_27.Text = OldValue
                        _txtSelect_27.Refresh()
                    Case 28
                        _txtSelect_28.Text = OldValue
                        _txtSelect_28.Refresh()
                    Case 29
                        _txtSelect_29.Text = OldValue
                        _txtSelect_29.Refresh()
                End Select
                myCommand = FormattedHex(_hsbAdjust_6.Value)
                SendDatatoRadio(myCommand)
            End If
        End If

        _hsbAdjust_6.Enabled = True

    End Sub

#End Region


#Region "Scanner Tuning Data Committers"

    ''' <summary>
    ''' Converts the centre reading (box 1) and the two offset readings (boxes 2 and 3) into FREF1
    ''' and the scaled steps FREFP and FREFM. On Error Resume Next skips any failing statement, so
    ''' the function still returns True.
    ''' </summary>
    Private Function CommitFreqData() As Boolean
        On Error Resume Next

        Dim Save_Successful As Boolean

        Save_Successful = False

        ' DR models store readings directly. With 100, 127 and 73 in boxes 1 to 3, FREF1 is 100,
        ' FREFP = |127−100|/108×256 = 64 and FREFM = |100−73|/108×256 = 64.
        If Strings.Left(ModelName, 2) = "DR" Then
            currAlignmentData.FREF1 = CByte(Val(_txtSelect_1.Text))       '-----------------------------------------------------------
            currAlignmentData.FREFP = Math.Abs((CShort(Val(_txtSelect_2.Text)) - CShort(Val(_txtSelect_1.Text))) / 108 * 256)      'build the positives
            currAlignmentData.FREFM = Math.Abs((CShort(Val(_txtSelect_1.Text)) - CShort(Val(_txtSelect_3.Text))) / 108 * 256)      'build the negatives
        Else    'Have a different way of calculating FREFP and FREFM because of tuning techniques changing
            ' Other models store FREF1 inverted, so 100 becomes 155. The 255 terms cancel in the
            ' differences: the same readings give FREFP = (127−100)/108×256 = 64 and FREFM =
            ' (100−73)/108×256 = 64, with no Math.Abs applied.
            currAlignmentData.FREF1 = 255 - Val(_txtSelect_1.Text)
            currAlignmentData.FREFP = (255 - CShort(Val(_txtSelect_1.Text)) - (255 - CShort(Val(_txtSelect_2.Text)))) / 108 * 256
            currAlignmentData.FREFM = (255 - CShort(Val(_txtSelect_3.Text)) - (255 - CShort(Val(_txtSelect_1.Text)))) / 108 * 256
        End If
        Save_Successful = True

        CommitFreqData = Save_Successful

    End Function

    ''' <summary>
    ''' Stores the balance readings from boxes 4 and 5. For DTX446 radios only, it also derives the
    ''' two pull offsets from boxes 6 and 7. CByte throws for non-numeric text or values beyond 0 to
    ''' 255, and with no error handler the exception reaches the caller.
    ''' </summary>
    Private Function CommitModData() As Boolean
        'icom modulation data
        Dim Save_Successful As Boolean
        Dim LowValue As Short
        Dim HighValue As Short

        Save_Successful = False

        currAlignmentData.MODBAL_LOW = CByte(_txtSelect_4.Text)
        LowValue = currAlignmentData.MODBAL_LOW
        currAlignmentData.MODBAL_HIGH = CByte(_txtSelect_5.Text)
        HighValue = currAlignmentData.MODBAL_HIGH

        If RadioType = DTX446 Then      'IC-RE68
            Dim Center As Short
            Dim PullOffset As Short

            'Calculate for a posititive and negative deviation....since I am far better at doing this with integer values
            'I will keep recalculating whether or not it is posititive or negative deviation...
            Center = Math.Round(LowValue + (HighValue - LowValue) * 0.58)     'Average low and high to get 0 based off mod balance..here
            ' The Short assignment rounds the product. Box 6 at 124 gives (124−129)×2.4 = −12, and
            ' at 134 it gives 12.
            PullOffset = (Val(_txtSelect_6.Text) - Center) * 2.4     'Convert value to raw value
            If PullOffset < 0 Then    'Negative values should eb recorded as true zeros according to the Far codeplug
                ' Adding 256 stores a negative offset in its byte two's-complement form, so −12
                ' becomes 244.
                currAlignmentData.MODBAL_Pos_Pull = PullOffset + 256
            Else
                currAlignmentData.MODBAL_Pos_Pull = PullOffset
            End If

            PullOffset = (Val(_txtSelect_7.Text) - Center) * 2.4     'Convert value to raw value
            If PullOffset < 0 Then    'Negative values should eb recorded as true zeros according to the Far codeplug
                currAlignmentData.MODBAL_Neg_Pull = PullOffset + 256
            Else
                currAlignmentData.MODBAL_Neg_Pull = PullOffset
            End If
        End If
        ' Reaching this line always yields True; a failed conversion shows up only as an exception
        ' from CByte.
        Save_Successful = True

        CommitModData = Save_Successful

    End Function

    ''' <summary>
    ''' Copies the low and high deviation readings; CByte raises an exception for text outside 0 to
    ''' 255.
    ''' </summary>
    Private Function CommitVoiceData() As Boolean

        Dim Save_Successful As Boolean

        Save_Successful = False

        currAlignmentData.DEV_LOW = CByte(_txtSelect_10.Text)
        currAlignmentData.DEV_HIGH = CByte(_txtSelect_11.Text)

        Save_Successful = True

        CommitVoiceData = Save_Successful

    End Function


    ''' <summary>
    ''' Fills the overall power levels and two ten-slot tables. Slots 0 to 7 come from bank boxes 18
    ''' to 25 (low) and 38 to 45 (high), and slots 8 and 9 repeat PWRL or PWRH.
    ''' </summary>
    Private Function CommitPowerData() As Boolean

        Dim Save_Successful As Boolean

        Save_Successful = False

        currAlignmentData.PWRL = CByte(_txtSelect_14.Text)       'Map local memory
        currAlignmentData.PWRH = CByte(_txtSelect_15.Text)       'Map local memory
        currAlignmentData.IndPWRL(0) = CByte(_txtSelect_18.Text)
        currAlignmentData.IndPWRL(1) = CByte(_txtSelect_19.Text)
        currAlignmentData.IndPWRL(2) = CByte(_txtSelect_20.Text)
        currAlignmentData.IndPWRL(3) = CByte(_txtSelect_21.Text)
        currAlignmentData.IndPWRL(4) = CByte(_txtSelect_22.Text)
        currAlignmentData.IndPWRL(5) = CByte(_txtSelect_23.Text)
        currAlignmentData.IndPWRL(6) = CByte(_txtSelect_24.Text)
        currAlignmentData.IndPWRL(7) = CByte(_txtSelect_25.Text)
        currAlignmentData.IndPWRL(8) = currAlignmentData.PWRL           'imiting the amount of tuning accordingly...
        currAlignmentData.IndPWRL(9) = currAlignmentData.PWRL           'imiting the amount of tuning accordingly...
        currAlignmentData.IndPWRH(0) = CByte(_txtSelect_38.Text)
        currAlignmentData.IndPWRH(1) = CByte(_txtSelect_39.Text)
        currAlignmentData.IndPWRH(2) = CByte(_txtSelect_40.Text)
        currAlignmentData.IndPWRH(3) = CByte(_txtSelect_41.Text)
        currAlignmentData.IndPWRH(4) = CByte(_txtSelect_42.Text)
        currAlignmentData.IndPWRH(5) = CByte(_txtSelect_43.Text)
        currAlignmentData.IndPWRH(6) = CByte(_txtSelect_44.Text)
        currAlignmentData.IndPWRH(7) = CByte(_txtSelect_45.Text)
        currAlignmentData.IndPWRH(8) = currAlignmentData.PWRH           'limiting the amount of tuning
        currAlignmentData.IndPWRH(9) = currAlignmentData.PWRH           'limiting the amount of tuning

        Save_Successful = True

        CommitPowerData = Save_Successful

    End Function

    Private Function CommitMiscData() As Boolean

        Dim Save_Successful As Boolean

        Save_Successful = False

        currAlignmentData.AUXOUTSET = CByte(_txtSelect_28.Text)                      'Map local memory
        ' This matches the inversion TuneMisc applies when sending option 26: a box value of 200
        ' is stored as 55. The other three readings are stored as they are.
        currAlignmentData.NOISE_SQSET = (255 - CDbl(_txtSelect_26.Text))             'Map local memory
        currAlignmentData.RSSI_SQSET = CByte(_txtSelect_27.Text)                     'Map local memory
        currAlignmentData.AUXINSET = CByte(_txtSelect_29.Text)                       'Map local memory

        Save_Successful = True

        CommitMiscData = Save_Successful

    End Function
#End Region

End Class
