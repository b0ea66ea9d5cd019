' Moves a radio's configuration image between the serial port, the byte buffers and RadioData, and
' loads firmware from S-record files. Reading runs ListenForModel (ping, *06 version, *07 type),
' then ListenForAllData fills inbuf and InBuftoRadioData decodes it into RadioData and the
' RadioChannelData mirror tables, after which the narrowband check may clear wideband bits.
' Writing builds outBuf with RadioDataToOutbuf, then ProgramRadio sends the writable address
' ranges, reads the image back into vbuf and compares each block. Every send routine leaves the
' radio's reply in the shared Echo, which callers parse at once, and CharDelay, tuned by Test_Com,
' paces each character sent.
Imports System.IO.Ports
Imports System.Text
Imports System.Threading

Module Comm

    ''' <summary>
    ''' inbuf holds the image read by ListenForAllData and decoded by InBuftoRadioData, and it is
    ''' the base that RadioDataToOutbuf copies from. vbuf receives the read-back that ProgramRadio
    ''' compares against outBuf. Both have 513 entries, 0-512, of which 0-511 are used.
    ''' </summary>
    Public inbuf(512) As Byte, vbuf(512) As Byte
    ''' <summary>
    ''' outBuf is the image ProgramRadio sends byte by byte, and outBufCtr is the address being
    ''' sent. outBufCtr is a Short, which matches the ByRef Short address parameter of
    ''' OKtoWriteHere, so it can be passed directly.
    ''' </summary>
    Public outBuf(512) As Byte, outBufCtr As Short

    ''' <summary>
    ''' Thin wrapper over Thread.Sleep, so the many millisecond pauses in this module read as
    ''' Sleep(n).
    ''' </summary>
    Public Sub Sleep(ByVal dwMilliseconds As Int32)
        Thread.Sleep(dwMilliseconds)
    End Sub

    ''' <summary>
    ''' Set True by SetStatusBar and False by ResetStatusBar.
    ''' </summary>
    Private StatusBarUpdates As Boolean
    ''' <summary>
    ''' Last reply text from the radio. SendChar, SendCharWait and SendCmd overwrite it on every
    ''' call, and SendCmdOrig rebuilds it from the characters that echoed correctly. A caller must
    ''' therefore parse it before sending anything else.
    ''' </summary>
    Public Echo As String
    ''' <summary>
    ''' Milliseconds SendChar waits after writing before it starts polling for the echo. Test_Com
    ''' starts it at 5 and raises it in steps of 5 until ten test characters echo, so its value
    ''' settles only once Test_Com has run.
    ''' </summary>
    Private CharDelay As Short      'Time between bytes

    ''' <summary>
    ''' Reads the live image, sends *00, decodes the image into RadioData, and offers the narrowband
    ''' update when wideband channels are found on a radio whose type byte lacked the narrowband
    ''' bit. Returns False only when the image read fails; declining the update still returns True.
    ''' </summary>
    Public Function readCurrRadioData() As Boolean
        If Not ListenForAllData() Then Return False

        ' *00 is the same command ResetRadio sends. It goes out after the image is read and before
        ' the image is decoded.
        SendCommandToRadio("*00", 2, Echo)

        ' Decoding must come before CheckForWBRadioData, which reads RadioData.ChanStruct, the
        ' B_ChanStruct mirror and VHFmodel, all of which InBuftoRadioData sets.
        InBuftoRadioData(RadioData, inbuf)

        If CheckForWBRadioData() Then
            ' NBCompliant comes from bit 7 of the type byte in Read_Model, so a radio that already
            ' has that bit gets no prompt even when wideband channels are found.
            If Not NBCompliant Then
                Dim r As Integer = MsgBox("This radio does not conform to the FCC narrowband mandate." & vbCrLf & "       Do you wish to update for narrowband compliance?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "FCC Narrowband Update")
                If r = vbYes Then
                    ' Init_CH_BW only edits RadioData and the mirror tables in memory, which is
                    ' why the second message says the radio still has to be programmed.
                    Init_CH_BW()
                    r = MsgBox("Update is not complete until the radio is programmed.", MsgBoxStyle.OkOnly, "FCC Narrowband Update")
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Clears the wideband bit (bit 0 of byte 3) on valid channels whose transmit frequency lies in
    ''' the narrowband bands. The change goes to RadioData and to its mirror table: NonB_ChanStruct
    ''' for type 11, B_ChanStruct for the others. VHF uses 150-170 and UHF 450-470, both with the
    ''' ends included, as CheckForWBRadioData does. The four UHF frequencies below keep wideband,
    ''' and a warning is shown if one of them is already narrowband.
    ''' </summary>
    Public Sub Init_CH_BW()
        ' WBNB_Chan is shared by all eight channels, so the warning at the end is shown once,
        ' however many of the four fixed UHF frequencies are already narrowband.
        Dim Ix As Short, WBNB_Chan As Boolean, sTXFreq As String = "", sTXBW As String = ""
        WBNB_Chan = False

        If RadioType = DTX142 Then
            For Ix = 0 To 7
                ' Bit 1 of byte 3 set marks a channel that is not valid; such channels keep their
                ' bandwidth bit untouched.
                If (RadioData.ChanStruct(Ix, 3) And 2) <> 2 Then
                    ' ConvFreq fills sTXFreq with the transmit frequency as text, and fills sTXBW
                    ' with WB when bit 0 of byte 3 is set and NB otherwise.
                    ConvFreq(Ix, sTXFreq, sTXBW)
                    If VHFmodel = True Then
                        'if freq is 150-170 and bandwidth is WB, turn off wideband
                        If Val(sTXFreq) >= 150 And Val(sTXFreq) <= 170 And sTXBW = "WB" Then
                            ' And &HFE clears only bit 0, the wideband bit. A byte of 0x05 becomes
                            ' 0x04, and bit 1 (validity) and all other bits stay as they were.
                            RadioData.ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                            ' The DTX142 branch mirrors into NonB_ChanStruct because
                            ' InBuftoRadioData fills that table for this type. The value written
                            ' is the byte already cleared on the line above.
                            RadioChannelData.NonB_ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                        End If

                    Else
                        'Case of UHF and 452.9375 or 457.9375 or 459.4375 or 469.4375 and narrowband
                        If Val(sTXFreq) = 452.9375 Or Val(sTXFreq) = 457.9375 Or Val(sTXFreq) = 459.4375 Or Val(sTXFreq) = 469.4375 Then
                            ' These four values are compared exactly, so the text from ConvFreq
                            ' must parse to the same Double. Their bandwidth bits are never
                            ' cleared; a narrowband one only triggers the warning.
                            If sTXBW = "NB" Then WBNB_Chan = True

                        Else
                            'case of other UHF
                            If Val(sTXFreq) >= 450 And Val(sTXFreq) <= 470 Then
                                If sTXBW = "WB" Then
                                    RadioData.ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                                    RadioChannelData.NonB_ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                                End If

                            End If
                        End If
                    End If
                End If
            Next Ix
        ElseIf RadioType = DTX142B Then
            ' Same tests as the DTX142 branch; the mirror here is B_ChanStruct, the table
            ' InBuftoRadioData fills for this type.
            For Ix = 0 To 7
                If (RadioData.ChanStruct(Ix, 3) And 2) <> 2 Then
                    ConvFreq(Ix, sTXFreq, sTXBW)
                    If VHFmodel = True Then
                        'if freq is 150-170 and bandwidth is WB, turn off wideband
                        If Val(sTXFreq) >= 150 And Val(sTXFreq) <= 170 And sTXBW = "WB" Then
                            RadioData.ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                            RadioChannelData.B_ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                        End If

                    Else
                        'Case of UHF and 452.9375 or 457.9375 or 459.4375 or 469.4375 and narrowband
                        If Val(sTXFreq) = 452.9375 Or Val(sTXFreq) = 457.9375 Or Val(sTXFreq) = 459.4375 Or Val(sTXFreq) = 469.4375 Then
                            If sTXBW = "NB" Then WBNB_Chan = True

                        Else
                            'case of other UHF
                            If Val(sTXFreq) >= 450 And Val(sTXFreq) <= 470 Then
                                If sTXBW = "WB" Then
                                    RadioData.ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                                    RadioChannelData.B_ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                                End If

                            End If
                        End If
                    End If
                End If
            Next Ix
        ElseIf RadioType = DTX142C Then
            ' Same tests again, mirrored into B_ChanStruct as for DTX142B.
            For Ix = 0 To 7
                If (RadioData.ChanStruct(Ix, 3) And 2) <> 2 Then
                    ConvFreq(Ix, sTXFreq, sTXBW)
                    If VHFmodel = True Then
                        'if freq is 150-170 and bandwidth is WB, turn off wideband
                        If Val(sTXFreq) >= 150 And Val(sTXFreq) <= 170 And sTXBW = "WB" Then
                            RadioData.ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                            RadioChannelData.B_ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                        End If

                    Else
                        'Case of UHF and 452.9375 or 457.9375 or 459.4375 or 469.4375 and narrowband
                        If Val(sTXFreq) = 452.9375 Or Val(sTXFreq) = 457.9375 Or Val(sTXFreq) = 459.4375 Or Val(sTXFreq) = 469.4375 Then
                            If sTXBW = "NB" Then WBNB_Chan = True

                        Else
                            'case of other UHF
                            If Val(sTXFreq) >= 450 And Val(sTXFreq) <= 470 Then
                                If sTXBW = "WB" Then
                                    RadioData.ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                                    RadioChannelData.B_ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                                End If

                            End If
                        End If
                    End If
                End If
            Next Ix
        ElseIf RadioType = DTX145A Or RadioType = DTX145B Or RadioType = DTX446 Then
            ' The three 512-byte types share one branch and, like DTX142B and DTX142C, mirror into
            ' B_ChanStruct.
            For Ix = 0 To 7
                If (RadioData.ChanStruct(Ix, 3) And 2) <> 2 Then
                    ConvFreq(Ix, sTXFreq, sTXBW)
                    If VHFmodel Then
                        'if freq is 150-170 and bandwidth is WB, turn off wideband
                        If Val(sTXFreq) >= 150 And Val(sTXFreq) <= 170 And sTXBW = "WB" Then
                            RadioData.ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                            RadioChannelData.B_ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                        End If

                    Else
                        'Case of UHF and 452.9375 or 457.9375 or 459.4375 or 469.4375 and narrowband
                        If Val(sTXFreq) = 452.9375 Or Val(sTXFreq) = 457.9375 Or Val(sTXFreq) = 459.4375 Or Val(sTXFreq) = 469.4375 Then
                            If sTXBW = "NB" Then WBNB_Chan = True
                        Else
                            'case of other UHF
                            If Val(sTXFreq) >= 450 And Val(sTXFreq) <= 470 Then
                                If sTXBW = "WB" Then
                                    RadioData.ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                                    RadioChannelData.B_ChanStruct(Ix, 3) = RadioData.ChanStruct(Ix, 3) And &HFE
                                End If

                            End If
                        End If
                    End If
                End If
            Next Ix
        End If

        ' Shown after all channels are checked. The bandwidth bits of the four fixed frequencies
        ' are not changed by this method.
        If WBNB_Chan Then
            Dim eot_msg As String = "This radio is programmed for EOT/HOT operation and Narrowband. When finished upgrading " & _
            "the firmware, read the radio and uncheck the narrowband box on any channel programmed for EOT/HOT and narrowband. " & _
            "Failure to use this setting will result in too low a deviation for satisfactory EOT/HOT communication."
            MsgBox(eot_msg, MsgBoxStyle.Exclamation, "Warning!")
        End If

    End Sub

    ''' <summary>
    ''' Decodes inbuf with InBuftoRadioData once DiskLayer.readRadioData reports success, then runs
    ''' the same narrowband check as readCurrRadioData with a prompt worded for a file. Returns
    ''' False only if that read fails.
    ''' </summary>
    Public Function RecallRadioData() As Boolean
        Dim r As Integer

        If Not DiskLayer.readRadioData Then Return False

        InBuftoRadioData(RadioData, inbuf)

        ' RMODEL is overwritten with the module's current RadioType. ProgramRadio later checks
        ' RMODEL to choose the start address.
        RadioData.ReadOnlys.RMODEL = RadioType
        If CheckForWBRadioData() Then
            If Not NBCompliant Then
                r = MsgBox("This file does not conform to the FCC narrowband mandate." & vbCrLf & "       Do you wish to update for narrowband compliance?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "FCC Narrowband Update")
                ' Unlike readCurrRadioData, there is no follow-up message here; the changes still
                ' exist only in memory until the radio is programmed.
                If r = vbYes Then Init_CH_BW()
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Wakes the link with a run of 0xFF bytes, then needs four '?' pings in a row that each come
    ''' back as '??'. A missed ping restarts the whole sequence, preamble included. Three misses
    ''' with no hit between them return False.
    ''' </summary>
    Public Function PingRadio() As Boolean
        Dim r As Double
        Dim Tries As Integer = 0

PingRad_Start:
        ' Each restart runs this preamble again: 100 bytes at 35 ms each take about 3.5 s.
        ' Chr(255) goes out as the single byte 0xFF because SetSerialPort sets code page 1252 on
        ' the port.
        For i As Integer = 1 To 100
            frmMain.SerialPort1.Write(Chr(255))
            Thread.Sleep(35)    '48 bit times + some extra. 
        Next

        PingRadio = False
        ' This Dim has an initializer and sits after the label, so each GoTo restart runs it again
        ' and sets HowManyReceived back to 0. The four hits must therefore all follow the latest
        ' restart.
        Dim HowManyReceived As Integer = 0, tim As Double = DateAndTime.Timer, chars As Integer = 0

        Do
            'Send out ping
            SendChar("?", 250)
            Thread.Sleep(15)

            If Echo = "??" Then
                HowManyReceived += 1
                ' A hit clears Tries, so only three consecutive misses end the ping with False.
                Tries = 0
                Thread.Sleep(50)
            Else
                Tries += 1
                ' The GoTo jumps back to before the preamble while Tries keeps its count, because
                ' Tries is declared above the label.
                If Tries < 3 Then GoTo PingRad_Start       'ping again
            End If

            r = DateAndTime.Timer
        Loop Until HowManyReceived = 4 Or Tries = 3

        chars = Len(Echo)

        ' After the fourth hit, a space is sent before True is returned.
        If HowManyReceived = 4 Then
            SendChar(" ", 100)
            Thread.Sleep(15)
            PingRadio = True
        End If
    End Function

    ''' <summary>
    ''' Runs the ping, firmware-version and model queries in that order and stops at the first
    ''' failure with False. mem_map_id is zeroed first, so any failure leaves it 0. On success, Rev
    ''' is replaced by the FWRev that Read_FWVer stored, because Read_Model does not set Rev. The
    ''' status frame and progress bar are made visible here and stay visible on failure.
    ''' </summary>
    Public Function ListenForModel(ByRef Rtype As Byte, ByRef Name As String, ByRef Rev As Single, ByRef mem_map_id As Int32) As Boolean

        ListenForModel = False
        mem_map_id = 0

        frmMain.ProgressBar1.Value = 0
        frmMain.ProgressBar1.Visible = True
        frmMain.FrameStatus.BringToFront()
        frmMain.FrameStatus.Visible = True
        frmMain.UpdateStatusBarText("Reading Radio", "Pinging Radio...")

        ' Each step adds 5 to the progress bar, and only after it succeeds.
        If Not PingRadio() Then GoTo ListenForMod_Sub_End

        frmMain.ProgressBar1.Value += 5

        If Not Read_FWVer() Then GoTo ListenForMod_Sub_End
        frmMain.ProgressBar1.Value += 5

        If Not Read_Model(Rtype, Name, Rev, mem_map_id) Then GoTo ListenForMod_Sub_End

        Rev = FWRev
        frmMain.ProgressBar1.Value += 5

        Return True

ListenForMod_Sub_End:
    End Function

    ''' <summary>
    ''' Sends *06 and waits up to 2 s for 7 characters, then builds a version from characters 3-6.
    ''' With '04' at 3-4 and '81' at 5-6, the text '04.81' gives FWRev 4.81. It tries at most three
    ''' times, stops once FWRev is above 0, and returns True if any reply was longer than six
    ''' characters. A failed send ends the loop with the result so far.
    ''' </summary>
    Public Function Read_FWVer() As Boolean
        Dim i As Short = 0

        Read_FWVer = False
        While True
            If Not SendCmd("*06", 7, 2) Then Exit While

            If Len(Echo) > 6 Then Read_FWVer = True

            ' FWRev is module-wide. InBuftoRadioData compares it against 4.81, and ProgramRadio
            ' compares Rev (taken from it by ListenForModel) against the same value.
            FWRev = Val(Mid(Echo, 3, 2) & "." & Mid(Echo, 5, 2))
            ' i counts the extra attempts; passes with i at 0, 1 and 2 give three tries at most.
            If i >= 2 Then Exit While
            If FWRev > 0 Then Exit While
            i = i + 1
        End While

    End Function

    ''' <summary>
    ''' Sends *07 for the type and model bytes and sets NBCompliant, Rtype, Model, DTOnly and Name
    ''' from the reply. It then picks mem_map_id from Rtype and updates control visibility. An
    ''' unrecognized model gets one more full query, and a second unrecognized answer returns False.
    ''' </summary>
    Public Function Read_Model(ByRef Rtype As Byte, ByRef Name As String, ByRef Rev As Single, ByRef mem_map_id As Int32) As Boolean
        Dim i As Short = 0

        Read_Model = False
        While True
            ' One retry after 250 ms when the reply does not arrive within SendCmd's default 2 s.
            If Not SendCmd("*07", 7) Then
                Thread.Sleep(250)
                If Not SendCmd("*07", 7) Then
                    Exit While
                End If
            End If

            'use NBCompliant flag to store FCC narrowband mandate
            'unless this is an old radio that doesn't support FCC narrowband
            'if the "dirty" bit is set, set the NBCompliant flag and then 'clean up' the byte
            Dim iTmpRtype As Integer = str2num(Mid(Echo, 3, 2))
            ' Bit 7 of the type byte flags narrowband support and is masked off before the type is
            ' used.
            If iTmpRtype >= 128 Then    'FCC narrowband bit is set
                NBCompliant = True
                ' The low seven bits are written as hex digits and those digits are then read as a
                ' decimal number: a masked value of 0x12 gives Hex '12' and Rtype 12. The other
                ' branch uses hex2num on the two raw characters instead.
                Rtype = Val(Hex(iTmpRtype And &H7F))
            Else                        'This is an orig radio, FCC narrowband N/A
                NBCompliant = False
                Rtype = hex2num(Mid(Echo, 3, 2))
            End If


            ' Characters 5-6 are the model byte in hex, so 'A1' gives 161.
            Model = Val("&H" & Mid(Echo, 5, 2))

            ' DTOnly is cleared before the table, so it ends up True only for the cases that set
            ' it. MURS is set by a single case and is not cleared here.
            DTOnly = False

            ' Only these six types go through the name table. Any other type is named
            ' Unrecognized, which triggers the second query.
            If Rtype = DTX142 Or Rtype = DTX142B Or Rtype = DTX142C Or Rtype = DTX145A Or Rtype = DTX145B Or Rtype = DTX446 Then

                Select Case Model
                    Case 0
                        Name = "DTX-142-G"
                    Case 1
                        Name = "DTX-142-O"
                    Case 32
                        Name = "DT-142-G"
                        DTOnly = True
                    Case 33
                        Name = "DT-142-O"
                        DTOnly = True
                    Case 64
                        Name = "DR-142-G"
                    Case 65
                        Name = "DR-142-O"

                    Case 128
                        Name = "DTX-442-G"
                    Case 129
                        Name = "DTX-442-O"
                    Case 160
                        Name = "DT-442-G"
                        DTOnly = True
                    Case 161
                        Name = "DT-442-O"
                        DTOnly = True
                    Case 192
                        Name = "DR-442-G"
                    Case 193
                        Name = "DR-442-O"

                    Case 16
                        Name = "DTX-145-G"
                    Case 17
                        Name = "DTX-145-O"
                    Case 18
                        Name = "DTX-145M"
                        MURS = True
                    Case 48
                        Name = "DT-145-G"
                        DTOnly = True
                    Case 49
                        Name = "DT-145-O"
                        DTOnly = True
                    Case 80
                        Name = "DR-145-G"
                    Case 81
                        Name = "DR-145-O"

                    Case 144
                        Name = "DTX-445-G"
                    Case 145
                        Name = "DTX-445-O"
                    Case 146
                        Name = "DTX-445-H"
                    Case 147
                        Name = "DTX-446-O"
                    Case 148
                        Name = "DTX-446-G"
                    Case 176
                        Name = "DT-445-G"
                        DTOnly = True
                    Case 177
                        Name = "DT-445-O"
                        DTOnly = True
                    Case 178
                        Name = "DT-445-H"
                        DTOnly = True
                    Case 179
                        Name = "DT-446-T"
                        DTOnly = True
                    Case 208
                        Name = "DR-445-G"
                    Case 209
                        Name = "DR-445-O"
                    Case 210
                        Name = "DR-445-H"
                    Case 211
                        Name = "DR-446-T"
                    Case Else
                        Name = "Unrecognized"
                End Select

                ' mem_map_id selects the write ranges in OKtoWriteHere and the halt address in
                ' ProgramRadio: maps 40 and 50 end at 0x100, and maps 60 and 65 end at 0x200.
                ' DTX142B and DTX142C share map 50, and DTX145A and DTX446 share map 60.
                Select Case Rtype
                    Case DTX142
                        mem_map_id = 40
                    Case DTX142B
                        mem_map_id = 50
                    Case DTX142C
                        mem_map_id = 50
                    Case DTX145A
                        mem_map_id = 60
                    Case DTX145B
                        mem_map_id = 65
                    Case DTX446
                        mem_map_id = 60
                    Case Else
                        mem_map_id = 40
                End Select
            Else
                Name = "Unrecognized"
            End If

            ' These visibility tests read the module-wide ModelName, not the Name decoded just
            ' above. InBuftoRadioData repeats the same tests after every decode.
            If (ModelName = "DT-142-O") Or (ModelName = "DT-142-G") Or (ModelName = "DT-442-O") Or (ModelName = "DT-442-G") Then
                frmMain.chkQuickSleep.Visible = False
            ElseIf (ModelName = "DT-145-O") Or (ModelName = "DT-145-G") Or (ModelName = "DT-445-O") Or (ModelName = "DT-445-G") Then
                frmMain.chkQuickSleep.Visible = False
            Else
                frmMain.chkQuickSleep.Visible = True
            End If

            ' For the names in these two lists, index 0 of the main label, its text box and its
            ' unit label are all hidden together.
            If (ModelName = "DR-142-O") Or (ModelName = "DR-142-G") Or (ModelName = "DR-442-O") Or (ModelName = "DR-442-G") Then
                frmMain._lblMain_0.Visible = False
                frmMain._txtMain_0.Visible = False
                frmMain._lblUOM_0.Visible = False
            ElseIf (ModelName = "DR-145-O") Or (ModelName = "DR-145-G") Or (ModelName = "DR-445-O") Or (ModelName = "DR-445-G") Then
                frmMain._lblMain_0.Visible = False
                frmMain._txtMain_0.Visible = False
                frmMain._lblUOM_0.Visible = False
            Else
                frmMain._lblMain_0.Visible = True
                frmMain._txtMain_0.Visible = True
                frmMain._lblUOM_0.Visible = True
            End If

            ' A recognized name exits the loop and returns True. On the first unrecognized answer,
            ' i becomes 1 and the query repeats; a second unrecognized answer jumps past the True
            ' assignment.
            If Name <> "Unrecognized" Then Exit While
            If i = 1 Then
                GoTo ReadModel_Sub_End
            End If

            i = 1
        End While

        Read_Model = True

ReadModel_Sub_End:
    End Function

    ''' <summary>
    ''' Reads the whole memory image into inbuf with *08, repeating until the byte sum matches the
    ''' checksum; there is no retry limit. The reply has two leading characters, then the data from
    ''' character 3, then the checksum byte: at 259 after 256 data bytes, at 515 after 512. The
    ''' check is sum Mod 256, so a sum of 0x1234 needs checksum 0x34. For any other RadioType
    ''' nothing is read, both values stay 0, and it returns True at once with inbuf unchanged.
    ''' A reply that does not arrive in time returns False.
    ''' </summary>
    Public Function ListenForAllData() As Boolean
        Dim radiotot As Long, i As Short, ChkSumByte As Integer

        Do
            ' radiotot restarts at 0 on each attempt. A Long holds 512 bytes of up to 255 each
            ' (130560) without overflow.
            radiotot = 0
            frmMain.UpdateStatusBarText("Reading Radio", "Reading Data from Radio...")
            frmMain.Refresh()
            If RadioType = JMX141X Or RadioType = DTX142 Or RadioType = DTX142B Or RadioType = DTX142C Then
                ' For the 256-byte types, SendCmd waits up to 4 s for 262 characters. A timeout
                ' leaves with False, and inbuf keeps whatever an earlier attempt wrote into it.
                If Not SendCmd("*08", 262, 4) Then Return False
                For i = 0 To 255
                    ' Echo is 1-based and the data starts at character 3, so byte i comes from
                    ' character i + 3: byte 0 from character 3, byte 255 from character 258.
                    inbuf(i) = Asc(Mid(Echo, i + 3, 1))
                    radiotot = radiotot + inbuf(i)
                Next i
                ChkSumByte = Asc(Mid(Echo, 259, 1))
            ElseIf (RadioType = DTX145A) Or (RadioType = DTX145B) Or (RadioType = DTX446) Then        'DTX-145TA
                If Not SendCmd("*08", 515, 4) Then Return False
                ' Same layout at twice the size: bytes 0-511 come from characters 3-514.
                For i = 0 To 511                                               'read both sides of the buffer
                    inbuf(i) = Asc(Mid(Echo, i + 3, 1))
                    radiotot = radiotot + inbuf(i)
                Next i
                ChkSumByte = Asc(Mid(Echo, 515, 1))
            End If
            ' A beep sounds on every attempt, so repeated beeps mean the checksum keeps failing.
            Beep()
        Loop Until radiotot Mod 256 = ChkSumByte

        Return True

    End Function

    ''' <summary>
    ''' Reads the image into vbuf for the compare in ProgramRadio. Stops after a matching checksum
    ''' or after the second attempt. For 256-byte types, ten '?' characters are sent first. A
    ''' 512-byte reply shorter than 511 characters, or a 256-byte reply that does not arrive in
    ''' time, leaves vbuf as it was.
    ''' </summary>
    Public Function ListenForVerfData() As Boolean
        Dim vstot As Integer, i As Integer, rtrycnt As Short, vcksumbyte As Short
        Do
            ' rtrycnt has no explicit initializer; as a local Short it starts at 0 on each call,
            ' so the loop stops after the second pass.
            rtrycnt = rtrycnt + 1
            vstot = 0
            If RadioType = JMX141X Or RadioType = DTX142 Or RadioType = DTX142B Or RadioType = DTX142C Then
                ' Ten '?' characters go out one at a time, each waiting for its reply before the
                ' next.
                SendCommandToRadio("??????????", 2, Echo)
                Sleep(15)
                ' Continue Do goes straight to the Loop Until test with vstot still 0.
                If Not SendCmd("*08", 262, 4) Then Continue Do
                For i = 0 To 255
                    vbuf(i) = Asc(Mid(Echo, i + 3, 1))
                    vstot = vstot + (vbuf(i))
                Next i
                vcksumbyte = Asc(Mid(Echo, 259, 1))
            ElseIf (RadioType = DTX145A) Or (RadioType = DTX145B) Or (RadioType = DTX446) Then        'DTX-145TA
                ' The SendCmd result is not checked here; the length test below decides whether
                ' vbuf is filled.
                SendCmd("*08", 515, 4)
                If Len(Echo) >= 511 Then                                           'read both sides of the buffer
                    For i = 0 To 511
                        vbuf(i) = Asc(Mid(Echo, i + 3, 1))
                        vstot = vstot + (vbuf(i))
                    Next i
                    vcksumbyte = Asc(Mid(Echo, 515, 1))
                End If
            End If
        Loop Until vstot Mod 256 = vcksumbyte Or rtrycnt = 2

    End Function

    ''' <summary>
    ''' Writes crd to the radio in blocks of writable addresses and checks each block by reading the
    ''' whole image back. Each byte goes out as two hex-digit characters. An unwritable address
    ''' closes the block with a carriage return; ListenForVerfData then fills vbuf, and the bytes
    ''' from blockStart to the last one sent are compared with outBuf. A mismatch resends from the
    ''' first bad byte, with at most ten retries in a row. A match skips ahead to the next writable
    ''' address and sends its *02 start command.
    ''' </summary>
    Public Function ProgramRadio(ByVal crd As t_Radio, ByVal Rtype As Byte, ByVal Name As String, ByVal Rev As Single, ByVal mem_map_id As Int32) As Boolean
        Dim writeok As Boolean
        Dim outstr As String
        Dim halt_address As Integer                 'halt address. When radio has this address sent, programming stops
        Dim fail_address As Integer                 'first address whose read back byte does not match
        Dim rec_block_compare As String             'hex string for the received block compare characters
        Dim success_prog As Boolean                 'this flag is true if the successful programming of a block is confirmed
        Dim not_success_try As Integer
        Dim blockStart As Integer                   'first address of the block being written
        Dim i As Integer

        'If Radio is DTX142, then make sure that the 6.25kHz spaced freqs
        'can be programed in this rev of the radio.

        If Rtype = DTX142 Then
            'if this is a DTX142 check for the version below 4.81
            Dim bflg6_25 As Boolean = False
            'determine if any 6.25kHz freqs exist in any channel
            'If they don't exist, then it really doesn't matter what rev of FW is on the radio
            For i = 0 To 7
                ' Bit 1 of byte 3 clear marks a valid channel; only valid channels count toward
                ' the 6.25 kHz check.
                If ((crd.ChanStruct(i, 3) And 2) = 0) Then  'valid channel
                    If (crd.ChanData(i).RxSpcChan) Then bflg6_25 = True
                    If (crd.ChanData(i).TxSpcChan) Then bflg6_25 = True
                End If
            Next

            'if there are 6.25kHz spaced frequencies and  rev < 4.81 then ERROR!
            If ((Rev < 4.81F) And (bflg6_25)) Then
                MsgBox("Warning! 6.25 kHz spaced frequencies not compatible with radio revision " + CStr(Rev), MsgBoxStyle.Critical, "Radio Programming Error!")
                Beep()
                ProgramRadio = False
                ResetStatusBar()
                GoTo ProgRad_Sub_End
            End If
        End If

        frmMain.UpdateStatusBarText("Programming Radio", "Sending Current Data to Radio...")
        ' RadioDataToOutbuf also copies the finished image into DestRadio.
        If Not RadioDataToOutbuf(crd, Rtype, Name, Rev, mem_map_id) Then
            Beep()
            ProgramRadio = False
            ResetStatusBar()
            GoTo ProgRad_Sub_End
        End If

        ' Test_Com also settles CharDelay, which paces every character sent in the loop below.
        writeok = Test_Com()

        If Not writeok Then
            ProgramRadio = False
            GoTo ProgRad_Sub_End
        End If

        ' All the listed types start writing at address 0000. Any other RMODEL starts at 0002, so
        ' bytes 0 and 1 are neither sent nor compared.
        If crd.ReadOnlys.RMODEL = JMX141X Or crd.ReadOnlys.RMODEL = DTX142 Or crd.ReadOnlys.RMODEL = DTX142B Or _
           crd.ReadOnlys.RMODEL = DTX142C Or crd.ReadOnlys.RMODEL = DTX145A Or crd.ReadOnlys.RMODEL = DTX145B Or _
           crd.ReadOnlys.RMODEL = DTX446 Then
            ' The start address follows *02 as four hex digits, the same format the loop builds
            ' later with Right("000" & Hex(n), 4).
            SendCmd("*020000", 2, 1)
            outBufCtr = 0
            blockStart = 0
        Else
            SendCmd("*020002", 2, 1)
            outBufCtr = 2
            blockStart = 2
        End If

        ' halt_address is one past the last address that may be written: 0x100 (256) for maps 30,
        ' 40 and 50, and 0x200 (512) for maps 60, 65 and 5.
        Select Case mem_map_id
            Case 30, 40, 50
                halt_address = &H100
            Case 60
                halt_address = &H200
            Case 65
                halt_address = &H200
            Case 5
                halt_address = &H200
        End Select

        Thread.Sleep(15)
        not_success_try = 0
        Do
            ' Inside a writable run, each pass sends one byte; the first unwritable address closes
            ' the block.
            If OKtoWriteHere(outBufCtr, Rtype, Name, Rev, mem_map_id) Then
                'Need to do a block write here
                If outBufCtr = 256 Then
                    'Response to the end of the blocked data dump
                    SendCmd(Chr(13) & "*020100", 2, 1)
                End If

                ' The high digit goes first. formattedHex pads to two digits and Left takes the
                ' first one, so 0x0A sends '0' then 'A', and 0xFF sends 'F' then 'F'.
                outstr = Left(formattedHex(outBuf(outBufCtr), 2), 1)
                SendChar(outstr, 100)

                Thread.Sleep(15)

                ' Hex without padding still ends in the low digit, so taking the rightmost
                ' character also works for single-digit values.
                outstr = Right(Hex(outBuf(outBufCtr)), 1)
                SendChar(outstr, 200)

                Thread.Sleep(15)
                ' The counter advances only after both digits have been sent.
                outBufCtr += 1

            Else        'else for if OKToWriteHere
                'end address of previous block write
                '=======================================================
                Dim endAddr As Integer
                ' endAddr is the last address sent. For a run that started at 0 and stopped at 82,
                ' it is 81.
                endAddr = outBufCtr - 1

                ' The carriage return ends the block, and the two pauses come before the full
                ' read-back into vbuf.
                SendChar(Chr(13), 200)      'termination
                Thread.Sleep(15)
                Thread.Sleep(15)
                ListenForVerfData()         'read back the radio

                'compare each byte in the radio to what we wanted to program
                success_prog = True
                i = blockStart
                Do
                    ' Only the current block, from blockStart to endAddr, is compared; earlier
                    ' blocks were checked when they were written.
                    If vbuf(i) <> outBuf(i) Then
                        fail_address = i        'the byte stored in the radio does not match out buff
                        success_prog = False    'so, raise flag and stop comparing
                        ' After a mismatch, ten '?' characters go out, the same characters
                        ' ListenForVerfData sends before its own read.
                        SendCmd("??????????", 2, 1)
                        Thread.Sleep(15)
                    End If
                    i += 1
                Loop While success_prog And i <= endAddr

                If success_prog Then

                    ' A good block clears the retry count, so the limit counts only failures in a
                    ' row.
                    not_success_try = 0     'This is good, but... make sure that you don't
                    'stop at an area that should not have been written to anyway

                    Do Until OKtoWriteHere(outBufCtr, Rtype, Name, Rev, mem_map_id)
                        ' This loop skips the unwritable gap: after a block ending at 81,
                        ' addresses 82-87 are skipped and the next block starts at 88 (*020058).
                        ' For maps 40, 50, 60 and 65, no closed range reaches past 511, so this
                        ' skip stops at 512 at the latest.
                        outBufCtr += 1      'move on to the beginning of a writeable block
                    Loop

                    blockStart = outBufCtr

                    ' Under map 40, the last block ends at 251. The skip over 252-511 reaches 512,
                    ' which is at or past 0x100, so writing ends.
                    If (outBufCtr >= halt_address) Then
                        Exit Do             'all done (successfully)
                    End If

                    'Program is still not finished, prepare for the next sequence
                    rec_block_compare = Right("000" & Hex(outBufCtr), 4)
                    ' Example: outBufCtr 241 is hex F1, which pads to '00F1', so the radio
                    ' receives *0200F1.
                    SendCmd("*02" & rec_block_compare, 2, 1)
                    Thread.Sleep(15)
                Else
                    'the block is not programmed successfully
                    not_success_try += 1                    'count each nonsuccessful write
                    ' The count passes 10 on the eleventh failure in a row. success_prog is then
                    ' False, so the method returns False.
                    If not_success_try > 10 Then            'if more than 10, then the radio is not programmed properly
                        Exit Do
                    End If

                    ' Writing resumes at the first mismatching byte while blockStart stays where
                    ' it was, so the next compare covers the whole block again.
                    outBufCtr = fail_address
                    rec_block_compare = Right("000" & Hex(outBufCtr), 4)
                    SendCmd("*02" & rec_block_compare, 2, 1)
                    Thread.Sleep(15)
                End If
            End If          'END OF OKTOWRITE CODE BLOCK
            ' Progress is the share of halt_address reached: 128 of 256 shows 50.
            frmMain.ProgressBar1.Value = Int(outBufCtr / halt_address * 100)
            If (outBufCtr > halt_address) Then
                'exception
                Debugger.Break()
            End If
        Loop While outBufCtr < halt_address

        ' A final carriage return ends the last block, and then *00 is sent.
        SendChar(Chr(13), 200)
        Thread.Sleep(15)
        SendCmd("*00", 2, 1)
        Beep()
        ' The result is the outcome of the last block compare.
        ProgramRadio = success_prog
        ResetStatusBar()

ProgRad_Sub_End:
    End Function

    ''' <summary>
    ''' Decides, address by address, whether ProgramRadio may write. Maps 40 and 50 allow 0-81,
    ''' 88-236 and 241-251; map 60 also allows 288-367; map 65 allows 288-367 and 389-468 as well.
    ''' Addresses past 511 match no range and return True, and any other mem_map_id returns False
    ''' for every address.
    ''' </summary>
    Private Function OKtoWriteHere(ByRef addr As Short, ByRef Rtype As Byte, ByRef Name As String, ByRef Rev As Single, ByRef mem_map_id As Short) As Boolean

        OKtoWriteHere = True

        Select Case mem_map_id
            Case 40, 50
                Select Case addr
                    ' InBuftoRadioData reads the serial number from 82-86 and EFlag2 from 87 for
                    ' the 512-byte types, and it fills the two ReadOnlys values from 252-253;
                    ' these closed ranges keep those bytes from being rewritten.
                    Case 82 To 87, 237 To 240, 252 To 511
                        OKtoWriteHere = False
                End Select
            Case 60
                Select Case addr
                    ' 256-287 and 368-511 stay closed. That leaves 288-367 open, which includes
                    ' the 8-byte channel records RadioDataToOutbuf packs at 288-351.
                    Case 82 To 87, 237 To 240, 252 To 255, 256 To 287, 368 To 511
                        OKtoWriteHere = False
                End Select
            Case 65
                Select Case addr
                    ' Map 65 also opens 389-468, the ten 8-byte frequency records InBuftoRadioData
                    ' reads. The pull values at 377-388 and the TCVXO values at 469-472 stay
                    ' closed.
                    Case 82 To 87, 237 To 240, 252 To 255, 256 To 287, _
                         368 To 388, 469 To 511
                        OKtoWriteHere = False
                End Select
            Case Else          'not supported model
                OKtoWriteHere = False
        End Select

    End Function

    ''' <summary>
    ''' Reopens SerialPort1 on COM plus CurrComPort at 2400 baud with 8 data bits, no parity, one
    ''' stop bit, no handshake, and DTR and RTS raised. When Open throws, it shows the error text
    ''' and returns False; the combo box text is updated either way.
    ''' </summary>
    Public Function SetSerialPort() As Boolean
        Dim ex As Exception

        If frmMain.SerialPort1.IsOpen Then
            ' Closing first lets the name and settings change, because SerialPort refuses a new
            ' PortName while the port is open.
            frmMain.SerialPort1.Close()
        End If

        CommErr = False

        SetSerialPort = True

        frmMain.SerialPort1.PortName = "COM" & CurrComPort  'what comport?
        frmMain.SerialPort1.BaudRate = 2400                 'default
        frmMain.SerialPort1.DtrEnable = True
        frmMain.SerialPort1.RtsEnable = True
        frmMain.SerialPort1.Parity = IO.Ports.Parity.None
        frmMain.SerialPort1.DataBits = 8
        frmMain.SerialPort1.StopBits = IO.Ports.StopBits.One
        frmMain.SerialPort1.Handshake = IO.Ports.Handshake.None
        ' Code page 1252 is a single-byte encoding, so each Chr value written by the send routines
        ' goes out as one byte.
        frmMain.SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)


        Try
            frmMain.SerialPort1.Open()
        Catch ex
            frmMain.SerialPort1.Close()
            MessageBox.Show(ex.Message)
            SetSerialPort = False
        Finally

        End Try

        frmMain.cbComPorts.Text = "COM " & CurrComPort

    End Function

    ''' <summary>
    ''' Shows the progress bar at 0 and records that updates are on.
    ''' </summary>
    Public Sub SetStatusBar()
        frmMain.ProgressBar1.Visible = True
        frmMain.ProgressBar1.Value = 0
        StatusBarUpdates = True
    End Sub

    ''' <summary>
    ''' Hides and zeroes the bar. ProgramRadio and both firmware loaders call this when they finish.
    ''' </summary>
    Public Sub ResetStatusBar()
        frmMain.ProgressBar1.Visible = False
        frmMain.ProgressBar1.Value = 0
        StatusBarUpdates = False
    End Sub

    ''' <summary>
    ''' Same as ResetStatusBar, but StatusBarUpdates is left unchanged.
    ''' </summary>
    Public Sub HideStatusBar()
        frmMain.ProgressBar1.Visible = False
        frmMain.ProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Converts the receive and transmit frequency words of channels 0-7 from the RadioData layout
    ''' (high byte times 0x40 plus low byte) into the plain 16-bit layout of B_ChanStruct. RX_625
    ''' and TX_625 are set for odd values on valid channels that carry the spacing flag. All four
    ''' flag arrays are cleared first for each channel, so flags from an earlier decode do not
    ''' survive.
    ''' </summary>
    Public Sub Channel_NonB_Copy()
        Dim tmp_Freq As Integer, Ix As Short

        For Ix = 0 To 7
            RX_625(Ix) = False
            TX_625(Ix) = False
            RX_25(Ix) = False
            TX_25(Ix) = False

            ' Bytes 0 and 1 hold the receive word: low byte 33 and high byte 2 give 2 * 64 + 33 =
            ' 161.
            tmp_Freq = (RadioData.ChanStruct(Ix, 1) * &H40) + RadioData.ChanStruct(Ix, 0)
            If RadioData.ChanData(Ix).RxSpcChan Then    'Current data uses 6.25 k spacing
                ' An odd count with the spacing flag marks the channel for RX_625, but only when
                ' bit 1 of byte 3 is clear.
                If (tmp_Freq Mod 2) = 1 Then
                    If (RadioData.ChanStruct(Ix, 3) And 2) = 0 Then RX_625(Ix) = True   'valid channel and not inhibited
                End If

                ' Halve, dropping the odd step, then multiply by 5: 161 becomes 80 * 5 = 400.
                tmp_Freq = (tmp_Freq \ 2) * 5

            Else                    'copy 5Khz spaced frequencies unchanged
                ' Without the flag, the count is doubled: 160 becomes 320.
                tmp_Freq = tmp_Freq * 2

            End If

            ' Stored as a 16-bit value: 400 gives low byte 144 and high byte 1.
            RadioChannelData.B_ChanStruct(Ix, 0) = tmp_Freq Mod &H100
            RadioChannelData.B_ChanStruct(Ix, 1) = tmp_Freq \ &H100

            ' Bytes 4 and 5 hold the transmit word, which goes through the same steps into bytes 4
            ' and 5 of B_ChanStruct.
            tmp_Freq = (RadioData.ChanStruct(Ix, 5) * &H40) + RadioData.ChanStruct(Ix, 4)

            If RadioData.ChanData(Ix).TxSpcChan Then    'Current data uses 6.25 k spacing
                If (tmp_Freq Mod 2) = 1 Then
                    If (RadioData.ChanStruct(Ix, 3) And 2) = 0 Then TX_625(Ix) = True   'valid channel and not inhibited
                End If

                tmp_Freq = (tmp_Freq \ 2) * 5

            Else                    'copy 5Khz spaced frequencies unchanged
                tmp_Freq = tmp_Freq * 2

            End If

            RadioChannelData.B_ChanStruct(Ix, 4) = tmp_Freq Mod &H100
            RadioChannelData.B_ChanStruct(Ix, 5) = tmp_Freq \ &H100

        Next Ix

    End Sub

    ''' <summary>
    ''' Converts the 16-bit frequency words of channels 0-7 into the NonB_ChanStruct layout, whose
    ''' low byte keeps 6 bits; this is the reverse of Channel_NonB_Copy. For the listed model names,
    ''' odd values divisible by 5 become spacing-flag channels and other odd values set RX_25 or
    ''' TX_25. For all other names, odd values set RX_625 or TX_625. Unlike the other copy, this one
    ''' writes RxSpcChan and TxSpcChan back into RadioData.ChanData.
    ''' </summary>
    Public Sub Channel_B_Copy()
        Dim tmp_Freq As Integer, Ix As Short

        For Ix = 0 To 7
            RX_625(Ix) = False
            TX_625(Ix) = False
            RX_25(Ix) = False
            TX_25(Ix) = False

            tmp_Freq = (RadioData.ChanStruct(Ix, 1) * &H100) + RadioData.ChanStruct(Ix, 0)
            Select Case ModelName
                Case "DTX-142-G", "DTX-142-O", "DR-142-O", "DR-142-G", "DTX-145-G", "DTX-145-O", "DR-145-O", "DR-145-G", "DTX-145M"
                    ' Example: 405 is odd and divisible by 5, so it becomes 81 * 2 = 162 with
                    ' RxSpcChan set, and Channel_NonB_Copy turns 162 back into 405.
                    If (tmp_Freq Mod 2) = 1 Then    '12.5 kHz spacing
                        If (tmp_Freq Mod 5) = 0 Then    'did it have 25kHz spacing?
                            tmp_Freq = (tmp_Freq \ 5) * 2   'yes, so divide by 5 and multiply by 2 to convert to 5 kHz spacing
                            RadioData.ChanData(Ix).RxSpcChan = True
                        Else
                            ' For an odd value that is not a multiple of 5, such as 403, RX_25 is
                            ' set and the value halves to 201, losing the odd step.
                            RX_25(Ix) = True            '25 kHz valid spacing
                            tmp_Freq = tmp_Freq \ 2
                        End If
                    Else                        '25 kHz spacing
                        ' Even values halve exactly, so 320 returns to 160, undoing the doubling
                        ' in Channel_NonB_Copy.
                        tmp_Freq = tmp_Freq \ 2
                    End If

                Case Else
                    ' For other model names, an odd value sets RX_625, and every value is halved.
                    If tmp_Freq Mod 2 = 1 Then RX_625(Ix) = True    'valid channel is 12.5, with 6.25 kHz spaced
                    tmp_Freq = tmp_Freq \ 2

            End Select
            ' The low byte keeps only 6 bits: 162 gives 162 Mod 64 = 34 and 162 \ 64 = 2.
            RadioChannelData.NonB_ChanStruct(Ix, 0) = tmp_Freq Mod &H40
            RadioChannelData.NonB_ChanStruct(Ix, 1) = tmp_Freq \ &H40

            ' The transmit word in bytes 4 and 5 follows the same rules into TX_25, TX_625 and
            ' TxSpcChan.
            tmp_Freq = (RadioData.ChanStruct(Ix, 5) * &H100) + RadioData.ChanStruct(Ix, 4)
            Select Case ModelName
                Case "DTX-142-G", "DTX-142-O", "DR-142-O", "DR-142-G", "DTX-145-G", "DTX-145-O", "DR-145-O", "DR-145-G", "DTX-145M"

                    If (tmp_Freq Mod 2) = 1 Then    '12.5 kHz spacing
                        If (tmp_Freq Mod 5) = 0 Then    'did it have 25kHz spacing?
                            tmp_Freq = (tmp_Freq \ 5) * 2   'yes, so divide by 5 and multiply by 2 to convert to 5 kHz spacing
                            RadioData.ChanData(Ix).TxSpcChan = True
                        Else
                            TX_25(Ix) = True            '25 kHz valid spacing
                            tmp_Freq = tmp_Freq \ 2
                        End If
                    Else                        '25 kHz spacing
                        tmp_Freq = tmp_Freq \ 2
                    End If
                Case Else
                    If tmp_Freq Mod 2 = 1 Then TX_625(Ix) = True    'valid channel is 12.5, with 6.25 kHz spaced
                    tmp_Freq = tmp_Freq \ 2
            End Select

            RadioChannelData.NonB_ChanStruct(Ix, 4) = tmp_Freq Mod &H40
            RadioChannelData.NonB_ChanStruct(Ix, 5) = tmp_Freq \ &H40

        Next Ix

    End Sub

    ''' <summary>
    ''' Decodes a raw image into crd field by field according to RadioType, copies the channel bytes
    ''' into the RadioChannelData mirror tables and runs the matching conversion. It then sets the
    ''' frequency limits, control visibility and VHFmodel from ModelName. The conversion routines
    ''' read and write the global RadioData, so the result is consistent only when crd is RadioData,
    ''' as both callers here pass. It always returns True.
    ''' </summary>
    Public Function InBuftoRadioData(ByRef crd As t_Radio, ByRef inbuf() As Byte) As Boolean
        Dim k As Short, i As Integer, chanBit As Integer, index As Short, baseIdx As Short, hzOffset As Short

        'Channel stuff here
        If FWRev < 4.81F Then
            'ensure that the stuff beyond byte 80 is zeroed so we don't put out
            'bad stuff
            inbuf(80) = 0
            ' Below version 4.81, bytes 80 and 81 are forced to 0 in the buffer itself, so every
            ' channel decodes without a spacing flag.
            inbuf(81) = 0
        End If

        If RadioType = DTX142 Then
            ' Bit i of byte 80 is channel i's receive flag, and bit i of byte 81 is its transmit
            ' flag: a byte 80 of 5 sets channels 0 and 2.
            chanBit = 1
            For i = 0 To 7
                crd.ChanData(i).RxSpcChan = CBool(IIf(CInt(inbuf(80) And chanBit) <> 0, 1, 0))
                crd.ChanData(i).TxSpcChan = CBool(IIf(CInt(inbuf(81) And chanBit) <> 0, 1, 0))
                chanBit = (chanBit * 2)
            Next i

            ' In the 256-byte layout, the channel records sit at 0-79, the custom text at 88-122,
            ' the channel limit at 123, EETot at 230, the flag bytes at 250 and 251, and the two
            ' ReadOnlys bytes at 252 and 253.
            Const _UI_LIMIT As Integer = 123
            Const _EE_CUST As Integer = 88, _EE_CUST_SIZE As Integer = 35
            Const _EE_TOT As Integer = 230
            Const _EE_FLAG_0 As Integer = &HFA
            Const _EE_FLAG_1 As Integer = &HFB
            Const _EEDOMYR As Integer = 252  '0xfc;
            Const _EEDOMWK As Integer = 253 '0xfd;

            crd.UserPrefs.ChnlLim = inbuf(_UI_LIMIT)       'This length byte stores the channel limit
            baseIdx = 0
            ' Ten records of 8 bytes fill bytes 0-79, with record k starting at k * 8.
            For k = 0 To 9
                index = k * 8 + baseIdx
                For i = 0 To 7
                    crd.ChanStruct(k, i) = inbuf(index + i)
                    ' For DTX142 the raw bytes go to NonB_ChanStruct. Channel_NonB_Copy then
                    ' derives B_ChanStruct from RadioData, so the spacing flags above must already
                    ' be set.
                    RadioChannelData.NonB_ChanStruct(k, i) = inbuf(index + i)
                Next i
            Next k

            Channel_NonB_Copy()

            'start of eeprom data stuff.
            'Deal with EE_CUST
            crd.UserPrefs.EECust = ""
            i = _EE_CUST
            Do                                    'Loop until done
                ' A Byte compares with Nothing as 0, so zero bytes are skipped instead of ending
                ' the text: bytes 65, 66, 0, 67 give 'ABC'.
                If inbuf(i) <> Nothing Then crd.UserPrefs.EECust = crd.UserPrefs.EECust + Chr(inbuf(i))
                i = i + 1
            Loop Until i = _EE_CUST + _EE_CUST_SIZE


            ' For every type, these fields get fixed values instead of values read from the image.
            crd.UserPrefs.WXCHAN = 0 'weather channel is 0
            crd.UserPrefs.EETot = inbuf(_EE_TOT)
            crd.ScanInfo.ResDel = 0
            crd.ScanInfo.ResDelAftTx = 0
            crd.ScanInfo.PrioScanEna = False
            crd.ScanInfo.PrioScanLookTime = 1
            crd.ScanInfo.PrioBeeps = False
            crd.ScanInfo.JumpToPrioPtt = False
            ' EFlag0 and EFlag1 keep the raw bytes 250 and 251. RadioDataToOutbuf writes byte 250
            ' back as 0 and rebuilds 251 from the booleans only.
            crd.UserPrefs.EFlag0 = inbuf(_EE_FLAG_0)
            crd.UserPrefs.WXSCAN = False 'removed from manual
            crd.ScanInfo.ChanLockout = False
            crd.ScanInfo.LastActChnBep = False
            crd.UserPrefs.WALERTB = False
            crd.UserPrefs.WCHANENB = False
            crd.UserPrefs.EFlag1 = inbuf(_EE_FLAG_1)
            crd.UserPrefs.CSCANENB = False
            crd.UserPrefs.PSDISPB = False
            ' In byte 251, bit value 4 is PSEB and 16 is QSEB, so an EFlag1 of 0x14 sets both.
            crd.UserPrefs.PSEB = CBool(IIf(CInt(crd.UserPrefs.EFlag1 And 4) <> 0, True, False))
            crd.UserPrefs.QSEB = CBool(IIf(CInt(crd.UserPrefs.EFlag1 And 16) <> 0, True, False))
            crd.UserPrefs.CHAN1 = False
            crd.UserPrefs.DESBEEP = False
            crd.UserPrefs.NOBEEP = False

            'Eeproms for the radio
            crd.ReadOnlys.EEDOMYR = inbuf(_EEDOMYR)
            crd.ReadOnlys.EEDOMWK = inbuf(_EEDOMWK)

        ElseIf RadioType = DTX142B Then
            Const _UI_LIMIT As Integer = 123
            Const _EE_CUST As Integer = 88, _EE_CUST_SIZE As Integer = 35
            Const _EE_TOT As Integer = 230
            Const _EE_FLAG_0 As Integer = &HFA
            Const _EE_FLAG_1 As Integer = &HFB
            Const _EEDOMYR As Integer = 252 '0xfc;
            Const _EEDOMWK As Integer = 253 '0xfd;
            crd.UserPrefs.ChnlLim = inbuf(_UI_LIMIT)          'Package #1 Length Byte, this length byte stores the channel limit
            ' The spacing flags are cleared for every channel of this type.
            For i = 0 To 7
                crd.ChanData(i).RxSpcChan = False
                crd.ChanData(i).TxSpcChan = False
            Next i
            baseIdx = 0
            For k = 0 To 9
                index = k * 8 + baseIdx
                For i = 0 To 7
                    'StructData r {zone}{chan}
                    crd.ChanStruct(k, i) = inbuf(index + i)
                    ' For this type the raw bytes go to B_ChanStruct.
                    RadioChannelData.B_ChanStruct(k, i) = inbuf(index + i)
                Next i
            Next k
            ' RadioType is DTX142B inside this branch, so the test always passes and
            ' Channel_B_Copy fills NonB_ChanStruct and the four flag arrays.
            If RadioType <> DTX142C Then Channel_B_Copy()
            'start of eeprom data stuff.
            'Deal with EE_CUST
            crd.UserPrefs.EECust = ""
            i = _EE_CUST
            Do                                    'Loop until done
                If inbuf(i) <> Nothing Then
                    crd.UserPrefs.EECust = crd.UserPrefs.EECust + Chr(inbuf(i))          'Add char to EECustom Data
                End If
                i = i + 1                           'Point to the next character
            Loop Until i = _EE_CUST + _EE_CUST_SIZE 'Loop until 35 characters have been processed
            crd.UserPrefs.WXCHAN = 0 'weather channel is 0
            crd.UserPrefs.EETot = inbuf(_EE_TOT) 'LOOKbyte display opt)

            crd.ScanInfo.ResDel = 0
            crd.ScanInfo.ResDelAftTx = 0
            crd.ScanInfo.PrioScanEna = False
            crd.ScanInfo.PrioScanLookTime = 1
            crd.ScanInfo.PrioBeeps = False
            crd.ScanInfo.JumpToPrioPtt = False
            crd.UserPrefs.EFlag0 = inbuf(_EE_FLAG_0)
            crd.UserPrefs.WXSCAN = False 'removed from manual
            crd.ScanInfo.ChanLockout = False
            crd.ScanInfo.LastActChnBep = False
            crd.UserPrefs.WALERTB = False
            crd.UserPrefs.WCHANENB = False
            crd.UserPrefs.EFlag1 = inbuf(_EE_FLAG_1)
            crd.UserPrefs.CSCANENB = False
            crd.UserPrefs.PSDISPB = False
            crd.UserPrefs.PSEB = CBool(IIf(CInt(crd.UserPrefs.EFlag1 And 4) <> 0, True, False))
            crd.UserPrefs.QSEB = CBool(IIf(CInt(crd.UserPrefs.EFlag1 And 16) <> 0, True, False))
            crd.UserPrefs.CHAN1 = False
            crd.UserPrefs.DESBEEP = False
            crd.UserPrefs.NOBEEP = False
            'Eeproms for the radio
            crd.ReadOnlys.EEDOMYR = inbuf(_EEDOMYR)
            crd.ReadOnlys.EEDOMWK = inbuf(_EEDOMWK)
        ElseIf RadioType = DTX142C Then

            Const _UI_LIMIT As Integer = 123

            Const _EE_CUST As Integer = 88, _EE_CUST_SIZE As Integer = 35
            Const _EE_TOT As Integer = 230
            Const _EE_FLAG_0 As Integer = &HFA
            Const _EE_FLAG_1 As Integer = &HFB
            Const _EEDOMYR As Integer = 252  '0xfc;
            Const _EEDOMWK As Integer = 253 '0xfd;

            crd.UserPrefs.ChnlLim = inbuf(_UI_LIMIT)

            ' Spacing flags are cleared here as for DTX142B.
            For i = 0 To 7
                crd.ChanData(i).RxSpcChan = False
                crd.ChanData(i).TxSpcChan = False
            Next i

            'Unpack Channel data to RadioData, RadioChannelData.B_ChanStruct
            baseIdx = 0
            For k = 0 To 9
                index = k * 8 + baseIdx
                For i = 0 To 7
                    'StructData r {zone}{chan}
                    crd.ChanStruct(k, i) = inbuf(index + i)
                    RadioChannelData.B_ChanStruct(k, i) = inbuf(index + i)
                Next i
            Next k

            ' RadioType is DTX142C inside this branch, so Channel_B_Copy is not called.
            If RadioType <> DTX142C Then Channel_B_Copy()

            'Unload the Channels in RadioChannelData
            index = 176

            ' InStr returns a position, and any nonzero position converts to True. A name
            ' containing 142 adds 480 and other names add 320; RadioDataToOutbuf subtracts the
            ' same amounts.
            If InStr(ModelName, "142") Then
                hzOffset = 320 + 160
            Else
                hzOffset = 320
            End If

            ' Bytes 176-207 hold four bytes per channel: R and C for receive, then R and C for
            ' transmit, with channel i starting at 176 + 4i. With a 142 name, an inbuf(176) of 20
            ' gives RXChanDataR(0) = 500.
            For i = 0 To 7
                RadioChannelData.RXChanDataR(i) = inbuf(index) + hzOffset
                index = index + 4
            Next i

            index = 177
            For i = 0 To 7
                RadioChannelData.RXChanDataC(i) = inbuf(index)
                index = index + 4
            Next i

            index = 178

            For i = 0 To 7
                RadioChannelData.TXChanDataR(i) = inbuf(index) + hzOffset
                index = index + 4
            Next i

            index = 179

            For i = 0 To 7
                RadioChannelData.TXChanDataC(i) = inbuf(index)
                index = index + 4
            Next i

            crd.UserPrefs.EECust = ""
            i = _EE_CUST
            Do                                    'Loop until done
                If inbuf(i) <> Nothing Then crd.UserPrefs.EECust = crd.UserPrefs.EECust + Chr(inbuf(i))
                i = i + 1
            Loop Until i = _EE_CUST + _EE_CUST_SIZE

            crd.UserPrefs.WXCHAN = 0 'weather channel is 0

            crd.UserPrefs.EETot = inbuf(_EE_TOT) 'LOOKbyte display opt)

            crd.ScanInfo.ResDel = 0
            crd.ScanInfo.ResDelAftTx = 0
            crd.ScanInfo.PrioScanEna = False
            crd.ScanInfo.PrioScanLookTime = 1
            crd.ScanInfo.PrioBeeps = False
            crd.ScanInfo.JumpToPrioPtt = False
            crd.UserPrefs.EFlag0 = inbuf(_EE_FLAG_0)
            crd.UserPrefs.WXSCAN = False 'removed from manual
            crd.ScanInfo.ChanLockout = False
            crd.ScanInfo.LastActChnBep = False
            crd.UserPrefs.WALERTB = False
            crd.UserPrefs.WCHANENB = False
            crd.UserPrefs.EFlag1 = inbuf(_EE_FLAG_1)
            crd.UserPrefs.CSCANENB = False
            crd.UserPrefs.PSDISPB = False

            crd.UserPrefs.PSEB = CBool(IIf(CInt(crd.UserPrefs.EFlag1 And 4) <> 0, True, False))
            crd.UserPrefs.QSEB = CBool(IIf(CInt(crd.UserPrefs.EFlag1 And 16) <> 0, True, False))

            crd.UserPrefs.CHAN1 = False
            crd.UserPrefs.DESBEEP = False
            crd.UserPrefs.NOBEEP = False

            'Eeproms for the radio
            crd.ReadOnlys.EEDOMYR = inbuf(_EEDOMYR)
            crd.ReadOnlys.EEDOMWK = inbuf(_EEDOMWK)

        ElseIf (RadioType = DTX145A) Or (RadioType = DTX145B) Or (RadioType = DTX446) Then

            Const _UI_LIMIT As Integer = 123
            Const _EE_FLAG_0 As Integer = &HFA
            Const _EE_FLAG_1 As Integer = &HFB
            Const _EE_FLAG_2 As Integer = &H57 '87
            Const _EE_CUST As Integer = 88
            Const _EE_CUST_SIZE As Integer = 35
            Const _EE_TOT As Integer = 230
            Const _EEDOMYR As Integer = 252 '0xfc;
            Const _EEDOMWK As Integer = 253 '0xfd;

            'changes needed to support FCC narrowband mandate
            If NBCompliant Then
                ' Byte 87 lies inside the 82-87 range that OKtoWriteHere keeps closed, so this
                ' flag is read here but never written back.
                crd.UserPrefs.EFlag2 = inbuf(_EE_FLAG_2)
                crd.UserPrefs.WB_Enabled = CBool(IIf(CInt(crd.UserPrefs.EFlag2 And 1) <> 0, True, False))
                WideAllowBit = crd.UserPrefs.WB_Enabled
            Else
                ' Without the narrowband bit, wideband is treated as not allowed, and EFlag2 is
                ' not read.
                WideAllowBit = False
            End If
            'end of FCC narrowband compliance addition

            crd.UserPrefs.ChnlLim = inbuf(_UI_LIMIT)

            For i = 0 To 7
                crd.ChanData(i).RxSpcChan = False
                crd.ChanData(i).TxSpcChan = False
            Next i
            baseIdx = 0
            For k = 0 To 9
                index = k * 8 + baseIdx
                For i = 0 To 7
                    'StructData r {zone}{chan}
                    crd.ChanStruct(k, i) = inbuf(index + i)
                    RadioChannelData.B_ChanStruct(k, i) = inbuf(index + i)
                Next i
            Next k

            ' Bytes 288-351 hold one 8-byte record per channel, with channel i at 288 + 8i. Each
            ' record is ordered RX R, RX R2, RX C, RX A, TX R, TX R2, TX C, TX A, and each loop
            ' below takes one of those columns.
            index = 288
            For i = 0 To 7
                RadioChannelData.RXChanDataR(i) = inbuf(index)
                index = index + 8
            Next i

            index = 289
            For i = 0 To 7
                RadioChannelData.RXChanDataR2(i) = inbuf(index)
                index = index + 8
            Next i

            index = 290
            For i = 0 To 7
                RadioChannelData.RXChanDataC(i) = inbuf(index)
                index = index + 8
            Next i

            index = 291
            For i = 0 To 7
                RadioChannelData.RXChanDataA(i) = inbuf(index)
                index = index + 8
            Next i

            index = 292
            For i = 0 To 7
                RadioChannelData.TXChanDataR(i) = inbuf(index)
                index = index + 8
            Next i

            index = 293

            For i = 0 To 7
                RadioChannelData.TXChanDataR2(i) = inbuf(index)
                index = index + 8
            Next i

            index = 294
            For i = 0 To 7
                RadioChannelData.TXChanDataC(i) = inbuf(index)
                index = index + 8
            Next i

            index = 295
            For i = 0 To 7
                RadioChannelData.TXChanDataA(i) = inbuf(index)
                index = index + 8
            Next i

            ' Byte 82 is taken as a character and bytes 83-84 as two hex digits each, so 65, 0x12
            ' and 0x34 give 'A1234'.
            crd.ReadOnlys.SERIALN = Chr(inbuf(82))

            For i = 83 To 84
                crd.ReadOnlys.SERIALN = crd.ReadOnlys.SERIALN & formattedHex(inbuf(i), 2)
            Next

            'Older units store the serial number at bytes 368-371; if the digits here are "0000"
            'read it from there. Otherwise, if byte 86 is FF the extra digit is in byte 85.
            If Right(crd.ReadOnlys.SERIALN, 4) = "0000" Then
                crd.ReadOnlys.SERIALN = ""
                For i = 368 To 371
                    crd.ReadOnlys.SERIALN = crd.ReadOnlys.SERIALN & formattedHex(inbuf(i), 2)
                Next
            ElseIf inbuf(86) = 255 Then
                ' Hex is not padded here and Left takes its first digit, so 0x5A adds '5' and 0x0A
                ' adds 'A'.
                crd.ReadOnlys.SERIALN = crd.ReadOnlys.SERIALN & Left(Hex(inbuf(85)), 1)
            End If
            'start of eeprom data stuff.
            'Deal with EE_CUST
            crd.UserPrefs.EECust = ""
            i = _EE_CUST
            Do                                          'Loop until done
                ' The same zero-skipping rule as for the other types.
                If inbuf(i) <> 0 Then crd.UserPrefs.EECust = crd.UserPrefs.EECust + Chr(inbuf(i))
                i = i + 1
            Loop Until i = _EE_CUST + _EE_CUST_SIZE

            crd.UserPrefs.WXCHAN = 0                    'weather channel is 0
            crd.UserPrefs.EETot = inbuf(_EE_TOT)        'LOOKbyte display opt)
            crd.ScanInfo.ResDel = 0
            crd.ScanInfo.ResDelAftTx = 0
            crd.ScanInfo.PrioScanEna = False
            crd.ScanInfo.PrioScanLookTime = 1
            crd.ScanInfo.PrioBeeps = False
            crd.ScanInfo.JumpToPrioPtt = False
            crd.UserPrefs.EFlag0 = inbuf(_EE_FLAG_0)
            crd.UserPrefs.WXSCAN = False                'removed from manual
            crd.ScanInfo.ChanLockout = False
            crd.ScanInfo.LastActChnBep = False
            crd.UserPrefs.WALERTB = False
            crd.UserPrefs.WCHANENB = False
            crd.UserPrefs.EFlag1 = inbuf(_EE_FLAG_1)
            crd.UserPrefs.CSCANENB = False
            crd.UserPrefs.DESBEEP = False
            crd.UserPrefs.PSDISPB = False

            ' Byte 251 bits by value are 1 InvPowr, 4 PSEB, 8 AuxOut_On, 16 QSEB and 32 TX_AGC. An
            ' EFlag1 of 0x2D (32 + 8 + 4 + 1) sets all of them except QSEB.
            crd.UserPrefs.TX_AGC = CBool(IIf(CInt(crd.UserPrefs.EFlag1 And &H20) <> 0, True, False))
            crd.UserPrefs.QSEB = CBool(IIf(CInt(crd.UserPrefs.EFlag1 And 16) <> 0, True, False))
            crd.UserPrefs.AuxOut_On = CBool(IIf(CInt(crd.UserPrefs.EFlag1 And 8) <> 0, True, False))
            crd.UserPrefs.PSEB = CBool(IIf(CInt(crd.UserPrefs.EFlag1 And 4) <> 0, True, False))
            crd.UserPrefs.CHAN1 = False
            crd.UserPrefs.InvPowr = CBool(IIf(CInt(crd.UserPrefs.EFlag1 And 1) <> 0, True, False))

            'Eeproms for the radio
            crd.ReadOnlys.EEDOMYR = inbuf(_EEDOMYR)
            crd.ReadOnlys.EEDOMWK = inbuf(_EEDOMWK)


            If (RadioType = DTX145B) Then        'DTX-145TA
                ' Each pull value is 16 bits with the high byte second: 377 = 0x2C and 378 = 0x01
                ' give 300. CopyPullingData decodes the same addresses.
                crd.UserPrefs.TX_R_NegPullFreq = inbuf(378) * &H100 + inbuf(377)
                crd.UserPrefs.TX_N_NegPullFreq = inbuf(380) * &H100 + inbuf(379)
                crd.UserPrefs.TX_R_CntrPullFreq = inbuf(382) * &H100 + inbuf(381)
                crd.UserPrefs.TX_N_CntrPullFreq = inbuf(384) * &H100 + inbuf(383)
                crd.UserPrefs.TX_R_PosPullFreq = inbuf(386) * &H100 + inbuf(385)
                crd.UserPrefs.TX_N_PosPullFreq = inbuf(388) * &H100 + inbuf(387)
                ' Ten records of eight bytes each run from 389 to 468, the range map 65 opens for
                ' writing. RadioDataToOutbuf packs only the first eight of them.
                baseIdx = 389 '0x185
                For k = 0 To 9
                    index = k * 8 + baseIdx
                    ' Each 8-byte record holds RX then TX as 32-bit little-endian values. Bytes 28
                    ' 9D 09 09 give 151625000, shown as "151.625000". The Double factors keep the
                    ' sum from overflowing Integer. The Hz are padded to nine digits before the
                    ' point goes in, so an all-zero record gives "000.000000".
                    crd.UserPrefs.RXFreq(k) = CStr(inbuf(index + 3) * 16777216.0 + inbuf(index + 2) * 65536.0 + inbuf(index + 1) * 256 + inbuf(index))
                    crd.UserPrefs.RXFreq(k) = crd.UserPrefs.RXFreq(k).PadLeft(9, "0"c).Insert(3, ".")
                    crd.UserPrefs.TXFreq(k) = CStr(inbuf(index + 7) * 16777216.0 + inbuf(index + 6) * 65536.0 + inbuf(index + 5) * 256 + inbuf(index + 4))
                    crd.UserPrefs.TXFreq(k) = crd.UserPrefs.TXFreq(k).PadLeft(9, "0"c).Insert(3, ".")
                Next
                ' Two more 16-bit values at 469-472, high byte second, lie outside every writable
                ' range.
                crd.UserPrefs.TCVXO_NegPull = inbuf(470) * 256 + inbuf(469)
                crd.UserPrefs.TCVXO_PosPull = inbuf(472) * 256 + inbuf(471)

            End If
        End If
        ' Names not listed here leave RADFRQL and RADFRQH as they were.
        Select Case ModelName
            Case "DTX-142-G"
                crd.ReadOnlys.RADFRQL = 0
                crd.ReadOnlys.RADFRQH = 8000

            Case "DTX-142-O"
                crd.ReadOnlys.RADFRQL = 7200
                crd.ReadOnlys.RADFRQH = 15200

            Case "DTX-145-G", "DR-145-G", "DT-145-G"
                crd.ReadOnlys.RADFRQL = 0
                crd.ReadOnlys.RADFRQH = 10400

            Case "DTX-145-O", "DR-145-O", "DT-145-O", "DTX-145M"
                crd.ReadOnlys.RADFRQL = 0
                crd.ReadOnlys.RADFRQH = 15200

            Case "DTX-442-G"
                crd.ReadOnlys.RADFRQL = 8000
                crd.ReadOnlys.RADFRQH = 11200

            Case "DTX-442-O", "DTX-445-O"
                crd.ReadOnlys.RADFRQL = 16000
                crd.ReadOnlys.RADFRQH = 19200

            Case "DR-142-G"                         'begin DR radios
                crd.ReadOnlys.RADFRQL = 0
                crd.ReadOnlys.RADFRQH = 8000

            Case "DR-142-O"
                crd.ReadOnlys.RADFRQL = 7200
                crd.ReadOnlys.RADFRQH = 15200

            Case "DR-442-G"
                crd.ReadOnlys.RADFRQL = 8000
                crd.ReadOnlys.RADFRQH = 11200

            Case "DR-442-O", "DR-445-O"
                crd.ReadOnlys.RADFRQL = 16000
                crd.ReadOnlys.RADFRQH = 19200

            Case "DT-142-G"                         'Begin DT radios
                crd.ReadOnlys.RADFRQL = 0
                crd.ReadOnlys.RADFRQH = 8000

            Case "DT-142-O"
                crd.ReadOnlys.RADFRQL = 7200
                crd.ReadOnlys.RADFRQH = 15200

            Case "DT-442-G"
                crd.ReadOnlys.RADFRQL = 8000
                crd.ReadOnlys.RADFRQH = 11200

            Case "DT-442-O", "DT-445-O"
                crd.ReadOnlys.RADFRQL = 16000
                crd.ReadOnlys.RADFRQH = 19200

            Case "DTX-445-G", "DR-445-G", "DT-445-G"
                crd.ReadOnlys.RADFRQL = 8080
                crd.ReadOnlys.RADFRQH = 10640

            Case "DTX-445-H", "DR-445-H", "DT-445-H"
                crd.ReadOnlys.RADFRQL = 9760
                crd.ReadOnlys.RADFRQH = 12640

            Case "DTX-446-O"
                crd.ReadOnlys.RADFRQL = 16000
                crd.ReadOnlys.RADFRQH = 22400

            Case "DTX-446-G"
                crd.ReadOnlys.RADFRQL = 8000
                crd.ReadOnlys.RADFRQH = 12800
        End Select

        ' The same visibility rules as in Read_Model, applied again after every decode.
        If ModelName = "DT-142-O" Or ModelName = "DT-142-G" Or ModelName = "DT-442-O" Or ModelName = "DT-442-G" Then
            frmMain.chkQuickSleep.Visible = False
        ElseIf ModelName = "DT-145-O" Or ModelName = "DT-145-G" Or ModelName = "DT-445-O" Or ModelName = "DT-445-G" Then
            frmMain.chkQuickSleep.Visible = False
        Else
            frmMain.chkQuickSleep.Visible = True
        End If

        If ModelName = "DR-142-O" Or ModelName = "DR-142-G" Or ModelName = "DR-442-O" Or ModelName = "DR-442-G" Then
            frmMain._lblMain_0.Visible = False
            frmMain._txtMain_0.Visible = False
            frmMain._lblUOM_0.Visible = False
        ElseIf ModelName = "DR-145-O" Or ModelName = "DR-145-G" Or ModelName = "DR-445-O" Or ModelName = "DR-445-G" Then
            frmMain._lblMain_0.Visible = False
            frmMain._txtMain_0.Visible = False
            frmMain._lblUOM_0.Visible = False
        Else
            frmMain._lblMain_0.Visible = True
            frmMain._txtMain_0.Visible = True
            frmMain._lblUOM_0.Visible = True
        End If

        ' Only the 512-byte types decode AuxOut_On, so only they show its check box.
        If (RadioType = DTX145A) Or (RadioType = DTX145B) Or (RadioType = DTX446) Then
            frmMain.chk_Aux_Out_On.Visible = True
        Else
            frmMain.chk_Aux_Out_On.Visible = False
        End If

        ' Any name containing 145 or 142 counts as VHF. CheckForWBRadioData and Init_CH_BW test
        ' all other names against the 450-470 range.
        If InStr(ModelName, "145") > 0 Or InStr(ModelName, "142") > 0 Then
            VHFmodel = True
        Else
            VHFmodel = False
        End If

        InBuftoRadioData = True
    End Function


    ''' <summary>
    ''' Copies the converted frequency bytes 0, 1, 4 and 5 of channels 0-7 from a mirror table into
    ''' RadioData, returning 1 when a channel carries one of the flags the copy routines set and 0
    ''' otherwise. An Rtype of DTX142 copies from NonB_ChanStruct, and an Rtype of DTX142B, DTX145A,
    ''' DTX145B or DTX446 copies from B_ChanStruct. An Rtype of DTX142C returns 1 without copying,
    ''' and any pairing outside these lists copies nothing and returns 0.
    ''' </summary>
    Public Function AdjustRadioType(ByRef Rtype As Byte, ByRef RadioType As Byte) As Byte
        Dim chan As Short

        AdjustRadioType = 0

        ' Inside this function, the ByRef RadioType parameter hides the module-level variable of
        ' the same name.
        If (Rtype = DTX142) Then
            If (RadioType = DTX142) Then
                'RadioData has NonB_ChanStruct data we need to shift
                'to its proper freq location.
                For chan = 0 To 7
                    ' Any of the four flags on any channel makes the result 1, but the copy still
                    ' runs for every channel.
                    If (RX_25(chan)) Then AdjustRadioType = 1
                    If (TX_25(chan)) Then AdjustRadioType = 1
                    If (RX_625(chan)) Then AdjustRadioType = 1
                    If (TX_625(chan)) Then AdjustRadioType = 1

                    RadioData.ChanStruct(chan, 0) = RadioChannelData.NonB_ChanStruct(chan, 0)
                    RadioData.ChanStruct(chan, 1) = RadioChannelData.NonB_ChanStruct(chan, 1)
                    RadioData.ChanStruct(chan, 4) = RadioChannelData.NonB_ChanStruct(chan, 4)
                    RadioData.ChanStruct(chan, 5) = RadioChannelData.NonB_ChanStruct(chan, 5)

                Next chan

            ElseIf (RadioType = DTX145B) Or (RadioType = DTX446) Or (RadioType = DTX145A) Or (RadioType = DTX142B) Then
                For chan = 0 To 7
                    If (RX_25(chan)) Then AdjustRadioType = 1
                    If (TX_25(chan)) Then AdjustRadioType = 1
                    If (RX_625(chan)) Then AdjustRadioType = 1
                    If (TX_625(chan)) Then AdjustRadioType = 1

                    RadioData.ChanStruct(chan, 0) = RadioChannelData.NonB_ChanStruct(chan, 0)
                    RadioData.ChanStruct(chan, 1) = RadioChannelData.NonB_ChanStruct(chan, 1)
                    RadioData.ChanStruct(chan, 4) = RadioChannelData.NonB_ChanStruct(chan, 4)
                    RadioData.ChanStruct(chan, 5) = RadioChannelData.NonB_ChanStruct(chan, 5)
                Next chan
            End If

        ElseIf (Rtype = DTX145B) Or (Rtype = DTX446) Or (Rtype = DTX145A) Or (Rtype = DTX142B) Then
            If (RadioType = DTX142) Then
                For chan = 0 To 7
                    Select Case ModelName
                        Case "DTX-142-G", "DTX-142-O", "DR-142-O", "DR-142-G", "DTX-145-G", "DTX-145-O", "DR-145-O", "DR-145-G", "DTX-145M"
                            ' In this case only the 6.25 flags count, and only for the listed
                            ' model names.
                            If (RX_625(chan)) Then AdjustRadioType = 1
                            If (TX_625(chan)) Then AdjustRadioType = 1
                    End Select

                    RadioData.ChanStruct(chan, 0) = RadioChannelData.B_ChanStruct(chan, 0)
                    RadioData.ChanStruct(chan, 1) = RadioChannelData.B_ChanStruct(chan, 1)
                    RadioData.ChanStruct(chan, 4) = RadioChannelData.B_ChanStruct(chan, 4)
                    RadioData.ChanStruct(chan, 5) = RadioChannelData.B_ChanStruct(chan, 5)

                Next chan
            ElseIf (RadioType = DTX145B) Or (RadioType = DTX446) Or (RadioType = DTX145A) Or (RadioType = DTX142B) Then
                ' Between two types that both use B_ChanStruct, the bytes are copied and the
                ' result stays 0.
                For chan = 0 To 7
                    RadioData.ChanStruct(chan, 0) = RadioChannelData.B_ChanStruct(chan, 0)
                    RadioData.ChanStruct(chan, 1) = RadioChannelData.B_ChanStruct(chan, 1)
                    RadioData.ChanStruct(chan, 4) = RadioChannelData.B_ChanStruct(chan, 4)
                    RadioData.ChanStruct(chan, 5) = RadioChannelData.B_ChanStruct(chan, 5)
                Next chan
            End If
        ElseIf (Rtype = DTX142C) Then
            AdjustRadioType = 1
        End If
    End Function

    ''' <summary>
    ''' Builds the 512-byte image to send. It starts from a copy of inbuf, so every byte not
    ''' rewritten keeps its read value, and then writes crd's channels, text, flags and per-type
    ''' channel data into outBuf. The finished image goes to DestRadio along with the type byte,
    ''' name, version and a length of 512. For an Rtype outside the listed types, outBuf stays a
    ''' copy of inbuf; the result is always True.
    ''' </summary>
    Public Function RadioDataToOutbuf(ByRef crd As t_Radio, ByRef Rtype As Byte, ByRef Name As String, ByRef Rev As Single, ByRef mem_map_id As Short) As Boolean
        Dim findex As Short, cindex As Short, chanBit As Short, index As Short, hzOffset As Short

        For index = 0 To 511
            outBuf(index) = inbuf(index)
            DestRadio.Buf(index) = inbuf(index)
        Next index

        If Rtype = DTX142 Then
            'zero out 6.25k freq change and validity bytes
            outBuf(80) = 0
            outBuf(81) = 0
            ' The inverse of InBuftoRadioData: flags on channels 0 and 2 give 1 + 4 = 5 in byte
            ' 80.
            chanBit = 1
            For findex = 0 To 7
                If (crd.ChanData(findex).RxSpcChan) Then outBuf(80) += chanBit
                If (crd.ChanData(findex).TxSpcChan) Then outBuf(81) += chanBit
                chanBit *= 2
            Next findex

            For findex = 0 To 9                             'zones
                For cindex = 0 To 7                         'channels
                    ' Row findex of the channel table goes to bytes findex * 8 through findex * 8
                    ' + 7, covering 0-79 in all.
                    outBuf(findex * 8 + cindex) = crd.ChanStruct(findex, cindex)
                Next cindex
            Next findex

            outBuf(123) = crd.UserPrefs.ChnlLim             'Package #1 Length Byte
            ' The custom text fills bytes 88-122. 'HELLO' lands at 88-92 and bytes 93-122 become
            ' 0; anything past 35 characters is dropped.
            For cindex = 1 To 35
                If cindex <= Len(crd.UserPrefs.EECust) Then
                    outBuf(87 + cindex) = Asc(Mid(crd.UserPrefs.EECust, cindex, 1))
                Else
                    outBuf(87 + cindex) = 0
                End If
            Next cindex
            'the first character in custom string is stored in &H58

            outBuf(230) = crd.UserPrefs.EETot                  'LOOKbyte display opt)
            ' Because byte 251 is rebuilt from the booleans, any other bits that were read are
            ' cleared, and byte 250 goes out as 0 whatever EFlag0 held.
            outBuf(250) = 0                                     'clear first 2 flag bytes to handle newer vs. old versions
            outBuf(251) = 0

            If crd.UserPrefs.PSEB Then outBuf(251) = outBuf(251) Or 4
            If crd.UserPrefs.QSEB Then outBuf(251) = outBuf(251) Or 16

        ElseIf Rtype = DTX142B Then
            outBuf(80) = 0              'Channel Config Byte C1
            outBuf(81) = 0              'Channel Config Byte C2

            For findex = 0 To 9
                For cindex = 0 To 7
                    outBuf(findex * 8 + cindex) = crd.ChanStruct(findex, cindex)
                Next cindex
            Next findex

            outBuf(123) = crd.UserPrefs.ChnlLim             'Package #1 Length Byte
            For cindex = 1 To 35
                If cindex <= Len(crd.UserPrefs.EECust) Then
                    outBuf(87 + cindex) = Asc(Mid(crd.UserPrefs.EECust, cindex, 1))
                Else
                    outBuf(87 + cindex) = 0
                End If
            Next cindex
            'the first character in custom string is stored in &H58
            outBuf(230) = crd.UserPrefs.EETot                 'LOOKbyte display opt)
            outBuf(250) = 0
            outBuf(251) = 0         'clear first 2 flag bytes to handle newer vs. old versions

            If crd.UserPrefs.PSEB Then outBuf(251) = outBuf(251) Or 4
            If crd.UserPrefs.QSEB Then outBuf(251) = outBuf(251) Or 16

        ElseIf Rtype = DTX142C Then
            outBuf(80) = 0
            outBuf(81) = 0

            For findex = 0 To 9
                For cindex = 0 To 7
                    outBuf(findex * 8 + cindex) = crd.ChanStruct(findex, cindex)
                Next cindex
            Next findex

            outBuf(123) = crd.UserPrefs.ChnlLim             'Package #1 Length Byte

            For findex = 0 To 9
                For cindex = 0 To 7
                    outBuf(findex * 8 + cindex) = crd.ChanStruct(findex, cindex)
                Next cindex
            Next findex

            'Pack byte information into RxData
            index = 176 '0xb0;
            ' The same offset as in the decode, so an RXChanDataR of 500 with a 142 name stores
            ' 20.
            If InStr(ModelName, "142") Then
                hzOffset = 160 * 3
            Else
                hzOffset = 160 * 2
            End If
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.RXChanDataR(findex) - hzOffset
                index = index + 4
            Next findex

            index = 177

            For findex = 0 To 7
                outBuf(index) = RadioChannelData.RXChanDataC(findex)
                index = index + 4
            Next findex

            'Pack the transmit data into txdata
            index = 178

            For findex = 0 To 7
                outBuf(index) = RadioChannelData.TXChanDataR(findex) - hzOffset
                index = index + 4
            Next findex

            index = 179

            For findex = 0 To 7
                outBuf(index) = RadioChannelData.TXChanDataC(findex)
                index = index + 4
            Next findex

            For cindex = 1 To 35
                If cindex <= Len(crd.UserPrefs.EECust) Then
                    outBuf(87 + cindex) = Asc(Mid(crd.UserPrefs.EECust, cindex, 1))
                Else
                    outBuf(87 + cindex) = 0
                End If
            Next cindex
            'the first character in custom string is stored in &H58
            outBuf(230) = crd.UserPrefs.EETot
            outBuf(250) = 0                             'clear first 2 flag bytes to handle newer vs. old versions
            outBuf(251) = 0

            If crd.UserPrefs.PSEB Then outBuf(251) = outBuf(251) Or 4
            If crd.UserPrefs.QSEB Then outBuf(251) = outBuf(251) Or 16

        ElseIf (Rtype = DTX145A) Or (Rtype = DTX145B) Then
            outBuf(80) = 0
            outBuf(81) = 0

            For findex = 0 To 9
                For cindex = 0 To 7
                    outBuf(findex * 8 + cindex) = crd.ChanStruct(findex, cindex)
                Next cindex
            Next findex

            outBuf(123) = crd.UserPrefs.ChnlLim             'Package #1 Length Byte

            For findex = 0 To 9
                For cindex = 0 To 7                         'Loop for each channel
                    outBuf(findex * 8 + cindex) = crd.ChanStruct(findex, cindex)
                Next cindex
            Next findex

            ' The same 8-bytes-per-channel layout at 288-351 that InBuftoRadioData reads.
            index = 288

            For findex = 0 To 7
                outBuf(index) = RadioChannelData.RXChanDataR(findex)
                index = index + 8
            Next findex

            index = 289
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.RXChanDataR2(findex)
                index = index + 8
            Next findex

            index = 290
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.RXChanDataC(findex)
                index = index + 8
            Next findex

            index = 291
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.RXChanDataA(findex)
                index = index + 8
            Next findex

            index = 292

            For findex = 0 To 7
                outBuf(index) = RadioChannelData.TXChanDataR(findex)
                index = index + 8
            Next findex

            index = 293
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.TXChanDataR2(findex)
                index = index + 8
            Next findex

            index = 294
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.TXChanDataC(findex)
                index = index + 8
            Next findex

            index = 295
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.TXChanDataA(findex)
                index = index + 8
            Next findex

            For cindex = 1 To 35
                If cindex <= Len(crd.UserPrefs.EECust) Then
                    outBuf(87 + cindex) = Asc(Mid(crd.UserPrefs.EECust, cindex, 1))
                Else
                    outBuf(87 + cindex) = 0
                End If
            Next cindex

            'the first character in custom string is stored in &H58
            outBuf(230) = crd.UserPrefs.EETot                 'LOOKbyte display opt)
            outBuf(250) = 0
            outBuf(251) = 0                    'clear first 2 flag bytes to handle newer vs. old versions

            ' The bit values match the decode: 1 InvPowr, 4 PSEB, 8 AuxOut_On, 16 QSEB, 32 TX_AGC.
            If crd.UserPrefs.InvPowr Then outBuf(251) = outBuf(251) Or 1
            If crd.UserPrefs.PSEB Then outBuf(251) = outBuf(251) Or 4

            If crd.UserPrefs.AuxOut_On Then outBuf(251) = outBuf(251) Or 8
            If crd.UserPrefs.QSEB Then outBuf(251) = outBuf(251) Or 16
            If crd.UserPrefs.TX_AGC Then outBuf(251) = outBuf(251) Or 32

            If (Rtype = DTX145B) Then        'DTX-145TA
                'each frequency is stored as 4 bytes, least significant byte first

                index = 389 '0x185
                For findex = 0 To 7
                    Dim str, strtmp As String
                    Dim tstdouble As Double
                    ' The text is in MHz, whether it has six decimals as InBuftoRadioData gives or
                    ' five as the channel window gives, so "151.625000" becomes 151625000, hex
                    ' 09099D28.
                    tstdouble = crd.UserPrefs.RXFreq(findex) * 1000000
                    ' Hex of the Double gives the whole number in hex. Padding on the left and
                    ' taking Right(…, 8) leave exactly eight digits, which are split into four
                    ' pairs.
                    strtmp = Hex(tstdouble)
                    While Len(strtmp) < 8                 'Make rfhex 8 digits
                        strtmp = "0" + strtmp
                    End While
                    str = Right(strtmp, 8)
                    ' Digits 7-8 go to the lowest address, so '09099D28' stores 28, 9D, 09, 09 at
                    ' index through index + 3, the order InBuftoRadioData reads.
                    outBuf(index) = str2num(Mid(str, 7, 2))
                    outBuf(index + 1) = str2num(Mid(str, 5, 2))
                    outBuf(index + 2) = str2num(Mid(str, 3, 2))
                    outBuf(index + 3) = str2num(Mid(str, 1, 2))

                    tstdouble = crd.UserPrefs.TXFreq(findex) * 1000000
                    strtmp = Hex(tstdouble)
                    While Len(strtmp) < 8                 'Make rfhex 8 digits
                        strtmp = "0" + strtmp
                    End While
                    str = Right(strtmp, 8)
                    outBuf(index + 4) = str2num(Mid(str, 7, 2))
                    outBuf(index + 5) = str2num(Mid(str, 5, 2))
                    outBuf(index + 6) = str2num(Mid(str, 3, 2))
                    outBuf(index + 7) = str2num(Mid(str, 1, 2))
                    ' Only eight of the ten records that InBuftoRadioData reads are packed;
                    ' records 8 and 9 keep their inbuf values.
                    index = index + 8
                Next
            End If
        ElseIf (Rtype = DTX446) Then        'DTX-445-H
            ' DTX446 gets the same fields as DTX145A, without the frequency records.
            outBuf(80) = 0
            outBuf(81) = 0

            For findex = 0 To 9
                For cindex = 0 To 7
                    outBuf(findex * 8 + cindex) = crd.ChanStruct(findex, cindex)
                Next cindex
            Next findex

            outBuf(123) = crd.UserPrefs.ChnlLim             'Package #1 Length Byte

            For findex = 0 To 9
                For cindex = 0 To 7                         'Loop for each channel
                    outBuf(findex * 8 + cindex) = crd.ChanStruct(findex, cindex)
                Next cindex
            Next findex

            index = 288

            For findex = 0 To 7
                outBuf(index) = RadioChannelData.RXChanDataR(findex)
                index = index + 8
            Next findex

            index = 289
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.RXChanDataR2(findex)
                index = index + 8
            Next findex

            index = 290
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.RXChanDataC(findex)
                index = index + 8
            Next findex

            index = 291
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.RXChanDataA(findex)
                index = index + 8
            Next findex

            index = 292

            For findex = 0 To 7
                outBuf(index) = RadioChannelData.TXChanDataR(findex)
                index = index + 8
            Next findex

            index = 293

            For findex = 0 To 7
                outBuf(index) = RadioChannelData.TXChanDataR2(findex)
                index = index + 8
            Next findex

            index = 294
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.TXChanDataC(findex)
                index = index + 8
            Next findex

            index = 295
            For findex = 0 To 7
                outBuf(index) = RadioChannelData.TXChanDataA(findex)
                index = index + 8
            Next findex

            For cindex = 1 To 35
                If cindex <= Len(crd.UserPrefs.EECust) Then
                    outBuf(87 + cindex) = Asc(Mid(crd.UserPrefs.EECust, cindex, 1))
                Else
                    outBuf(87 + cindex) = 0
                End If
            Next cindex
            'the first character in custom string is stored in &H58

            outBuf(230) = crd.UserPrefs.EETot                 'LOOKbyte display opt)
            outBuf(250) = 0
            outBuf(251) = 0                    'clear first 2 flag bytes to handle newer vs. old versions
            If crd.UserPrefs.InvPowr Then outBuf(251) = outBuf(251) Or 1
            If crd.UserPrefs.PSEB Then outBuf(251) = outBuf(251) Or 4
            If crd.UserPrefs.AuxOut_On Then outBuf(251) = outBuf(251) Or 8
            If crd.UserPrefs.QSEB Then outBuf(251) = outBuf(251) Or 16
            If crd.UserPrefs.TX_AGC Then outBuf(251) = outBuf(251) Or 32
        End If
        RadioDataToOutbuf = True

        'copy outbuf to the destination radio buffer
        For findex = 0 To 511
            DestRadio.Buf(findex) = outBuf(findex)
        Next findex

        ' Bit 7 marks narrowband support, the same bit Read_Model strips from the type byte it
        ' receives.
        If NBCompliant Then
            DestRadio.RadioType = str2num(Rtype) Or &H80
        Else
            DestRadio.RadioType = Rtype
        End If

        DestRadio.ModelName = Name
        DestRadio.FWRev = Rev
        DestRadio.BufLen = 512

    End Function

    ''' <summary>
    ''' Decodes the six pull values and the two TCVXO values from inbuf into RadioData, using the
    ''' same addresses and high-byte-second order as the DTX145B branch of InBuftoRadioData, and
    ''' leaves every other field alone.
    ''' </summary>
    Public Sub CopyPullingData()

        RadioData.UserPrefs.TX_R_NegPullFreq = inbuf(378) * &H100 + inbuf(377)
        RadioData.UserPrefs.TX_N_NegPullFreq = inbuf(380) * &H100 + inbuf(379)
        RadioData.UserPrefs.TX_R_CntrPullFreq = inbuf(382) * &H100 + inbuf(381)
        RadioData.UserPrefs.TX_N_CntrPullFreq = inbuf(384) * &H100 + inbuf(383)
        RadioData.UserPrefs.TX_R_PosPullFreq = inbuf(386) * &H100 + inbuf(385)
        RadioData.UserPrefs.TX_N_PosPullFreq = inbuf(388) * &H100 + inbuf(387)
        RadioData.UserPrefs.TCVXO_NegPull = inbuf(470) * &H100 + inbuf(469)
        RadioData.UserPrefs.TCVXO_PosPull = inbuf(472) * &H100 + inbuf(471)

    End Sub

    ''' <summary>
    ''' Sends one string and collects whatever arrives. It empties both port buffers, writes Out,
    ''' waits CharDelay ms, then polls until at least two bytes are waiting or about 1 s has passed.
    ''' The bytes read become Echo, and Rsp receives the same text. With no reply, Echo is Chr(0), a
    ''' single character, so comparisons with an expected echo fail.
    ''' </summary>
    Public Sub SendChar(ByVal Out As String, Optional ByVal waittime As Integer = 100, Optional ByRef Rsp As String = "")
        Dim tim As Double, i As Integer, r As Double, chars As Integer
        Dim q() As Byte

        frmMain.Cursor = Cursors.WaitCursor
        ' Discarding first keeps a late byte from an earlier command from being taken as this
        ' reply.
        frmMain.SerialPort1.DiscardInBuffer()
        frmMain.SerialPort1.DiscardOutBuffer()
        frmMain.SerialPort1.Write(Out)

        Thread.Sleep(CharDelay)

        tim = DateAndTime.Timer     'time that we have started waiting for data

        Do
            chars = frmMain.SerialPort1.BytesToRead
            ' DateAndTime.Timer counts seconds since midnight as a Double, so the limit below is
            ' about 1 s.
            r = DateAndTime.Timer
        Loop Until chars >= 2 Or r > tim + 1        'wait up to 1 sec for the echo

        chars = frmMain.SerialPort1.BytesToRead

        ' ReDim q(chars) makes chars + 1 entries, so q(0) exists and is 0 even when nothing was
        ' read.
        ReDim q(chars)
        ' Mono's Read waits for data even when none is asked for, so a silent radio is not read.
        If chars > 0 Then frmMain.SerialPort1.Read(q, 0, chars)

        Echo = Chr(q(0))

        ' Characters 1 to chars - 1 are appended, so when bytes arrive Echo has one character per
        ' byte: a two-byte reply gives two characters.
        For i = 1 To chars - 1
            Echo = Echo + Chr(q(i))
        Next

        Rsp = Echo
    End Sub

    ''' <summary>
    ''' Works like SendChar but without a clock. It polls BytesToRead until the count has not grown
    ''' for 10000 polls in a row, so the wait depends on how fast the loop runs. Only Echo receives
    ''' the reply.
    ''' </summary>
    Public Sub SendCharWait(ByVal Out As String, Optional ByVal waittime As Integer = 100)

        frmMain.SerialPort1.DiscardInBuffer()
        frmMain.SerialPort1.DiscardOutBuffer()
        frmMain.SerialPort1.Write(Out)

        Thread.Sleep(CharDelay)

        Dim prevChars As Integer, chars As Integer, counter As Integer, q() As Byte, i As Integer

        Do
            chars = frmMain.SerialPort1.BytesToRead
            If chars > prevChars Then
                prevChars = chars
                counter = 0
            Else
                counter += 1
            End If
        Loop Until counter >= 10000     'This is the time delay

        chars = frmMain.SerialPort1.BytesToRead

        ReDim q(chars)
        ' Mono's Read waits for data even when none is asked for, so a silent radio is not read.
        If chars > 0 Then frmMain.SerialPort1.Read(q, 0, chars)
        Echo = Chr(q(0))
        For i = 1 To chars - 1
            Echo = Echo + Chr(q(i))
        Next

    End Sub

    ''' <summary>
    ''' Loads an S-record firmware file into the radio in 8-byte aligned blocks. The header line
    ''' must name a matching type, and the radio must echo *04 in full. Each S1 record's bytes are
    ''' then placed into FBuf, and a full block or a jump in address sends the block with wblock. A
    ''' block entered part way is first read from the radio with rblock, so its earlier bytes keep
    ''' the radio's contents. Any failed write or read ends the transfer, and the result is both
    ''' shown and returned as progok.
    ''' </summary>
    Public Function UpgradeFirmware(ByRef fwName As String, ByRef Rtype As Byte) As Boolean
        Dim i As Short, FBuf(9) As Byte, fwImage(8192) As Byte
        Dim fnumber As Short, addrhi As Byte, addrlow As Integer
        Dim nwrites As Short, pcnt As Short, fsize As Integer
        Dim progok As Boolean, index As Short
        Dim ssize As Short, low As Integer
        Dim sline As String, record As Byte, rtn As String
        Dim addrstartlist(1024) As Integer

        nwrites = 0

        fnumber = FreeFile()
        FileOpen(fnumber, fwName, OpenMode.Input)
        ' fsize is the file length in bytes, used only for the progress figure.
        fsize = LOF(fnumber)

        'This code should ensure that the right FW is selected.
        sline = LineInput(fnumber)
        ' The first line must be RADIOTYPE= followed by a name accepted for Rtype. A mismatch
        ' closes the file and returns False before anything is sent.
        If (Rtype = DTX142 And (sline <> "RADIOTYPE=DTX142" And sline <> "RADIOTYPE=DTX442")) _
        Or (Rtype = DTX142B And (sline <> "RADIOTYPE=DTX142B" And sline <> "RADIOTYPE=DTX442B")) _
        Or (Rtype = DTX145A And (sline <> "RADIOTYPE=DTX142B" And sline <> "RADIOTYPE=DTX442B")) _
        Or (Rtype = DTX142C And (sline <> "RADIOTYPE=DTX142C" And sline <> "RADIOTYPE=DTX442C")) _
        Or (Rtype = DTX145A And (sline <> "RADIOTYPE=DTX145D" And sline <> "RADIOTYPE=DTX445D")) Then
            MsgBox("This file is not for this radio!")
            FileClose(fnumber)
            UpgradeFirmware = False
            GoTo updatefwsubend
        End If

        frmMain.ProgressBar1.Visible = True
        frmMain.ProgressBar1.Value = 0

        'Make sure the radio is in progmode
        rtn = "*04"
        ' SendCmdOrig sends the three characters with a per-character echo check, so Echo equals
        ' '*04' only if all three echoed.
        SendCmdOrig("*04", Echo)

        If rtn <> Echo Then
            MsgBox("No response from radio!")
            FileClose(fnumber)
            UpgradeFirmware = False
            GoTo updatefwsubend
        End If

        ' addrlow is the base address of the block being filled, and addrhi is how many bytes are
        ' already in it, from 0 to 8.
        addrlow = 0
        addrhi = 0
        progok = True
        While Not EOF(fnumber)

            sline = LineInput(fnumber)

            'is this an important line?
            If Left(sline, 2) = "S1" Then

                ' In an S1 record, characters 3-4 are the byte count, which covers the two address
                ' bytes, the data and one checksum byte. Subtracting 3 leaves the data count, so a
                ' count of 0x13 (19) gives 16 data bytes. Characters 5-8 are the address, and the
                ' data starts at character 9.
                ssize = CShort("&H" & Mid(sline, 3, 2)) - 3
                low = CInt("&H" & Mid(sline, 5, 4))
                'high address byte is in first character

                record = 9
                ' A record continues the block when its address is the next one expected: with
                ' addrlow 0x1000 and addrhi 3, that is 0x1003. Both start at 0, so a first record
                ' at address 0 fills from FBuf(1).
                If low = addrlow + addrhi Then
                    'Continue
                Else
                    'Break in address occured... write data
                    If addrhi <> 0 Then 'only if there is data
                        ' Only a partly filled block is sent here, since an empty one has addrhi
                        ' 0.
                        wblock(addrlow, FBuf, progok)

                        For i = 1 To 8
                            fwImage(addrlow + i - 1) = FBuf(i)
                        Next i
                        nwrites = nwrites + 1
                        addrstartlist(nwrites) = addrlow

                        If Not progok Then
                            GoTo fwwriteend
                        End If
                    End If

                    'Initialize for next write or last partial write
                    addrlow = (low \ 8) * 8
                    ' The new block is aligned down to a multiple of 8, with the record's offset
                    ' inside it: address 0x1005 gives addrlow 0x1000 and addrhi 5.
                    addrhi = low Mod 8
                    'Read back the current data in this block
                    If addrhi <> 0 Then
                        ' With a nonzero offset, the block is read from the radio first, so
                        ' FBuf(1) to FBuf(addrhi) keep what the radio already holds.
                        rblock(addrlow, FBuf, progok)
                        If Not progok Then GoTo fwwriteend
                    Else
                        'Create a new block in this case
                        For index = 1 To 8
                            FBuf(index) = 0
                        Next index
                    End If

                End If
                Do
                    ' FBuf is 1-based, so the byte at offset addrhi goes to index addrhi + 1;
                    ' record advances two characters for each byte.
                    FBuf(addrhi + 1) = CByte("&H" & Mid(sline, record, 2))
                    record = record + 2
                    ssize = ssize - 1
                    addrhi = addrhi + 1
                    ' A full block is written, stored in fwImage and listed in addrstartlist, and
                    ' then the next block starts empty at addrlow + 8.
                    If addrhi >= 8 Then
                        'Time to write out the data in buffer
                        wblock(addrlow, FBuf, progok)
                        For i = 1 To 8
                            fwImage(addrlow + i - 1) = FBuf(i)
                        Next i
                        nwrites = nwrites + 1
                        addrstartlist(nwrites) = addrlow

                        If Not progok Then
                            GoTo fwwriteend
                        End If

                        'Prepare for next write
                        addrlow = addrlow + 8
                        addrhi = 0
                        For index = 1 To 8
                            FBuf(index) = 0
                        Next index
                    End If
                Loop While ssize > 0
            End If

            ' For a file opened for sequential input, Loc counts 128-byte units, so Loc * 12800 /
            ' fsize is the percent read: Loc 50 in a 12800-byte file gives 50.
            pcnt = Int(Loc(fnumber) * 12800 / fsize)

            If pcnt > 100 Then pcnt = 100

            frmMain.ProgressBar1.Value = pcnt
        End While

        ' After the last line, any partly filled block is written.
        If addrhi <> 0 Then
            wblock(addrlow, FBuf, progok)
            For i = 1 To 8
                fwImage(addrlow + i - 1) = FBuf(i)
            Next i

            nwrites = nwrites + 1
            addrstartlist(nwrites) = addrlow

            If Not progok Then
                GoTo fwwriteend
            End If
        End If
        ' A block that failed all its attempts, or could not be read back, ends the writing here
        ' with progok False.
fwwriteend:
        FileClose(fnumber)

        'After last line check the checksum.
        Dim cmdstrg As String = "I" & Chr(0) & "5" & Chr(0)
        ' This command goes out whether or not the writes succeeded.
        SendCommandToRadio(cmdstrg, 1, Echo)
        Beep()
        If progok Then
            MsgBox("Reset the radio by cycling the power on the radio!", MsgBoxStyle.Critical, "Radio Programming Successful!")
        Else
            MsgBox("Error updating firmware.", MsgBoxStyle.Critical, "Radio Programming Error!")
        End If
        ResetStatusBar()
        UpgradeFirmware = progok

updatefwsubend:
    End Function
    ''' <summary>
    ''' Firmware loader for the 512-byte types, using wblock1 writes, zero-filled partial blocks and
    ''' an optional read-back. After the header and *04 checks, it parses S1 records the same way as
    ''' UpgradeFirmware. When verification was chosen and every write succeeded, VerifyFirmware168
    ''' reads each written block back, and a mismatch offers to rerun the whole transfer from the
    ''' reopened file. The header is matched against the module's RadioType, not the Rtype argument.
    ''' </summary>
    Public Function UpgradeFirmware168(ByRef fwName As String, ByRef Rtype As Byte) As Boolean
        Dim iret As Integer, i As Short, fwImage(90112) As Byte
        Dim addrhi As Byte, addrlow As Integer
        Dim nwrites As Integer, pcnt As Short, fsize As Integer
        Dim progok As Boolean
        Dim index As Short, ssize As Short, low As Integer
        Dim sline As String, record As Byte, rtn As String
        Dim addrstartlist(90112) As Integer, fnumber As Short
        Dim blockBuf() As Byte
        nwrites = 0
        ' blockBuf has 19 entries, and only entries 1-8 hold block data.
        blockBuf = New Byte(18) {}
        Dim Verifyfw As Boolean = False
        iret = MsgBox("Verifying the firmware takes an additional 10 minutes." & vbCrLf & "Do you want to verify the firmware after programming?", MsgBoxStyle.YesNo, "Verify Firmware?")
        If iret = vbYes Then Verifyfw = True

        fnumber = FreeFile()
        FileOpen(fnumber, fwName, OpenMode.Input)
        fsize = LOF(fnumber)

        'This code should ensure that the right FW is selected.
        sline = LineInput(fnumber)

        ' Types not listed here return False without sending anything.
        Select Case RadioType
            Case DTX145A
                If (sline <> "RADIOTYPE=DTX145A" And sline <> "RADIOTYPE=DTX445A" And sline <> "RADIOTYPE=DTX145AN" And sline <> "RADIOTYPE=DTX445AN") Then
                    MsgBox("This file is not for this radio!")
                    FileClose(fnumber)
                    UpgradeFirmware168 = False
                    Exit Function
                End If
                'Narrowband firmware can only go in a narrowband compliant radio
                If NBCompliant Then
                    ' A narrowband-compliant DTX145A accepts only the two header names ending in
                    ' AN, although the first test allowed four.
                    If (sline <> "RADIOTYPE=DTX145AN") AndAlso (sline <> "RADIOTYPE=DTX445AN") Then
                        MsgBox("The firmware you selected is not narrowband compliant.", MsgBoxStyle.Critical, "Cannot Upgrade Firmware!")
                        FileClose(fnumber)
                        UpgradeFirmware168 = False
                        Exit Function
                    End If
                End If

            Case DTX145B
                'Narrowband firmware can only go in a narrowband compliant radio
                If NBCompliant Then
                    ' For DTX145B, only the BN header is checked, and only when NBCompliant is
                    ' set.
                    If (sline <> "RADIOTYPE=DTX145BN") Then
                        MsgBox("This file is not for this radio!")
                        FileClose(fnumber)
                        UpgradeFirmware168 = False
                        Exit Function
                    End If
                End If

            Case DTX446
                If (sline <> "RADIOTYPE=DTX446" And sline <> "RADIOTYPE=DTX445B") Then
                    MsgBox("This file is not for this radio!")
                    FileClose(fnumber)
                    UpgradeFirmware168 = False
                    Exit Function
                End If

            Case Else
                FileClose(fnumber)
                UpgradeFirmware168 = False
                Exit Function
        End Select

        ' Test_Com settles CharDelay before any firmware character is sent, and it has already
        ' shown its message on failure.
        If Not Test_Com() Then
            FileClose(fnumber)
            Return False
        End If

        'Make sure the radio is in progmode
        rtn = "*04"
        SendCmdOrig("*04", Echo)

        If rtn <> Echo Then
            MsgBox("No response from radio!")
            FileClose(fnumber)
            UpgradeFirmware168 = False
            Exit Function
        End If

        progok = True
        Do
            'The programming may be repeated when the verification fails

            Call frmMain.UpdateStatusBarText("Programming Firmware", "Sending data to radio...")
            frmMain.ProgressBar1.Visible = True
            frmMain.ProgressBar1.Value = 0
            ' Each pass, including a retry, starts from an empty block at address 0.
            addrlow = 0
            addrhi = 0

            While Not EOF(fnumber)
                sline = LineInput(fnumber)
                'is this an important line?
                If Left(sline, 2) = "S1" Then

                    ssize = CShort("&H" & Mid(sline, 3, 2)) - 3
                    low = CInt("&H" & Mid(sline, 5, 4))
                    'high address byte is in first character

                    record = 9
                    If low = addrlow + addrhi Then
                        'Continue
                    Else
                        'Break in address occured... write data
                        If addrhi <> 0 Then 'only if there is data
                            ' wblock1 differs from wblock only in which addresses it skips.
                            wblock1(addrlow, blockBuf, progok)
                            For i = 1 To 8
                                fwImage(addrlow + i - 1) = blockBuf(i)
                            Next i
                            nwrites = nwrites + 1
                            addrstartlist(nwrites) = addrlow

                            If Not progok Then
                                GoTo fwwriteend
                            End If
                        End If

                        'Initialize for next write or last partial write
                        addrlow = (low \ 8) * 8
                        addrhi = low Mod 8

                        ' Unlike UpgradeFirmware, a block entered part way is not read back from
                        ' the radio first: the bytes before its offset are zeros.
                        'Create a new block in this case
                        For index = 1 To 8
                            blockBuf(index) = 0
                        Next index
                    End If
                    Do
                        blockBuf(addrhi + 1) = CByte("&H" & Mid(sline, record, 2))
                        record = CByte(record + 2)
                        ssize = ssize - 1
                        addrhi = addrhi + 1
                        If addrhi >= 8 Then
                            'Time to write out the data in buffer
                            wblock1(addrlow, blockBuf, progok)
                            For i = 1 To 8
                                fwImage(addrlow + i - 1) = blockBuf(i)
                            Next i
                            nwrites = nwrites + 1
                            addrstartlist(nwrites) = addrlow

                            If Not progok Then
                                GoTo fwwriteend
                            End If

                            'Prepare for next write
                            addrlow = addrlow + 8
                            addrhi = 0
                            For index = 1 To 8
                                blockBuf(index) = 0
                            Next index
                        End If
                    Loop While ssize > 0
                End If

                ' The same progress figure as in UpgradeFirmware.
                pcnt = Int(Loc(fnumber) * 12800 / CDbl(fsize))
                If pcnt > 100 Then pcnt = 100
                frmMain.ProgressBar1.Value = pcnt
                frmMain.Refresh()
            End While

            If addrhi <> 0 Then
                wblock1(addrlow, blockBuf, progok)
                For i = 1 To 8
                    fwImage(addrlow + i - 1) = blockBuf(i)
                Next i

                nwrites = nwrites + 1
                addrstartlist(nwrites) = addrlow

                If Not progok Then
                    GoTo fwwriteend
                End If
            End If
            ' A block that failed all its attempts ends the writing here with progok False, and
            ' the load fails without a verify.
fwwriteend:
            FileClose(fnumber)
            ' Verification runs only when the user asked for it and every write echoed correctly.
            If Verifyfw And progok Then
                If VerifyFirmware168(fwImage, nwrites, addrstartlist) Then
                    Exit Do
                Else
                    iret = MsgBox("Error updating firmware. Do you want to retry? (Do not" & vbCrLf & "power down radio until you are finished retrying.)", MsgBoxStyle.YesNo, "Verify Firmware Error")
                    If (iret = vbYes) Then
                        ' The file is reopened under the same number and its header line is read
                        ' again, so the next pass starts at the first record.
                        FileOpen(fnumber, fwName, OpenMode.Input)
                        fsize = LOF(fnumber)
                        sline = LineInput(fnumber)
                    Else
                        ' Declining the retry makes the result False.
                        progok = False
                        Exit Do
                    End If
                End If
            Else
                Exit Do
            End If

        Loop

        'After last line check the checksum.
        Dim cmdstrg As String = "I" & Chr(0) & "5" & Chr(0)
        SendCommandToRadio(cmdstrg, 1, Echo)
        Beep()
        If progok Then
            MsgBox("Reset the radio by cycling the power on the radio!", MsgBoxStyle.Critical, "Radio Programming Successful!")
        Else
            MsgBox("Error updating firmware.", MsgBoxStyle.Critical, "Radio Programming Error!")
        End If
        ResetStatusBar()
        UpgradeFirmware168 = progok
    End Function
    ''' <summary>
    ''' Reads back each block listed in startaddrs(1) to startaddrs(nwrites) and compares it with
    ''' floutbuf, stopping with False at the first mismatch or bad echo. rblockVer appends each
    ''' block's sent and received bytes to FWEcho.txt, so the file is deleted first to hold only
    ''' this run.
    ''' </summary>
    Private Function VerifyFirmware168(ByVal floutbuf() As Byte, ByVal nwrites As Integer, ByVal startaddrs() As Integer) As Boolean
        Dim i As Integer
        Dim pcnt As Short

        'If FWEcho.txt is there, then delete it
        If System.IO.File.Exists("FWEcho.txt") Then Kill("FWEcho.txt")

        'init variables, update status bar
        VerifyFirmware168 = True


        frmMain.UpdateStatusBarText("Verifying Firmware", "Reading data from radio...")
        frmMain.ProgressBar1.Value = 0


        For i = 1 To nwrites
            If Not rblockVer(startaddrs(i), floutbuf) Then
                VerifyFirmware168 = False
                Exit Function
            End If

            ' Progress is scaled to the bar's Maximum: with a Maximum of 100 and 400 blocks, block
            ' 100 shows 25.
            pcnt = CShort(Int(frmMain.ProgressBar1.Maximum / CDbl(nwrites) * i))
            If pcnt > 100 Then pcnt = 100
            frmMain.ProgressBar1.Value = pcnt
            frmMain.Refresh()
        Next
    End Function

    ''' <summary>
    ''' Reads the 8-byte block at faddr and compares it with fbuf(faddr) to fbuf(faddr + 7). "J"
    ''' plus the high address byte selects the page. The low byte must echo twice and is followed by
    ''' the first data byte. Each Chr(26) returns two more bytes, so four of them fill indices 2-9,
    ''' and only 1-8 are compared. A bad echo to either command fails the block unread.
    ''' </summary>
    Private Function rblockVer(ByRef faddr As Integer, ByRef fbuf() As Byte) As Boolean
        Dim blockBuf(18) As Byte, ByteCount As Byte, high As Byte, low As Byte, rtn As String, Ieprom As String
        rblockVer = True
        ' Address 0x1238 gives high byte 0x12 and low byte 0x38.
        high = CByte(faddr \ 256)
        low = CByte(faddr Mod 256)
        rtn = "J" + Chr(high)
        SendCmdOrig(rtn, Echo)

        If rtn <> Echo Then
            MsgBox("Bad response to command")
            For i As Byte = 1 To 8
                blockBuf(i) = 0
            Next
            Return False
        End If

        SendCmd(Chr(low), 3, 1)
        Sleep(15)
        If Mid(Echo, 1, 2) <> Chr(low) + Chr(low) Then
            MsgBox("Bad response to command")
            For i As Byte = 1 To 8
                blockBuf(i) = 0
            Next
            Return False
        End If

        blockBuf(1) = Asc(Mid(Echo, 3, 1))
        ' Ieprom collects the received bytes and rtn the expected ones, as hex text for the log.
        Ieprom = Hex(blockBuf(1)) & " "
        rtn = Hex(fbuf(faddr)) & " "
        For ByteCount = 2 To 8 Step 2
            SendCmd(Chr(26), 4, 1)
            Sleep(15)
            blockBuf(ByteCount) = Asc(Mid(Echo, 3, 1))
            blockBuf(ByteCount + 1) = Asc(Mid(Echo, 4, 1))
            Ieprom = Ieprom & Hex(blockBuf(ByteCount)) & ";" & Hex(blockBuf(ByteCount + 1)) & " "
            rtn = rtn & Hex(fbuf(ByteCount + faddr - 1)) & ";" & Hex(fbuf(ByteCount + 1 + faddr - 1)) & " "
        Next

        ' The compare runs after all four Chr(26) reads, so a mismatching block is still logged in
        ' full.
        For ByteCount = 0 To 7
            If blockBuf(ByteCount + 1) <> fbuf(ByteCount + faddr) Then
                rblockVer = False
            End If
        Next
        ' FWEcho.txt in the working directory is opened for appending and gets one entry per
        ' block, marked ERROR on a mismatch.
        Dim oFile As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("FWEcho.txt", True)
        If ((rblockVer = False)) Then
            oFile.WriteLine(faddr & "   ***************************   ERROR   ***************************")
        Else
            oFile.WriteLine(faddr)
        End If
        oFile.WriteLine("Data Sent" & vbCrLf)
        oFile.WriteLine(rtn & vbCrLf)
        oFile.WriteLine("Data Rec" & vbCrLf)
        oFile.WriteLine(Ieprom & vbCrLf)
        oFile.WriteLine(vbCrLf)
        oFile.Close()
    End Function
    ''' <summary>
    ''' Reads the current 8 bytes at faddr into fbuf(1) to fbuf(8), using the same sequence as
    ''' rblockVer. After a bad echo, fbuf(1) to fbuf(8) are zeroed and progok is set False.
    ''' </summary>
    Private Sub rblock(ByRef faddr As Integer, ByRef fbuf() As Byte, ByRef progok As Boolean)
        Dim ByteCount As Byte, high As Byte, low As Byte, rtn As String

        high = CByte(faddr \ 256)
        low = CByte(faddr Mod 256)
        rtn = "J" + Chr(high)

        SendCmdOrig(rtn, Echo)
        If rtn <> Echo Then
            MsgBox("Bad response to command")
            For ByteCount = 1 To 8
                fbuf(ByteCount) = 0
            Next
            progok = False
            Exit Sub
        End If

        ' SendCmd's wait is in seconds, so this allows up to 250 s for the three characters, where
        ' rblockVer allows 1 s.
        SendCmd(Chr(low), 3, 250)
        Sleep(15)

        If Mid(Echo, 1, 2) <> Chr(low) + Chr(low) Then
            MsgBox("Bad response to command")
            For ByteCount = 1 To 8
                fbuf(ByteCount) = 0
            Next
            progok = False
            Exit Sub
        End If

        ' Only the first data byte comes with the low-address reply. As in rblockVer, the last
        ' Chr(26) pair also writes fbuf(9), and the FBuf array in UpgradeFirmware has room for it.
        fbuf(1) = CByte(Asc(Mid(Echo, 3, 1)))

        For ByteCount = 2 To 8 Step 2
            SendCmd(Chr(26), 4, 250)        '&h1a
            Sleep(15)
            fbuf(ByteCount) = CByte(Asc(Mid(Echo, 3, 1)))
            fbuf(ByteCount + 1) = CByte(Asc(Mid(Echo, 4, 1)))
        Next
    End Sub

    '
    'wblock sends and verifies one block of data, checks for proper response, sends current data and verifies
    'correct response from radio, returns success=true if all ok, else success=false
    '

    Private Sub wblock(ByRef faddr As Integer, ByRef fbuf() As Byte, ByRef progok As Boolean)
        ' The frame is 0x89, the address high byte and the address low byte, followed by FBuf(1)
        ' to FBuf(8); a block at 0x0450 starts 0x89 0x04 0x50.
        Dim ByteCount, high, low As Byte
        Dim wbcount As Byte
        Dim wbaddr As Integer
        Dim wbstr As String
        Dim wbrcv As String

        'Don't try to re-write the configuration area of these radios
        wbcount = 0
        ' For these types, a block above 0x17FF is not sent and is reported as written.
        If ((RadioType = JMX141X) Or (RadioType = DTX142C) Or (RadioType = DTX142B) _
        Or (RadioType = DTX142) Or (RadioType = DTX145A) _
        Or (RadioType = DTX145B) Or (RadioType = DTX446)) And faddr > &H17FF Then
            progok = True
        Else
DoWriteBlock:
            ' progok is reset on each attempt, so only the last attempt's echo decides the result.
            progok = True       'initialize to true at beginning of each data write for a block
            wbaddr = faddr

            high = CByte(wbaddr \ 256)
            low = CByte(wbaddr Mod 256)
            wbstr = Chr(137) + Chr(high) + Chr(low)      'Write command &H89= 137 dec
            wbrcv = CStr(137) + " " + CStr(high) + " " + CStr(low) + " "

            For ByteCount = 1 To 8
                wbstr = wbstr + Chr(fbuf(ByteCount))
                wbrcv = wbrcv + Str(fbuf(ByteCount))
                wbaddr = wbaddr + 1
            Next

            ' SendCmdOrig sends all eleven characters with per-character echo checks, so Echo
            ' matches wbstr only if every one of them echoed.
            SendCmdOrig(wbstr, Echo)
            'wait for success or fail
            Sleep(55)

            If wbstr <> Echo Then
                progok = False
            End If

            wbcount = CByte(wbcount + 1)

            ' wbcount reaches 1, 2, 3 and 4 on successive attempts, so a failing block is sent
            ' four times before progok stays False.
            If wbcount <= 3 And progok = False Then GoTo DoWriteBlock

        End If

    End Sub

    ''' <summary>
    ''' Same framing and four attempts as wblock. Only DTX145A, DTX145B and DTX446 skip blocks, and
    ''' only above 0x37FF; every other type writes every block.
    ''' </summary>
    Private Sub wblock1(ByRef faddr As Integer, ByRef fbuf() As Byte, ByRef progok As Boolean)
        Dim ByteCount, high, low As Byte
        Dim wbcount As Byte
        Dim wbaddr As Integer
        Dim wbstr As String
        Dim wbrcv As String

        'Don't try to re-write the configuration area of these radios
        wbcount = 0
        If ((RadioType = DTX145A) Or (RadioType = DTX145B) Or (RadioType = DTX446)) And faddr > &H37FF Then
            progok = True
        Else
DoWriteBlock:
            progok = True       'initialize to true at beginning of each data write for a block
            wbaddr = faddr
            high = CByte(wbaddr \ 256)
            low = CByte(wbaddr Mod 256)
            wbstr = Chr(137) + Chr(high) + Chr(low)      'Write command &H89= 137 dec
            wbrcv = CStr(137) + " " + CStr(high) + " " + CStr(low) + " "

            For ByteCount = 1 To 8
                wbstr = wbstr + Chr(fbuf(ByteCount))
                wbrcv = wbrcv + Str(fbuf(ByteCount))
                wbaddr = wbaddr + 1
            Next

            SendCmdOrig(wbstr, Echo)
            'wait for success or fail
            Sleep(55)

            If wbstr <> Echo Then
                progok = False
            End If

            wbcount = CByte(wbcount + 1)

            If wbcount <= 3 And progok = False Then GoTo DoWriteBlock

        End If

    End Sub

    ''' <summary>
    ''' A character is resent 50 ms apart until it echoes correctly, three sends at most. A
    ''' character that never echoes ends the command, and Echo then holds only the characters
    ''' echoed before it, so the caller's compare with the command fails.
    ''' </summary>
    Public Sub SendCmdOrig(ByVal Cmd As String, ByRef Echo As String)
        'sends a command to the radio.
        'The input command may be a multi character string commencing with an asterisk,
        'e.g. *0467. The string is sent a character at a time, waiting for the
        'serial port to respond with the character sent. If the character is echoed
        'back, then the program waits for ten millisec and sends the next character.
        'If the echo is not correct, the routine waits 50 msec and sends the
        'same character again.

        Dim i As Integer, s As String, echostr As String, rspstr As String, chars As Integer, EchoStr1 As String, misses As Integer

        Echo = ""
        echostr = ""
        rspstr = ""
        chars = Len(Cmd)
        Dim tim As Double
        tim = DateAndTime.Timer

        i = 1
        Do
            s = Mid(Cmd, i, 1)              'Get single byte to send CMD
            EchoStr1 = s + s
            SendChar(s, 100, rspstr)        'Send out the byte and wait for echo
            ' The extra 15 ms pause is skipped for SST444X, DTX145A and DTX446.
            If (RadioType <> SST444X) And RadioType <> DTX145A And RadioType <> DTX446 Then Sleep(15)
            ' SendChar returns both bytes it collected, so a good reply to 'A' is 'AA'. The
            ' character is then accepted and the miss count reset.
            If rspstr = EchoStr1 Then
                echostr = echostr & Left(EchoStr1, 1)
                i = i + 1
                misses = 0
                Sleep(10)
            Else
                misses = misses + 1
                Sleep(50)
            End If
        Loop While i <= chars And misses < 3
        Echo = echostr
    End Sub


    ''' <summary>
    ''' Sends Out and waits for a reply of at least Count characters within WaitTime seconds,
    ''' repeating the whole send up to LoopCount times. Characters before the last go through
    ''' SendChar, which reads and discards their echoes. The last character is written directly, so
    ''' its echo stays in the buffer with the reply. On timeout it returns False, and Echo is not
    ''' taken from the reply.
    ''' </summary>
    Public Function SendCmd(ByVal Out As String, Optional ByVal Count As Integer = 1, Optional ByVal WaitTime As Integer = 2, Optional ByVal LoopCount As Integer = 1) As Boolean
        Dim j As Integer, tim As Double, chaasc As Integer, r As Double, k As Integer, echoflg As Boolean, cnt As Integer
        Dim q() As Byte

        frmMain.Cursor = Cursors.WaitCursor
        frmMain.SerialPort1.DiscardInBuffer()
        frmMain.SerialPort1.DiscardOutBuffer()

        SendCmd = True
        echoflg = False
        cnt = 0

        Do
            cnt = cnt + 1

            ' Example: SendCmd("*06", 7, 2) sends '*' and '0' through SendChar, writes '6'
            ' directly, and waits up to 2 s for 7 bytes.
            For j = 1 To Len(Out) - 1       ' To end of line
                SendChar(Mid(Out, j, 1), 50)
            Next j

            frmMain.SerialPort1.Write(Right(Out, 1))
            tim = DateAndTime.Timer
            ' DateAndTime.Timer is in seconds, so WaitTime is in seconds too.
            Do                  'loop until chars received or timeout
                chaasc = frmMain.SerialPort1.BytesToRead
                r = DateAndTime.Timer
            Loop Until chaasc >= Count Or r > tim + WaitTime

            If chaasc >= Count Then
                echoflg = True
                ReDim q(chaasc)
                frmMain.SerialPort1.Read(q, 0, chaasc)
                Echo = Chr(q(0))

                For k = 1 To chaasc
                    Echo = Echo + Chr(q(k))
                Next
            End If
        Loop Until cnt >= LoopCount Or echoflg

        If chaasc >= Count Then
            ' The 50 ms pause lets trailing characters arrive, so the discard removes them before
            ' the next command.
            Thread.Sleep(50)
            frmMain.SerialPort1.DiscardInBuffer()
            frmMain.SerialPort1.DiscardOutBuffer()
        Else
            frmMain.SerialPort1.DiscardInBuffer()
            frmMain.SerialPort1.DiscardOutBuffer()
            SendCmd = False
        End If

    End Function

    ''' <summary>
    ''' Sends cmdstr one character at a time through SendChar, with 30 ms between characters. No
    ''' reply is checked; Echo ends up holding what arrived after the last character.
    ''' </summary>
    Public Sub SendCommandToRadio(ByRef cmdstr As String, ByRef NumEcho As Short, ByRef Echo As String)
        Dim i As Short

        For i = 1 To CShort(Len(cmdstr) - 1)
            SendChar(Mid(cmdstr, i, 1), 1000)
            Sleep(30)
        Next

        SendChar(Right(cmdstr, 1), 5000)
        Sleep(15)
    End Sub

    ''' <summary>
    ''' Same as SendCommandToRadio, but with 15 ms between characters.
    ''' </summary>
    Public Sub SendCommandToRadio2(ByRef cmdstr As String, ByRef NumEcho As Short, ByRef Echo As String)
        Dim i As Short

        For i = 1 To CShort(Len(cmdstr) - 1)
            SendChar(Mid(cmdstr, i, 1), 1000)
            Sleep(15)
        Next

        SendChar(Right(cmdstr, 1), 2000)
        Sleep(15)
    End Sub

    ''' <summary>
    ''' Returns two hex digits for any byte: 0x0A gives '0A' and 0xFF gives 'FF'.
    ''' </summary>
    Public Function formattedHex(ByRef dataIn As Byte, Optional ByVal length As Integer = 2) As String
        Dim hexstr As String

        hexstr = Hex(dataIn)

        If Len(hexstr) = 1 Then hexstr = "0" & hexstr

        formattedHex = hexstr
    End Function

    ''' <summary>
    ''' Sends '0' ten times and needs '00' back each time. A miss raises CharDelay by 5 ms and
    ''' restarts all ten, so the delays tried run 5, 10, … 65, and a miss at 65 returns False with a
    ''' message. On success, CharDelay keeps the value that worked for all later SendChar calls.
    ''' </summary>
    Public Function Test_Com() As Boolean
        CharDelay = 5

Test_Com_Start:

        Test_Com = True
        For i As Short = 1 To 10
            SendChar("0", 2000)
            If Echo <> "00" Then
                If CharDelay >= 0 And CharDelay <= 60 Then
                    ' The restart jumps back before Test_Com = True, so a later full round of ten
                    ' can still succeed.
                    CharDelay = CharDelay + 5
                    Sleep(150)
                    GoTo Test_Com_Start
                Else
                    Test_Com = False
                End If
                Exit For
            End If
        Next i

        If Not Test_Com Then MsgBox("There is a problem with the communications. Call Ralredor Service for Assistance.", MsgBoxStyle.Critical, "ERROR IN COMMUNICATIONS!")

    End Function

    ''' <summary>
    ''' Sends *00, the same command readCurrRadioData and ProgramRadio send after their transfers.
    ''' </summary>
    Public Sub ResetRadio()
        Dim tstr As String = "*00", tshort As Int16 = 2

        SendCommandToRadio(tstr, tshort, Echo)
    End Sub

    ''' <summary>
    ''' Returns True at the first valid channel whose transmit frequency is wideband inside the
    ''' narrowband range: 150-170 for VHF models and 450-470 for the others, ends included, except
    ''' for the four fixed UHF frequencies. Init_CH_BW applies the same rules when it clears bits.
    ''' </summary>
    Public Function CheckForWBRadioData() As Boolean
        Dim index As Integer
        Dim TXFreq As String, TXBW As String

        TXFreq = ""
        TXBW = ""

        CheckForWBRadioData = False

        For index = 0 To 7
            If (RadioData.ChanStruct(index, 3) And 2) <> 2 Then
                ' The text is compared through Val, so '151.625' and '151.62500' compare alike.
                ConvFreq(index, TXFreq, TXBW)
                If VHFmodel Then
                    'VHF 150 - 170 and WB then quit
                    If Val(TXFreq) >= 150 And Val(TXFreq) <= 170 And TXBW = "WB" Then
                        CheckForWBRadioData = True
                        Exit For 'Exits the loop
                    End If
                Else
                    'Case of UHF and 450 - 470 and WB then quit
                    If Val(TXFreq) >= 450 And Val(TXFreq) <= 470 And TXBW = "WB" Then
                        'Case of 452.9375 or 457.9375 or 459.4375 or 469.4375 is allowed to be wideband
                        If Val(TXFreq) = 452.9375 Or Val(TXFreq) = 457.9375 Or Val(TXFreq) = 459.4375 Or Val(TXFreq) = 469.4375 Then
                        Else
                            CheckForWBRadioData = True
                            Exit For 'Exits the loop
                        End If
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Fills TXFreq with the transmit frequency text for channel Index, and TXBW with WB when bit 0
    ''' of byte 3 is set or NB otherwise. For DTX142 the frequency word comes from RadioData bytes
    ''' 4-5 with a 0x40 multiplier; for the other types it comes from B_ChanStruct bytes 4-5 with
    ''' 0x100. Each type uses its own freqToStr routine, and names outside a branch's list leave
    ''' TXFreq as passed. For DTX142 and DTX142B, nothing is set when byte 7 is nonzero. It always
    ''' returns True.
    ''' </summary>
    Private Function ConvFreq(ByVal Index As Short, ByRef TXFreq As String, ByRef TXBW As String) As Boolean

        ConvFreq = False

        If RadioType = DTX142 Then
            If RadioData.ChanStruct(Index, 7) = 0 Then
                If ModelName = "DTX-142-G" Or ModelName = "DTX-142-O" Or _
                ModelName = "DTX-442-G" Or ModelName = "DTX-442-O" Then
                    TXFreq = freqToStr2(RadioData.ChanStruct(Index, 5) * &H40 + RadioData.ChanStruct(Index, 4), Index, True)
                End If

                If (RadioData.ChanStruct(Index, 3) And 1) = 1 Then
                    TXBW = "WB"
                Else
                    TXBW = "NB"
                End If
            End If
        ElseIf RadioType = DTX142B Then
            If RadioData.ChanStruct(Index, 7) = 0 Then
                If ModelName = "DTX-142-G" Or ModelName = "DTX-142-O" Or _
                 ModelName = "DTX-442-G" Or ModelName = "DTX-442-O" Or _
                 ModelName = "DT-142-G" Or ModelName = "DT-142-O" Or _
                 ModelName = "DT-442-G" Or ModelName = "DT-442-O" Or _
                 ModelName = "DTX-145-G" Or ModelName = "DTX-145-O" Or _
                 ModelName = "DTX-445-G" Or ModelName = "DTX-445-O" Or _
                 ModelName = "DT-145-G" Or ModelName = "DT-145-O" Or _
                 ModelName = "DT-445-G" Or ModelName = "DT-445-O" Or _
                 ModelName = "DTX-145M" Then

                    TXFreq = freqToStr4(RadioChannelData.B_ChanStruct(Index, 5) * &H100 + RadioChannelData.B_ChanStruct(Index, 4), Index, True)
                End If

                If (RadioData.ChanStruct(Index, 3) And 1) = 1 Then
                    TXBW = "WB"
                Else
                    TXBW = "NB"
                End If
            End If
        ElseIf RadioType = DTX142C Then
            If ModelName = "DTX-142-G" Or ModelName = "DTX-142-O" Or _
                ModelName = "DTX-442-G" Or ModelName = "DTX-442-O" Then
                TXFreq = freqToStr5(RadioChannelData.B_ChanStruct(Index, 5) * &H100 + (RadioChannelData.B_ChanStruct(Index, 4)), Index, False)
            End If

            If (RadioData.ChanStruct(Index, 3) And 1) = 1 Then
                TXBW = "WB"
            Else
                TXBW = "NB"
            End If
        ElseIf RadioType = DTX145A Or RadioType = DTX145B Or RadioType = DTX446 Then
            If ModelName = "DT-145-G" Or ModelName = "DT-145-O" Or _
               ModelName = "DT-445-H" Or ModelName = "DT-445-G" Or _
               ModelName = "DT-445-O" Or ModelName = "DT-446-T" Or _
               ModelName = "DTX-145-G" Or ModelName = "DTX-145-O" Or _
               ModelName = "DTX-445-H" Or ModelName = "DTX-445-G" Or _
               ModelName = "DTX-445-O" Or ModelName = "DTX-446-O" Or _
               ModelName = "DTX-446-G" Or ModelName = "DTX-145M" Then

                ' The InStr test sends one model group to freqToStr7 and every other listed name
                ' to freqToStr6.
                If InStr(ModelName, "446-G") <> 0 Then
                    TXFreq = freqToStr7(RadioChannelData.B_ChanStruct(Index, 5) * &H100 + (RadioChannelData.B_ChanStruct(Index, 4)), Index, False)
                Else
                    TXFreq = freqToStr6(RadioChannelData.B_ChanStruct(Index, 5) * &H100 + (RadioChannelData.B_ChanStruct(Index, 4)), Index, False)
                End If
            End If

            If (RadioData.ChanStruct(Index, 3) And 1) = 1 Then
                TXBW = "WB"
            Else
                TXBW = "NB"
            End If

        End If
        ConvFreq = True
    End Function

End Module
