''' <summary>
''' Converts between the radio's stored frequency values and MHz text for each model family, and
''' declares the structures that hold a radio image, channel alignment bytes and parameter file
''' data. The current ModelName and RadioType pick the formula. Some paths scale a step count by 5,
''' 12.5, 2.5 or 6.25 kHz from a 136 or 350 MHz base, some take a value already in Hz, and
''' freqToStr5, 6 and 7 derive MHz from per-channel R and C values in RadioChannelData. freqToStr2,
''' 4, 5, 6 and 7 also set the shared HOTEOTFreq flag, and freqToStr5 to 7 set the shared fmax, so
''' the last call decides both. Each structure's Initialize must run before its arrays are indexed.
''' </summary>
Module Types

#Region "Frequency Related Types / Conversion Functions"

    '-------------------------------------------------------------------------------
    Public Structure t_Radio_Channel
        ''' <summary>
        ''' VBFixedArray only fixes the size used by record file I/O, and these arrays stay Nothing
        ''' until Initialize runs its ReDim. Bounds are inclusive, so (10, 16) gives 11 rows of 17
        ''' bytes.
        ''' </summary>
        <VBFixedArray(10, 16)> Dim B_ChanStruct(,) As Byte
        <VBFixedArray(10, 16)> Dim NonB_ChanStruct(,) As Byte
        ''' <summary>
        ''' freqToStr6 and freqToStr7 join R2 and R into one divisor as R2 * 256 + R, while
        ''' freqToStr5 uses R alone.
        ''' </summary>
        <VBFixedArray(10)> Dim RXChanDataR() As Int16
        <VBFixedArray(10)> Dim RXChanDataR2() As Int16
        ''' <summary>
        ''' C is the correction value. freqToStr5 centres it on 127.5, and freqToStr6 and freqToStr7
        ''' read 129 to 255 as negative by subtracting 256. Only this receive array is Integer; the
        ''' others are Int16.
        ''' </summary>
        <VBFixedArray(10)> Dim RXChanDataC() As Integer
        <VBFixedArray(10)> Dim RXChanDataA() As Int16
        <VBFixedArray(10)> Dim TXChanDataR() As Int16
        <VBFixedArray(10)> Dim TXChanDataR2() As Int16
        <VBFixedArray(10)> Dim TXChanDataC() As Int16
        <VBFixedArray(10)> Dim TXChanDataA() As Int16
        ''' <summary>
        ''' Must run before freqToStr5, 6 or 7 index these arrays. Each ReDim allocates a fresh
        ''' zeroed array, so calling it again discards any loaded channel values.
        ''' </summary>
        Public Sub Initialize()
            ReDim B_ChanStruct(10, 16)
            ReDim NonB_ChanStruct(10, 16)
            ReDim RXChanDataR(10)
            ReDim RXChanDataR2(10)
            ReDim RXChanDataC(10)
            ReDim RXChanDataA(10)
            ReDim TXChanDataR(10)
            ReDim TXChanDataR2(10)
            ReDim TXChanDataC(10)
            ReDim TXChanDataA(10)
        End Sub
    End Structure
    '-------------------------------------------------------------------------------

    '-------------------------------------------------------------------------------
    Public RadioChannelData As t_Radio_Channel
    ''' <summary>
    ''' Module-wide radio image read by several converters and replaced as a whole by setRadioData.
    ''' </summary>
    Public RadioData As t_Radio
    '----------------------------------  
    Public Sub setRadioData(ByRef RadioDataIn As t_Radio)
        ' Assigning a structure copies its fields, but its array fields are references, so
        ' afterwards RadioData shares ChanData, FreqTable and the other arrays with the caller's
        ' value, and a change made through either is seen by both.
        RadioData = RadioDataIn
    End Sub
    '-------------------------------------------------------------------------------
    Public Function strToFreq(ByRef inFreq As String) As Integer
        ' Converts MHz text to the stored step count for the current model. Text that Val reads as
        ' zero, including empty or non-numeric text, returns 0, and so does any model name not
        ' listed below.
        strToFreq = 0
        If Val(inFreq) = 0 Then
            Exit Function
        End If

        'Convert frequency in MHz to radio units.
        'borrowed from the DR142CPS
        Select Case ModelName
            Case "DR-142-G", "DR-142-O", "DTX-142-G", "DTX-142-O" 'DR-142, 136 - 174 MHz, 200 Hz res
                ' Counts 5 kHz steps above 136 MHz: 146.52 gives (146.52 - 136) * 200 = 2104.
                ' Assigning the Double to the Integer result rounds it to the nearest whole step,
                ' so off-grid input is snapped.
                strToFreq = (CDbl(inFreq) - 136) * 200
            Case "DR-442-G", "DR-442-O", "DTX-442-G", "DTX-442-O" 'DR-442, 350 - 470 MHz, 80 Hz res
                ' Counts 12.5 kHz steps above 350 MHz: 450.0125 gives 100.0125 * 80 = 8001.
                strToFreq = (CDbl(inFreq) - 350) * 80
            Case "DR-145-G", "DR-145-O", "DTX-145-G", "DTX-145-O", "DTX-145M" 'DR-145, 136 - 174 MHz, 200 Hz res
                strToFreq = (CDbl(inFreq) - 136) * 200
            Case "DR-445-G", "DR-445-O", "DTX-445-G", "DTX-445-O" 'DR-445, 350 - 470 MHz, 80 Hz res
                strToFreq = (CDbl(inFreq) - 350) * 80
        End Select
    End Function

    '-------------------------------------------------------------------------------
    'Freq. Conversion Functions borrowed from the DR142CPS

    '----------------------------------  
    '                    Indata In Integer Value 
    Public Function freqToStr2(ByRef inFreq As Integer, ByRef channel As Int16, ByRef txboolf As Boolean) As String
        ' Turns a step count into MHz text for the DTX142 and DTX142C radio types. Any other type,
        ' a negative count or an unlisted model gives empty text.
        Dim freqD As Double
        Dim freqS As String
        freqToStr2 = ""
        If RadioType = DTX142 Then
            ' On DTX142 channels 0 to 7, the 142 and 145 models let the channel's TxSpcChan or
            ' RxSpcChan flag choose a 6.25 kHz step over 5 kHz and shift receive values. Any other
            ' channel number uses only the base step, with no receive shift and a shorter width.
            If channel >= 0 And channel < 8 Then 'If using any of 8 channels
                If inFreq < 0 Then
                    freqToStr2 = ""
                    Exit Function
                End If
                Select Case ModelName
                    Case "DR-142-G", "DR-142-O", "DTX-142-G", "DTX-142-O" 'DR-142, 136 - 174 MHz, 200 Hz res
                        If txboolf Then
                            If RadioData.ChanData(channel).TxSpcChan Then
                                ' Example: 2000 steps of 6.25 kHz give 12.5 + 136 = 148.5 MHz on
                                ' transmit.
                                freqD = inFreq * 0.00625 + 136
                            Else
                                freqD = inFreq * 0.005 + 136 '5.0E-03
                            End If
                        Else
                            If RadioData.ChanData(channel).RxSpcChan Then
                                ' Receive values sit 43.65 MHz below the computed value on these
                                ' models, so 2000 steps at 6.25 kHz give 148.5 - 43.65 = 104.85.
                                freqD = inFreq * 0.00625 + 136 - 43.65
                            Else
                                freqD = inFreq * 0.005 + 136 - 43.65 '5.0E-03  
                            End If
                        End If
                        ' CStr of a whole MHz value gives three characters, such as "146", so a
                        ' point is added before padding to nine characters, which gives
                        ' "146.00000"; "148.5" becomes "148.50000". StrDup takes no negative
                        ' count, so the text must not exceed the pad width.
                        freqS = CStr(freqD)
                        freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                        freqToStr2 = freqS & StrDup(9 - Len(freqS), "0")
                        '125.000
                    Case "DTX-442-G", "DTX-442-O", "DR-442-G", "DR-442-O" ' DR-442, 350 - 470 MHz, 80 Hz res
                        If txboolf Then
                            freqD = inFreq * 0.0125 + 350 '8.0E+01
                        Else
                            ' On the 350 MHz models the receive shift goes upward: 4000 steps give
                            ' 50 + 350 + 43.65 = 443.65, padded to eight characters as "443.6500".
                            freqD = inFreq * 0.0125 + 350 + 43.65 '8.0E+01
                        End If
                        freqS = CStr(freqD)
                        freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                        freqToStr2 = freqS & StrDup(8 - Len(freqS), "0")
                        '450.0000
                    Case "DR-145-G", "DR-145-O", "DTX-145-G", "DTX-145-O", "DTX-145M" 'DR-145, 136 - 174 MHz, 200 Hz res
                        If txboolf Then
                            If RadioData.ChanData(channel).TxSpcChan Then
                                freqD = inFreq * 0.00625 + 136
                            Else
                                freqD = inFreq * 0.005 + 136 '5.0E-03
                            End If
                        Else
                            If RadioData.ChanData(channel).RxSpcChan Then
                                freqD = inFreq * 0.00625 + 136 - 43.65
                            Else
                                freqD = inFreq * 0.005 + 136 - 43.65 '5.0E-03  
                            End If
                        End If
                        freqS = CStr(freqD)
                        freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                        freqToStr2 = freqS & StrDup(9 - Len(freqS), "0")
                        '125.0000
                    Case "DTX-445-G", "DTX-445-O", "DR-445-G", "DR-445-O" ' DR-445, 350 - 470 MHz, 80 Hz res
                        If txboolf Then
                            freqD = inFreq * 0.0125 + 350 '8.0E+01
                        Else
                            freqD = inFreq * 0.0125 + 350 + 43.65 '8.0E+01
                        End If
                        freqS = CStr(freqD)
                        freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                        freqToStr2 = freqS & StrDup(8 - Len(freqS), "0")
                        '450.0000
                End Select
            Else
                If inFreq < 0 Then
                    freqToStr2 = ""
                    Exit Function
                End If
                Select Case ModelName
                    Case "DR-142-G", "DR-142-O", "DTX-142-G", "DTX-142-O" 'DR-142, 136 - 174 MHz, 200 Hz res
                        ' Outside channels 0 to 7 only the 5 kHz step is used, padded to seven
                        ' characters, so 2000 steps give "146.000".
                        freqD = inFreq * 0.005 + 136 '5.0E-03
                        freqS = CStr(freqD)
                        freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                        freqToStr2 = freqS & StrDup(7 - Len(freqS), "0")
                        '125.000
                    Case "DTX-442-G", "DTX-442-O", "DR-442-G", "DR-442-O" ' DR-442, 350 - 470 MHz, 80 Hz res
                        freqD = inFreq * 0.0125 + 350 '8.0E+01
                        freqS = CStr(freqD)
                        freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                        freqToStr2 = freqS & StrDup(8 - Len(freqS), "0")
                        '450.0000
                    Case "DR-145-G", "DR-145-O", "DTX-145-G", "DTX-145-O", "DTX-145M" 'DR-145, 136 - 174 MHz, 200 Hz res
                        freqD = inFreq * 0.005 + 136 '5.0E-03
                        freqS = CStr(freqD)
                        freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                        freqToStr2 = freqS & StrDup(7 - Len(freqS), "0")
                        '125.0000
                    Case "DTX-445-G", "DTX-445-O", "DR-445-G", "DR-445-O" ' DR-445, 350 - 470 MHz, 80 Hz res
                        freqD = inFreq * 0.0125 + 350 '8.0E+01
                        freqS = CStr(freqD)
                        freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                        freqToStr2 = freqS & StrDup(8 - Len(freqS), "0")
                        '450.0000
                End Select
            End If
        ElseIf RadioType = DTX142C Then
            If inFreq < 0 Then
                freqToStr2 = ""
                Exit Function
            End If
            Select Case ModelName
                Case "DR-142-G", "DR-142-O", "DTX-142-G", "DTX-142-O" 'DR-142, 136 - 174 MHz, 200 Hz res
                    If txboolf Then '
                        ' DTX142C uses half the 5 kHz step: 2000 steps give 5 + 136 = 141 MHz,
                        ' shown as "141.00000".
                        freqD = inFreq * 0.0025 + 136    '5.00E-03/2 
                    Else
                        freqD = inFreq * 0.0025 + 136 - 43.65 '5.00E-03/2 - 43.65   
                    End If
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr2 = freqS & StrDup(9 - Len(freqS), "0")
                    '125.000
                Case "DTX-442-G", "DTX-442-O", "DR-442-G", "DR-442-O" ' DR-442, 350 - 470 MHz, 80 Hz res
                    If txboolf Then '
                        ' Uses 6.25 kHz steps: 8000 gives 400 MHz on transmit or 443.65 MHz on
                        ' receive.
                        freqD = inFreq * 0.00625 + 350
                    Else
                        freqD = inFreq * 0.00625 + 350 + 43.65
                    End If
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr2 = freqS & StrDup(9 - Len(freqS), "0") ' we need this to add the zero
            End Select
        End If
        ' Snaps freqD to the nearest 250 Hz before comparing it with the four listed values. For
        ' example 452.9376 MHz gives 452937600 / 250 = 1811750.4, which rounds to 1811750 and back
        ' to 452.9375, so HOTEOTFreq is set. A negative count exits before this check and leaves
        ' the flag unchanged, while an unmatched type or model leaves freqD at 0 and clears it.
        If Math.Round((((freqD * 1000000)) / 250)) * 250 / 1000000 = 452.9375 Or Math.Round(((freqD * 1000000) / 250)) * 250 / 1000000 = 457.9375 Or Math.Round((((freqD * 1000000)) / 250)) * 250 / 1000000 = 459.4375 Or Math.Round((((freqD * 1000000)) / 250)) * 250 / 1000000 = 469.4375 Then
            HOTEOTFreq = True
        Else
            HOTEOTFreq = False
        End If
    End Function

    '-------------------------------------------------------------------------------
    Public Function freqToStr4(ByRef inFreq As Integer, ByRef channel As Int16, ByRef txboolf As Boolean) As String
        ' Works like the DTX142C branch of freqToStr2 but never tests RadioType. The 142 and 145
        ' models use 2.5 kHz steps from 136 MHz, the 442 and 445 models use 6.25 kHz steps from
        ' 350 MHz, and DT- names are accepted too.
        Dim freqD As Double
        Dim freqS As String
        freqToStr4 = ""
        ' A negative count returns before the HOTEOTFreq check, so the flag keeps its previous
        ' value.
        If inFreq < 0 Then
            freqToStr4 = ""
            Exit Function
        End If

        Select Case ModelName
            Case "DR-142-G", "DR-142-O", "DTX-142-G", "DTX-142-O", "DT-142-G", "DT-142-O" 'DR-142, 136 - 174 MHz, 200 Hz res
                If txboolf Then
                    ' Example: 4000 steps give 10 + 136 = 146 MHz, shown as "146.00000"; on
                    ' receive the value is 102.35, shown as "102.35000".
                    freqD = inFreq * 0.0025 + 136
                Else
                    freqD = inFreq * 0.0025 + 136 - 43.65
                End If
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStr4 = freqS & StrDup(9 - Len(freqS), "0")
                '125.000
            Case "DTX-442-G", "DTX-442-O", "DR-442-G", "DR-442-O", "DT-442-G", "DT-442-O" ' DR-442, 350 - 470 MHz, 80 Hz res
                If txboolf Then
                    freqD = inFreq * 0.00625 + 350
                Else
                    freqD = inFreq * 0.00625 + 350 + 43.65
                End If
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStr4 = freqS & StrDup(9 - Len(freqS), "0")
                '450.0000
            Case "DR-145-G", "DR-145-O", "DTX-145-G", "DTX-145-O", "DT-145-G", "DT-145-O", "DTX-145M" 'DR-145, 136 - 174 MHz, 200 Hz res
                If txboolf Then
                    freqD = inFreq * 0.0025 + 136
                Else
                    freqD = inFreq * 0.0025 + 136 - 43.65
                End If
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStr4 = freqS & StrDup(9 - Len(freqS), "0")
                '125.0000
            Case "DTX-445-G", "DTX-445-O", "DR-445-G", "DR-445-O", "DT-445-G", "DT-445-O" ' DR-445, 350 - 470 MHz, 80 Hz res
                If txboolf Then
                    freqD = inFreq * 0.00625 + 350
                Else
                    freqD = inFreq * 0.00625 + 350 + 43.65
                End If
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStr4 = freqS & StrDup(9 - Len(freqS), "0")
                '450.0000
        End Select
        ' Uses the same 250 Hz snapping and comparison as freqToStr2. An unknown model leaves
        ' freqD at 0 and clears the flag.
        If Math.Round((((freqD * 1000000)) / 250)) * 250 / 1000000 = 452.9375 Or Math.Round(((freqD * 1000000) / 250)) * 250 / 1000000 = 457.9375 Or Math.Round((((freqD * 1000000)) / 250)) * 250 / 1000000 = 459.4375 Or Math.Round((((freqD * 1000000)) / 250)) * 250 / 1000000 = 469.4375 Then
            HOTEOTFreq = True
        Else
            HOTEOTFreq = False
        End If
    End Function

    '----------------------------------  
    '                    Indata In Integer Value 
    Public Function freqToStr(ByRef inFreq As Integer) As String
        ' Turns a stored value into MHz text by RadioType and never touches HOTEOTFreq. DTX142
        ' reads a 5 or 12.5 kHz step count and DTX142B a 2.5 or 6.25 kHz step count, while
        ' DTX142C, DTX145A, DTX145B and DTX446 read a value already in Hz. Unlike the other
        ' converters, zero also gives empty text here.
        Dim freqD As Double
        Dim freqS As String
        freqToStr = ""
        If inFreq <= 0 Then
            freqToStr = ""
        ElseIf RadioType = DTX142 Then
            ' DTX142 lists only 142 and 442 model names, so a 145 or 445 name falls through and
            ' returns empty text.
            Select Case ModelName
                Case "DR-142-G", "DR-142-O", "DTX-142-G", "DTX-142-O", "DT-142-G", "DT-142-O" 'DR-142, 136 - 174 MHz, 200 Hz res
                    ' Example: 2104 steps give 10.52 + 136 = 146.52, padded to seven characters as
                    ' "146.520".
                    freqD = inFreq * 0.005 + 136 '5.0E-03
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(7 - Len(freqS), "0")
                    '125.000
                Case "DTX-442-G", "DTX-442-O", "DR-442-G", "DR-442-O", "DT-442-G", "DT-442-O" ' DR-442, 350 - 470 MHz, 80 Hz res
                    freqD = inFreq * 0.0125 + 350 '8.0E+01
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(8 - Len(freqS), "0")
                    '450.0000
            End Select
        ElseIf RadioType = DTX142B Then
            Select Case ModelName
                Case "DR-142-G", "DR-142-O", "DTX-142-G", "DTX-142-O", "DT-142-G", "DT-142-O" 'DR-142, 136 - 174 MHz, 200 Hz res
                    ' Example: 4000 steps of 2.5 kHz give 146 MHz, shown in eight characters as
                    ' "146.0000".
                    freqD = inFreq * 0.0025 + 136
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(8 - Len(freqS), "0")
                    '125.000
                Case "DTX-442-G", "DTX-442-O", "DR-442-G", "DR-442-O", "DT-442-G", "DT-442-O" ' DR-442, 350 - 470 MHz, 80 Hz res
                    freqD = inFreq * 0.00625 + 350
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(9 - Len(freqS), "0")
                    '450.0000
                Case "DR-145-G", "DR-145-O", "DTX-145-G", "DTX-145-O", "DT-145-G", "DT-145-O", "DTX-145M" 'DR-145, 136 - 174 MHz, 200 Hz res
                    freqD = inFreq * 0.0025 + 136
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(8 - Len(freqS), "0")
                    '125.0000
                Case "DTX-445-G", "DTX-445-O", "DR-445-G", "DR-445-O", "DT-445-G", "DT-445-O" ' DR-445, 350 - 470 MHz, 80 Hz res
                    freqD = inFreq * 0.00625 + 350
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(9 - Len(freqS), "0")
                    '450.0000
            End Select
        ElseIf RadioType = DTX142C Then
            Select Case ModelName
                Case "DR-142-G", "DR-142-O", "DTX-142-G", "DTX-142-O", "DT-142-G", "DT-142-O"  'DR-142, 136 - 174 MHz, 200 Hz res
                    ' These types store Hz, so 146520000 gives 146.52 and the text "146.5200". The
                    ' 442 models pad to nine characters, so 446000000 gives "446.00000".
                    freqD = inFreq / 1000000
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(8 - Len(freqS), "0")
                Case "DTX-442-G", "DTX-442-O", "DR-442-G", "DR-442-O", "DT-442-G", "DT-442-O" ' DR-442, 350 - 470 MHz, 80 Hz res
                    freqD = inFreq / 1000000
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(9 - Len(freqS), "0")
            End Select

        ElseIf RadioType = DTX145A Or RadioType = DTX145B Then
            Select Case ModelName
                Case "DR-145-G", "DR-145-O", "DTX-145-G", "DTX-145-O", "DT-145-G", "DT-145-O", "DTX-145M" 'DR-145, 136 - 174 MHz, 200 Hz res
                    freqD = inFreq / 1000000
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(9 - Len(freqS), "0")
                ' This list adds the 446 names to the 445 models, and the DTX446 list below adds
                ' DTX-445-H and DTX-446-G as well.
                Case "DTX-445-G", "DTX-445-O", "DTX-446-O", "DR-446-T", "DR-445-G", "DR-445-O", "DT-445-G", "DT-446-T", "DT-445-O" ' DR-445, 350 - 470 MHz, 80 Hz res
                    freqD = inFreq / 1000000
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(9 - Len(freqS), "0")
            End Select
        ElseIf RadioType = DTX446 Then
            Select Case ModelName
                Case "DR-145-G", "DR-145-O", "DTX-145-G", "DTX-145-O", "DT-145-G", "DT-145-O", "DTX-145M" 'DR-145, 136 - 174 MHz, 200 Hz res
                    freqD = inFreq / 1000000
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(9 - Len(freqS), "0")
                Case "DTX-445-G", "DTX-445-O", "DTX-446-O", "DR-446-T", "DR-445-G", "DR-445-O", "DT-445-G", "DT-446-T", "DT-445-O", "DTX-445-H", "DTX-446-G" ' DR-445, 350 - 470 MHz, 80 Hz res
                    freqD = inFreq / 1000000
                    freqS = CStr(freqD)
                    freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                    freqToStr = freqS & StrDup(9 - Len(freqS), "0")
            End Select
        End If
    End Function
    '-------------------------------------------------------------------------------
    'Freq. Conversion Functions borrowed from the DR142CPS
    '----------------------------------  
    '                    Indata In Integer Value 
    Public Function freqToStr3(ByRef inFreq As Integer) As String
        ' Converts a step count using the 2.5 kHz or 6.25 kHz step whatever the RadioType, with no
        ' receive shift and no HOTEOTFreq update. freqToStr5 uses it to turn the RADFRQL and
        ' RADFRQH band edges into MHz. A negative count or an unlisted model gives empty text.
        Dim freqD As Double
        Dim freqS As String
        freqToStr3 = ""
        If inFreq < 0 Then
            freqToStr3 = ""
            Exit Function
        End If

        Select Case ModelName
            Case "DR-142-G", "DR-142-O", "DTX-142-G", "DTX-142-O", "DT-142-G", "DT-142-O" 'DR-142, 136 - 174 MHz, 200 Hz res
                ' Example: 15200 steps give 38 + 136 = 174 MHz, shown as "174.0000".
                freqD = inFreq * 0.0025 + 136
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStr3 = freqS & StrDup(8 - Len(freqS), "0")
                '125.000

            Case "DTX-442-G", "DTX-442-O", "DR-442-G", "DR-442-O", "DT-442-G", "DT-442-O" ' DR-442, 350 - 470 MHz, 80 Hz res
                ' Example: 19200 steps give 120 + 350 = 470 MHz, shown as "470.00000".
                freqD = inFreq * 0.00625 + 350
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStr3 = freqS & StrDup(9 - Len(freqS), "0")
                '450.0000

            Case "DR-145-G", "DR-145-O", "DTX-145-G", "DTX-145-O", "DT-145-G", "DT-145-O", "DTX-145M" 'DR-145, 136 - 174 MHz, 200 Hz res
                freqD = inFreq * 0.0025 + 136
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStr3 = freqS & StrDup(8 - Len(freqS), "0")
                '125.0000

            Case "DTX-445-H", "DTX-445-G", "DTX-445-O", "DTX-446-O", "DTX-446-G", "DR-445-G", "DR-445-H", "DR-445-O", "DR-446-T", "DT-445-G", "DT-445-H", "DT-445-O", "DT-446-T" ' DR-445, 350 - 470 MHz, 80 Hz res
                freqD = inFreq * 0.00625 + 350
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStr3 = freqS & StrDup(9 - Len(freqS), "0")
                '450.0000

        End Select

    End Function
    Public Function DQCIndexFromCode(ByVal code As Integer) As Int16
        code = (code And &H1FF)

        For DQCIndexFromCode = 52 To 136

        Next
        Return 0
    End Function
    '-------------------------------------------------------------------------------
    'Function to convert BCD Values from the radio to Binary Values and vice-versa.
    '-------------------------------------------------------------------------------

    Public Function BcdToBin(ByRef x As Byte) As Byte
        ' Reads the high nibble as tens and the low nibble as units, so &H47 gives 4 * 10 + 7 =
        ' 47. Nibbles above 9 are not rejected, so &H4F gives 55.
        BcdToBin = ((x \ &H10) * 10) + (x Mod &H10)
    End Function

    Public Function BinToBcd(ByRef x As Byte) As Byte
        ' Inverse of BcdToBin for 0 to 99: 47 gives 4 * 16 + 7 = &H47. Larger inputs do not give
        ' valid BCD.
        BinToBcd = ((x \ 10) * &H10) + (x Mod 10)
    End Function

    ''' <summary>
    ''' Converts a channel count into MHz text using the channel's R and C values from
    ''' RadioChannelData and the band edges in RadioData.ReadOnlys. The result is snapped to the 250
    ''' Hz grid counted from the lower edge. A True TXorRX selects the RX arrays. A value outside
    ''' the band widened by 5 MHz on each side shows an error box and returns empty text.
    ''' </summary>
    Public Function freqToStr5(ByRef inFreq As Integer, ByRef channel As Int16, ByRef TXorRX As Boolean) As String
        Dim FreqOffset As Single
        Dim FreqMulti As Double
        Dim Done As Boolean
        Dim FreqIf As Double
        Dim FreqBcdRef As Double
        Dim FreqCode As Double
        Dim freqCorr As Double
        Dim maxFreq As Double
        Dim minFreq As Double
        Dim LowFreq As Double
        Dim HighFreq As Double
        Dim LowDiff As Double
        Dim HighDiff As Double
        Dim OutputFreq As String = ""
        If inFreq < 0 Then
            OutputFreq = ""
        Else
            If InStr(ModelName, "142") Then
                ' fmax is not local and is shared with freqToStr6 and freqToStr7. Here it is 5000
                ' for 142 models and 12500 for the rest, and it scales the correction below.
                fmax = 5000
            Else
                fmax = 12500
            End If
            If TXorRX Then
                FreqMulti = RadioChannelData.RXChanDataR(channel)
            Else
                FreqMulti = RadioChannelData.TXChanDataR(channel)
            End If
            If InStr(ModelName, "142") Then
                ' R divides 14.4 million to give Hz per count: R 1152 gives 12500 Hz, so a count
                ' of 28000 is 350 MHz. The 142 models then shift 43.65 MHz down and the others
                ' 43.65 MHz up, in both directions.
                FreqBcdRef = (((14400000 / FreqMulti)) * inFreq) / 1000000  ' Convert to Mhz
                FreqCode = FreqBcdRef - 43.65
            Else
                FreqBcdRef = (((14400000 / FreqMulti)) * inFreq) / 1000000  ' Convert to Mhz
                FreqCode = FreqBcdRef + 43.65
            End If
            ' device dependant.
            If FreqCode > 126 Then
                ' Each later test overrides the earlier ones, so FreqOffset comes from the highest
                ' threshold that FreqCode exceeds; 393.65 passes 126, 144 and 390 and ends at
                ' 346.35.
                FreqOffset = 169.65
            End If
            If FreqCode > 144 Then
                FreqOffset = 187.65
            End If
            If FreqCode > 390 Then
                FreqOffset = 346.35
            End If
            If FreqCode > 440 Then
                FreqOffset = 396.35
            End If
            FreqCode = Math.Round(FreqCode, 5)
            If TXorRX Then
                ' C is centred on 127.5, so 0 to 255 maps to a factor from -1 to +1, scaled by
                ' fmax and by FreqBcdRef / FreqOffset. Example: C 255, fmax 12500, 350 MHz and
                ' FreqOffset 346.35 give 0.0125 * 350 / 346.35, about 0.01263 MHz.
                freqCorr = 0.000001 * fmax * ((RadioChannelData.RXChanDataC(channel) - 127.5) / 127.5) * FreqBcdRef / FreqOffset
            Else
                freqCorr = 0.000001 * fmax * ((RadioChannelData.TXChanDataC(channel) - 127.5) / 127.5) * FreqBcdRef / FreqOffset
            End If

            ' The correction is added before the 43.65 shift is reapplied, and the sum is rounded
            ' to four decimals (100 Hz). In the example 350.012632 becomes 350.0126, which gives
            ' FreqCode 393.6626.
            FreqBcdRef = FreqBcdRef + freqCorr
            FreqBcdRef = Math.Round(FreqBcdRef, 4)

            If InStr(ModelName, "142") Then
                FreqCode = FreqBcdRef - 43.65
            Else
                FreqCode = FreqBcdRef + 43.65
            End If
            Done = False

            ' Band edges come from the stored RADFRQH and RADFRQL counts through freqToStr3, and
            ' Val reads the formatted text back as a number. They are widened by 5 MHz and held in
            ' Hz.
            maxFreq = (Val(freqToStr3(RadioData.ReadOnlys.RADFRQH)) + 5) * 1000000
            minFreq = (Val(freqToStr3(RadioData.ReadOnlys.RADFRQL)) - 5) * 1000000

            ' An out-of-band value shows an error box and returns empty text, while a value
            ' exactly on an edge returns unformatted CStr text. Neither path updates HOTEOTFreq.
            If (FreqCode * 1000000) < (minFreq) Or (FreqCode * 1000000) > (maxFreq) Then
                ' something is wrong
                MsgBox("Error loading form data...", MsgBoxStyle.Critical, "Form System Error")
            ElseIf (FreqCode * 1000000) = (minFreq) Or (FreqCode * 1000000) = (maxFreq) Then
                OutputFreq = CStr(FreqCode)
            Else
                ' Example: with minFreq 345 MHz and a target of 393662600 Hz, the first loop stops
                ' at 393662750, so LowFreq is 393662500 and HighFreq is 393662750.
                FreqIf = minFreq + 250

                ' This loop walks the grid in 250 Hz steps from minFreq. For a target inside the
                ' window it ends within (maxFreq - minFreq) / 250 steps, e.g. 160 000 steps for a
                ' 40 MHz window.
                Do
                    If FreqIf >= FreqCode * 1000000 Then
                        LowFreq = FreqIf - 250
                        Done = True
                    Else
                        FreqIf = FreqIf + 250
                    End If
                Loop Until Done = True
                Done = False
                Do
                    If FreqIf >= FreqCode * 1000000 Then
                        HighFreq = FreqIf
                        Done = True
                    Else
                        FreqIf = FreqIf + 250
                    End If
                Loop Until Done = True
                ' After both loops LowFreq < target <= HighFreq. HighFreq is the first 250 Hz grid
                ' point, counted from minFreq, at or above the target. The second loop never
                ' advances, because FreqIf has already reached the target in the first loop. The
                ' nearer of the two is taken, HighFreq on a tie.
                LowDiff = Int((FreqCode * 1000000) - LowFreq)
                HighDiff = Int(HighFreq - (FreqCode * 1000000))
                ' Int truncates both gaps to whole Hz. In the example LowDiff 100 is under
                ' HighDiff 150, so 393.6625 is kept.
                If LowDiff < HighDiff Then
                    FreqCode = LowFreq / 1000000
                Else
                    FreqCode = HighFreq / 1000000
                End If
                If Math.Round((((FreqCode * 1000000)) / 250)) * 250 / 1000000 = 452.9375 Or Math.Round(((FreqCode * 1000000) / 250)) * 250 / 1000000 = 457.9375 Or Math.Round((((FreqCode * 1000000)) / 250)) * 250 / 1000000 = 459.4375 Or Math.Round((((FreqCode * 1000000)) / 250)) * 250 / 1000000 = 469.4375 Then
                    HOTEOTFreq = True
                Else
                    HOTEOTFreq = False
                End If

                ' Format pads to five decimals using the current culture, so 393.6625 becomes
                ' "393.66250".
                OutputFreq = Format(FreqCode, "###.00000")
            End If
        End If
        Return OutputFreq
    End Function

    ''' <summary>
    ''' Converts a channel count into MHz text from the channel's R2, R and C values, applying the
    ''' receive shift and the C correction. The unrounded result is stored as text in
    ''' RadioData.UserPrefs, and the returned text is snapped to 250 Hz. On DTX145B radios it skips
    ''' the computation and reads back the text already stored for that channel.
    ''' </summary>
    Public Function freqToStr6(ByRef inFreq As Integer, ByRef channel As Int16, ByRef TXorRX As Boolean) As String
        ' With On Error Resume Next, any runtime error, such as a failed conversion or an index
        ' outside an array, moves on to the next statement. Text is still returned, built from
        ' whatever values were reached.
        On Error Resume Next
        Dim FreqOffset As Double
        Dim FreqIf As Double
        Dim baseFreq As Double
        Dim FreqCodeT As Double
        Dim FreqOffsetInStr As Double
        Dim freqCorr As Double
        Dim freqR As Double
        If inFreq < 0 Then
            freqToStr6 = ""
            Exit Function
        End If
        If RadioType = DTX145B Then

            If TXorRX Then
                ' The stored text converts implicitly to Double and goes straight to snapping and
                ' formatting, with no correction applied.
                baseFreq = RadioData.UserPrefs.RXFreq(channel)
            Else
                baseFreq = RadioData.UserPrefs.TXFreq(channel)
            End If

        Else


            If TXorRX Then 'txorbase
                If InStr(ModelName, "145") Then
                    ' fmax is shared state. It is 5410 for any 145 model; otherwise the suffix
                    ' letter at position 9 (DTX- names) or position 8 (DR- and DT- names) picks
                    ' it: 3860 for H and 3765 for O, G, T or B. A name that matches none of these
                    ' keeps the fmax left by the previous call.
                    fmax = 5410

                ElseIf Mid(ModelName, 9, 1) = "O" Or Mid(ModelName, 8, 1) = "O" Then
                    fmax = 3765
                ElseIf Mid(ModelName, 9, 1) = "G" Or Mid(ModelName, 8, 1) = "G" Then
                    fmax = 3765
                ElseIf Mid(ModelName, 9, 1) = "H" Or Mid(ModelName, 8, 1) = "H" Then
                    fmax = 3860
                ElseIf Mid(ModelName, 9, 1) = "T" Or Mid(ModelName, 8, 1) = "T" Then
                    fmax = 3765
                ElseIf Mid(ModelName, 9, 1) = "B" Or Mid(ModelName, 8, 1) = "B" Then
                    fmax = 3765
                End If
                ' R2 is the high byte and R the low byte, so R2 4 and R 128 give 4 * 256 + 128 =
                ' 1152.
                FreqCodeT = (RadioChannelData.RXChanDataR2(channel) * 256) + RadioChannelData.RXChanDataR(channel)

            Else
                If InStr(ModelName, "145") Then
                    fmax = 5410
                ElseIf Mid(ModelName, 9, 1) = "O" Or Mid(ModelName, 8, 1) = "O" Then
                    fmax = 3765
                ElseIf Mid(ModelName, 9, 1) = "G" Or Mid(ModelName, 8, 1) = "G" Then
                    fmax = 3765
                ElseIf Mid(ModelName, 9, 1) = "H" Or Mid(ModelName, 8, 1) = "H" Then
                    fmax = 3860
                ElseIf Mid(ModelName, 9, 1) = "T" Or Mid(ModelName, 8, 1) = "T" Then
                    fmax = 3765
                ElseIf Mid(ModelName, 9, 1) = "B" Or Mid(ModelName, 8, 1) = "B" Then
                    fmax = 3765
                End If
                FreqCodeT = (RadioChannelData.TXChanDataR2(channel) * 256) + RadioChannelData.TXChanDataR(channel)
            End If
            If InStr(ModelName, "145") Then
                ' 14.4 million divided by that divisor gives Hz per count (1152 gives 12500 Hz),
                ' so 32000 counts give 400 MHz. DTX446 radios use 36.4 million instead.
                FreqIf = (1.44E+07 / FreqCodeT) * inFreq / 1000000
                baseFreq = FreqIf
            Else
                If RadioType = DTX446 Then
                    FreqIf = (3.64E+07 / FreqCodeT) * inFreq / 1000000
                Else
                    FreqIf = (1.44E+07 / FreqCodeT) * inFreq / 1000000
                End If
                baseFreq = FreqIf
            End If
            ' FreqOffset stays 131 unless a listed suffix matches, and only the last matching test
            ' counts.
            FreqOffset = 131 ' device dependant.
            If InStr(ModelName, "445-H") Then
                FreqOffset = 346.35
            End If
            If InStr(ModelName, "445-G") Then
                FreqOffset = 358.35
            End If ' 358.35
            If InStr(ModelName, "445-O") Then
                FreqOffset = 396.35
            End If
            If InStr(ModelName, "445-B") Then
                FreqOffset = 396.35
            End If
            If InStr(ModelName, "446-T") Then
                FreqOffset = 396.35
            End If
            If InStr(ModelName, "446-G") Then
                FreqOffset = 358.35
            End If
            If TXorRX Then
                ' A C value above 128 is read as negative (C - 256), so 200 gives -56, while 128
                ' itself stays positive. The correction is in Hz: -56 / 128 * (400 / 396.35) *
                ' 3765 is about -1662 Hz for a 445-O at 400 MHz.
                If (RadioChannelData.RXChanDataC(channel) > 128) Then
                    freqCorr = (RadioChannelData.RXChanDataC(channel) - 256) / 128 * baseFreq / FreqOffset * fmax
                Else
                    freqCorr = RadioChannelData.RXChanDataC(channel) / 128 * baseFreq / FreqOffset * fmax
                End If
                ' The 43.65 MHz shift applies only to receive values and comes after freqCorr, so
                ' the correction is scaled by the unshifted FreqIf.
                If InStr(ModelName, "145") Then
                    baseFreq = FreqIf - 43.65

                Else
                    baseFreq = FreqIf + 43.65
                End If
            Else
                If (RadioChannelData.TXChanDataC(channel) > 128) Then
                    freqCorr = (RadioChannelData.TXChanDataC(channel) - 256) / 128 * baseFreq / FreqOffset * fmax
                Else
                    freqCorr = RadioChannelData.TXChanDataC(channel) / 128 * baseFreq / FreqOffset * fmax
                End If

            End If
            ' freqCorr is in Hz and baseFreq in MHz, so the correction is scaled down before it is
            ' added: 443.65 MHz with -1662 Hz gives about 443.648338.
            baseFreq = ((baseFreq * 1000000) + freqCorr) / 1000000
            If TXorRX Then 'txorbase
                ' The unrounded value is written back as text, and a later DTX145B call for this
                ' channel reads it from here.
                RadioData.UserPrefs.RXFreq(channel) = CStr(baseFreq)
            Else
                RadioData.UserPrefs.TXFreq(channel) = CStr(baseFreq)

            End If
        End If
        ' The DTX145B path also reaches this check, using the stored value.
        If Math.Round((((baseFreq * 1000000)) / 250)) * 250 / 1000000 = 452.9375 Or Math.Round((((baseFreq * 1000000)) / 250)) * 250 / 1000000 = 457.9375 Or Math.Round((((baseFreq * 1000000)) / 250)) * 250 / 1000000 = 469.4375 Or Math.Round((((baseFreq * 1000000)) / 250)) * 250 / 1000000 = 459.4375 Then
            HOTEOTFreq = True

        Else
            HOTEOTFreq = False

        End If
        ' Rounds to the nearest 250 Hz and formats with five decimals: 443.648338 gives 443648338
        ' / 250 = 1774593.35, which rounds to 1774593, so the text is "443.64825".
        freqToStr6 = Format((Math.Round((((baseFreq * 1000000)) / 250)) * 250 / 1000000), "###.00000")
    End Function
    ''' <summary>
    ''' Module-wide alignment values; their arrays need currAlignmentData.Initialize before use.
    ''' </summary>
    Public currAlignmentData As t_Alignments
    ''' <summary>
    ''' Holds one byte per alignment setting. Only IndPWRH and IndPWRL are arrays, and they stay
    ''' Nothing until Initialize gives each 11 entries, indexes 0 to 10.
    ''' </summary>
    Public Structure t_Alignments
        Public NOISE_SQSET As Byte
        Public RSSI_SQSET As Byte
        Public AUXOUTSET As Byte
        Public AUXINSET As Byte
        Public MODBAL_LOW As Byte
        Public MODBAL_HIGH As Byte
        Public MODBAL_Pos_Pull As Byte
        Public MODBAL_Neg_Pull As Byte
        Public DEV_LOW As Byte
        Public DEV_HIGH As Byte
        Public PWRH As Byte
        Public PWRL As Byte
        <VBFixedArray(10)> Public IndPWRH() As Byte
        <VBFixedArray(10)> Public IndPWRL() As Byte
        Public FREF1 As Byte
        Public FREFP As Byte
        Public FREFM As Byte
        Public Sub Initialize()
            'MVC-004, Initialize all static arrays.
            ReDim IndPWRH(10)
            ReDim IndPWRL(10)
        End Sub
    End Structure

    ''' <summary>
    ''' Derives the same channel frequency as freqToStr6 from RadioChannelData, but never reads or
    ''' writes RadioData.UserPrefs and has no DTX145B path. It applies C through a different form of
    ''' the correction and returns text snapped to 250 Hz.
    ''' </summary>
    Public Function freqToStr7(ByRef inFreq As Integer, ByRef channel As Int16, ByRef TXorRX As Boolean) As String
        Dim FreqOffset As Single
        Dim freqBaseProg As Double
        Dim FreqIf As Double
        Dim FreqCodeT As Double
        Dim freqCorr As Double
        If inFreq < 0 Then
            freqToStr7 = ""
            Exit Function
        End If

        If TXorRX Then 'txorbase
            If InStr(ModelName, "145") Then
                fmax = 5410
            ElseIf Mid(ModelName, 9, 1) = "O" Or Mid(ModelName, 8, 1) = "O" Then
                fmax = 3765
            ElseIf Mid(ModelName, 9, 1) = "G" Or Mid(ModelName, 8, 1) = "G" Then
                fmax = 3765
            ElseIf Mid(ModelName, 9, 1) = "H" Or Mid(ModelName, 8, 1) = "H" Then
                fmax = 3860
            ElseIf Mid(ModelName, 9, 1) = "T" Or Mid(ModelName, 8, 1) = "T" Then
                fmax = 3765
            ElseIf Mid(ModelName, 9, 1) = "B" Or Mid(ModelName, 8, 1) = "B" Then
                fmax = 3765
            End If

            ' Pairs the bytes as freqToStr6 does: R2 * 256 + R.
            FreqCodeT = (RadioChannelData.RXChanDataR2(channel) * 256) + RadioChannelData.RXChanDataR(channel)
        Else
            If InStr(ModelName, "145") Then
                fmax = 5410
            ElseIf Mid(ModelName, 9, 1) = "O" Or Mid(ModelName, 8, 1) = "O" Then
                fmax = 3765
            ElseIf Mid(ModelName, 9, 1) = "G" Or Mid(ModelName, 8, 1) = "G" Then
                fmax = 3765
            ElseIf Mid(ModelName, 9, 1) = "H" Or Mid(ModelName, 8, 1) = "H" Then
                fmax = 3860
            ElseIf Mid(ModelName, 9, 1) = "T" Or Mid(ModelName, 8, 1) = "T" Then
                fmax = 3765
            ElseIf Mid(ModelName, 9, 1) = "B" Or Mid(ModelName, 8, 1) = "B" Then
                fmax = 3765
            End If

            FreqCodeT = (RadioChannelData.TXChanDataR2(channel) * 256) + RadioChannelData.TXChanDataR(channel)
        End If
        If InStr(ModelName, "145") Then
            FreqIf = (1.44E+07 / FreqCodeT) * inFreq / 1000000
            freqBaseProg = FreqIf
        Else
            If RadioType = DTX446 Then
                FreqIf = (3.64E+07 / FreqCodeT) * inFreq / 1000000
            Else
                FreqIf = (1.44E+07 / FreqCodeT) * inFreq / 1000000
            End If
            freqBaseProg = FreqIf
        End If
        ' Unlike freqToStr6, every named 445/446 model gets a ratio here, so freqCorr grows with
        ' FreqIf. The default 131 gives a correction that does not depend on frequency. FreqOffset
        ' is a Single and holds about seven significant digits.
        FreqOffset = 131
        If InStr(ModelName, "445-H") Then
            FreqOffset = 346.35 / FreqIf
        End If
        If InStr(ModelName, "445-G") Then
            FreqOffset = 358.35 / FreqIf
        End If
        If InStr(ModelName, "445-O") Then
            FreqOffset = 396.35 / FreqIf
        End If
        If InStr(ModelName, "445-B") Then
            FreqOffset = 396.35 / FreqIf
        End If
        If InStr(ModelName, "446-T") Then
            FreqOffset = 396.35 / FreqIf
        End If
        If InStr(ModelName, "446-G") Then
            FreqOffset = 358.35 / FreqIf
        End If
        If TXorRX Then

            If (RadioChannelData.RXChanDataC(channel) > 128) Then
                ' Example: C 64, fmax 3765 and a 445-O at FreqIf 400 give FreqOffset 0.990875 and
                ' freqCorr of about +1900 Hz, the same as freqToStr6 for that model.
                freqCorr = ((RadioChannelData.RXChanDataC(channel) - 256) * (fmax)) / (128 * FreqOffset)
            Else
                ' With the default FreqOffset of 131 the correction is C * fmax / 16768 Hz, so a
                ' 145 model with fmax 5410 and C 64 gets about +20.6 Hz at any frequency.
                freqCorr = (RadioChannelData.RXChanDataC(channel) * fmax) / (128 * FreqOffset)
            End If
            If InStr(ModelName, "145") Then
                ' As in freqToStr6, the receive shift follows the correction, which was scaled
                ' with the unshifted FreqIf.
                freqBaseProg = FreqIf - 43.65

            Else
                freqBaseProg = FreqIf + 43.65
            End If
        Else
            If (RadioChannelData.TXChanDataC(channel) > 128) Then
                freqCorr = ((RadioChannelData.TXChanDataC(channel) - 256) * (fmax)) / (128 * FreqOffset)
            Else
                freqCorr = (RadioChannelData.TXChanDataC(channel) * fmax) / (128 * FreqOffset)
            End If

        End If
        ' The Hz correction is added to the MHz value, which is then snapped and formatted as in
        ' freqToStr6. HOTEOTFreq is updated on every non-negative input.
        freqBaseProg = ((freqBaseProg * 1000000) + freqCorr) / 1000000
        If Math.Round((((freqBaseProg * 1000000)) / 250)) * 250 / 1000000 = 452.9375 Or Math.Round((((freqBaseProg * 1000000)) / 250)) * 250 / 1000000 = 457.9375 Or Math.Round((((freqBaseProg * 1000000)) / 250)) * 250 / 1000000 = 459.4375 Or Math.Round((((freqBaseProg * 1000000)) / 250)) * 250 / 1000000 = 469.4375 Then
            HOTEOTFreq = True
        Else
            HOTEOTFreq = False
        End If
        freqToStr7 = Format((Math.Round((((freqBaseProg * 1000000)) / 250)) * 250 / 1000000), "###.00000")

    End Function
    '-------------------------------------------------------------------------------
    'Freq. Conversion Functions borrowed from the DR142CPS
    '----------------------------------  
    '                    Indata In Integer Value 
    Public Function freqToStrMax_Min(ByRef inFreq As Integer) As String
        ' Gives the same text as freqToStr3 for every model name, since both list the same names
        ' with the same 2.5 kHz and 6.25 kHz formulas and pad widths. Neither sets HOTEOTFreq.
        Dim freqD As Double
        Dim freqS As String
        freqToStrMax_Min = ""
        If inFreq < 0 Then
            freqToStrMax_Min = ""
            Exit Function
        End If

        Select Case ModelName
            Case "DR-142-G", "DR-142-O", "DTX-142-G", "DTX-142-O", "DT-142-G", "DT-142-O" 'DR-142, 136 - 174 MHz, 200 Hz res
                freqD = inFreq * 0.0025 + 136
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStrMax_Min = freqS & StrDup(8 - Len(freqS), "0")
                '125.000

            Case "DTX-442-G", "DTX-442-O", "DR-442-G", "DR-442-O", "DT-442-G", "DT-442-O" ' DR-442, 350 - 470 MHz, 80 Hz res
                freqD = inFreq * 0.00625 + 350
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStrMax_Min = freqS & StrDup(9 - Len(freqS), "0")
                '450.0000

            Case "DR-145-G", "DR-145-O", "DTX-145-G", "DTX-145-O", "DT-145-G", "DT-145-O", "DTX-145M" 'DR-145, 136 - 174 MHz, 200 Hz res
                freqD = inFreq * 0.0025 + 136
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStrMax_Min = freqS & StrDup(8 - Len(freqS), "0")
                '125.0000

            Case "DTX-445-H", "DTX-445-G", "DTX-445-O", "DTX-446-O", "DR-445-G", "DR-445-H", "DR-445-O", "DR-446-T", "DT-445-G", "DT-445-H", "DT-445-O", "DT-446-T", "DTX-446-G" ' DR-445, 350 - 470 MHz, 80 Hz res
                freqD = inFreq * 0.00625 + 350
                freqS = CStr(freqD)
                freqS = freqS & IIf(Len(freqS) = 3, ".", "")
                freqToStrMax_Min = freqS & StrDup(9 - Len(freqS), "0")
                '450.0000

        End Select

    End Function

    '--------------------------------------------------------------------------------
    'Frequency Format Function borrowed from the OMNIRIG sample program file format_I.vb
    '--------------------------------------------------------------------------------
    Public Function FormatFreq(ByVal freq As Single) As String
        ' Convert/format frequency.

        If VHFmodel Then
            ' Str writes the value with a point and a leading space, and FormatNumber shows it
            ' with five decimals, so 146.52 gives "146.52000". A Single keeps about seven
            ' significant digits, enough for 100 Hz steps near 146 MHz but not for 10 Hz steps.
            FormatFreq = FormatNumber(Str(freq), 5)
        Else
            FormatFreq = FormatNumber(Str(freq), 5)
        End If

    End Function

    '--------------------------------------------------------------------------------
    'Freq. Conversion Functions borrowed from the OMNIRIG sample program file Freq_I.vb
    '    Additional Freq. Conversion Code borrowed from the DR142CPS sub-system.
    '----------------------------------  
    '                    Indata In String Value
    '--------------------------------------------------------------------------------
    Public Function str2num(ByVal hexn As String) As Object
        'Converts a given Hexidecimal String to a Decimal Integer
        Dim k As Integer
        Dim p As Integer
        k = 0
        For p = 1 To Len(hexn)
            ' Uses Horner's method, most significant digit first: "1F" gives 1 * 16 + 15 = 31. A
            ' character's digit value is its position in "0123456789ABCDEF" less one, so a
            ' character not found there counts as -1 and "1G" gives 15. Empty text gives 0, and
            ' eight-digit values from 80000000 up exceed the Integer range.
            k = k * 16 + (InStr("0123456789ABCDEF", Mid(hexn, p, 1)) - 1)
        Next p
        str2num = k
    End Function
    ''' <summary>
    ''' Initialize gives ANIData ten slots, indexes 0 to 9. t_Radio.Initialize does not call it for
    ''' the entries of ANIList.
    ''' </summary>
    Public Structure t_ANIEntry
        Dim NumDigits As Byte
        <VBFixedArray(9)> Dim ANIData() As Byte
        Public Sub Initialize()
            'MVC-004, Initialize all static arrays.
            ReDim ANIData(9)
        End Sub
    End Structure
    ''' <summary>
    ''' Initialize gives List 11 slots, indexes 0 to 10, and t_Radio.Initialize calls it for the
    ''' embedded ScanInfo.
    ''' </summary>
    Public Structure t_ScanInfo
        Dim ResDel As Single
        Dim ResDelAftTx As Single
        Dim ChanLockout As Boolean
        Dim LastActChnBep As Boolean
        Dim PrioScanEna As Boolean
        Dim PrioScanLookTime As Single
        Dim PrioBeeps As Boolean
        Dim JumpToPrioPtt As Boolean
        <VBFixedArray(10)> Dim List() As Byte
        Dim ListLen As Byte
        Public Sub Initialize()
            'MVC-004, Initialize all static arrays.
            ReDim List(10)
        End Sub
    End Structure
    ''' <summary>
    ''' The full radio image: freqToStr2 reads the ChanData flags, freqToStr5 reads the ReadOnlys
    ''' band edges, and freqToStr6 reads and writes the UserPrefs frequency strings.
    ''' </summary>
    Public Structure t_Radio
        Dim UserPrefs As t_UserPrefs  ' This struct is completely modified for each radio type.
        Dim ReadOnlys As t_ReadOnlys  ' This would include things like Serial Number and Model Number.
        Dim Hidden As t_Hidden
        <VBFixedArray(20)> Dim FreqTable() As Single ' 0-to-20 / 0-to-19 - One element wasted.
        <VBFixedArray(20)> Dim BWTable() As Byte
        <VBFixedArray(10)> Dim ChanData() As t_ConvChnl
        <VBFixedArray(10, 16)> Dim ChanStruct(,) As Byte  ' Flat Bytes, just like how they are stored in the radio's memory map.
        <VBFixedArray(10)> Dim ANIList() As t_ANIEntry
        <VBFixedArray(10)> Dim RXChanDataR() As Int16
        <VBFixedArray(10)> Dim RXChanDataR2() As Int16
        <VBFixedArray(10)> Dim RXChanDataC() As Int16
        <VBFixedArray(10)> Dim RXChanDataA() As Int16
        <VBFixedArray(10)> Dim TXChanDataR() As Int16
        <VBFixedArray(10)> Dim TXChanDataR2() As Int16
        <VBFixedArray(10)> Dim TXChanDataC() As Int16
        <VBFixedArray(10)> Dim TXChanDataA() As Int16
        Dim ScanInfo As t_ScanInfo
        <VBFixedArray(10)> Dim PQCinfo() As t_PQCinfo

        ''' <summary>
        ''' Sizes only this structure's own arrays. ChanData, ANIList and PQCinfo elements are
        ''' created with default fields, so each ANIList entry still needs its own Initialize, and
        ''' UserPrefs.RXFreq and TXFreq are not sized here.
        ''' </summary>
        Public Sub Initialize()
            'MVC-004, Initialize the array lengths in the dedicated class.
            ReDim FreqTable(20)
            ReDim BWTable(20)
            ReDim ChanData(10)
            ReDim ChanStruct(10, 16)
            ReDim ANIList(10)
            ReDim RXChanDataR(10)
            ReDim RXChanDataR2(10)
            ReDim RXChanDataC(10)
            ReDim RXChanDataA(10)

            ReDim TXChanDataR(10)
            ReDim TXChanDataR2(10)
            ReDim TXChanDataC(10)
            ReDim TXChanDataA(10)
            ScanInfo.Initialize()
            ReDim PQCinfo(10)

        End Sub
    End Structure

    Public Structure IniDataType
        'This structure will contain everything saved on the parameter file.
        Dim CurrComPort As Integer
        Dim CurrFingerCode As String
        Dim ModelName As String
    End Structure

    '---------------------------------------------
    Public Structure RadioDataType
        '---------------------------------------------  
        '                    Header Data
        <VBFixedString(10), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=10)> Public FileID As String
        ''' <summary>
        ''' The header fields have fixed widths for record file I/O. VBFixedString pads or cuts
        ''' FileID to 10 characters and ModelName to 18, and MarshalAs gives the same sizes for
        ''' interop.
        ''' </summary>
        Dim RadioType As Byte
        <VBFixedString(18), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=18)> Public ModelName As String
        Dim FWRev As Single
        <VBFixedArray(12)> Dim Future() As Byte

        Dim BufLen As Int16
        ''' <summary>
        ''' VBFixedArray(512) declares 513 bytes, indexes 0 to 512, for record I/O; Future likewise
        ''' declares 13.
        ''' </summary>
        <VBFixedArray(512)> Dim Buf() As Byte

    End Structure
    ''' <summary>
    ''' freqToStr2 reads RxSpcChan and TxSpcChan, where True selects the 6.25 kHz step for 142 and
    ''' 145 models on DTX142 channels 0 to 7.
    ''' </summary>
    Public Structure t_ConvChnl
        Dim TxEnableBeep As Boolean
        Dim RxRogerBeep As Boolean
        Dim BusyChanTXInhibit As Boolean
        Dim MonitorLO As Boolean
        Dim NarrowMode As Boolean
        Dim TXPwr As Boolean
        Dim QCEncodePol As Boolean
        Dim QCDecodePol As Boolean
        Dim TwoTone As Boolean
        Dim SqTight As Byte
        Dim RxFreq As Integer
        Dim TxFreq As Integer
        Dim RxSCC As Integer
        Dim TxSCC As Integer
        Dim TableFreq As Byte
        Dim RxSpcChan As Boolean
        Dim TxSpcChan As Boolean
    End Structure
    Public Structure t_Hidden
        Dim FINGER As String ' 0x0800-0x0807
        Dim EEDLFW As Integer '0x080A-0x080B
        Dim Password As String
    End Structure
    Public Structure t_PQCinfo
        Dim Xpond As Boolean
        Dim AllCall As Boolean
        Dim GroupCall As Boolean
        Dim AutoReset As Boolean
        Dim MonTrip As Boolean
        Dim MuteEnab As Boolean
        Dim Tone1 As Integer
        Dim Duration1 As Byte
        Dim Tone2 As Integer
        Dim Duration2 As Byte
        Dim ToneAll As Integer
        Dim DurationAll As Byte
    End Structure
    Public Structure t_ReadOnlys
        Dim ALGNFREQ As Integer
        Dim RMODEL As Integer
        Dim SERIALN As String
        Dim EEDOMYR As Byte
        Dim EEDOMWK As Byte
        ''' <summary>
        ''' RADFRQL and RADFRQH are stored step counts. freqToStr5 converts them with freqToStr3
        ''' (2.5 or 6.25 kHz steps) to find its band window.
        ''' </summary>
        Dim RADFRQL As Integer
        Dim RADFRQH As Integer
    End Structure
    Public Structure t_UserPrefs
        Dim BeepVol As Byte
        Dim EETot As Byte
        Dim WXCHAN As Byte
        Dim Zbutton As Byte
        Dim DtmfDel As Single
        Dim DtmfOn As Single
        Dim DtmfOff As Single
        Dim EFlag0 As Byte 'Boolean flags
        Dim CBVFB As Boolean 'bit 0 bep volume override
        Dim WCHANENB As Boolean 'bit 1 Wx -tone
        Dim CSCANENB As Boolean 'bit 2 Call ScanTone
        Dim WALERTB As Boolean 'bit 3 Wx Alert
        Dim PVLB As Boolean 'bit 4 Priority Dual Look
        Dim WXSCAN As Boolean 'bit 5
        Dim DESBEEP As Boolean 'bit 6 Desense Beep
        Dim NOBEEP As Boolean 'bit 7 No beep
        Dim InvPowr As Boolean
        Dim EFlag1 As Byte 'Boolean flags
        Dim PSDISPB As Boolean 'bit 0 Power Save Display
        Dim ITOFB As Boolean 'bit 1 Interntation of Freq. Display
        Dim CHAN1 As Boolean 'bit 2 1MHz channelization steps
        Dim PPMDB As Boolean 'bit 3 PPM Display
        Dim PSEB As Boolean 'bit 4 Power Save Scan
        Dim QSEB As Boolean 'bit 5 Quiet Scan
        Dim AuxOut_On As Boolean
        Dim TX_AGC As Boolean
        Dim EFlag2 As Byte 'Boolean Flags
        Dim WB_Enabled As Boolean
        Dim ChnlLim As Byte '0u = user limited scan (Channel) 1u = all European ; 255 = all channels
        Dim EECust As String
        Dim XtalDevFactor As Byte
        Dim TCVXO_NegPull As Integer
        Dim TCVXO_PosPull As Integer
        Dim TX_R_NegPullFreq As Integer
        Dim TX_N_NegPullFreq As Integer
        Dim TX_R_CntrPullFreq As Integer
        Dim TX_N_CntrPullFreq As Integer
        Dim TX_R_PosPullFreq As Integer
        Dim TX_N_PosPullFreq As Integer
        'Frequencies are kept as strings to allow for proper loading and formatting.
        Dim RXFreq() As String
        Dim TXFreq() As String

    End Structure
    '--------------------------------------------------------------------------------
    Public RX_25(8) As Boolean
    ''' <summary>
    ''' Like RX_25, each of these flag arrays has nine entries, indexes 0 to 8.
    ''' </summary>
    Public TX_25(8) As Boolean
    Public RX_625(8) As Boolean
    Public TX_625(8) As Boolean
#End Region

End Module
