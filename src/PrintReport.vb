' Prints a one-page report of the loaded radio: model with date and time, serial, customer and
' preference lines, eight channel blocks, and for three radio types an alignment list and a
' per-channel power table. PrintRadioData runs PrintDoc, which shows the main form's print dialog
' bound to docToPrint and prints only on OK. Printing raises PrintPage, handled by
' document_PrintPage. For each channel the handler calls JMX141Chnl to decode a row of channel
' bytes into a t_ConvChnl, then PrintJMX141Channel to format it into RXstring and TXstring, which
' it draws at once. All data comes from shared globals (RadioData, RadioChannelData, inbuf,
' ModelName, RadioType) and from control text on frmAlign and frmConvChnl.
Imports System.Drawing.Printing

Module PrintReport

    ''' <summary>
    ''' Appended to the TX timeout value on its report line.
    ''' </summary>
    Private Const SEC As String = " sec."
    Private Const MILSEC As String = " msec."
    Private Const HRS As String = " hrs."

    ''' <summary>
    ''' RXstring and TXstring are the hand-off from PrintJMX141Channel to the page handler,
    ''' rewritten for every channel that is not deleted.
    ''' </summary>
    Private RXstring As String
    Private TXstring As String
    Private printFont As Font
    Private WithEvents DialogsPrintDocument As PrintDocument 'from dialog
    Private strPrintRecord As String
    Private strPrintTestData As String
    Public MyFileName As String

    ''' <summary>
    ''' Returns True in every case, including when the user cancels the print dialog.
    ''' </summary>
    Public Function PrintRadioData(ByRef data As t_Radio) As Boolean
        PrintDoc()

        Return True
    End Function

    Private Sub PrintDoc()

        ' Page ranges can be chosen, but the handler never sets HasMorePages, so each job prints
        ' exactly one page.
        frmMain.PrintDialog1.AllowSomePages = True
        frmMain.PrintDialog1.ShowHelp = True

        ' Binding the document makes the printer and settings picked in the dialog apply to
        ' docToPrint when Print is called.
        frmMain.PrintDialog1.Document = docToPrint

        Dim result As DialogResult = frmMain.PrintDialog1.ShowDialog()
        If (result = DialogResult.OK) Then
            docToPrint.Print()
        End If

    End Sub

    '====================================================================================
    Private WithEvents docToPrint As New PrintDocument

    ''' <summary>
    ''' Draws the whole report on one page. The running y position advances 15 units per text line
    ''' and 30 for a blank gap. Labels sit at x = 10, channel detail at 100, alignment values at 300
    ''' and power columns at 125 and 225.
    ''' </summary>
    Private Sub document_PrintPage(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs) Handles docToPrint.PrintPage

        ' New fonts are made on every PrintPage call and disposed at the end of the handler. The
        ' underlined font is used for column headings, the bold one for section titles and
        ' separators.
        Dim ftable1 As Font = New Font("Courier New", 10, FontStyle.Underline)
        Dim ftable As Font = New Font("Courier New", 10, FontStyle.Bold)
        Dim fheader As Font = New Font("Courier New", 10, FontStyle.Regular)

        ' Mono draws on a printed page in points, not in hundredths of an inch as Windows does;
        ' unscaled, the last alignment rows and the power table fell off the bottom of the page.
        If Environment.OSVersion.Platform = PlatformID.Unix Then e.Graphics.ScaleTransform(0.72, 0.72)

        Dim Line As Integer
        Line = 30

        e.Graphics.DrawString("RALREDOR RADIO MODEL: " & ModelName, fheader, Brushes.Black, 10, Line)
        ' Today converts to text as a date only and TimeOfDay as a time only, both in the current
        ' culture's format.
        e.Graphics.DrawString((Today), fheader, Brushes.Black, 400, Line)
        e.Graphics.DrawString((TimeOfDay), fheader, Brushes.Black, 500, Line)

        Line = Line + 15   'second line 
        ' Space pads each label to 28 characters, so in the monospaced font every value starts in
        ' the same column. "SERIAL NUMBER:" has 14 characters, so 14 spaces follow it.
        e.Graphics.DrawString("SERIAL NUMBER:" & Space(28 - Len("SERIAL NUMBER:")) & RadioData.ReadOnlys.SERIALN, fheader, Brushes.Black, 10, Line)

        Line = Line + 30   'next line 
        e.Graphics.DrawString("CUSTOMER ID:" & Space(28 - Len("CUSTOMER ID:")) & RadioData.UserPrefs.EECust, fheader, Brushes.Black, 10, Line)
        ' Models with the "DR-" prefix get no TX timeout line, and models with "DT-" get no quick
        ' sleep line, matching the prefix handling in PrintJMX141Channel.
        If Left(ModelName, 3) <> "DR-" Then
            Line = Line + 15   'next line 
            e.Graphics.DrawString("TX TIMEOUT TIME:" & Space(28 - Len("TX TIMEOUT TIME:")) & RadioData.UserPrefs.EETot & SEC, fheader, Brushes.Black, 10, Line)
        End If
        If Left(ModelName, 3) = "DT-" Then
        Else
            Line = Line + 15   'next line 
            e.Graphics.DrawString("QUICK SLEEP:" & Space(28 - Len("QUICK SLEEP:")) & BoolYesNo(RadioData.UserPrefs.QSEB), fheader, Brushes.Black, 10, Line)
        End If
        Line = Line + 15   'next line 
        e.Graphics.DrawString("AUXILIARY OUT ALWAYS ON:" & Space(28 - Len("AUXILIARY OUT ALWAYS ON:")) & BoolYesNo(RadioData.UserPrefs.AuxOut_On), fheader, Brushes.Black, 10, Line)

        Line = Line + 30   'next line    
        e.Graphics.DrawString("CH", ftable1, Brushes.Black, 10, Line)

        ' Runs for c = 0 through 7, so eight channels. The separator rule is drawn for every c,
        ' even for radio types outside the list, where no channel text appears.
        Dim c As Integer = 0
        Dim Status As Boolean
        Do
            If RadioType = JMX141X Or RadioType = DTX142 Or RadioType = DTX142B Or RadioType = DTX142C Or RadioType = DTX145A Or RadioType = DTX145B Or RadioType = DTX446 Then
                Line = Line + 15   'next line 
                ' Bit 0x02 of byte 3 marks a deleted channel. It prints only "DELETED" and its
                ' rule, two lines instead of four.
                If RadioData.ChanStruct(c, 3) And &H2 Then
                    e.Graphics.DrawString("DELETED", fheader, Brushes.Black, 10, Line)
                Else
                    ' The two calls must stay in this order: JMX141Chnl decodes channel c, then
                    ' PrintJMX141Channel fills RXstring and TXstring for the next draws. A line
                    ' left empty (a table channel, or a model with no receiver or transmitter)
                    ' still takes its 15 units.
                    Status = PrintJMX141Channel(JMX141Chnl(c, RadioData.ChanStruct))
                    ' Channels are numbered from 1 on paper, while c counts from 0.
                    e.Graphics.DrawString(c + 1, fheader, Brushes.Black, 10, Line)
                    Line = Line + 15   'next line 
                    e.Graphics.DrawString(RXstring, fheader, Brushes.Black, 100, Line)
                    Line = Line + 15   'next line 
                    e.Graphics.DrawString(TXstring, fheader, Brushes.Black, 100, Line)

                End If
            End If
            Line = Line + 15   'next line 
            e.Graphics.DrawString("____________________________________________________________________________", ftable, Brushes.Black, 10, Line)

            c = c + 1
        Loop Until c > 7
        Line = Line + 15   'next line 
        ' Only these three types get the alignment and power sections, which read fixed offsets of
        ' inbuf.
        If RadioType = DTX145A Or RadioType = DTX145B Or RadioType = DTX446 Then

            Line = Line + 15   'next line 

            e.Graphics.DrawString("Alignment", ftable, Brushes.Black, 10, Line)
            Line = Line + 15   'next line
            Dim v As String
            ' Shows the distance of byte 284 from 255. For a byte of 200 this prints 55.
            v = Math.Abs(inbuf(284) - 255)
            ' Each label is the current text of an option control on frmAlign, so renaming those
            ' controls changes the report.
            e.Graphics.DrawString(frmAlign._OptSelect_1.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(v, fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            ' Moves the base byte 284 down by byte 285 scaled to 108/256, then shows the distance
            ' from 255. With 285 = 128 and 284 = 200: 128 * 108 / 256 = 54, and 200 - 54 = 146, so
            ' it prints 109. Math.Round rounds halves to even: with 285 = 32 the offset is 13.5,
            ' so 186.5 rounds to 186 and the report prints 69.
            v = Math.Abs(Math.Round(-1.0# * ((inbuf(285) * 108) / 256# - inbuf(284))) - 255)
            e.Graphics.DrawString(frmAlign._OptSelect_2.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(v, fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            ' Same as above but moves byte 284 upward by byte 286. With 286 = 128 and 284 = 200
            ' the result is 254, so it prints 1.
            v = Math.Abs(Math.Round((inbuf(286) * 108) / 256# + inbuf(284)) - 255)
            e.Graphics.DrawString(frmAlign._OptSelect_3.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(v, fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            ' From here the alignment values are printed as the raw inbuf bytes, with no scaling.
            e.Graphics.DrawString(frmAlign._OptSelect_4.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(260), fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString(frmAlign._OptSelect_5.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(261), fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString(frmAlign._OptSelect_6.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(372), fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString(frmAlign._OptSelect_7.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(373), fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString(frmAlign._OptSelect_10.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(262), fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString(frmAlign._OptSelect_11.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(263), fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString(frmAlign._OptSelect_26.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(256), fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString(frmAlign._OptSelect_27.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(257), fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString(frmAlign._OptSelect_28.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(258), fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString(frmAlign._OptSelect_29.Text, fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(259), fheader, Brushes.Black, 300, Line)

            Line = Line + 15   'next line

            Line = Line + 15   'next line
            e.Graphics.DrawString("Power", ftable, Brushes.Black, 10, Line)
            Line = Line + 15   'next line
            e.Graphics.DrawString("Ch", ftable1, Brushes.Black, 10, Line)
            e.Graphics.DrawString("High", ftable1, Brushes.Black, 120, Line)
            e.Graphics.DrawString("Low", ftable1, Brushes.Black, 220, Line)

            Line = Line + 15   'next line
            ' Row n of the power table reads inbuf(263 + n) for high and inbuf(273 + n) for low.
            ' Channel 3 uses 266 and 276.
            e.Graphics.DrawString("1", fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(264), fheader, Brushes.Black, 125, Line)
            e.Graphics.DrawString(inbuf(274), fheader, Brushes.Black, 225, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString("2", fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(265), fheader, Brushes.Black, 125, Line)
            e.Graphics.DrawString(inbuf(275), fheader, Brushes.Black, 225, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString("3", fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(266), fheader, Brushes.Black, 125, Line)
            e.Graphics.DrawString(inbuf(276), fheader, Brushes.Black, 225, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString("4", fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(267), fheader, Brushes.Black, 125, Line)
            e.Graphics.DrawString(inbuf(277), fheader, Brushes.Black, 225, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString("5", fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(268), fheader, Brushes.Black, 125, Line)
            e.Graphics.DrawString(inbuf(278), fheader, Brushes.Black, 225, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString("6", fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(269), fheader, Brushes.Black, 125, Line)
            e.Graphics.DrawString(inbuf(279), fheader, Brushes.Black, 225, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString("7", fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(270), fheader, Brushes.Black, 125, Line)
            e.Graphics.DrawString(inbuf(280), fheader, Brushes.Black, 225, Line)

            Line = Line + 15   'next line
            e.Graphics.DrawString("8", fheader, Brushes.Black, 10, Line)
            e.Graphics.DrawString(inbuf(271), fheader, Brushes.Black, 125, Line)
            e.Graphics.DrawString(inbuf(281), fheader, Brushes.Black, 225, Line)
        End If
        ' Disposing here releases the three fonts made at the top of this call; the next page or
        ' print job makes new ones.
        ftable1.Dispose()
        ftable.Dispose()
        fheader.Dispose()

    End Sub

    Private Function BoolYesNo(ByRef var As Boolean) As String
        ' Also used for the QC polarity fields, which JMX141Chnl stores as 1 or 0, so 1 prints
        ' YES.
        BoolYesNo = IIf(var, "YES", "NO")
    End Function

    ''' <summary>
    ''' Returns its text through RXstring and TXstring rather than its result, which is True
    ''' whenever it finishes.
    ''' </summary>
    Private Function PrintJMX141Channel(ByRef data As t_ConvChnl) As Boolean
        ' Prints text data for JMX-141 channels and freqs
        '
        '---------------------------Local Variables-----------------------------
        Dim strRXcode As String
        Dim strTXcode As String
        Dim RxMod As String
        '-----------------------------------------------------------------------
        RxMod = ""
        strTXcode = ""
        strRXcode = ""
        ' Clearing both strings first keeps a table channel, or a missing side, from reprinting
        ' the previous channel's frequency.
        RXstring = ""
        TXstring = ""

        PrintJMX141Channel = False


        ' The decoded code index is used directly as an item position in the frmConvChnl combo, so
        ' the index mapping in JMX141Chnl must match that combo's item order. Codes past
        ' LAST_CTCSS_QC_CODE also get their invert flag appended.
        strRXcode = frmConvChnl.cmbRxScc.Items(data.RxSCC)
        If data.RxSCC > LAST_CTCSS_QC_CODE Then strRXcode = strRXcode & "   DECODE INVERT: " & BoolYesNo(data.QCDecodePol)

        strTXcode = frmConvChnl.cmbTxScc.Items(data.TxSCC)
        If data.TxSCC > LAST_CTCSS_QC_CODE Then strTXcode = strTXcode & "   ENCODE INVERT: " & BoolYesNo(data.QCEncodePol)
        '***************BANDWIDTH******************
        ' Types 22, 30, 48 and 45 keep the frequencies in the channel whatever byte 7 holds, as
        ' the grid shows them; for the others a table channel's RX and TX lines stay empty.
        If data.TableFreq = 0 Or RadioType = DTX142C Or RadioType = DTX145A Or RadioType = DTX145B Or RadioType = DTX446 Then
            '******************************************
            If RadioType = DTX446 Then
                ' This type prints no bandwidth word, leaving only trailing spaces after the code.
                RxMod = ""
            ElseIf data.NarrowMode Then
                RxMod = "NARROWBAND"
            Else
                RxMod = "WIDEBAND"
            End If

            If Left(ModelName, 3) = "DT-" Then ' no receiver 
                TXstring = "TX:  " & freqToStr(data.TxFreq) & "  " & strTXcode
            ElseIf Left(ModelName, 3) = "DR-" Then ' no transmitter 
                RXstring = "RX:  " & freqToStr(data.RxFreq) & "  " & strRXcode & "   " & RxMod

            Else
                ' Any model prefix other than "DT-" or "DR-" prints both lines.
                RXstring = "RX:  " & freqToStr(data.RxFreq) & "  " & strRXcode & "   " & RxMod
                TXstring = "TX:  " & freqToStr(data.TxFreq) & "  " & strTXcode
            End If
        End If

        PrintJMX141Channel = True
    End Function
    '=======================================================================

    '--------------------------------------------------------
    Function JMX141Chnl(ByRef Chan As Short, ByRef ChanStruct As Object) As t_ConvChnl

        ' Decodes row Chan of the channel bytes. Bytes 0-1 hold the RX frequency word (low byte
        ' first), 4-5 the TX word, 2 and 6 the RX and TX codes, 3 the flags, and 7 the table
        ' marker. For the first two type branches the frequencies come from
        ' RadioChannelData.B_ChanStruct instead of the ChanStruct argument. Flags and codes always
        ' come from the argument.
        Dim freq As Integer
        Dim fstring As String
        Dim codesquelch As Integer
        Dim tmpcnt As Object

        ' A set bit 0x01 in byte 3 gives NarrowMode 0 (wide), and a clear bit gives 1.
        JMX141Chnl.NarrowMode = IIf(ChanStruct(Chan, 3) And &H1, 0, 1)

        If RadioType = DTX142C Then
            ' Joins two bytes into a 16-bit word, low byte first: bytes 0x34 and 0x12 give 0x1234
            ' = 4660. The returned text is converted to a number and multiplied by 1,000,000.
            freq = RadioChannelData.B_ChanStruct(Chan, 1) * 256 + RadioChannelData.B_ChanStruct(Chan, 0)
            fstring = freqToStr5(freq, Chan, True)
            JMX141Chnl.RxFreq = fstring * 1000000

            ' TX is decoded only for these model names. Otherwise TxFreq keeps its default value.
            If (ModelName = "DTX-142-G" Or ModelName = "DTX-142-O") Or (ModelName = "DTX-442-G" Or ModelName = "DTX-442-O") Then
                freq = RadioChannelData.B_ChanStruct(Chan, 5) * 256 + RadioChannelData.B_ChanStruct(Chan, 4)
                fstring = freqToStr5(freq, Chan, False)
                JMX141Chnl.TxFreq = fstring * 1000000
            End If
        ElseIf RadioType = DTX145A Or RadioType = DTX145B Or RadioType = DTX446 Then
            ' InStr returns a position, so any name containing "446-G" uses the freqToStr7
            ' conversion.
            If InStr(ModelName, "446-G") Then
                freq = RadioChannelData.B_ChanStruct(Chan, 1) * 256 + RadioChannelData.B_ChanStruct(Chan, 0)
                fstring = freqToStr7(freq, Chan, True)
            Else
                freq = RadioChannelData.B_ChanStruct(Chan, 1) * 256 + RadioChannelData.B_ChanStruct(Chan, 0)
                fstring = freqToStr6(freq, Chan, True)
            End If
            JMX141Chnl.RxFreq = fstring * 1000000

            If (ModelName = "DTX-145-G" Or ModelName = "DTX-145-O") Or
                (ModelName = "DTX-445-G" Or ModelName = "DTX-445-O") Or
                (ModelName = "DTX-446-O") Or (ModelName = "DTX-445-H") Or
                (ModelName = "DTX-446-G") Or (ModelName = "DTX-145M") Or
                (Left(ModelName, 3) = "DT-") Then

                If InStr(ModelName, "446-G") Then
                    freq = RadioChannelData.B_ChanStruct(Chan, 5) * 256 + RadioChannelData.B_ChanStruct(Chan, 4)
                    fstring = freqToStr7(freq, Chan, False)
                Else
                    freq = RadioChannelData.B_ChanStruct(Chan, 5) * 256 + RadioChannelData.B_ChanStruct(Chan, 4)
                    fstring = freqToStr6(freq, Chan, False)
                End If
                JMX141Chnl.TxFreq = fstring * 1000000

            End If
            ' rx lowband
        ElseIf RadioType = DTX142B Then
            If (ModelName = "DTX-142-G" Or ModelName = "DTX-142-O" Or
                ModelName = "DR-142-G" Or ModelName = "DR-142-O" Or
                ModelName = "DT-142-G" Or ModelName = "DT-142-O" Or
                ModelName = "DTX-145-G" Or ModelName = "DTX-145-O" Or
                ModelName = "DR-145-G" Or ModelName = "DR-145-O" Or
                ModelName = "DT-145-G" Or ModelName = "DT-145-O") Then

                ' These model names subtract 17460 from the RX word, and the rest add 6984. A word
                ' of 20000 gives 2540 or 26984. TxFreq here is the raw word, with no offset.
                JMX141Chnl.RxFreq = ChanStruct(Chan, 1) * 256 + ChanStruct(Chan, 0) - 17460#
            Else
                JMX141Chnl.RxFreq = ChanStruct(Chan, 1) * 256 + ChanStruct(Chan, 0) + 6984
            End If
            JMX141Chnl.TxFreq = ChanStruct(Chan, 5) * 256 + ChanStruct(Chan, 4)
        Else 'DTX-140
            If (ModelName = "DTX-142-G" Or ModelName = "DTX-142-O" Or
                ModelName = "DR-142-G" Or ModelName = "DR-142-O" Or
                ModelName = "DT-142-G" Or ModelName = "DT-142-O") Then

                ' This branch combines the bytes with a multiplier of 64 rather than 256: bytes 10
                ' and 5 give 10 * 64 + 5 = 645.
                JMX141Chnl.RxFreq = ChanStruct(Chan, 1) * 64 + ChanStruct(Chan, 0) - 8730#
            Else
                JMX141Chnl.RxFreq = ChanStruct(Chan, 1) * 64 + ChanStruct(Chan, 0) + 3492
            End If
            JMX141Chnl.TxFreq = ChanStruct(Chan, 5) * 64 + ChanStruct(Chan, 4)
        End If
        ' A nonzero byte 7 makes PrintJMX141Channel print no frequency for types 7, 11 and 21.
        JMX141Chnl.TableFreq = ChanStruct(Chan, 7)

        ' Read channel code squelch
        ' Read the Tx Encode Polarity Bit
        JMX141Chnl.QCEncodePol = IIf(ChanStruct(Chan, 3) And &H40S, 1, 0)
        ' Read the Rx Decode Polarity Bit
        JMX141Chnl.QCDecodePol = IIf(ChanStruct(Chan, 3) And &H8S, 1, 0)
        ' Bit 0x80 means byte 2 is a table code, with bit 0x20 as its ninth bit. The code is
        ' searched in DQCTable(0) through DQCTable(82). A hit at i gives index 52 + i, so a code
        ' of 0x125 = 293 found at position 5 gives 57. A miss leaves the counter at 83 and maps to
        ' 0.
        If ChanStruct(Chan, 3) And &H80S Then 'pointer to one of ConvDQC's
            codesquelch = ChanStruct(Chan, 2)
            If ChanStruct(Chan, 3) And &H20S Then
                codesquelch = codesquelch + 256
            End If
            tmpcnt = 0
            Do
                ' Only the first matching entry counts if the table holds a value twice.
                If DQCTable(tmpcnt) = codesquelch Then Exit Do
                tmpcnt = tmpcnt + 1
            Loop While tmpcnt <= 82

            If tmpcnt > 82 Then
                tmpcnt = 0

            Else
                tmpcnt = tmpcnt + 52
            End If

        Else
            ' Without the table flag, the low six bits of byte 2 are the index itself, 0 through
            ' 63.
            tmpcnt = ChanStruct(Chan, 2) And &H3F
        End If

        JMX141Chnl.RxSCC = tmpcnt

        ' End of read channel code squelch

        If ChanStruct(Chan, 3) And &H10S Then
            ' Bit 0x10 marks a table-based transmit code in byte 6, with bit 0x04 as its ninth bit.
            ' The lookup and index mapping are the same as for receive.
            codesquelch = ChanStruct(Chan, 6)
            If ChanStruct(Chan, 3) And &H4S Then
                codesquelch = codesquelch + 256
            End If
            tmpcnt = 0
            Do
                If DQCTable(tmpcnt) = codesquelch Then Exit Do
                tmpcnt = tmpcnt + 1
            Loop While tmpcnt <= 82

            If tmpcnt > 82 Then
                tmpcnt = 0
            Else
                tmpcnt = tmpcnt + 52
            End If
        Else
            ' As for receive, without the table flag the low six bits of byte 6 are the index.
            tmpcnt = ChanStruct(Chan, 6) And &H3F
        End If

        JMX141Chnl.TxSCC = tmpcnt

    End Function
End Module
