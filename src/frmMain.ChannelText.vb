' Builds the one-line summary text for a conventional channel (receive frequency, receive code
' label, transmit frequency, transmit code label and bandwidth), choosing the byte layout and
' formatter from RadioType and ModelName. Frequencies are rebuilt from two stored bytes of the
' channel record and passed to the freqToStr family; the code labels come from MakeDQCRXString and
' MakeDQCTXString, which turn code bytes into an index into the combo boxes on frmConvChnl.
' MakeConvString also adds the channel number to HaveNarrowBand when the text holds certain
' frequencies marked NB. The remaining members toggle menus, set status text, fill a lookup table
' and copy checkbox states into RadioData.UserPrefs.
Imports System.IO.Ports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '#############################################################
    Private Function MakeConvString(ByRef Index As Int16) As String
        ' Stays empty when no branch below matches RadioType, so such channels come back as an
        ' empty string.
        Dim FreqStr As String = ""
        Dim TmpFreq As Integer
        Dim TmpStr As String


        If RadioType = DTX142 Then
            ' Byte 7 of the channel record is 0 for a frequency entered directly; a non-zero value
            ' selects a row of FreqTable instead.
            If RadioData.ChanStruct(Index, 7) = 0 Then 'must be non-scan Entry
                If ModelName = ("DTX-142-G") Or ModelName = ("DTX-142-O") Or ModelName = ("DR-142-G") Or ModelName = ("DR-142-O") Then
                    FreqStr = "Rx: "
                    ' The low byte carries 6 bits here, so the value is high * 64 + low; for
                    ' example bytes 1 = 2 and 0 = 5 give 2 * 64 + 5 = 133.
                    TmpFreq = RadioData.ChanStruct(Index, 1) * &H40S + RadioData.ChanStruct(Index, 0)
                    FreqStr = FreqStr & freqToStr2(TmpFreq, Index, False)
                Else
                    FreqStr = "Rx: "
                    ' For these models a fixed offset is added before formatting.
                    TmpFreq = RadioData.ChanStruct(Index, 1) * &H40S + RadioData.ChanStruct(Index, 0) + 3492
                    FreqStr = FreqStr & freqToStr(TmpFreq)
                End If
                FreqStr = FreqStr & ", " & MakeDQCRXString(Index)

                ' Only these models get a transmit part; the others show receive data and
                ' bandwidth only.
                If ModelName = ("DTX-142-G") Or ModelName = ("DTX-142-O") Or ModelName = ("DTX-442-G") Or ModelName = ("DTX-442-O") Then
                    FreqStr = FreqStr & ", Tx: "
                    TmpFreq = RadioData.ChanStruct(Index, 5) * &H40S + RadioData.ChanStruct(Index, 4)
                    FreqStr = FreqStr & freqToStr2(TmpFreq, Index, True)
                    FreqStr = FreqStr & ", " & MakeDQCTXString(Index)
                End If
                ' Bit 0 of byte 3 set means wide band; when HOTEOTFreq is True the label "RR" is
                ' shown in its place.
                If (RadioData.ChanStruct(Index, 3) And &H1S) = &H1 Then 'is WB
                    If HOTEOTFreq = True Then 'this is just for japan code
                        FreqStr = FreqStr & ", " & "RR"
                    Else
                        FreqStr = FreqStr & ", WB"
                    End If
                Else
                    FreqStr = FreqStr + ", NB"
                End If
            Else
                ' Table entries are numbered from 1, so entry n reads FreqTable(n - 1); values
                ' above 21 get a "???.???" placeholder.
                If RadioData.ChanStruct(Index, 7) > 21 Then 'greater than 21 then error
                    FreqStr = "Rx: ???.???"
                Else
                    FreqStr = "Rx: " & RadioData.FreqTable(RadioData.ChanStruct(Index, 7) - 1)
                End If
                If RadioData.ChanStruct(Index, 7) > 21 Then 'greater than 21 then error
                    FreqStr = FreqStr & ", Tx: " & "???.???" & MakeDQCTXString(Index) & ",   "

                Else
                    ' Receive and transmit both show the same FreqTable entry, and BWTable for
                    ' that entry gives the bandwidth, 0 meaning wide.
                    FreqStr = FreqStr & ", Tx: " & RadioData.FreqTable(RadioData.ChanStruct(Index, 7) - 1)
                    FreqStr = FreqStr & ", " & MakeDQCTXString(Index)
                    If RadioData.BWTable(RadioData.ChanStruct(Index, 7) - 1) = 0 Then 'is WB
                        FreqStr = FreqStr & ", WB"
                    Else
                        FreqStr = FreqStr + ", NB"
                    End If
                End If
            End If
        ElseIf RadioType = DTX142B Then
            ' Byte 7 is read from RadioData while the frequency bytes come from RadioChannelData;
            ' with byte 7 non-zero this branch adds nothing and the result is empty.
            If RadioData.ChanStruct(Index, 7) = 0 Then 'must be non-scan Entry
                If ModelName = ("DTX-142-G") Or ModelName = ("DTX-142-O") Or ModelName = ("DR-142-G") Or ModelName = ("DR-142-O") Then
                    FreqStr = "Rx: "
                    ' In this layout the low byte is a full 8 bits, so the value is high * 256 +
                    ' low; for example bytes 1 = 1 and 0 = 16 give 272.
                    TmpFreq = RadioChannelData.B_ChanStruct(Index, 1) * &H100S + RadioChannelData.B_ChanStruct(Index, 0)
                    FreqStr = FreqStr & freqToStr4(TmpFreq, Index, False)
                ElseIf ModelName = ("DTX-145-G") Or ModelName = ("DTX-145-O") Or ModelName = ("DR-145-G") Or ModelName = ("DR-145-O") Or ModelName = ("DTX-145M") Then
                    FreqStr = "Rx: "
                    TmpFreq = RadioChannelData.B_ChanStruct(Index, 1) * &H100S + RadioChannelData.B_ChanStruct(Index, 0)
                    FreqStr = FreqStr & freqToStr4(TmpFreq, Index, False)
                Else
                    FreqStr = "Rx: "
                    TmpFreq = RadioChannelData.B_ChanStruct(Index, 1) * &H100S + RadioChannelData.B_ChanStruct(Index, 0) + 6984
                    FreqStr = FreqStr & freqToStr3(TmpFreq)
                End If
                FreqStr = FreqStr & ", " & MakeDQCRXString(Index) & ", "

                ' For these models the receive part built above is thrown away, so the text starts
                ' with "Tx: ".
                If ModelName = ("DT-142-G") Or ModelName = ("DT-142-O") Or ModelName = ("DT-442-G") Or ModelName = ("DT-442-O") Or ModelName = ("DT-145-G") Or ModelName = ("DT-145-O") Or ModelName = ("DT-445-G") Or ModelName = ("DT-445-O") Then
                    FreqStr = ""
                End If
                ' The receive part already ends in ", ", so the transmit part is appended without
                ' another separator.
                If ModelName = ("DTX-142-G") Or ModelName = ("DTX-142-O") Or ModelName = ("DTX-442-G") Or ModelName = ("DTX-442-O") Or ModelName = ("DT-142-G") Or ModelName = ("DT-142-O") Or ModelName = ("DT-442-G") Or ModelName = ("DT-442-O") Or ModelName = ("DTX-145-G") Or ModelName = ("DTX-145-O") Or ModelName = ("DTX-445-G") Or ModelName = ("DTX-445-O") Or ModelName = ("DT-145-G") Or ModelName = ("DT-145-O") Or ModelName = ("DT-445-G") Or ModelName = ("DT-445-O") Or ModelName = ("DTX-145M") Then


                    FreqStr = FreqStr & "Tx: "
                    TmpFreq = RadioChannelData.B_ChanStruct(Index, 5) * &H100S + RadioChannelData.B_ChanStruct(Index, 4)
                    FreqStr = FreqStr & freqToStr4(TmpFreq, Index, True)
                    FreqStr = FreqStr & ", " & MakeDQCTXString(Index)
                End If
                If (RadioData.ChanStruct(Index, 3) And &H1S) = &H1 Then 'is WB
                    If HOTEOTFreq = True Then 'this is just for japan code
                        FreqStr = FreqStr & ", " & "RR"
                    Else
                        FreqStr = FreqStr & ", WB"
                    End If
                Else
                    FreqStr = FreqStr + ", NB"
                End If
            End If
        ElseIf RadioType = DTX142C Then
            FreqStr = "Rx: "
            TmpFreq = RadioChannelData.B_ChanStruct(Index, 1) * &H100S + RadioChannelData.B_ChanStruct(Index, 0)
            ' This layout passes True to freqToStr5 for the receive value and False for transmit.
            FreqStr = FreqStr & freqToStr5(TmpFreq, Index, True)
            FreqStr = FreqStr & ", " & MakeDQCRXString(Index) & ", "

            If ModelName = ("DTX-142-G") Or ModelName = ("DTX-142-O") Or ModelName = ("DTX-442-G") Or ModelName = ("DTX-442-O") Then
                FreqStr = FreqStr & "Tx: "
                TmpFreq = RadioChannelData.B_ChanStruct(Index, 5) * &H100S + RadioChannelData.B_ChanStruct(Index, 4)
                FreqStr = FreqStr & freqToStr5(TmpFreq, Index, False)
                FreqStr = FreqStr & ", " & MakeDQCTXString(Index)
            End If
            If (RadioData.ChanStruct(Index, 3) And &H1S) = &H1 Then 'is WB
                If HOTEOTFreq = True Then 'this is just for japan code
                    FreqStr = FreqStr & ", " & "RR"
                Else
                    FreqStr = FreqStr & ", WB"
                End If
            Else
                FreqStr = FreqStr + ", NB"
            End If
        ElseIf RadioType = DTX145A Or RadioType = DTX145B Or RadioType = DTX446 Then
            ' DR and DTX models show a receive part; DT and DTX models (next block) show a
            ' transmit part, so DTX models get both.
            If ModelName = ("DR-145-G") Or ModelName = ("DR-145-O") Or ModelName = ("DR-445-H") Or ModelName = ("DR-445-G") Or ModelName = ("DR-445-O") Or ModelName = ("DR-446-T") Or ModelName = ("DTX-145-G") Or ModelName = ("DTX-145-O") Or ModelName = ("DTX-445-H") Or ModelName = ("DTX-445-G") Or ModelName = ("DTX-445-O") Or ModelName = ("DTX-446-O") Or ModelName = ("DTX-145M") Or ModelName = ("DTX-446-G") Then
                ' InStr returns a position, so any match counts as true; "446-G" models use
                ' freqToStr7, all other listed models use freqToStr6.
                If InStr(ModelName, "446-G") Then
                    TmpFreq = RadioChannelData.B_ChanStruct(Index, 1) * &H100S + RadioChannelData.B_ChanStruct(Index, 0)
                    FreqStr = freqToStr7(TmpFreq, Index, True)
                Else
                    TmpFreq = RadioChannelData.B_ChanStruct(Index, 1) * &H100S + RadioChannelData.B_ChanStruct(Index, 0)
                    FreqStr = freqToStr6(TmpFreq, Index, True)
                End If
                FreqStr = "Rx: " & FreqStr & ", " & MakeDQCRXString(Index) & ", "
            End If
            If ModelName = ("DT-145-G") Or ModelName = ("DT-145-O") Or ModelName = ("DT-445-H") Or ModelName = ("DT-445-G") Or ModelName = ("DT-445-O") Or ModelName = ("DT-446-T") Or ModelName = ("DTX-145-G") Or ModelName = ("DTX-145-O") Or ModelName = ("DTX-445-H") Or ModelName = ("DTX-445-G") Or ModelName = ("DTX-445-O") Or ModelName = ("DTX-446-O") Or ModelName = ("DTX-145M") Or ModelName = ("DTX-446-G") Then
                If InStr(ModelName, "446-G") Then
                    TmpFreq = RadioChannelData.B_ChanStruct(Index, 5) * &H100S + RadioChannelData.B_ChanStruct(Index, 4)
                    TmpStr = freqToStr7(TmpFreq, Index, False)
                Else
                    TmpFreq = RadioChannelData.B_ChanStruct(Index, 5) * &H100S + RadioChannelData.B_ChanStruct(Index, 4)
                    TmpStr = freqToStr6(TmpFreq, Index, False)
                End If
                FreqStr = FreqStr + "Tx: " & TmpStr
                FreqStr = FreqStr & ", " & MakeDQCTXString(Index)
            End If
            If (RadioData.ChanStruct(Index, 3) And &H1S) = &H1 Then 'is WB
                If HOTEOTFreq = True Then 'this is just for japan code
                    FreqStr = FreqStr & ", " & "RR"
                Else
                    FreqStr = FreqStr & ", WB"
                End If
            Else
                FreqStr = FreqStr + ", NB"
            End If
        End If

        ' Skipped for DTX446. Any other channel whose text contains one of these four frequencies
        ' and "NB" has its 1-based number added to HaveNarrowBand. Str puts a leading space before
        ' positive numbers, so Index 2 adds " 3".
        If (RadioType <> DTX446) Then
            If ((InStr(FreqStr, "452.9375") > 0 Or (InStr(FreqStr, "457.9375") > 0 Or (InStr(FreqStr, "459.4375") > 0 Or (InStr(FreqStr, "469.4375") > 0))))) And (InStr(FreqStr, "NB") > 0) Then
                If HaveNarrowBand = "" Then
                    HaveNarrowBand = HaveNarrowBand & Str(Index + 1)
                Else
                    HaveNarrowBand = HaveNarrowBand & ", " & Str(Index + 1)
                End If
            End If
        End If

        MakeConvString = FreqStr

    End Function

    ''' <summary>
    ''' Returns the receive code label by picking an entry of cmbRxScc on frmConvChnl, so that
    ''' list's item order must match the indexes worked out here.
    ''' </summary>
    Public Function MakeDQCRXString(ByRef Index As Int16) As String
        Dim TmpVal As Int16
        Dim i As Byte
        ' Bit &H80 of byte 3 selects a coded value. Byte 2 is its low 8 bits, and bit &H20 of byte
        ' 3 adds 256. The value is looked up in DQCTable(0..82).
        If (RadioData.ChanStruct(Index, 3) And &H80S) Then
            TmpVal = RadioData.ChanStruct(Index, 2)
            If (RadioData.ChanStruct(Index, 3) And &H20S) Then
                TmpVal = TmpVal + &H100S
            End If
            For i = 0 To 82
                If DQCTable(i) = TmpVal Then Exit For
            Next i
            ' If the search finds nothing, the loop leaves i at 83 and the label falls back to
            ' item 0. A match at position p becomes item p + 52; for example a value found at
            ' DQCTable(5) gives item 57.
            If i > 82 Then i = 0 Else i = i + 52
        Else
            ' Otherwise the low 6 bits of byte 2 are used directly as the item index, 0 to 63.
            i = RadioData.ChanStruct(Index, 2) And &H3FS
        End If
        MakeDQCRXString = frmConvChnl.cmbRxScc.Items(i)
    End Function
    ''' <summary>
    ''' Same mapping as MakeDQCRXString for the transmit side. It reads byte 6, uses bit &amp;H10 of
    ''' byte 3 as the coded flag and bit &amp;H4 as the extra 256, and picks from cmbTxScc.
    ''' </summary>
    Public Function MakeDQCTXString(ByRef Index As Int16) As String
        Dim TmpVal As Int16
        Dim i As Byte
        If (RadioData.ChanStruct(Index, 3) And &H10S) Then
            TmpVal = RadioData.ChanStruct(Index, 6)
            If (RadioData.ChanStruct(Index, 3) And &H4S) Then
                TmpVal = TmpVal + &H100S
            End If
            For i = 0 To 82
                If DQCTable(i) = TmpVal Then Exit For
            Next i
            If i > 82 Then i = 0 Else i = i + 52
        Else
            i = RadioData.ChanStruct(Index, 6) And &H3FS
        End If
        MakeDQCTXString = frmConvChnl.cmbTxScc.Items(i)
    End Function

    ''' <summary>
    ''' End stops the whole application as soon as the main form closes, so no other open form
    ''' survives it.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    ''' <summary>
    ''' Greys out the File, Edit and Radio menus and hides the tune item; EnableMenus undoes this.
    ''' </summary>
    Public Sub DisableMenus()
        _menuFile_0.Enabled = False
        _menuEdit_0.Enabled = False
        _menuRadio_0.Enabled = False
        mTuneRadio.Visible = False
    End Sub

    ''' <summary>
    ''' Also re-enables the form, restores the cursor and hides the status frame. Save, print,
    ''' program and ID are enabled only once WaitForModel is False.
    ''' </summary>
    Public Sub EnableMenus()
        Me.Enabled = True
        Me.Cursor = Cursors.Default
        FrameStatus.Visible = False
        _menuFile_0.Enabled = True
        _menuEdit_0.Enabled = True
        _menuRadio_0.Enabled = True
        _mEdit_6.Visible = False
        mTuneRadio.Visible = False
        mTuneRadio.Enabled = False
        If Not WaitForModel Then
            mfileSave.Enabled = True
            mfilePrint.Enabled = True
            mradioProgram.Enabled = True
            mRadioID.Enabled = True
            ' The tune item and _mEdit_6 appear only for DTX145A, DTX145B and DTX446; all other
            ' types keep them hidden from the reset above.
            If RadioType = DTX145A Or RadioType = DTX145B Or RadioType = DTX446 Then
                _mEdit_6.Visible = True
                mTuneRadio.Enabled = True
                mTuneRadio.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the 52 slots, indexes 0 to 51, with fixed values. Slots 0 and 44 hold 0, and the
    ''' trailing comments give the label each slot belongs to.
    ''' </summary>
    Public Sub JMX141QcTblLoad()
        JMX141QcTbl(0) = 0
        JMX141QcTbl(1) = 78 '5300 Hz
        JMX141QcTbl(2) = 83 '5400
        JMX141QcTbl(3) = 86 '5500
        JMX141QcTbl(4) = 89 '5600
        JMX141QcTbl(5) = 92 '5700
        JMX141QcTbl(6) = 96 '5800
        JMX141QcTbl(7) = 99 '5900
        JMX141QcTbl(8) = 103 '6000
        JMX141QcTbl(9) = 106 '6100
        JMX141QcTbl(10) = 110 '6200
        JMX141QcTbl(11) = 113 '6300
        JMX141QcTbl(12) = 116 '6400
        JMX141QcTbl(13) = 120 '6500
        JMX141QcTbl(14) = 124 '6600
        JMX141QcTbl(15) = 129 '6700
        JMX141QcTbl(16) = 133 '6800
        JMX141QcTbl(17) = 138 '6900
        JMX141QcTbl(18) = 143 '7000
        JMX141QcTbl(19) = 148 '7100
        JMX141QcTbl(20) = 153 '7200
        JMX141QcTbl(21) = 158 '7300
        JMX141QcTbl(22) = 164 '7400
        JMX141QcTbl(23) = 170 '7500
        JMX141QcTbl(24) = 176 '7600
        JMX141QcTbl(25) = 182 '7700
        JMX141QcTbl(26) = 188 '7800
        JMX141QcTbl(27) = 195 '7900
        JMX141QcTbl(28) = 202 '8000
        JMX141QcTbl(29) = 209 '8100
        JMX141QcTbl(30) = 216 '8200
        JMX141QcTbl(31) = 224 '8300
        JMX141QcTbl(32) = 236 '8400
        JMX141QcTbl(33) = 245 '8500
        JMX141QcTbl(34) = 253 '8600
        JMX141QcTbl(35) = 6 '8700
        JMX141QcTbl(36) = 15 '8800
        JMX141QcTbl(37) = 25 '8900
        JMX141QcTbl(38) = 34 '9000
        JMX141QcTbl(39) = 80 '101500
        JMX141QcTbl(40) = 185 '101600
        JMX141QcTbl(41) = 192 '101700
        JMX141QcTbl(42) = 199 '101800
        JMX141QcTbl(43) = 206 '101900
        JMX141QcTbl(44) = 0 '102000
        JMX141QcTbl(45) = 213 '102100
        JMX141QcTbl(46) = 220 '102200
        JMX141QcTbl(47) = 228 '102300
        JMX141QcTbl(48) = 232  '102400
        JMX141QcTbl(49) = 240 '102500
        JMX141QcTbl(50) = 10 '102600
        JMX141QcTbl(51) = 39 '102700
    End Sub

    ''' <summary>
    ''' Refresh repaints the form at once, so both labels show new text even while a long operation
    ''' keeps the message loop busy.
    ''' </summary>
    Public Sub UpdateStatusBarText(ByRef inTxt As String, ByVal statusTxt As String)
        LabelStatus.Text = inTxt
        LabelStatus2.Text = statusTxt
        Me.Refresh()
    End Sub
    Private Sub chk_Aux_Out_On_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk_Aux_Out_On.CheckedChanged
        RadioData.UserPrefs.AuxOut_On = (chk_Aux_Out_On.CheckState = CheckState.Checked)
    End Sub
    ''' <summary>
    ''' Quick sleep can be edited only while power save is checked. Clearing power save disables
    ''' that box but leaves the stored QSEB value as it was.
    ''' </summary>
    Private Sub chkPowerSave_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPowerSave.CheckedChanged
        RadioData.UserPrefs.PSEB = (chkPowerSave.CheckState = CheckState.Checked)
        chkQuickSleep.Enabled = (chkPowerSave.CheckState = CheckState.Checked)
    End Sub
    Private Sub chkQuickSleep_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkQuickSleep.CheckedChanged
        RadioData.UserPrefs.QSEB = (chkQuickSleep.CheckState = CheckState.Checked)
    End Sub
End Class
