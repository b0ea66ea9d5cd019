' Builds and displays the receive frequency table for the channel form. Init_Freq_Table_NB2 fills
' RadioData.FreqTable and RadioData.BWTable with one of five fixed lists, chosen by the VHFmodel,
' CAN and MURS flags. SetFrequencyTable then turns the first N_Table_Freqs entries into combo box
' items, and dot_star_tag builds the text of each item from a frequency and its bandwidth byte.
' The two arrays are shared state read by position, so they must be filled before
' SetFrequencyTable runs. For a label to match, dot_star_tag's lookup must hold the same Single
' literals that the init lists use.
Option Strict Off
Option Explicit On

Partial Friend Class frmConvChnl
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns a two-digit index, two spaces and the formatted frequency, and for some frequencies
    ''' two more spaces and a name. The index comes from an exact Single equality test against a
    ''' fixed chain, so a frequency matches only if it has the same Single value as the literal.
    ''' Values written by Init_Freq_Table_NB2 use the same literals, so they match. For example,
    ''' 462.575 gives "10" &amp; "  " &amp; FormatFreq(462.575) &amp; "  White Dot". The bw byte is
    ''' read only for 154.57 and 154.6.
    ''' </summary>
    Public Function dot_star_tag(ByVal frequency As Single, ByVal bw As Byte) As String
        'code handles UHF and VHF frequency tables
        Dim s As String
        Dim index As Integer

        ' Zero is the fallback for any frequency not in the chain, and it shows as "00". That
        ' includes the 0.0 left in unused table slots.
        index = 0

        s = "  " & FormatFreq(frequency)

        ' This first group covers the VHF lists. Its indices do not follow table position evenly.
        ' The non-MURS list runs 3 to 18 for positions 0 to 15, then jumps to 24 at position 16
        ' (151.7).
        If frequency = 151.625! Then
            s = s & "  Red Dot"
            index = 3
        ElseIf frequency = 151.82! Then
            ' Indices 19 to 21 are the MURS list's positions 2 to 4.
            s = s & "  MURS"
            index = 19
        ElseIf frequency = 151.88! Then
            s = s & "  MURS"
            index = 20
        ElseIf frequency = 151.94! Then
            s = s & "  MURS"
            index = 21
        ElseIf frequency = 151.955! Then
            s = s & "  Purple Dot"
            index = 4
        ElseIf frequency = 154.57! Then
            ' 154.57 appears twice in the MURS list, and only the bandwidth byte tells the copies
            ' apart. bw 0 (position 1, set by Init_Freq_Table_NB2) gives Blue Dot 02. Any other
            ' value (position 6, left at 1) gives MURS 23.
            If bw = 0 Then
                s = s & "  Blue Dot"
                index = 2
            Else
                s = s & "  MURS"
                index = 23
            End If
        ElseIf frequency = 154.6! Then
            ' The same split applies to 154.6. Position 0 has bw 0 and shows as Green Dot 01,
            ' while position 5 keeps bw 1 and shows as MURS 22.
            If bw = 0 Then
                s = s & "  Green Dot"
                index = 1
            Else
                s = s & "  MURS"
                index = 22
            End If
        ElseIf frequency = 151.925! Then
            ' Frequencies without a name only set the index, so their text is just the padded
            ' frequency.
            index = 5
        ElseIf frequency = 154.54! Then
            index = 6
        ElseIf frequency = 154.515! Then
            index = 7
        ElseIf frequency = 154.655! Then
            index = 8
        ElseIf frequency = 151.685! Then
            index = 9
        ElseIf frequency = 151.715! Then
            index = 10
        ElseIf frequency = 151.775! Then
            index = 11
        ElseIf frequency = 151.805! Then
            index = 12
        ElseIf frequency = 151.835! Then
            index = 13
        ElseIf frequency = 151.895! Then
            index = 14
        ElseIf frequency = 154.49! Then
            index = 15
        ElseIf frequency = 151.655! Then
            index = 16
        ElseIf frequency = 151.745! Then
            index = 17
        ElseIf frequency = 151.865! Then
            index = 18
        ElseIf frequency = 151.7! Then
            index = 24
        ElseIf frequency = 151.76! Then
            index = 25
        ElseIf frequency = 152.7! Then
            index = 26
        ElseIf frequency = 152.885! Then
            index = 27
        ElseIf frequency = 152.915! Then
            index = 28
        ElseIf frequency = 152.945! Then
            index = 29
        ElseIf frequency = 151.5125! Then
            index = 30
        ElseIf frequency = 154.5275! Then
            index = 31
        ElseIf frequency = 153.005! Then
            index = 32
        ElseIf frequency = 158.4! Then
            index = 33
        ElseIf frequency = 158.4075! Then
            index = 34

            'VHF standard
        ElseIf frequency = 151.055! Then
            ' 151.055 is the first entry of the CAN VHF list and shows there as 01. Without CAN it
            ' would be numbered 35.
            If CAN Then index = 1 Else index = 35
        ElseIf frequency = 151.115! Then
            ' 151.115 is the second CAN VHF entry and gets 02 whatever the CAN flag is.
            index = 2
        ElseIf frequency = 154.1! Then
            index = 1
        ElseIf frequency = 158.94! Then
            index = 2
        ElseIf frequency = 458.6625! Then
            index = 1
        ElseIf frequency = 469.2625! Then
            ' 469.2625 is second in the CAN UHF list (02) but first in the non-CAN UHF list, where
            ' it gets 9. From here to the end of the chain, each non-CAN UHF entry at table
            ' position p carries index p + 9. For example, position 13 (464.5) gives 22 and
            ' position 112 (461.3175) gives 121.
            If CAN Then index = 2 Else index = 9
        ElseIf frequency = 462.575! Then
            ' The named UHF entries append their label in the same way as the VHF dots, with two
            ' leading spaces.
            s = s & "  White Dot"
            index = 10
        ElseIf frequency = 462.625! Then
            s = s & "  Black Dot"
            index = 11
        ElseIf frequency = 462.675! Then
            s = s & "  Orange Dot"
            index = 12

        ElseIf frequency = 464.325! Then
            index = 13
        ElseIf frequency = 464.825! Then
            index = 14
        ElseIf frequency = 469.5! Then
            index = 15
        ElseIf frequency = 469.55! Then
            index = 16
        ElseIf frequency = 463.2625! Then
            index = 17
        ElseIf frequency = 464.9125! Then
            index = 18
        ElseIf frequency = 464.6! Then
            index = 19
        ElseIf frequency = 464.7! Then
            index = 20
        ElseIf frequency = 462.725! Then
            index = 21
        ElseIf frequency = 464.5! Then
            s = s & "  Brown Dot"
            index = 22
        ElseIf frequency = 464.55! Then
            s = s & "  Yellow Dot"
            index = 23
        ElseIf frequency = 467.7625! Then
            ' Single letters are used as the label for these two entries, not colour names.
            s = s & "  J"
            index = 24
        ElseIf frequency = 467.8125! Then
            s = s & "  K"
            index = 25
        ElseIf frequency = 467.85! Then
            s = s & "  Silver Star"
            index = 26
        ElseIf frequency = 467.875! Then
            s = s & "  Gold Star"
            index = 27
        ElseIf frequency = 467.9! Then
            s = s & "  Red Star"
            index = 28
        ElseIf frequency = 467.925! Then
            s = s & "  Blue Star"
            index = 29
        ElseIf frequency = 461.0375! Then
            ' From 30 on, the UHF entries are numbered consecutively in the order the init list
            ' stores them, which is not always numeric frequency order.
            index = 30
        ElseIf frequency = 461.0625! Then
            index = 31
        ElseIf frequency = 461.0875! Then
            index = 32
        ElseIf frequency = 461.1125! Then
            index = 33
        ElseIf frequency = 461.1375! Then
            index = 34
        ElseIf frequency = 461.1625! Then
            index = 35
        ElseIf frequency = 461.1875! Then
            index = 36
        ElseIf frequency = 461.2125! Then
            index = 37
        ElseIf frequency = 461.2375! Then
            index = 38
        ElseIf frequency = 461.2625! Then
            index = 39
        ElseIf frequency = 461.2875! Then
            index = 40
        ElseIf frequency = 461.3125! Then
            index = 41
        ElseIf frequency = 461.3375! Then
            index = 42
        ElseIf frequency = 461.3625! Then
            index = 43
        ElseIf frequency = 462.7625! Then
            index = 44
        ElseIf frequency = 462.7875! Then
            index = 45
        ElseIf frequency = 462.8125! Then
            index = 46
        ElseIf frequency = 462.8375! Then
            index = 47
        ElseIf frequency = 462.8625! Then
            index = 48
        ElseIf frequency = 462.8875! Then
            index = 49
        ElseIf frequency = 462.9125! Then
            index = 50
        ElseIf frequency = 464.4875! Then
            index = 51
        ElseIf frequency = 464.5125! Then
            index = 52
        ElseIf frequency = 464.5375! Then
            index = 53
        ElseIf frequency = 464.5625! Then
            index = 54
        ElseIf frequency = 466.0375! Then
            index = 55
        ElseIf frequency = 466.0625! Then
            index = 56
        ElseIf frequency = 466.0875! Then
            index = 57
        ElseIf frequency = 466.1125! Then
            index = 58
        ElseIf frequency = 466.1375! Then
            index = 59
        ElseIf frequency = 466.1625! Then
            index = 60
        ElseIf frequency = 466.1875! Then
            index = 61
        ElseIf frequency = 466.2125! Then
            index = 62
        ElseIf frequency = 466.2375! Then
            index = 63
        ElseIf frequency = 466.2625! Then
            index = 64
        ElseIf frequency = 466.2875! Then
            index = 65
        ElseIf frequency = 466.3125! Then
            index = 66
        ElseIf frequency = 466.3375! Then
            index = 67
        ElseIf frequency = 466.3625! Then
            index = 68
        ElseIf frequency = 467.7875! Then
            index = 69
        ElseIf frequency = 467.8375! Then
            index = 70
        ElseIf frequency = 467.8625! Then
            index = 71
        ElseIf frequency = 467.8875! Then
            index = 72
        ElseIf frequency = 467.9125! Then
            index = 73
        ElseIf frequency = 469.4875! Then
            index = 74
        ElseIf frequency = 469.5125! Then
            index = 75
        ElseIf frequency = 469.5375! Then
            index = 76
        ElseIf frequency = 469.5625! Then
            index = 77
        ElseIf frequency = 462.1875! Then
            index = 78
        ElseIf frequency = 462.4625! Then
            index = 79
        ElseIf frequency = 462.4875! Then
            index = 80
        ElseIf frequency = 462.5125! Then
            index = 81
        ElseIf frequency = 467.1875! Then
            index = 82
        ElseIf frequency = 467.4625! Then
            index = 83
        ElseIf frequency = 467.4875! Then
            index = 84
        ElseIf frequency = 467.5125! Then
            index = 85
        ElseIf frequency = 451.1875! Then
            index = 86
        ElseIf frequency = 451.2375! Then
            index = 87
        ElseIf frequency = 451.2875! Then
            index = 88
        ElseIf frequency = 451.3375! Then
            index = 89
        ElseIf frequency = 451.4375! Then
            index = 90
        ElseIf frequency = 451.5375! Then
            index = 91
        ElseIf frequency = 451.6375! Then
            index = 92
        ElseIf frequency = 452.3125! Then
            index = 93
        ElseIf frequency = 452.5375! Then
            ' 452.4125 comes after 452.5375 in both places, so its index (95) follows list
            ' position rather than frequency.
            index = 94
        ElseIf frequency = 452.4125! Then
            index = 95
        ElseIf frequency = 452.5125! Then
            index = 96
        ElseIf frequency = 452.7625! Then
            index = 97
        ElseIf frequency = 452.8625! Then
            index = 98
        ElseIf frequency = 456.1875! Then
            index = 99
        ElseIf frequency = 456.2375! Then
            index = 100
        ElseIf frequency = 456.2875! Then
            index = 101
        ElseIf frequency = 468.2125! Then
            index = 102
        ElseIf frequency = 468.2625! Then
            index = 103
        ElseIf frequency = 468.3125! Then
            index = 104
        ElseIf frequency = 468.3625! Then
            index = 105
        ElseIf frequency = 468.4125! Then
            index = 106
        ElseIf frequency = 468.4625! Then
            index = 107
        ElseIf frequency = 468.5125! Then
            index = 108
        ElseIf frequency = 468.5625! Then
            index = 109
        ElseIf frequency = 468.6125! Then
            index = 110
        ElseIf frequency = 468.6625! Then
            index = 111
        ElseIf frequency = 456.3375! Then
            index = 112
        ElseIf frequency = 456.4375! Then
            index = 113
        ElseIf frequency = 456.5375! Then
            index = 114
        ElseIf frequency = 456.6375! Then
            index = 115
        ElseIf frequency = 457.3125! Then
            index = 116
        ElseIf frequency = 457.4125! Then
            index = 117
        ElseIf frequency = 457.5125! Then
            index = 118
        ElseIf frequency = 457.7625! Then
            index = 119
        ElseIf frequency = 457.8625! Then
            index = 120
        ElseIf frequency = 461.3175! Then
            index = 121
        ElseIf frequency = 464.8375! Then
            index = 122
        End If

        ' The "00" format pads to at least two digits without truncating. So 0 gives "00", 9 gives
        ' "09", and indices 100 to 122 give three-digit prefixes such as "122".
        dot_star_tag = Format(index, "00") & s
    End Function

	''' <summary>
	''' Rebuilds cmbRxFrqTable so that item 0 is "none" and item i shows table position i - 1.
	''' FreqTable and BWTable must already hold at least N_Table_Freqs entries. With the 123-slot
	''' arrays from Init_Freq_Table_NB2, that means N_Table_Freqs can be at most 123.
	''' </summary>
	Private Sub SetFrequencyTable()

		Dim i As Integer
		
		' Clearing first means repeated calls replace the list rather than appending to it.
		cmbRxFrqTable.Items.Clear()
		
		' "none" takes item 0 and shifts every table entry up by one, which is why the loop reads
		' position i - 1.
		cmbRxFrqTable.Items.Add("none")
		For i = 1 To N_Table_Freqs
            ' Each entry's bandwidth byte is passed along so the duplicated 154.57 and 154.6 MURS
            ' entries get different labels.
            cmbRxFrqTable.Items.Add(dot_star_tag(RadioData.FreqTable(i - 1), RadioData.BWTable(i - 1)))
		Next i

		'Remove any leftover from previous setting
		For i = cmbRxFrqTable.Items.Count - 1 To N_Table_Freqs + 1 Step -1
			' The loop counts down so that removing an item does not shift items still to be
			' visited. It runs zero times when the list already has exactly N_Table_Freqs + 1
			' items.
			cmbRxFrqTable.Items.RemoveAt(i)
		Next i
	End Sub

    ''' <summary>
    ''' Allocates new 123-slot arrays (0 to 122) on every call, discarding any earlier contents. It
    ''' then fills the list chosen by VHFmodel, then CAN, then MURS. Slots past the chosen list keep
    ''' frequency 0.0 and bandwidth 1, and dot_star_tag shows them as 00. The list lengths are 2 for
    ''' VHF CAN, 7 for VHF MURS, 27 for other VHF, 2 for UHF CAN and 114 for other UHF.
    ''' </summary>
    Sub Init_Freq_Table_NB2()
        'This subroutine initializes the frequency tables for NB2 models for dot/star tags

        Dim i As Integer

        RadioData.BWTable = New Byte(122) {}
        RadioData.FreqTable = New Single(122) {}


        ' Every slot defaults to 1. Only the entries set to 0 below differ, and of those only
        ' 154.57 and 154.6 change their label in dot_star_tag.
        For i = 0 To 122
            RadioData.BWTable(i) = 1
        Next i

        If VHFmodel Then
            ' CAN is tested before MURS, so the MURS flag has no effect when CAN is set.
            If CAN Then
                RadioData.FreqTable(0) = 151.055!
                RadioData.FreqTable(1) = 151.115!

                ' Both CAN entries are marked 0. The lookup for 151.055 and 151.115 does not read
                ' the byte, so this does not change their labels.
                RadioData.BWTable(0) = 0 'NB
                RadioData.BWTable(1) = 0

            Else
                If MURS Then
                    ' 154.6 and 154.57 are listed twice. Positions 0 and 1 get bandwidth 0 below
                    ' and show as Green Dot 01 and Blue Dot 02. Positions 5 and 6 keep 1 and show
                    ' as MURS 22 and 23.
                    RadioData.FreqTable(0) = 154.6!
                    RadioData.FreqTable(1) = 154.57!
                    RadioData.FreqTable(2) = 151.82!
                    RadioData.FreqTable(3) = 151.88!
                    RadioData.FreqTable(4) = 151.94!
                    RadioData.FreqTable(5) = 154.6!
                    RadioData.FreqTable(6) = 154.57!
                    ' Only the first pair is set to 0. Setting positions 5 and 6 to 0 as well
                    ' would turn them into a second Green Dot and Blue Dot instead of MURS.
                    RadioData.BWTable(0) = 0
                    RadioData.BWTable(1) = 0
                Else
                    ' These 27 entries keep the default bandwidth of 1. dot_star_tag numbers them
                    ' 03 to 18 for positions 0 to 15, then 24 to 34 for the rest.
                    RadioData.FreqTable(0) = 151.625!
                    RadioData.FreqTable(1) = 151.955!
                    RadioData.FreqTable(2) = 151.925!
                    RadioData.FreqTable(3) = 154.54!
                    RadioData.FreqTable(4) = 154.515!
                    RadioData.FreqTable(5) = 154.655!
                    RadioData.FreqTable(6) = 151.685!
                    RadioData.FreqTable(7) = 151.715!
                    RadioData.FreqTable(8) = 151.775!
                    RadioData.FreqTable(9) = 151.805!
                    RadioData.FreqTable(10) = 151.835!
                    RadioData.FreqTable(11) = 151.895!
                    RadioData.FreqTable(12) = 154.49!
                    RadioData.FreqTable(13) = 151.655!
                    RadioData.FreqTable(14) = 151.745!
                    RadioData.FreqTable(15) = 151.865!
                    RadioData.FreqTable(16) = 151.7!
                    RadioData.FreqTable(17) = 151.76!
                    RadioData.FreqTable(18) = 152.7!
                    RadioData.FreqTable(19) = 152.885!
                    RadioData.FreqTable(20) = 152.915!
                    RadioData.FreqTable(21) = 152.945!
                    RadioData.FreqTable(22) = 151.5125!
                    RadioData.FreqTable(23) = 154.5275!
                    RadioData.FreqTable(24) = 153.005!
                    RadioData.FreqTable(25) = 158.4!
                    RadioData.FreqTable(26) = 158.4075!
                End If
            End If
        Else
            If CAN Then
                ' With CAN set, dot_star_tag numbers 458.6625 as 01 and 469.2625 as 02.
                RadioData.FreqTable(0) = 458.6625!
                RadioData.FreqTable(1) = 469.2625!
                RadioData.BWTable(0) = 0
                RadioData.BWTable(1) = 0
            Else
                ' Position p here shows as index p + 9, so position 0 (469.2625) shows as 09 and
                ' position 113 (464.8375) as 122. The index comes from the frequency lookup, not
                ' from position. A new entry needs a matching ElseIf in dot_star_tag, otherwise it
                ' shows as 00.
                RadioData.FreqTable(0) = 469.2625!
                ' Positions 1 to 3 and 13 to 20 are the UHF frequencies that get colour, letter or
                ' star names in dot_star_tag. All of them keep bandwidth 1, because the byte only
                ' matters for the two VHF duplicates.
                RadioData.FreqTable(1) = 462.575!
                RadioData.FreqTable(2) = 462.625!
                RadioData.FreqTable(3) = 462.675!
                RadioData.FreqTable(4) = 464.325!
                RadioData.FreqTable(5) = 464.825!
                RadioData.FreqTable(6) = 469.5!
                RadioData.FreqTable(7) = 469.55!
                RadioData.FreqTable(8) = 463.2625!
                RadioData.FreqTable(9) = 464.9125!
                RadioData.FreqTable(10) = 464.6!
                RadioData.FreqTable(11) = 464.7!
                RadioData.FreqTable(12) = 462.725!
                RadioData.FreqTable(13) = 464.5!
                RadioData.FreqTable(14) = 464.55!
                RadioData.FreqTable(15) = 467.7625!
                RadioData.FreqTable(16) = 467.8125!
                RadioData.FreqTable(17) = 467.85!
                RadioData.FreqTable(18) = 467.875!
                RadioData.FreqTable(19) = 467.9!
                RadioData.FreqTable(20) = 467.925!
                RadioData.FreqTable(21) = 461.0375!
                RadioData.FreqTable(22) = 461.0625!
                RadioData.FreqTable(23) = 461.0875!
                RadioData.FreqTable(24) = 461.1125!
                RadioData.FreqTable(25) = 461.1375!
                RadioData.FreqTable(26) = 461.1625!
                RadioData.FreqTable(27) = 461.1875!
                RadioData.FreqTable(28) = 461.2125!
                RadioData.FreqTable(29) = 461.2375!
                RadioData.FreqTable(30) = 461.2625!
                RadioData.FreqTable(31) = 461.2875!
                RadioData.FreqTable(32) = 461.3125!
                RadioData.FreqTable(33) = 461.3375!
                RadioData.FreqTable(34) = 461.3625!
                RadioData.FreqTable(35) = 462.7625!
                RadioData.FreqTable(36) = 462.7875!
                RadioData.FreqTable(37) = 462.8125!
                RadioData.FreqTable(38) = 462.8375!
                RadioData.FreqTable(39) = 462.8625!
                RadioData.FreqTable(40) = 462.8875!
                RadioData.FreqTable(41) = 462.9125!
                RadioData.FreqTable(42) = 464.4875!
                RadioData.FreqTable(43) = 464.5125!
                RadioData.FreqTable(44) = 464.5375!
                RadioData.FreqTable(45) = 464.5625!
                RadioData.FreqTable(46) = 466.0375!
                RadioData.FreqTable(47) = 466.0625!
                RadioData.FreqTable(48) = 466.0875!
                RadioData.FreqTable(49) = 466.1125!
                RadioData.FreqTable(50) = 466.1375!
                RadioData.FreqTable(51) = 466.1625!
                RadioData.FreqTable(52) = 466.1875!
                RadioData.FreqTable(53) = 466.2125!
                RadioData.FreqTable(54) = 466.2375!
                RadioData.FreqTable(55) = 466.2625!
                RadioData.FreqTable(56) = 466.2875!
                RadioData.FreqTable(57) = 466.3125!
                RadioData.FreqTable(58) = 466.3375!
                RadioData.FreqTable(59) = 466.3625!
                RadioData.FreqTable(60) = 467.7875!
                RadioData.FreqTable(61) = 467.8375!
                RadioData.FreqTable(62) = 467.8625!
                RadioData.FreqTable(63) = 467.8875!
                RadioData.FreqTable(64) = 467.9125!
                RadioData.FreqTable(65) = 469.4875!
                RadioData.FreqTable(66) = 469.5125!
                RadioData.FreqTable(67) = 469.5375!
                RadioData.FreqTable(68) = 469.5625!
                RadioData.FreqTable(69) = 462.1875!
                RadioData.FreqTable(70) = 462.4625!
                RadioData.FreqTable(71) = 462.4875!
                RadioData.FreqTable(72) = 462.5125!
                RadioData.FreqTable(73) = 467.1875!
                RadioData.FreqTable(74) = 467.4625!
                RadioData.FreqTable(75) = 467.4875!
                RadioData.FreqTable(76) = 467.5125!
                RadioData.FreqTable(77) = 451.1875!
                RadioData.FreqTable(78) = 451.2375!
                RadioData.FreqTable(79) = 451.2875!
                RadioData.FreqTable(80) = 451.3375!
                RadioData.FreqTable(81) = 451.4375!
                RadioData.FreqTable(82) = 451.5375!
                RadioData.FreqTable(83) = 451.6375!
                RadioData.FreqTable(84) = 452.3125!
                RadioData.FreqTable(85) = 452.5375!
                RadioData.FreqTable(86) = 452.4125!
                RadioData.FreqTable(87) = 452.5125!
                RadioData.FreqTable(88) = 452.7625!
                RadioData.FreqTable(89) = 452.8625!
                RadioData.FreqTable(90) = 456.1875!
                RadioData.FreqTable(91) = 456.2375!
                RadioData.FreqTable(92) = 456.2875!
                RadioData.FreqTable(93) = 468.2125!
                RadioData.FreqTable(94) = 468.2625!
                RadioData.FreqTable(95) = 468.3125!
                RadioData.FreqTable(96) = 468.3625!
                RadioData.FreqTable(97) = 468.4125!
                RadioData.FreqTable(98) = 468.4625!
                RadioData.FreqTable(99) = 468.5125!
                RadioData.FreqTable(100) = 468.5625!
                RadioData.FreqTable(101) = 468.6125!
                RadioData.FreqTable(102) = 468.6625!
                RadioData.FreqTable(103) = 456.3375!
                RadioData.FreqTable(104) = 456.4375!
                RadioData.FreqTable(105) = 456.5375!
                RadioData.FreqTable(106) = 456.6375!
                RadioData.FreqTable(107) = 457.3125!
                RadioData.FreqTable(108) = 457.4125!
                RadioData.FreqTable(109) = 457.5125!
                RadioData.FreqTable(110) = 457.7625!
                RadioData.FreqTable(111) = 457.8625!
                RadioData.FreqTable(112) = 461.3175!
                RadioData.FreqTable(113) = 464.8375!
            End If
        End If
    End Sub
End Class
