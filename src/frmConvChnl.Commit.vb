' Turns the conventional-channel form's entries into the encoded bytes for channel slot SP, and
' turns stored bytes back into squelch-code combo positions. CommitConvData reads the frequency
' text boxes, combos and check boxes and converts frequencies to step counts using model-specific
' bases and step sizes. It splits each count into a six-bit layout (NonB_ChanStruct) and a byte
' layout (B_ChanStruct), then copies the layout that RadioType uses into RadioData.ChanStruct,
' with flags packed into byte 3. The two index functions read those flag and code bytes back,
' reversing the squelch-code encoding through the same DQCTable.
Option Explicit On
Imports System.Windows.Forms
Partial Friend Class frmConvChnl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when every entry converted, False on any runtime error. Byte 3 collects the
    ''' flags: &amp;H1 wide, &amp;H2 empty receive, &amp;H80/&amp;H20/&amp;H40 receive
    ''' digital/invert/polarity, and &amp;H10/&amp;H4/&amp;H8 for the transmit side.
    ''' </summary>
    Public Function CommitConvData() As Boolean
        Dim AFS As String
        Dim Temp As String '2.4.5.5 added for FRS range entry
        Dim Freq As Double '2.4.5.5 added for FRS range entry
        Dim Frq As Integer '2.4.5.5 added for FRS range entry
        ' Non-numeric text makes CDbl raise an error, which jumps to InvalidEntry; anything
        ' already written to the channel arrays before that point keeps its new value.
        On Error GoTo InvalidEntry
        Temp = ""
        ' DTX145A, DTX145B and DTX446 take the scan-list branch below, which computes no frequency
        ' values from the text.
        If RadioType <> DTX145A And RadioType <> DTX145B And RadioType <> DTX446 Then
            ' Byte 3 is rebuilt from zero so flags from an earlier commit of this slot do not
            ' remain.
            RadioData.ChanStruct(SP, 3) = 0
            '2.4.5.3 changed for narrowband scan
            If chkNarrow.CheckState = CheckState.Unchecked Then
                RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H1 '2.4.5.3 narrowband uses the Txlev bit for bandwidth
            End If
            ' A blank receive frequency is marked with &H2 unless DTOnly is set.
            If (txtRxFreq.Text = "") And (Not (DTOnly)) Then
                RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H2
            End If
            Dim RxVal As Long
            Dim TxVal As Long
            Dim TwelvFreq As Boolean
            ' Any nonzero index, including -1, is stored in byte 7 and skips the frequency math,
            ' so RxVal and TxVal stay 0.
            If cmbRxFrqTable.SelectedIndex Then
                RadioData.ChanStruct(SP, 7) = cmbRxFrqTable.SelectedIndex
            Else
                RadioData.ChanStruct(SP, 7) = 0
                Select Case ModelName
                    Case "DT-142-O", "DT-142-G", "DT-442-O", "DT-442-G"
                        TwelvFreq = True
                        ' Transmit 450 gives (450 - 350) * 160 = 16000. When the transmit text is
                        ' not empty, the block after this recomputes TxVal on the 136 base,
                        ' because these models are listed in its first case.
                        TxVal = (CDbl(txtTxFreq.Text) - 350) * 160
                    Case Else
                        TwelvFreq = True
                        Dim iLenAFS As Integer '2.4.5.5 variable name change
                        ' Dashes in frequency range text become zeros so that Val reads it. Text
                        ' that is not a number fails CDbl below, so the entry is refused.
                        For iLenAFS = 1 To Len(txtRxFreq.Text)
                            Temp = Mid(txtRxFreq.Text, iLenAFS, 1)
                            If Temp = "-" Then
                                AFS = AFS & "0"
                            Else
                                AFS = AFS & Temp
                            End If
                        Next iLenAFS
                        ' An empty receive box leaves RxVal at 0 and TwelvFreq True, so only the
                        ' transmit side is converted below.
                        If AFS <> "" Then
                            Select Case ModelName
                                Case "DTX-142-G", "DTX-142-O", "DR-142-O", "DR-142-G", "DTX-145-G", "DTX-145-O", "DR-145-O", "DR-145-G", "DTX-145M"
                                    '2.4.5.5 convert Frequency Range to Frq format
                                    Freq = (Val(AFS) * 100000) + 75
                                    Frq = (Freq \ 250)
                                    RadioData.ChanData(SP).RxSpcChan = False
                                    ' Counts 2.5 kHz steps with a 43.65 offset: receive 150.0
                                    ' gives (150 - 136 + 43.65) * 400 = 23060, and 150.0125 gives
                                    ' 23065. The Double is rounded on assignment to Long.
                                    RxVal = (CDbl(txtRxFreq.Text) - 136 + 43.65) * 400
                                    ' A blank transmit box copies the receive text back into the
                                    ' form, and clearing TwelvFreq skips the second conversion.
                                    If (txtTxFreq.Text = "") Then
                                        txtTxFreq.Text = txtRxFreq.Text
                                        TxVal = (CDbl(txtTxFreq.Text) - 136) * 400
                                        TwelvFreq = False
                                    End If
                                Case Else
                                    RadioData.ChanData(SP).RxSpcChan = False
                                    ' Counts 6.25 kHz steps with the offset subtracted: receive
                                    ' 450 gives (450 - 350 - 43.65) * 160 = 9016.
                                    RxVal = (CDbl(txtRxFreq.Text) - 350 - 43.65) * 160
                                    If (txtTxFreq.Text = "") Then
                                        txtTxFreq.Text = txtRxFreq.Text
                                        TwelvFreq = False
                                    End If
                                    TxVal = (CDbl(txtTxFreq.Text) - 350) * 160
                            End Select
                        End If
                End Select
            End If
            AFS = ""

            ' Runs when the transmit side was not already converted above, which includes every
            ' case where the transmit box had its own text.
            If TwelvFreq = True Then
                Dim iLenAFS As Integer '2.4.5.5 variable name change
                For iLenAFS = 1 To Len(txtTxFreq.Text)
                    Temp = Mid(txtTxFreq.Text, iLenAFS, 1)
                    If Temp = "-" Then
                        AFS = AFS & "0"
                    Else
                        AFS = AFS & Temp
                    End If
                Next iLenAFS
                If AFS <> "" Then
                    Select Case ModelName
                        Case "DTX-142-G", "DTX-142-O", "DR-142-O", "DR-142-G", "DT-142-O", "DT-142-G", "DTX-145-G", "DTX-145-O", "DR-145-O", "DR-145-G", "DT-145-O", "DT-145-G", "DTX-145M"
                            '2.4.5.5 convert Frequency Range to Frq format
                            Freq = (Val(AFS) * 100000) + 75
                            Frq = (Freq \ 250)
                            ' Transmit 150 gives (150 - 136) * 400 = 5600, with no offset applied
                            ' on the transmit side.
                            TxVal = (CDbl(txtTxFreq.Text) - 136) * 400
                        Case Else
                            RadioData.ChanData(SP).TxSpcChan = False
                            TxVal = (CDbl(txtTxFreq.Text) - 350) * 160
                    End Select
                End If
            End If

            Dim DQC As Short
            ' Handle RX_SCC
            '    <= 51 Standard channel busy code
            '    > 51 DQC code
            If (cmbRxScc.SelectedIndex > LAST_CTCSS_QC_CODE) Then
                RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H80 'set bit if  DGS
                DQC = DQCTable(cmbRxScc.SelectedIndex - 52)
                ' Table bit &H100 marks an inverted code: only the low part is stored, and the
                ' invert flag records the bit. For example, &H123 stores &H23 and sets &H20.
                If (DQC And &H100) = &H100 Then
                    RadioData.ChanStruct(SP, 2) = DQC - &H100
                    RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H20 'set bit if  invert
                Else
                    RadioData.ChanStruct(SP, 2) = DQC
                End If
                If chkQCDecodePol.CheckState = CheckState.Checked Then
                    RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H40 'decode polarity
                End If
            Else
                ' Standard codes store the combo position itself as the code byte.
                RadioData.ChanStruct(SP, 2) = cmbRxScc.SelectedIndex
            End If
            ' Handle TX_SCC
            '    <= 51 Standard channel busy code
            '    > 51 DQC code
            If (cmbTxScc.SelectedIndex > LAST_CTCSS_QC_CODE) Then
                RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H10 'set bit if  DGS
                DQC = DQCTable(cmbTxScc.SelectedIndex - 52)
                If (DQC And &H100) = &H100 Then
                    RadioData.ChanStruct(SP, 6) = DQC - &H100
                    RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H4 'set bit if  invert
                Else
                    RadioData.ChanStruct(SP, 6) = DQC
                End If
                If chkQCEncodePol.CheckState = CheckState.Checked Then
                    RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H8 'encode polarity
                End If
            Else
                RadioData.ChanStruct(SP, 6) = cmbTxScc.SelectedIndex
            End If
            ' Step-size flags for this slot are recalculated on every commit.
            RX_25(SP) = False
            TX_25(SP) = False
            RX_625(SP) = False
            TX_625(SP) = False

            Dim Frq6 As Long

            Frq6 = RxVal
            RadioData.ChanData(SP).RxSpcChan = False
            Select Case ModelName
                Case "DTX-142-G", "DTX-142-O", "DR-142-O", "DR-142-G", "DTX-145-G", "DTX-145-O", "DR-145-O", "DR-145-G", "DTX-145M"
                    ' For 142 and 145 models, 23060 (even) halves to 11530 in 5 kHz units. 23065
                    ' (odd, divisible by 5) becomes 9226 and sets RxSpcChan. 23061 halves to 11530
                    ' and sets RX_25.
                    If (Frq6 Mod 2 = 1) Then
                        If Frq6 Mod 5 = 0 Then
                            Frq6 = (Frq6 \ 5) * 2
                            RadioData.ChanData(SP).RxSpcChan = True
                        Else
                            RX_25(SP) = True
                            Frq6 = Frq6 \ 2
                        End If
                    Else
                        Frq6 = Frq6 \ 2
                    End If
                Case Else
                    ' Other models halve 6.25 kHz steps into 12.5 kHz units: 9017 sets RX_625 and
                    ' becomes 4508.
                    If (Frq6 Mod 2 = 1) Then RX_625(SP) = True
                    Frq6 = Frq6 \ 2
            End Select
            ' Six-bit split: 11530 stores 180 in slot 1 and 10 in slot 0, because 180 * 64 + 10 =
            ' 11530.
            RadioChannelData.NonB_ChanStruct(SP, 1) = Frq6 \ 64
            RadioChannelData.NonB_ChanStruct(SP, 0) = Frq6 Mod 64

            Frq6 = TxVal
            RadioData.ChanData(SP).TxSpcChan = False
            Select Case ModelName
                Case "DTX-142-G", "DTX-142-O", "DR-142-O", "DR-142-G", "DTX-145-G", "DTX-145-O", "DR-145-O", "DR-145-G", "DTX-145M"
                    If (Frq6 Mod 2 = 1) Then
                        If (Frq6 Mod 5) = 0 Then
                            Frq6 = (Frq6 \ 5) * 2
                            RadioData.ChanData(SP).TxSpcChan = True
                        Else
                            TX_25(SP) = True
                            Frq6 = Frq6 \ 2
                        End If
                    Else
                        Frq6 = Frq6 \ 2
                    End If
                Case Else
                    If (Frq6 Mod 2 = 1) Then TX_625(SP) = True
                    Frq6 = Frq6 \ 2
            End Select
            ' Only these two types get both layouts refreshed. B_ChanStruct splits the unhalved
            ' counts into bytes: 23060 becomes 90 and 20.
            If (RadioType = DTX142) Or (RadioType = DTX142B) Then
                RadioChannelData.NonB_ChanStruct(SP, 5) = Frq6 \ 64
                RadioChannelData.NonB_ChanStruct(SP, 4) = Frq6 Mod 64
                RadioChannelData.B_ChanStruct(SP, 1) = RxVal \ 256
                RadioChannelData.B_ChanStruct(SP, 0) = RxVal Mod 256
                RadioChannelData.B_ChanStruct(SP, 5) = TxVal \ 256
                RadioChannelData.B_ChanStruct(SP, 4) = TxVal Mod 256
                ' DTX142 sends the six-bit layout to the radio, and DTX142B sends the byte layout.
                If RadioType = DTX142 Then
                    RadioData.ChanStruct(SP, 1) = RadioChannelData.NonB_ChanStruct(SP, 1)
                    RadioData.ChanStruct(SP, 0) = RadioChannelData.NonB_ChanStruct(SP, 0)
                    RadioData.ChanStruct(SP, 5) = RadioChannelData.NonB_ChanStruct(SP, 5)
                    RadioData.ChanStruct(SP, 4) = RadioChannelData.NonB_ChanStruct(SP, 4)
                Else
                    RadioData.ChanStruct(SP, 1) = RadioChannelData.B_ChanStruct(SP, 1)
                    RadioData.ChanStruct(SP, 0) = RadioChannelData.B_ChanStruct(SP, 0)
                    RadioData.ChanStruct(SP, 5) = RadioChannelData.B_ChanStruct(SP, 5)
                    RadioData.ChanStruct(SP, 4) = RadioChannelData.B_ChanStruct(SP, 4)
                End If
            End If
            ' Within this branch only DTX142C can pass this test, because the other three types
            ' took the scan-list branch.
            If (RadioType = DTX142C) Or (RadioType = DTX145A) Or (RadioType = DTX145B) Or (RadioType = DTX446) Then
                RadioData.ChanStruct(SP, 1) = RadioChannelData.B_ChanStruct(SP, 1)
                RadioData.ChanStruct(SP, 0) = RadioChannelData.B_ChanStruct(SP, 0)
                RadioData.ChanStruct(SP, 5) = RadioChannelData.B_ChanStruct(SP, 5)
                RadioData.ChanStruct(SP, 4) = RadioChannelData.B_ChanStruct(SP, 4)
            End If
        Else    'ScanLists
            ' The scan-list branch repeats the flag and squelch-code encoding and clears byte 7.
            RadioData.ChanStruct(SP, 3) = 0
            '2.4.5.3 changed for narrowband scan
            If chkNarrow.CheckState = CheckState.Unchecked Then
                RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H1 '2.4.5.3 narrowband uses the Txlev bit for bandwidth
            End If
            If (txtRxFreq.Text = "") And (Not (DTOnly)) Then
                RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H2 '2.4.5.3 narrowband
            End If
            RadioData.ChanStruct(SP, 7) = &H0

            Dim DQC As Integer
            If (cmbRxScc.SelectedIndex > LAST_CTCSS_QC_CODE) Then
                RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H80
                DQC = DQCTable(cmbRxScc.SelectedIndex - 52)
                If (DQC And &H100) = &H100 Then
                    RadioData.ChanStruct(SP, 2) = DQC - &H100
                    RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H20
                Else
                    RadioData.ChanStruct(SP, 2) = DQC
                End If
                If chkQCDecodePol.CheckState = CheckState.Checked Then
                    RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H40
                End If
            Else
                RadioData.ChanStruct(SP, 2) = cmbRxScc.SelectedIndex
            End If
            If (cmbTxScc.SelectedIndex > LAST_CTCSS_QC_CODE) Then
                RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H10
                DQC = DQCTable(cmbTxScc.SelectedIndex - 52)
                If (DQC And &H100) = &H100 Then
                    RadioData.ChanStruct(SP, 6) = DQC - &H100
                    RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H4
                Else
                    RadioData.ChanStruct(SP, 6) = DQC
                End If
                If chkQCEncodePol.CheckState = CheckState.Checked Then
                    RadioData.ChanStruct(SP, 3) = RadioData.ChanStruct(SP, 3) Or &H8
                End If
            Else
                RadioData.ChanStruct(SP, 6) = cmbTxScc.SelectedIndex
            End If
            ' The frequency bytes are copied from whatever B_ChanStruct already holds for this
            ' slot, not computed from the text boxes.
            RadioData.ChanStruct(SP, 1) = RadioChannelData.B_ChanStruct(SP, 1)
            RadioData.ChanStruct(SP, 0) = RadioChannelData.B_ChanStruct(SP, 0)
            RadioData.ChanStruct(SP, 5) = RadioChannelData.B_ChanStruct(SP, 5)
            RadioData.ChanStruct(SP, 4) = RadioChannelData.B_ChanStruct(SP, 4)
            ' Only this branch saves the raw frequency text into UserPrefs.
            RadioData.UserPrefs.TXFreq(SP) = txtTxFreq.Text
            RadioData.UserPrefs.RXFreq(SP) = txtRxFreq.Text
        End If
        CommitConvData = True
        Exit Function
' Reached on any runtime error after the handler is set, so a False result does not undo earlier
' writes.
InvalidEntry:
        CommitConvData = False
        Exit Function
    End Function

#Region "Make DQC Index"
    ''' <summary>
    ''' Reverses the receive encoding from bytes 2 and 3 of the given slot into a combo position.
    ''' The polarity bit &amp;H40 is not read here.
    ''' </summary>
    Private Function MakeDQCRXIndex(ByRef Index As Short) As Byte
        ' Handle RX_SCC
        Dim CC As Short
        Dim Sel As Byte
        If (RadioData.ChanStruct(Index, 3) And &H80) Then
            ' DGS
            CC = RadioData.ChanStruct(Index, 2)
            If (RadioData.ChanStruct(Index, 3) And &H20) Then
                CC = CC + &H100
            End If
            ' Linear search of the 83 table entries; with duplicate values the lowest position
            ' wins.
            For Sel = 0 To 82
                If DQCTable(Sel) = CC Then Exit For
            Next Sel
            ' Without a match the loop leaves Sel at 83, so an unknown code selects position 0.
            If (Sel > 82) Then
                Sel = 0
            Else
                Sel = Sel + 52
            End If
        Else
            ' DGS = 0
            Sel = RadioData.ChanStruct(Index, 2) And 63 'mask off the normal polarity value
        End If
        MakeDQCRXIndex = Sel
    End Function

    ''' <summary>
    ''' Transmit counterpart of MakeDQCRXIndex, reading byte 6 and flag bits &amp;H10 and &amp;H4;
    ''' encode polarity &amp;H8 is not consulted.
    ''' </summary>
    Private Function MakeDQCTXIndex(ByRef Index As Short) As Byte
        ' Handle TX_SCC
        Dim CC As Short
        Dim Sel As Byte
        If (RadioData.ChanStruct(Index, 3) And &H10) Then
            ' DGS
            CC = RadioData.ChanStruct(Index, 6)
            If (RadioData.ChanStruct(Index, 3) And &H4) Then
                CC = CC + &H100
            End If
            For Sel = 0 To 82
                If DQCTable(Sel) = CC Then Exit For
            Next Sel
            If (Sel > 82) Then
                Sel = 0
            Else
                Sel = Sel + 52
            End If
        Else
            ' DGS = 0
            Sel = RadioData.ChanStruct(Index, 6) And 63 'mask off the normal polarity value
        End If
        MakeDQCTXIndex = Sel
    End Function

#End Region

End Class
