''' <summary>
''' Talks to a radio over a character-command link to read, change and write back its alignment
''' settings. ReadAlignmentData fills inbuf and ParseAlignmentInBuf maps fixed byte offsets of it
''' into a t_Alignments record kept in the shared currAlignmentData. The Program* functions read
''' that same record and write its fields back as hex command strings. The three hex digits after
''' "*020" in each write command equal the inbuf offset that ParseAlignmentInBuf reads those fields
''' from, so a read, an edit and a write all use one address map. The other routines send fixed
''' commands with short pauses between steps.
''' </summary>
Module TuningComm

    Private AlOutBuf(128) As Byte
    Private AlInBuf(128) As Byte

    Private Const END_ALIGNMENT_DATA As Integer = &H680

    Public DefaultAlignments As Types.t_Alignments

    Public Sub ActivateRadioTx()
        Dim tmpstr As String
        tmpstr = "*911"
        SendCommandToRadio(tmpstr, 4, Echo)
        Sleep(10)
    End Sub

    Public Sub DeactivateRadioTx()
        ' The carriage return goes out first, with a 100 ms wait, before the second command is
        ' sent.
        Dim tmpstr As String
        tmpstr = vbCr
        SendCommandToRadio(tmpstr, 2, Echo)
        Sleep(100)
        tmpstr = "*910"
        SendCommandToRadio(tmpstr, 4, Echo)
        Sleep(10)
    End Sub

    ''' <summary>
    ''' A failed ping only beeps and does not stop the sends that follow. Values 9 to 13 each send
    ''' two fixed commands, and any other channel value sends nothing.
    ''' </summary>
    Public Sub SendInitRadio(ByRef chnl As Byte)
        Dim tmpstr As String
        If PingRadio() = False Then
            Beep()
        End If

        If chnl = 9 Then  'WX
            tmpstr = "*020040" + "823F" + "0001" + "983A" + "0000" + vbCr
            SendCommandToRadio2(tmpstr, 4, Echo)
            tmpstr = "*02016040020000E0010032" + vbCr
            SendCommandToRadio2(tmpstr, 4, Echo)
        ElseIf chnl = 10 Then 'NB
            tmpstr = "*020040E44700016" + "63A00" + "00" + vbCr
            SendCommandToRadio2(tmpstr, 4, Echo)
            tmpstr = "*02016040020000D401003C" + vbCr
            SendCommandToRadio2(tmpstr, 4, Echo)
        ElseIf chnl = 11 Then  'LB
            tmpstr = "*020040" + "363D" + "0001" + "AB3B" + "0000" + vbCr
            SendCommandToRadio2(tmpstr, 4, Echo)
            tmpstr = "*020160" + "E0010000D4010046" + vbCr
            SendCommandToRadio2(tmpstr, 4, Echo)
        ElseIf chnl = 12 Then  'VL
            tmpstr = "*02004062" + "410001" + "475B0000" + vbCr
            SendCommandToRadio2(tmpstr, 4, Echo)
            tmpstr = "*02016038020300CF026C43" + vbCr
            SendCommandToRadio2(tmpstr, 4, Echo)
        ElseIf chnl = 13 Then  'UL
            tmpstr = "*020040" + "E739" + "0001" + "485B" + "0000" + vbCr
            SendCommandToRadio2(tmpstr, 4, Echo)
            tmpstr = "*020160F7010000CF029444" + vbCr
            SendCommandToRadio2(tmpstr, 4, Echo)
        End If
    End Sub


    ''' <summary>
    ''' The characters of cmdstr are sent one at a time, 30 ms apart.
    ''' </summary>
    Public Sub SendDatatoRadio(ByRef cmdstr As String)
        Dim ack As String = ""
        Dim tmpStr As String
        Dim slen As Integer

        ' Only the first Len-1 characters go through this loop. The last one is sent after it and
        ' followed by a 15 ms pause instead of 30, so a one-character string skips the loop
        ' entirely.
        For i As Integer = 1 To Len(cmdstr) - 1
            tmpStr = Mid(cmdstr, i, 1)
            slen = 1000
            ack = ""
            SendChar(tmpStr, slen, ack) 'every char but the last

            Sleep(30)
        Next

        tmpStr = Right(cmdstr, 1)
        slen = 1000
        ack = ""
        SendChar(tmpStr, slen, ack)

        Sleep(15)
    End Sub

    ''' <summary>
    ''' Returns False and leaves currAlignmentData untouched when ListenForAllData fails. Otherwise
    ''' the shared inbuf is parsed and replaces the whole record.
    ''' </summary>
    Public Function ReadAlignmentData() As Boolean
        ReadAlignmentData = False

        If ListenForAllData() = False Then Exit Function

        currAlignmentData = ParseAlignmentInBuf(inbuf)
        ReadAlignmentData = True
    End Function

    ''' <summary>
    ''' Layout read: 0x100-0x107 single settings, 0x108-0x111 the ten IndPWRH bytes, 0x112-0x11B the
    ''' ten IndPWRL bytes, 0x11C-0x11E frequency reference, 0x174-0x175 mod balance pull. inbuf must
    ''' therefore hold at least 0x176 bytes.
    ''' </summary>
    Public Function ParseAlignmentInBuf(ByRef inbuf() As Byte) As Types.t_Alignments
        Dim retAlignments As Types.t_Alignments
        Dim i As Short
        ReDim retAlignments.IndPWRH(10)
        ReDim retAlignments.IndPWRL(10)

        retAlignments.NOISE_SQSET = inbuf(&H100S)
        retAlignments.RSSI_SQSET = inbuf(&H101S)
        retAlignments.AUXOUTSET = inbuf(&H102S)
        retAlignments.AUXINSET = inbuf(&H103S)
        retAlignments.MODBAL_LOW = inbuf(&H104S)
        retAlignments.MODBAL_HIGH = inbuf(&H105S)
        retAlignments.DEV_LOW = inbuf(&H106S)
        retAlignments.DEV_HIGH = inbuf(&H107S)
        ' PWRH and PWRL are the same bytes as IndPWRH(8) and IndPWRL(8), where the power frame
        ' saves them.
        retAlignments.PWRH = inbuf(&H110S)
        retAlignments.PWRL = inbuf(&H11AS)
        ' Example: i = 3 reads IndPWRH from 0x10B and IndPWRL from 0x115, the two blocks being ten
        ' bytes apart.
        For i = 0 To 9
            retAlignments.IndPWRH(i) = inbuf(&H108S + i)
            retAlignments.IndPWRL(i) = inbuf(&H112S + i)
        Next
        retAlignments.FREF1 = inbuf(&H11CS)
        retAlignments.FREFP = inbuf(&H11DS)
        retAlignments.FREFM = inbuf(&H11ES)

        retAlignments.MODBAL_Pos_Pull = inbuf(&H174S)
        retAlignments.MODBAL_Neg_Pull = inbuf(&H175S)
        Return retAlignments
    End Function

    ''' <summary>
    ''' GetDefaults fills six local arrays, but only vref(0) is copied into currAlignmentData, as
    ''' FREF1.
    ''' </summary>
    Public Function RestoreAlignmentsToDefaults() As Boolean
        Dim vref(3) As Byte
        Dim voice(12) As Byte
        Dim tone(6) As Byte
        Dim [mod](2) As Byte
        Dim pwr(6) As Byte
        Dim sql(3) As Byte
        RestoreAlignmentsToDefaults = False
        If GetDefaults(vref, voice, tone, [mod], pwr, sql) = False Then Exit Function
        currAlignmentData.FREF1 = vref(0)
        RestoreAlignmentsToDefaults = True
    End Function

    ''' <summary>
    ''' Copies fixed decimal offsets 176 to 193 of the shared inbuf into the caller's arrays, so
    ''' each array must be at least as long as the slots written. Returns True whenever the copies
    ''' finish.
    ''' </summary>
    Private Function GetDefaults(ByRef freqref() As Byte, ByRef voice() As Byte, ByRef tone() As Byte, ByRef modulation() As Byte, ByRef power() As Byte, ByRef squelch() As Byte) As Boolean
        GetDefaults = False
        Dim i As Short

        Dim j As Short = 0
        For i = 180 To 180  'vref
            freqref(j) = inbuf(i)
            j += 1
        Next i

        j = 0
        For i = 184 To 187  'voice
            voice(j) = inbuf(i)
            j += 1
        Next i

        ' Slots 0-3 of voice came from offsets 184-187. Offsets 178-179 follow in slots 4 and 5.
        j = 4
        For i = 178 To 179  'voice
            voice(j) = inbuf(i)
            j += 1
        Next i

        j = 0
        For i = 182 To 183  'tone
            tone(j) = inbuf(i)
            j += 1
        Next i

        j = 0
        For i = 188 To 189  'mod
            modulation(j) = inbuf(i)
            j += 1
        Next i

        j = 0
        For i = 190 To 193  'power
            power(j) = inbuf(i)
            j += 1
        Next i

        ' Squelch combines two adjacent bytes with one taken from 181, between the tone and voice
        ' ranges.
        squelch(0) = inbuf(176)
        squelch(1) = inbuf(177)
        squelch(2) = inbuf(181)

        GetDefaults = True
    End Function

    Private Function GetAlignmentFreq() As String
        Dim tmpStr As String
        tmpStr = "????????*03001A"
        SendCommandToRadio(tmpStr, 9, Echo)
        ' Returns the four characters starting at the third character of Echo as it stands after
        ' the send.
        GetAlignmentFreq = Mid(Echo, 3, 4)
    End Function
    ''' <summary>
    ''' Left-pads Hex(dataIn) with zeros up to length and never truncates. For example, 10 gives
    ''' "0A", 255 with length 4 gives "00FF", and &amp;H1234 with length 2 stays "1234".
    ''' </summary>
    Public Function formattedHexint(ByVal dataIn As Integer, Optional ByVal length As Byte = 2) As String
        Dim tmpstr As String
        tmpstr = Hex(dataIn)
        While Len(tmpstr) < length
            tmpstr = "0" + tmpstr
        End While
        formattedHexint = tmpstr
    End Function

    Public Function hex2num(ByVal hexn As String) As Integer
        ' With On Error Resume Next, a string Integer.Parse rejects or one that overflows skips
        ' the assignment, so the function returns 0. "1A" gives 26, and "FFFFFFFF" parses as -1.
        On Error Resume Next
        '  Convert the hexadecimal string to an x-byte integer
        If hexn = "" Then
            hex2num = 0
        Else
            hex2num = Integer.Parse(hexn, Globalization.NumberStyles.HexNumber)
        End If
    End Function

    ''' <summary>
    ''' Each Program* function has no path that sets its result back to False, so it returns True
    ''' unless an exception escapes.
    ''' </summary>
    Public Function ProgramDeviationData() As Boolean
        Dim tmpstr As String
        ProgramDeviationData = False
        tmpstr = "????????"
        SendCommandToRadio(tmpstr, 2, Echo)
        ' Offset 0x106 matches where DEV_LOW and DEV_HIGH are parsed.
        tmpstr = "*020106" & formattedHex(currAlignmentData.DEV_LOW) & formattedHex(currAlignmentData.DEV_HIGH) & vbCr
        SendCommandToRadio(tmpstr, 4, Echo)
        ProgramDeviationData = True

    End Function

    Public Function ProgramFrequencyData() As Boolean
        Dim tmpstr As String
        ProgramFrequencyData = False
        tmpstr = "????????"
        SendCommandToRadio(tmpstr, 2, Echo)
        ' Writes three bytes starting at 0x11C, matching FREF1, FREFP and FREFM in the parse.
        tmpstr = "*02011C" & formattedHex(currAlignmentData.FREF1) & formattedHex(currAlignmentData.FREFP) & formattedHex(currAlignmentData.FREFM) & vbCr
        SendCommandToRadio2(tmpstr, 4, Echo)
        ProgramFrequencyData = True

    End Function

    Public Function ProgramModBalData() As Boolean
        Dim tmpstr As String
        ProgramModBalData = False
        tmpstr = "????????"
        SendCommandToRadio(tmpstr, 2, Echo)
        tmpstr = "*020104" & formattedHex(currAlignmentData.MODBAL_LOW) & formattedHex(currAlignmentData.MODBAL_HIGH) & vbCr
        SendCommandToRadio(tmpstr, 4, Echo)

        'for 45s, program the individual mod bal pull
        If RadioType = DTX446 Then
            tmpstr = "*020174" & formattedHex(currAlignmentData.MODBAL_Pos_Pull) _
                & formattedHex(currAlignmentData.MODBAL_Neg_Pull) & vbCr
            SendCommandToRadio(tmpstr, 4, Echo)
        End If

        ProgramModBalData = True

    End Function

    Public Function ProgramMiscData() As Boolean
        Dim tmpstr As String
        ProgramMiscData = False
        tmpstr = "????????"
        SendCommandToRadio(tmpstr, 2, Echo)
        ' Four bytes starting at 0x100 cover the parsed range 0x100-0x103.
        tmpstr = "*020100" & formattedHex(currAlignmentData.NOISE_SQSET) & formattedHex(currAlignmentData.RSSI_SQSET) _
         & formattedHex(currAlignmentData.AUXOUTSET) & formattedHex(currAlignmentData.AUXINSET) & vbCr
        SendCommandToRadio(tmpstr, 4, Echo)
        ProgramMiscData = True

    End Function

    Public Function ProgramPowerData() As Boolean
        Dim i As Byte
        Dim tmpstr As String
        tmpstr = ""
        Dim channel As Short
        ' Options 14 and 15 write all twenty power bytes in one command, option 16 writes one
        ' low-power byte, and option 17 writes one high-power byte. If none of these is checked,
        ' tmpstr is still empty when it is sent.
        If frmAlign._OptSelect_14.Checked = True _
            Or frmAlign._OptSelect_15.Checked = True Then

            ' High bytes go first because 0x108-0x111 is followed directly by the low block at
            ' 0x112-0x11B, so one write starting at 0x108 covers both.
            For i = 0 To 9
                tmpstr = tmpstr & formattedHex(currAlignmentData.IndPWRH(i))
            Next
            For i = 0 To 9
                tmpstr = tmpstr & formattedHex(currAlignmentData.IndPWRL(i))
            Next
            tmpstr = "??????" & "*020108" & tmpstr & vbCr

        ElseIf frmAlign._OptSelect_16.Checked = True Then  'ind pwr low
            ' Each later checked option overwrites channel, so among options 18-25 the highest
            ' checked one wins.
            If frmAlign._OptSelect_18.Checked = True Then 'channel 1
                channel = 18
            End If
            If frmAlign._OptSelect_19.Checked = True Then
                channel = 19
            End If
            If frmAlign._OptSelect_20.Checked = True Then
                channel = 20
            End If
            If frmAlign._OptSelect_21.Checked = True Then
                channel = 21
            End If
            If frmAlign._OptSelect_22.Checked = True Then
                channel = 22
            End If
            If frmAlign._OptSelect_23.Checked = True Then
                channel = 23
            End If
            If frmAlign._OptSelect_24.Checked = True Then
                channel = 24
            End If
            If frmAlign._OptSelect_25.Checked = True Then
                channel = 25
            End If
            ' Low channels 18-25 map to index 0-7. For example, channel 20 gives Hex(&H100 + 20) =
            ' "114", which is 0x112 + 2, with the value from IndPWRL(2).
            tmpstr = "?????" & "*020" & Hex(&H100 + channel) _
                & formattedHex(currAlignmentData.IndPWRL(channel - 18)) & vbCr

        ElseIf frmAlign._OptSelect_17.Checked = True Then  'ind pwr high
            If frmAlign._OptSelect_18.Checked = True Then 'channel 1
                channel = 38
            End If
            If frmAlign._OptSelect_19.Checked = True Then
                channel = 39
            End If
            If frmAlign._OptSelect_20.Checked = True Then
                channel = 40
            End If
            If frmAlign._OptSelect_21.Checked = True Then
                channel = 41
            End If
            If frmAlign._OptSelect_22.Checked = True Then
                channel = 42
            End If
            If frmAlign._OptSelect_23.Checked = True Then
                channel = 43
            End If
            If frmAlign._OptSelect_24.Checked = True Then
                channel = 44
            End If
            If frmAlign._OptSelect_25.Checked = True Then
                channel = 45
            End If
            ' High channels 38-45 map to index 0-7. For example, channel 40 gives Hex(&HE2 + 40) =
            ' "10A", which is 0x108 + 2, with the value from IndPWRH(2).
            tmpstr = "??????" & "*020" & Hex(&HE2 + channel) _
                & formattedHex(currAlignmentData.IndPWRH(channel - 38)) & vbCr
        End If
        SendCommandToRadio(tmpstr, 2, Echo)
        ProgramPowerData = True
    End Function

End Module
