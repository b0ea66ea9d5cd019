' Two variants turn a frequency typed in MHz into synthesizer values for channel row SP in
' RadioChannelData: a loop count and a divisor, each split into high and low bytes, a tuning byte
' and, on some paths, a byte taken from the whole-MHz part of the entry. Each one picks constants
' from ModelName (a "145" substring first, otherwise its last letter) and from the RX/TX flag. It
' then walks trial divisors from MinDivisor to MaxDivisor and keeps the count whose product with
' the comparison frequency lands closest to the target, leaving the loop early once the error is
' small enough. The leftover error becomes the tuning byte. A tolerance built from the pull
' constants decides whether the values are stored or the entry is rejected by clearing the RX or
' TX text box and showing a message. Both variants write the form field fmax, which outlives the
' call.
Partial Friend Class frmConvChnl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts field's text, in MHz, into BestLoCount, BestDivisor and a tuning byte for row
    ''' SP. TXorRX True means RX. Trial divisors are searched for the closest whole count times the
    ''' comparison frequency. CDbl throws on text that is not a number.
    ''' </summary>
    Function ConvfreqToValues3(ByRef field As TextBox, ByRef TXorRX As Boolean) As Boolean

        Dim ExtMinLoFreqHz, ExtMaxLoFreqHz As Double
        Dim VcoNegPullHz, TcvxoNegPullHz As Double
        Dim TcvxoPosPull As Short
        Dim CompFreqHz, fIFInHz, fDivHz As Double
        Dim MinDivisor, MaxDivisor As Integer
        Dim fTrialHz, fMultHz, EnteredFreq As Double
        Dim OpenLoopTuningError As Double
        Dim fIFOutHz, TargetMHz As Double
        Dim BestAbsErrorHz, PllRinP, ExtNLMinStepSizeHz As Double
        Dim BestLoCount, LoCount As Long
        Dim Trials As Integer
        Dim NameLen As Byte, BestErrorHz As Double
        Dim BestDivisor As Integer
        Dim VcoVppStepHz As Single, NLStepsInDesiredVpp As Double
        Dim NearestHzToDesiredFreq As Double
        Dim rslt As Boolean
        Dim FreqOfLoopCounts As Double

        ' rslt starts True and nothing in this function changes it. A rejection shows up only as
        ' the cleared text box and the message box.
        rslt = True

        ' NameLen points Mid at the last character of ModelName. Only the non-145 branches use it.
        ' An empty ModelName gives 0, and Mid does not accept a start of 0.
        NameLen = Len(ModelName)


        If TXorRX = True Then 'we are doing RX
            ' The "145" substring test comes before the last-letter tests. On this path RX adds
            ' 43.65 MHz to the entry, so an entry of 100 targets 143.65 MHz.
            If InStr(ModelName, "145") <> 0 Then
                FreqOfLoopCounts = 14400000.0#
                fIFInHz = CDbl(field.Text) + 43.65
                ExtMinLoFreqHz = 34000.0#
                ExtMaxLoFreqHz = 15000.0#
                fIFOutHz = 155000000.0#
                fmax = 5410
                VcoNegPullHz = 5410.0#
                ' MinDivisor and MaxDivisor are trial divisors: 14400000 / 34000 gives 423 and 14400000 /
                ' 15000 gives 960. The loop therefore walks the comparison frequency down from
                ' about 34 kHz to 15 kHz.
                MinDivisor = Int(FreqOfLoopCounts / ExtMinLoFreqHz)
                MaxDivisor = Int(FreqOfLoopCounts / ExtMaxLoFreqHz)

            Else
                ' If the last letter is none of O, B, T, G or H, the Ext limits and VcoNegPullHz
                ' stay 0 and fmax keeps whatever value an earlier call left.
                If Mid(ModelName, NameLen, 1) = "O" Then
                    ExtMinLoFreqHz = 40000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "B" Then
                    ExtMinLoFreqHz = 40000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "T" Then
                    ExtMinLoFreqHz = 50000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "G" Then
                    ExtMinLoFreqHz = 32000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "H" Then
                    ExtMinLoFreqHz = 32000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#

                End If

                ' Non-145 RX subtracts 43.65 MHz, so an entry of 440 targets 396.35 MHz. fIFOutHz
                ' is used only in the below-250 MHz exit scaling and in the tolerance later on.
                fIFOutHz = 469.0#
                FreqOfLoopCounts = 14400000.0#
                fIFInHz = CDbl(field.Text) - 43.65
                MinDivisor = Int(FreqOfLoopCounts / ExtMinLoFreqHz)
                MaxDivisor = Int(FreqOfLoopCounts / ExtMaxLoFreqHz)
            End If
        Else 'we are doing TX
            If InStr(ModelName, "145") <> 0 Then
                FreqOfLoopCounts = 14400000.0#
                ExtMinLoFreqHz = 20000.0#
                ExtMaxLoFreqHz = 6000.0#
                fIFOutHz = 155000000.0#
                fmax = 5410
                ' TX on 145 models widens the span to 20 kHz down to 6 kHz, which is Trials 720 to
                ' 2400. It also uses 570 Hz instead of 5410 Hz as VcoNegPullHz, which sets both
                ' the exit limit and the tolerance.
                VcoNegPullHz = 570.0#
                MinDivisor = Int(FreqOfLoopCounts / ExtMinLoFreqHz)
                MaxDivisor = Int(FreqOfLoopCounts / ExtMaxLoFreqHz)

            Else
                If Mid(ModelName, NameLen, 1) = "O" Then
                    ExtMinLoFreqHz = 40000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "B" Then
                    ExtMinLoFreqHz = 40000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#

                ElseIf Mid(ModelName, NameLen, 1) = "T" Then
                    ExtMinLoFreqHz = 50000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "G" Then
                    ExtMinLoFreqHz = 32000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "H" Then
                    ExtMinLoFreqHz = 32000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#

                End If

                fIFOutHz = 469.0#
                FreqOfLoopCounts = 14400000.0#
                fIFInHz = CDbl(field.Text) - 43.65
                MinDivisor = Int(FreqOfLoopCounts / ExtMinLoFreqHz)
                MaxDivisor = Int(FreqOfLoopCounts / ExtMaxLoFreqHz)
            End If
            ' This replaces the offset target set in either TX branch, so TX synthesizes the
            ' entered frequency itself. An entry of 440 targets 440 MHz.
            fIFInHz = CDbl(field.Text)
        End If

        ' fDivHz is the target in Hz. Every trial error and the final NearestHzToDesiredFreq are
        ' measured against it.
        fMultHz = fIFInHz * 1000000.0#
        EnteredFreq = CDbl(field.Text)
        fDivHz = fMultHz

        ' BestAbsErrorHz is the smallest absolute error found so far, so only errors under
        ' 100000 Hz are ever recorded. The strict comparison keeps the earliest trial on a tie. If
        ' nothing beats 100000 Hz, BestDivisor and BestLoCount stay zero.
        BestAbsErrorHz = 100000.0#
        If RadioType = DTX145B Then
            TcvxoNegPullHz = RadioData.UserPrefs.TCVXO_NegPull
            TcvxoPosPull = RadioData.UserPrefs.TCVXO_PosPull
            ' Trials rise from MinDivisor, so the comparison frequency falls from the upper limit
            ' toward the lower one. The early exits can only fire in the low part of that walk.
            For Trials = MinDivisor To MaxDivisor

                ' Each trial divides 14.4 MHz by Trials to get the comparison frequency CompFreqHz and
                ' rounds fDivHz / CompFreqHz to a whole count. The error is how far that count lands
                ' from the target. For 406.35 MHz at Trials 360, CompFreqHz is 40000 and 10158.75
                ' rounds to 10159, giving 406360000 Hz and an error of +10000 Hz.
                LoCount = fDivHz * Trials / FreqOfLoopCounts
                LoCount = Int(LoCount + 0.5)
                CompFreqHz = (FreqOfLoopCounts / (Trials))
                fTrialHz = CompFreqHz * LoCount
                OpenLoopTuningError = fTrialHz - fDivHz

                If OpenLoopTuningError < 0.0# Then
                    ' A negative error, where the count lands below the target, is kept only if
                    ' its size is within TcvxoNegPullHz from UserPrefs. Positive or zero errors in
                    ' the Else branch only need to beat the best so far.
                    If -OpenLoopTuningError <= TcvxoNegPullHz Then
                        If System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz Then

                            BestDivisor = Trials

                            BestLoCount = LoCount

                            BestErrorHz = OpenLoopTuningError

                            BestAbsErrorHz = System.Math.Abs(OpenLoopTuningError)
                        End If
                    End If
                    ' Early exit needs CompFreqHz below the 80 % point of the searched span and the
                    ' error within the pull. With 40 kHz and 20 kHz limits that point is 0.8 ×
                    ' 20000 + 20000 = 36000 Hz. Above 250 MHz the pull is taken in Hz; below, it
                    ' is scaled by fMultHz / fIFOutHz. At exactly 250 MHz neither branch exits.
                    If fMultHz > 250000000.0# And CompFreqHz < 0.8 * (FreqOfLoopCounts / MinDivisor - FreqOfLoopCounts / MaxDivisor) + FreqOfLoopCounts / MaxDivisor And System.Math.Abs(OpenLoopTuningError) <= TcvxoNegPullHz Then
                        Exit For
                    ElseIf fMultHz < 250000000.0# And CompFreqHz < 0.8 * (FreqOfLoopCounts / MinDivisor - FreqOfLoopCounts / MaxDivisor) + FreqOfLoopCounts / MaxDivisor And System.Math.Abs(OpenLoopTuningError) <= TcvxoNegPullHz * fMultHz / fIFOutHz Then
                        Exit For
                    End If

                Else

                    ' Record closest match to the final Comparison Frequency (IF Step Size).
                    If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestDivisor = Trials
                    If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestLoCount = LoCount
                    If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestErrorHz = OpenLoopTuningError
                    If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestAbsErrorHz = System.Math.Abs(OpenLoopTuningError)
                    ' Non-negative errors use VcoNegPullHz for the exit instead of the TCVXO pull,
                    ' but the threshold on CompFreqHz is the same.
                    If fMultHz > 250000000.0# And CompFreqHz < 0.8 * (FreqOfLoopCounts / MinDivisor - FreqOfLoopCounts / MaxDivisor) + FreqOfLoopCounts / MaxDivisor And System.Math.Abs(OpenLoopTuningError) <= VcoNegPullHz Then
                        Exit For
                    ElseIf fMultHz < 250000000.0# And CompFreqHz < 0.8 * (FreqOfLoopCounts / MinDivisor - FreqOfLoopCounts / MaxDivisor) + FreqOfLoopCounts / MaxDivisor And System.Math.Abs(OpenLoopTuningError) <= VcoNegPullHz * fMultHz / fIFOutHz Then
                        Exit For
                    End If
                End If

            Next Trials
        Else
            ' Other radio types treat both signs of error alike, and VcoNegPullHz is the only pull
            ' limit.
            For Trials = MinDivisor To MaxDivisor

                ' Assigning the Double to a Long already rounds to the nearest whole count, with
                ' ties going to the even number.
                LoCount = fDivHz * Trials / FreqOfLoopCounts
                LoCount = Int(LoCount + 0.5)
                CompFreqHz = (FreqOfLoopCounts / (Trials))
                fTrialHz = CompFreqHz * LoCount
                OpenLoopTuningError = fTrialHz - fDivHz

                ' Record closest match to the final Comparison Frequency (IF Step Size).
                If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestDivisor = Trials
                If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestLoCount = LoCount
                If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestErrorHz = OpenLoopTuningError
                If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestAbsErrorHz = System.Math.Abs(OpenLoopTuningError)
                If fMultHz > 250000000.0# And CompFreqHz < 0.8 * (FreqOfLoopCounts / MinDivisor - FreqOfLoopCounts / MaxDivisor) + FreqOfLoopCounts / MaxDivisor And System.Math.Abs(OpenLoopTuningError) <= VcoNegPullHz Then
                    Exit For
                ElseIf fMultHz < 250000000.0# And CompFreqHz < 0.8 * (FreqOfLoopCounts / MinDivisor - FreqOfLoopCounts / MaxDivisor) + FreqOfLoopCounts / MaxDivisor And System.Math.Abs(OpenLoopTuningError) <= VcoNegPullHz * fMultHz / fIFOutHz Then
                    Exit For
                End If

            Next Trials
        End If
        ' TargetMHz is the target in MHz. The model checks run after the 136 MHz check and
        ' override it. If none matches and the entry is 136 MHz or less, VcoVppStepHz stays 0 and
        ' so does the tuning byte.
        TargetMHz = fDivHz / 1000000.0#

        ' This test uses the raw entry, not TargetMHz. A 145-model RX entry of 100 MHz targets
        ' 143.65 MHz but still leaves VcoVppStepHz at 0 unless a model check below matches.
        If EnteredFreq > 136.0# Then
            VcoVppStepHz = (131 / TargetMHz)
        End If

        ' For a 445-O RX entry of 440, TargetMHz is 396.35, so VcoVppStepHz = 396.35 / 396.35 =
        ' 1.0.
        If InStr(ModelName, "445-H") <> 0 Then
            VcoVppStepHz = (346.35 / TargetMHz)
        End If
        If InStr(ModelName, "445-G") <> 0 Then
            VcoVppStepHz = (358.35 / TargetMHz)
        End If
        If InStr(ModelName, "445-O") <> 0 Then
            VcoVppStepHz = (396.35 / TargetMHz)
        End If
        If InStr(ModelName, "445-B") <> 0 Then
            VcoVppStepHz = (396.35 / TargetMHz)
        End If
        If InStr(ModelName, "446-T") <> 0 Then
            VcoVppStepHz = (396.35 / TargetMHz)
        End If

        ' The tuning byte scales the leftover error by -128 × VcoVppStepHz over a pull value,
        ' floors it after adding 0.5, and wraps negatives by 256. With VcoVppStepHz 1.0, fmax 3765
        ' and an error of +1000 Hz: -33.997 + 0.5 floors to -34, and adding 256 gives 222. An
        ' error of -1000 Hz gives 34.
        If RadioType = DTX145B Then
            ' On DTX145B, negative errors are scaled by TcvxoPosPull from UserPrefs. Positive or
            ' zero errors use fmax.
            If BestErrorHz < 0.0# Then
                NLStepsInDesiredVpp = Int(-128 * VcoVppStepHz * BestErrorHz / TcvxoPosPull + 0.5)
                If NLStepsInDesiredVpp < 0.0# Then NLStepsInDesiredVpp = NLStepsInDesiredVpp + 256
            Else
                NLStepsInDesiredVpp = Int(-128 * VcoVppStepHz * BestErrorHz / fmax + 0.5)
                If NLStepsInDesiredVpp < 0.0# Then NLStepsInDesiredVpp = NLStepsInDesiredVpp + 256
            End If

        Else
            NLStepsInDesiredVpp = Int(-128 * VcoVppStepHz * BestErrorHz / fmax + 0.5)
            If NLStepsInDesiredVpp < 0.0# Then NLStepsInDesiredVpp = NLStepsInDesiredVpp + 256
        End If



        ' PllRinP is the synthesized frequency in MHz, FormatNumber'd to 6 places and converted
        ' back to Double. With 360 and 10159 it is 406.36. NearestHzToDesiredFreq is the whole-Hz
        ' distance from the target, +10000 for a 406.35 MHz target.
        PllRinP = FormatNumber(Str((FreqOfLoopCounts / BestDivisor * BestLoCount) / 1000000.0#), 6)
        NearestHzToDesiredFreq = FormatNumber(Str(Int(FreqOfLoopCounts / BestDivisor * BestLoCount) - fDivHz), 0)

        ' ExtNLMinStepSizeHz is the acceptance tolerance. Below 250 MHz it is synthesized Hz /
        ' fIFOutHz × pull. A 145-model RX target of 193.65 MHz gives 193650000 / 155000000 × 5410
        ' ≈ 6759 Hz. Above 250 MHz it is the pull itself. On DTX145B, negative errors use
        ' TcvxoNegPullHz.
        If RadioType = DTX145B Then
            If BestErrorHz < 0.0# Then
                ExtNLMinStepSizeHz = FormatNumber(Str(Val(CStr(PllRinP * 1000000.0#)) / fIFOutHz * TcvxoNegPullHz), 0)
                If fMultHz > 250000000.0# Then
                    ExtNLMinStepSizeHz = FormatNumber(Str(TcvxoNegPullHz), 0)
                End If

            Else
                ExtNLMinStepSizeHz = FormatNumber(Str(Val(CStr(PllRinP * 1000000.0#)) / fIFOutHz * VcoNegPullHz), 0)
                If fMultHz > 250000000.0# Then
                    ExtNLMinStepSizeHz = FormatNumber(Str(VcoNegPullHz), 0)
                End If

            End If
        Else
            ExtNLMinStepSizeHz = FormatNumber(Str(Val(CStr(PllRinP * 1000000.0#)) / fIFOutHz * VcoNegPullHz), 0)
            If fMultHz > 250000000.0# Then
                ExtNLMinStepSizeHz = FormatNumber(Str(VcoNegPullHz), 0)
            End If

        End If

        ' The entry fails when the remaining error exceeds the tolerance plus 1 Hz. At 396.35 MHz
        ' on a non-145 model, errors up to 3766 Hz pass. On failure nothing is written to
        ' RadioChannelData, and the RX or TX box is cleared whichever control field refers to.
        If Math.Abs(NearestHzToDesiredFreq) > Math.Abs(ExtNLMinStepSizeHz + 1) Then
            If TXorRX Then
                txtRxFreq.Text = ""
            Else
                txtTxFreq.Text = ""
            End If
            MsgBox("Frequency entered can not be programmed into this radio.", MsgBoxStyle.Exclamation, "Warning!")

        Else
            If rslt = True Then
                If TXorRX = True Then
                    ' Counts are stored as high and low bytes: RX in columns 1 and 0 of
                    ' B_ChanStruct, TX in 5 and 4. A BestLoCount of 10159 splits into 39 and 175; a
                    ' BestDivisor of 360 splits into 1 and 104.
                    RadioChannelData.B_ChanStruct(SP, 1) = Int(BestLoCount / 256)
                    RadioChannelData.B_ChanStruct(SP, 0) = BestLoCount Mod 256
                    RadioChannelData.RXChanDataR2(SP) = Int(BestDivisor / 256)
                    RadioChannelData.RXChanDataR(SP) = BestDivisor Mod 256
                    ' In this variant RX stores no RXChanDataA byte. Only TX writes the A byte.
                    RadioChannelData.RXChanDataC(SP) = NLStepsInDesiredVpp
                Else
                    RadioChannelData.B_ChanStruct(SP, 5) = Int(BestLoCount / 256)
                    RadioChannelData.B_ChanStruct(SP, 4) = BestLoCount Mod 256
                    RadioChannelData.TXChanDataR2(SP) = Int(BestDivisor / 256)
                    RadioChannelData.TXChanDataR(SP) = BestDivisor Mod 256
                    RadioChannelData.TXChanDataC(SP) = NLStepsInDesiredVpp
                    ' The A byte is the whole-MHz part of the entry minus 100 for 145 models or
                    ' 400 for others, so 440.5 gives 40.
                    If InStr(ModelName, "145") <> 0 Then
                        RadioChannelData.TXChanDataA(SP) = Int(EnteredFreq) - 100
                    Else
                        RadioChannelData.TXChanDataA(SP) = Int(EnteredFreq) - 400
                    End If
                End If
            End If
        End If

        ConvfreqToValues3 = rslt
    End Function

    ''' <summary>
    ''' Follows the steps of ConvfreqToValues3 but runs one search loop for every radio type and has
    ''' no TCVXO limits. It uses 36.4 MHz as FreqOfLoopCounts for non-145 models and sets
    ''' SearchFraction only for some letters. It adds a reference-spacing filter for T models and
    ''' also stores RXChanDataA.
    ''' </summary>
    Function ConvfreqToValues4(ByRef field As TextBox, ByRef TXorRX As Boolean) As Boolean
        Dim ExtMinLoFreqHz, ExtMaxLoFreqHz As Double
        Dim VcoNegPullHz As Double
        Dim CompFreqHz, fIFInHz, fDivHz As Double
        Dim MinDivisor, MaxDivisor As Integer
        Dim fTrialHz, fMultHz, EnteredFreq As Double
        Dim OpenLoopTuningError As Double
        Dim fIFOutHz, TargetMHz As Double
        Dim BestAbsErrorHz, PllRinP As Double
        Dim ExtNLMinStepSizeHz As Double
        Dim SearchFraction As Single
        Dim BestLoCount, LoCount As Long
        Dim Trials As Integer
        Dim NameLen As Byte, BestErrorHz As Double
        Dim BestDivisor As Integer
        Dim VcoVppStepHz As Single, NLStepsInDesiredVpp As Double
        Dim NearestHzToDesiredFreq As Double, MaxPllSro As Integer = 3000
        Dim rslt As Boolean
        Dim FreqOfLoopCounts As Double, ModuloTest As Integer

        rslt = True

        NameLen = Len(ModelName)


        If TXorRX = True Then 'we are doing RX
            If InStr(ModelName, "145") <> 0 Then
                FreqOfLoopCounts = 14400000.0#
                fIFInHz = CDbl(field.Text) + 43.65
                ExtMinLoFreqHz = 34000.0#
                ExtMaxLoFreqHz = 15000.0#
                fIFOutHz = 155000000.0#
                fmax = 5410
                VcoNegPullHz = 5410.0#
                MinDivisor = Int(FreqOfLoopCounts / ExtMinLoFreqHz)
                MaxDivisor = Int(FreqOfLoopCounts / ExtMaxLoFreqHz)

            Else
                If Mid(ModelName, NameLen, 1) = "O" Then
                    ExtMinLoFreqHz = 40000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "B" Then
                    ExtMinLoFreqHz = 40000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "T" Then
                    ExtMinLoFreqHz = 40000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    SearchFraction = 0.8
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "G" Then
                    ExtMinLoFreqHz = 32000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "H" Then
                    ExtMinLoFreqHz = 40000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                End If

                fIFOutHz = 469.0#
                ' With 36.4 MHz and 40 kHz / 20 kHz limits, Trials run from 910 to 1820. A G
                ' model's 32 kHz upper limit gives 36400000 / 32000 = 1137.5, so Trials start at
                ' 1137. For RX T models the exit threshold is 0.8 × 20000 + 20000 = 36000 Hz.
                FreqOfLoopCounts = 36400000.0#
                fIFInHz = CDbl(field.Text) - 43.65
                MinDivisor = Int(FreqOfLoopCounts / ExtMinLoFreqHz)
                MaxDivisor = Int(FreqOfLoopCounts / ExtMaxLoFreqHz)
            End If
        Else 'we are doing TX
            If InStr(ModelName, "145") <> 0 Then
                FreqOfLoopCounts = 14400000.0#
                ExtMinLoFreqHz = 20000.0#
                ExtMaxLoFreqHz = 6000.0#
                fIFOutHz = 155000000.0#
                fmax = 5410
                VcoNegPullHz = 570.0#
                MinDivisor = Int(FreqOfLoopCounts / ExtMinLoFreqHz)
                MaxDivisor = Int(FreqOfLoopCounts / ExtMaxLoFreqHz)

            Else
                ' TX limits differ by letter. O stops at 23 kHz (Trials 910 to 1582). B starts at
                ' 100 kHz (Trials 364 to 1820). T and H use SearchFraction 0.26, so the loop can
                ' exit only below 0.26 × 20000 + 20000 = 25200 Hz. H also uses 3860 Hz as its
                ' pull.
                If Mid(ModelName, NameLen, 1) = "O" Then
                    ExtMinLoFreqHz = 40000.0#
                    ExtMaxLoFreqHz = 23000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "B" Then
                    ExtMinLoFreqHz = 100000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "T" Then
                    ExtMinLoFreqHz = 40000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    SearchFraction = 0.26
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "G" Then
                    ExtMinLoFreqHz = 32000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    fmax = 3765
                    VcoNegPullHz = 3765.0#
                ElseIf Mid(ModelName, NameLen, 1) = "H" Then
                    ExtMinLoFreqHz = 40000.0#
                    ExtMaxLoFreqHz = 20000.0#
                    SearchFraction = 0.26
                    fmax = 3860
                    VcoNegPullHz = 3860.0#

                End If

                fIFOutHz = 469.0#
                FreqOfLoopCounts = 36400000.0#
                fIFInHz = CDbl(field.Text) - 43.65
                MinDivisor = Int(FreqOfLoopCounts / ExtMinLoFreqHz)
                MaxDivisor = Int(FreqOfLoopCounts / ExtMaxLoFreqHz)
            End If
            ' As in ConvfreqToValues3, TX targets the entered frequency unshifted and replaces the
            ' offset value set above.
            fIFInHz = CDbl(field.Text)
        End If


        fMultHz = fIFInHz * 1000000.0#
        EnteredFreq = CDbl(field.Text)
        fDivHz = fMultHz


        BestAbsErrorHz = 100000.0#

        ' fDivHz, BestAbsErrorHz and the exit thresholds have the same roles as in
        ' ConvfreqToValues3. Only the limits, FreqOfLoopCounts and SearchFraction differ.
        For Trials = MinDivisor To MaxDivisor

            ' The Long assignment does the rounding to a whole count, with ties going to the even
            ' number.
            LoCount = fDivHz * Trials / FreqOfLoopCounts
            LoCount = Int(LoCount + 0.5)
            CompFreqHz = (FreqOfLoopCounts / (Trials))
            fTrialHz = CompFreqHz * LoCount
            OpenLoopTuningError = fTrialHz - fDivHz

            ' Only non-VHF models ending in T get this filter. ModuloTest is the distance in Hz
            ' from 14.4 MHz to the nearest whole multiple of CompFreqHz. Trials where it lies strictly
            ' between 1 Hz and MaxPllSro are skipped and never recorded. A 40 kHz comparison gives
            ' 360 × 40000 − 14400000 = 0 and is kept.
            If Not VHFmodel And (Mid(ModelName, NameLen, 1) = "T") Then
                ' Assigning to the Integer ModuloTest rounds the distance. At Trials 911,
                ' CompFreqHz ≈ 39956.09 and 360 × that ≈ 14384193. ModuloTest is then about
                ' -15807, at least MaxPllSro, so the trial is kept.
                ModuloTest = CompFreqHz * Int(14400000.0# / CompFreqHz + 0.5) - 14400000.0#
                If Math.Abs(ModuloTest) > 1 AndAlso Math.Abs(ModuloTest) < MaxPllSro Then
                    Continue For
                End If
            End If
            ' Record closest match to the final Comparison Frequency (IF Step Size).
            If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestDivisor = Trials
            If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestLoCount = LoCount
            If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestErrorHz = OpenLoopTuningError
            If (System.Math.Abs(OpenLoopTuningError) < BestAbsErrorHz) Then BestAbsErrorHz = System.Math.Abs(OpenLoopTuningError)
            ' SearchFraction is set only for T models. For all others it stays 0, so the threshold
            ' equals the lowest comparison frequency, which CompFreqHz never drops below, and every
            ' trial runs.
            If fMultHz > 250000000.0# And CompFreqHz < SearchFraction * (FreqOfLoopCounts / MinDivisor - FreqOfLoopCounts / MaxDivisor) + FreqOfLoopCounts / MaxDivisor And System.Math.Abs(OpenLoopTuningError) <= VcoNegPullHz Then
                Exit For
            ElseIf fMultHz < 250000000.0# And CompFreqHz < SearchFraction * (FreqOfLoopCounts / MinDivisor - FreqOfLoopCounts / MaxDivisor) + FreqOfLoopCounts / MaxDivisor And System.Math.Abs(OpenLoopTuningError) <= VcoNegPullHz * fMultHz / fIFOutHz Then
                Exit For
            End If

        Next Trials

        ' From here the steps match ConvfreqToValues3, except that 446-G models also get a
        ' model-specific VcoVppStepHz.
        TargetMHz = fDivHz / 1000000.0#

        If EnteredFreq > 136.0# Then
            VcoVppStepHz = (131 / TargetMHz)
        End If

        If InStr(ModelName, "445-H") <> 0 Then
            VcoVppStepHz = (346.35 / TargetMHz)
        End If
        If InStr(ModelName, "445-G") <> 0 Then
            VcoVppStepHz = (358.35 / TargetMHz)
        End If
        If InStr(ModelName, "445-O") <> 0 Then
            VcoVppStepHz = (396.35 / TargetMHz)
        End If
        If InStr(ModelName, "445-B") <> 0 Then
            VcoVppStepHz = (396.35 / TargetMHz)
        End If
        If InStr(ModelName, "446-T") <> 0 Then
            VcoVppStepHz = (396.35 / TargetMHz)
        End If
        If InStr(ModelName, "446-G") <> 0 Then
            VcoVppStepHz = (358.35 / TargetMHz)
        End If

        ' Every error, whatever its sign, is scaled by fmax, which is 3860 for H models on TX and
        ' 3765 or 5410 on the other matched paths.
        NLStepsInDesiredVpp = Int(-128 * VcoVppStepHz * BestErrorHz / fmax + 0.5)
        If NLStepsInDesiredVpp < 0.0# Then NLStepsInDesiredVpp = NLStepsInDesiredVpp + 256


        PllRinP = FormatNumber(Str((FreqOfLoopCounts / BestDivisor * BestLoCount) / 1000000.0#), 6)
        NearestHzToDesiredFreq = FormatNumber(Str(Int(FreqOfLoopCounts / BestDivisor * BestLoCount) - fDivHz), 0)

        ' The tolerance always uses VcoNegPullHz. A TX T model at 440 MHz is accepted only within
        ' 3766 Hz.
        ExtNLMinStepSizeHz = FormatNumber(Str(Val(CStr(PllRinP * 1000000.0#)) / fIFOutHz * VcoNegPullHz), 0)

        If fMultHz > 250000000.0# Then
            ExtNLMinStepSizeHz = FormatNumber(Str(VcoNegPullHz), 0)

        End If

        ' On rejection nothing is stored, the RX or TX box is cleared, and the function still
        ' returns rslt as True.
        If Math.Abs(NearestHzToDesiredFreq) > Math.Abs(ExtNLMinStepSizeHz + 1) Then

            If TXorRX Then
                txtRxFreq.Text = ""
            Else
                txtTxFreq.Text = ""
            End If

            MsgBox("Frequency entered can not be programmed into this radio.", MsgBoxStyle.Exclamation, "Warning!")
        Else
            If rslt = True Then
                If TXorRX = True Then
                    RadioChannelData.B_ChanStruct(SP, 1) = Int(BestLoCount / 256)
                    RadioChannelData.B_ChanStruct(SP, 0) = BestLoCount Mod 256
                    RadioChannelData.RXChanDataR2(SP) = Int(BestDivisor / 256)
                    RadioChannelData.RXChanDataR(SP) = BestDivisor Mod 256
                    RadioChannelData.RXChanDataC(SP) = NLStepsInDesiredVpp
                    ' RX now stores the A byte by the same rule as TX: the whole MHz minus 100 for
                    ' 145 models and minus 400 for others.
                    If InStr(ModelName, "145") <> 0 Then
                        RadioChannelData.RXChanDataA(SP) = Int(EnteredFreq) - 100
                    Else
                        RadioChannelData.RXChanDataA(SP) = Int(EnteredFreq) - 400
                    End If
                Else
                    RadioChannelData.B_ChanStruct(SP, 5) = Int(BestLoCount / 256)
                    RadioChannelData.B_ChanStruct(SP, 4) = BestLoCount Mod 256
                    RadioChannelData.TXChanDataR2(SP) = Int(BestDivisor / 256)
                    RadioChannelData.TXChanDataR(SP) = BestDivisor Mod 256
                    RadioChannelData.TXChanDataC(SP) = NLStepsInDesiredVpp
                    If InStr(ModelName, "145") <> 0 Then
                        RadioChannelData.TXChanDataA(SP) = Int(EnteredFreq) - 100
                    Else
                        RadioChannelData.TXChanDataA(SP) = Int(EnteredFreq) - 400
                    End If
                End If
            End If
        End If

        ConvfreqToValues4 = rslt
    End Function

End Class
