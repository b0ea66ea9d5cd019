Option Explicit On

Imports VB = Microsoft.VisualBasic
''' <summary>
''' thisMin, thisMax, thisMinDigits and thisFieldType are shared by the whole module, so every check
''' overwrites what the previous one left behind.
''' </summary>
Module Range
	
	'Used for determining field data types
	Private Const INTEGER_FIELD As Short = 0
	Private Const DOUBLE_FIELD As Short = 1
	Private Const FREQ_FIELD As Short = 2
	Private Const PHONE_FIELD As Short = 3
	Private Const TEXT_FIELD As Short = 4
	Private thisMax, thisMin As Double
	Private thisMinDigits As Short
	Private thisFieldType As Short
	
	'Checks validity of input in text boxes
	Public Sub RangeCheck(ByRef field As TextBox)
		Dim thisChar As Byte
		Dim cleanString As String
		Dim i As Short
		Dim thisText As String
		
		'If the field is empty, then there is no need to do any of this
		If field.Text = "" Then Exit Sub
		
		thisText = field.Text
		
		'Use the tag property to store the format of the data in the cell
		'e.g. 'I' for integer, 'T' for text, numbers separated by pipe indicating range
		ParseFieldMinMax(CStr(field.Tag))
		ParseFieldType(CStr(field.Tag))
		
		'Start with an empty 'clean' string
		cleanString = ""
		
		'Check each character against criteria for the field
		For i = 1 To Len(thisText)
			' The loop walks the whole text, so pasted text is filtered the same way as typed
			' keys.
			thisChar = CByte(Asc(Mid(thisText, i, 1)))
			If goodKey(thisFieldType, thisChar) Then
				'Good key, let it be
				cleanString = cleanString & Chr(thisChar)
			Else
				Beep()
			End If
		Next i
		
		'Actual change to text box made here, which will recursively call validate again (OK)
		field.Text = cleanString
		
		'This should never happen, but if it does, just exit
		If cleanString = "" Then Exit Sub
		
		'Anything after this point operates on the 'clean' field
		
		'Do not check phone/text fields for minimum digits
		If thisFieldType = PHONE_FIELD Or thisFieldType = TEXT_FIELD Then Exit Sub
		
		'If the field entry is too short, do not check min/max, let user finish typing
		If Len(field.Text) < thisMinDigits Then Exit Sub
		
		'If all character checks are OK, check for min/max values on double/integer fields
		CompareMinMax(field)
	End Sub
	
	Public Function FreqRangeCheck(ByRef field As TextBox) As Boolean
		'Checks that entered freq is within min and max.
		Dim ReturnVal As Boolean
		
		ReturnVal = True
		
		If field.Text = "" Then Return ReturnVal
		
		' Limits come from the radio's read-only data, not from the field's tag. CDbl below throws
		' if the text is not a number.
		thisMax = Val(FreqToStr3(RadioData.ReadOnlys.RADFRQH))
		thisMin = Val(FreqToStr3(RadioData.ReadOnlys.RADFRQL))
		
		If CDbl(field.Text) > thisMax Or CDbl(field.Text) < thisMin Then
			' Red shows while the modal message is open, and the colors are reset once it closes.
			field.ForeColor = System.Drawing.Color.Red
			MsgBox("Frequency entered is outside the radio's specified range of " & thisMin & " to " & thisMax & " MHz", MsgBoxStyle.Exclamation, "Warning!")
			field.ForeColor = System.Drawing.Color.Black
			field.BackColor = System.Drawing.Color.White
			ReturnVal = False
		End If
		
		FreqRangeCheck = ReturnVal
	End Function
	
	Public Function FreqCompareMinMax(ByRef field As TextBox) As Boolean
		
		'Setting radio min and max specs, from official radio specs
		'And compares what has been entered into the Text Box to see if it is
		'Within bounds.  This is designed for the Channel Edit form only
		'in the Tx and Rx frequency text boxes.
		
		Select Case ModelName
			' Models 142 and 145 use a fixed band of 136 to 174.265 MHz, while 442 and 445 read
			' the radio's own limits. Any other model has no band here and passes every value.
			Case "DR-142-O", "DR-142-G", "DTX-142-G", "DTX-142-O"
				thisMin = 136
				thisMax = 174.265
			Case "DTX-442-G", "DTX-442-O", "DR-442-G", "DR-442-O"
				thisMax = Val(FreqToStr3(RadioData.ReadOnlys.RADFRQH))
				thisMin = Val(FreqToStr3(RadioData.ReadOnlys.RADFRQL))
			Case "DR-145-O", "DR-145-G", "DTX-145-G", "DTX-145-O"
				thisMin = 136
				thisMax = 174.265
			Case "DTX-445-G", "DTX-445-O", "DR-445-G", "DR-445-O"
				thisMax = Val(FreqToStr3(RadioData.ReadOnlys.RADFRQH))
				thisMin = Val(FreqToStr3(RadioData.ReadOnlys.RADFRQL))
			Case Else
				thisMin = 0
				thisMax = Double.MaxValue
		End Select
		
		If field.Text = "" Then
			field.Text = "0"
		End If
		
		'Freq.txt is a zero, then no check necessary
		If field.Text = "0" And field.Text = frmConvChnl.txtTxFreq.Text Then
			Return True
		End If
		
		' An out-of-range value shows red while the message is open and returns False.
		If CDbl(field.Text) < thisMin Or CDbl(field.Text) > thisMax Then
            field.ForeColor = System.Drawing.Color.Red
			MsgBox("Value must be between " & thisMin & " and " & thisMax, MsgBoxStyle.Exclamation, "Out of Range!")
            field.ForeColor = System.Drawing.Color.Black
            field.BackColor = System.Drawing.Color.White
			Return False
		End If
		Return True
	End Function
	
	Public Function CompareMinMax(ByRef field As TextBox) As Boolean
		'Checks if a number entered is too big or too small
		
		ParseFieldMinMax(CStr(field.Tag))
		
		If field.Text = "" Then
			field.Text = "0"
		End If
		
		'Freq.txt is a zero, then no check necessary
		If field.Text = "0" And field.Text = frmConvChnl.txtTxFreq.Text Then
			Return True
		ElseIf Val(field.Text) > thisMax Then
            field.ForeColor = System.Drawing.Color.Red
			MsgBox("Value must be between " & thisMin & " and " & thisMax, MsgBoxStyle.Exclamation, "Out of Range!")
            field.ForeColor = System.Drawing.Color.Black
            field.BackColor = System.Drawing.Color.White
			field.Text = ""
			Return False
		ElseIf Val(field.Text) < thisMin Then
            field.ForeColor = System.Drawing.Color.Red
			MsgBox("Value must be between " & thisMin & " and " & thisMax, MsgBoxStyle.Exclamation, "Out of Range!")
            field.ForeColor = System.Drawing.Color.Black
            field.BackColor = System.Drawing.Color.White
			field.Text = ""
			Return False
		End If
		Return True
	End Function
	
	Public Function freqMultOK(ByRef freqIn As TextBox) As Boolean
		Dim freq2 As Integer
		
		' Converts MHz to 100 Hz units so the step test can use integer Mod, and CInt rounds away
		' small floating error. Example: 146.005 gives 1460050, and 1460050 Mod 50 = 0.
		freq2 = CInt(CDbl(freqIn.Text) * 10000)
		Select Case ModelName
			Case "JMX-141D", "JMX-146D", "JMX-144D", "SST-144D", "JBS-146D", "PBS-146D"
				'Takes care of freqs that are 5k multiples
				'ex: 146.005
				If (freq2 Mod 50) <> 0 Then
                    freqIn.ForeColor = System.Drawing.Color.Red
					MsgBox("Frequency must be a multiple of 0.005 MHz!", MsgBoxStyle.Critical, "Bad Frequency!")
					freqMultOK = False
                    freqIn.ForeColor = System.Drawing.Color.White
					Exit Function
				End If
			Case "JMX-441D", "JMX-446D", "JMX-444D", "SST-446D", "SST-444D", "JBS-446D", "PBS-446D"
				'Takes care of freqs that are 12.5k multiples
				'ex: 446.0125
				If (freq2 Mod 125) <> 0 Then
                    freqIn.ForeColor = System.Drawing.Color.Red
					MsgBox("Frequency must be a multiple of 0.0125 MHz!", MsgBoxStyle.Critical, "Bad Frequency!")
					freqMultOK = False
                    freqIn.ForeColor = System.Drawing.Color.White
					Exit Function
				End If
		End Select
		' Models not listed above have no step rule and always pass.
		freqMultOK = True
	End Function
	
	Private Sub ParseFieldType(ByRef varstr As String)
		
		'First char is the type
		'D = Double, I = Integer, T = Text, P= Phone#, F = freq
		
		Select Case CByte(Asc(VB.Left(varstr, 1)))
			Case 68 '"D"
				thisFieldType = DOUBLE_FIELD
			Case 70 '"F"
				thisFieldType = FREQ_FIELD
			Case 73 '"I"
				thisFieldType = INTEGER_FIELD
			Case 80 '"P"
				thisFieldType = PHONE_FIELD
			Case 84 '"T"
				thisFieldType = TEXT_FIELD
		End Select
	End Sub
	
	
	Private Sub ParseFieldMinMax(ByRef varstr As String)
		'Used to grab the minimum and maximum numerical
		'values off of the initializing string passed
		'in a clsEdit object.  This is a rudimentary parser,
		'tuned specially to handle specific clsEdit objects
		
		Dim o_char As String
		Dim min_max_string As String
		Dim i As Short
		Dim minmaxflag As Boolean
		
		'Start with an empty string
		min_max_string = ""
		' Position 3 skips the type letter and the character after it. Example: tag "I|0|255|"
		' gives thisMin 0, thisMinDigits 1 and thisMax 255.
		i = 3
		minmaxflag = False
		Do 
			o_char = Mid(varstr, i, 1)
			If o_char = "|" Then
				If minmaxflag Then
					' Every "|" after the first overwrites thisMax, and a value not closed by "|"
					' is never stored.
					thisMax = CDbl(min_max_string)
				Else
					thisMin = CDbl(min_max_string)
					' The length of the minimum text sets how many characters must be typed before
					' the range is checked, so a minimum of "100" waits for three characters.
					thisMinDigits = CShort(VB.Len(min_max_string))
				End If
				min_max_string = ""
				minmaxflag = True
			Else
				'Accumlate the chars until we hit the
				'min/max delimeter
				min_max_string = min_max_string & o_char
			End If
			i = i + 1
		Loop While o_char <> ""
	End Sub
	
	Private Function goodKey(ByRef fieldType As Short, ByRef charCode As Byte) As Boolean
		
		'Returns true of the keypress is ok, given the field type
		
		'Check numerics first, because there are consistant across all
		'fields.
		If (charCode >= Asc("0")) And (charCode <= Asc("9")) Then
			goodKey = True
			Exit Function
		End If
		
		'At this point, we know we have a non-numeric key
		
		Select Case fieldType
			Case INTEGER_FIELD
				'Allow a negative sign if the minimal range is negative
				If thisMin < 0 And charCode = Asc("-") Then
					goodKey = True
					Exit Function
				End If
			Case DOUBLE_FIELD, FREQ_FIELD
				'Allow decimal points
				If charCode = Asc(".") Then
					goodKey = True
					Exit Function
				End If
			Case PHONE_FIELD
				'Allow asterisk, pound sign, and comma
				If charCode = Asc("#") Or charCode = Asc("*") Or charCode = Asc(",") Then
					goodKey = True
					Exit Function
				End If
			Case TEXT_FIELD
				'Allow alphanumeric characters and punctuation
				If charCode >= Asc(" ") And charCode <= Asc("~") Then
					goodKey = True
					Exit Function
				End If
		End Select
		
		'If we made it to here, then the keypress is bad
		goodKey = False
	End Function
	
	Public Function PadFreqField(ByRef inFreq As String) As String
		'pads a frequency up to 8 digits ("NNN.NNNN")
		
		Dim freqLength As Short
		Dim padded As String
		
		If inFreq = "" Then
			PadFreqField = "0"
			Exit Function
		End If
		
		' CShort rounds, so "0.0" and "0.4" are also reduced to "0".
		If CShort(inFreq) = 0 Then
			PadFreqField = "0"
			Exit Function
		End If
		
		freqLength = CShort(VB.Len(inFreq))
		
		' Longer input is cut to 8 characters, so "146.52500" becomes "146.5250".
		If freqLength > 8 Then
			inFreq = VB.Left(inFreq, 8)
			freqLength = 8
		End If
		
		padded = inFreq
		If freqLength = 3 Then padded = padded & "."
		' Example: "146.52" has 6 characters and gets two zeros, giving "146.5200".
		padded = padded & New String("0"c, 8 - VB.Len(padded))
		
		PadFreqField = padded
	End Function
	
	Public Function FreqRangeCheck2(ByRef field As TextBox, ByRef TXorRX As Boolean) As Boolean
		'Checks that entered freq is within min and max.
		Dim ReturnVal As Boolean
		
		'goes to the Convversion check to see if all the Rev and Stepsizes are good
		
		ReturnVal = True
		
		If field.Text = "" Then Return ReturnVal
		
		thisMax = Val(FreqToStr3(RadioData.ReadOnlys.RADFRQH))
		thisMin = Val(FreqToStr3(RadioData.ReadOnlys.RADFRQL))
		
		If CDbl(field.Text) > thisMax Or CDbl(field.Text) < thisMin Then
			field.ForeColor = System.Drawing.Color.Red
			MsgBox("Frequency entered is outside the radio's specified range of " & thisMin & " to " & thisMax & " MHz", MsgBoxStyle.Exclamation, "Warning!")
            field.ForeColor = System.Drawing.Color.Black
            field.BackColor = System.Drawing.Color.White
			
			' The conversion runs whether or not the range check failed, and its result replaces
			' the range result.
			ReturnVal = frmConvChnl.ConvfreqToValues(field, TXorRX)
		Else
			ReturnVal = frmConvChnl.ConvfreqToValues(field, TXorRX)
		End If
		
		FreqRangeCheck2 = ReturnVal
	End Function
	
	Public Function FreqRangeCheck3(ByRef field As TextBox, ByRef TXorRX As Boolean) As Boolean
		'Checks that entered freq is within min and max.
		Dim ReturnVal As Boolean
		
		'goes to the Conversion check to see if all the Rev and Stepsizes are good
		
		ReturnVal = True
		
		If field.Text = "" Then Return ReturnVal
		
		thisMax = Val(FreqToStr3(RadioData.ReadOnlys.RADFRQH))
		thisMin = Val(FreqToStr3(RadioData.ReadOnlys.RADFRQL))
		
		If CDbl(field.Text) > thisMax Or CDbl(field.Text) < thisMin Then
			field.ForeColor = System.Drawing.Color.Red
			MsgBox("Frequency entered is outside the radio's specified range of " & thisMin & " to " & thisMax & " MHz", MsgBoxStyle.Exclamation, "Warning!")
            field.ForeColor = System.Drawing.Color.Black
            field.BackColor = System.Drawing.Color.White
			
			'Change freq to rev & step and vice versa
			ReturnVal = frmConvChnl.ConvfreqToValues3(field, TXorRX)
			
		Else
			'Change freq to rev & step and vice versa
			ReturnVal = frmConvChnl.ConvfreqToValues3(field, TXorRX)
		End If
		
		FreqRangeCheck3 = ReturnVal
	End Function
	
	Public Function FreqRangeCheck4(ByRef field As TextBox, ByRef TXorRX As Boolean) As Boolean
		'Checks that entered freq is within min and max.
		Dim ReturnVal As Boolean
		
		'goes to the Conversion check to see if all the Rev and Stepsizes are good
		
		ReturnVal = True
		
		If field.Text = "" Then Return ReturnVal
		
		' These limits come from FreqToStrMax_Min rather than FreqToStr3.
		thisMax = Val(FreqToStrMax_Min(RadioData.ReadOnlys.RADFRQH))
		thisMin = Val(FreqToStrMax_Min(RadioData.ReadOnlys.RADFRQL))
		
		If CDbl(field.Text) > thisMax Or CDbl(field.Text) < thisMin Then
			field.ForeColor = System.Drawing.Color.Red
			MsgBox("Frequency entered is outside the radio's specified range of " & thisMin & " to " & thisMax & " MHz", MsgBoxStyle.Exclamation, "Warning!")
            field.ForeColor = System.Drawing.Color.Black
            field.BackColor = System.Drawing.Color.White
			
			'Change freq to rev & step and vice versa
			ReturnVal = frmConvChnl.ConvfreqToValues4(field, TXorRX)
			
		Else
			'Change freq to rev & step and vice versa
			ReturnVal = frmConvChnl.ConvfreqToValues4(field, TXorRX)
		End If
		
		FreqRangeCheck4 = ReturnVal
	End Function
End Module
