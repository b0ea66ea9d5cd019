' Loads and saves radio data files as a single binary record, using one open and one save dialog
' that share the last folder used. saveRadioData asks for a path and passes it to writeData, which
' stamps DestRadio with a five-character tag and writes the record. readRadioData asks for a path
' and calls readData. readData checks that tag, reads the record into SourceRadio, and from it
' sets the global radio type, model name, firmware revision, memory map ID and the visibility of
' several main-form controls.
Option Strict Off
Option Explicit On
Module DiskLayer

	Const fileMask As String = "*.rdf"
	
	
	Public Function saveRadioData() As Boolean
		Dim path As String
		Dim ret As Boolean = False
		
		's     initiate refresh of form - otherwise all buttons stay selected
		' until the currently running event is completed
		
		frmMain.Refresh()

		' Set up the filters
		SaveFileDialog1.Filter = "Radio Data Files (*.rdf)|*.rdf"
		
		SaveFileDialog1.FilterIndex = 2
		
		SaveFileDialog1.FilterIndex = 1
		' Empty on first use, so both dialogs then start in the program's startup folder.
		If SaveFileDialog1.InitialDirectory = "" Then
			SaveFileDialog1.InitialDirectory = Application.StartupPath
			openFileDialog1.InitialDirectory = Application.StartupPath
		End If
		
		openFileDialog1.InitialDirectory = SaveFileDialog1.InitialDirectory
		SaveFileDialog1.InitialDirectory = SaveFileDialog1.InitialDirectory
		' Ensure there's a sane initial path in the Save dialog
		
		
		If (SaveFileDialog1.ShowDialog() = DialogResult.OK) Then
			' After OK both dialogs remember the chosen file's folder, so the next open or save
			' starts there.
			SaveFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(SaveFileDialog1.FileName)
			openFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(SaveFileDialog1.FileName)
			path = SaveFileDialog1.FileName
			ret = writeData(RadioData, path)
		End If
		' False when the dialog is cancelled, otherwise whatever writeData returns.
		saveRadioData = ret
	End Function
	''' <summary>
	''' Writes the whole DestRadio record with one FilePut from the start of the file, after setting
	''' FileID to the tag that readData expects in the first five bytes. There is no error handler,
	''' so a failed open or write raises an exception instead of returning False.
	''' </summary>
	Public Function writeData(ByRef dataIn As t_Radio, ByRef path As String) As Boolean
		Dim i As Short
		Dim ff As Short
		DestRadio.FileID = "RRCP4"
		ff = FreeFile()
		For i = 0 To 11
			DestRadio.Future(i) = 0
		Next 
		' to clean bogus codes
		FileOpen(ff, path, OpenMode.Binary, OpenAccess.Write)
		FilePut(ff, DestRadio)
		FileClose(ff)
		writeData = True
	End Function
	
	Public Function readRadioData() As Boolean
		Dim path As String
		Dim ret As Boolean = False
		
		frmMain.Refresh()

		' Set up the filters
		openFileDialog1.Filter = "Radio Data Files (*.rdf)|*.rdf"
		
		openFileDialog1.FilterIndex = 2
		' Falls back to the save dialog's folder, or to the startup folder if neither dialog has
		' one yet.
		If openFileDialog1.InitialDirectory = "" Then
			If SaveFileDialog1.InitialDirectory = "" Then
				SaveFileDialog1.InitialDirectory = Application.StartupPath
				openFileDialog1.InitialDirectory = Application.StartupPath
			Else
				openFileDialog1.InitialDirectory = SaveFileDialog1.InitialDirectory
			End If
		End If
		If (openFileDialog1.ShowDialog() = DialogResult.OK) Then
			SaveFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(openFileDialog1.FileName)
			openFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(openFileDialog1.FileName)
			path = openFileDialog1.FileName
			ret = True
			
			' An OK with an empty file name leaves the result True without loading anything.
			If path <> "" Then
				ret = readData(RadioData, path)
			End If
			
		End If
		readRadioData = ret
	End Function
	''' <summary>
	''' Reads the file twice: first only the five-byte tag, then, if it matches, the whole record
	''' from offset zero into SourceRadio. A runtime error jumps to NoFileErr, which closes the file
	''' and exits; the result stays False unless the error comes after it was set to True.
	''' </summary>
	Public Function readData(ByRef dataIn As t_Radio, ByRef path As String) As Boolean
		On Error GoTo NoFileErr
		Dim i As Short
		Dim ff As Short
		Dim header As String
		ff = FreeFile()
		FileOpen(ff, path, OpenMode.Binary, OpenAccess.Read)
		' In Binary mode FileGet reads as many characters as the string already holds, so padding
		' to five sets the tag length.
		header = New String(" ", 5)
		FileGet(ff, header, , False)
		FileClose(ff)
		If header = "RRCP4" Then
			FileOpen(ff, path, OpenMode.Binary, OpenAccess.Read)
			FileGet(ff, SourceRadio)
			For i = 0 To 511
				inbuf(i) = SourceRadio.Buf(i)
			Next 
			Dim v As Integer
			v = SourceRadio.RadioType
			' Bit 7 marks narrowband compliance. The low seven bits are formatted as hex and read
			' back as decimal, so v = 150 gives 22, then hex "16", then RadioType 16, while v =
			' 130 gives 2.
			If v >= 128 Then
				NBCompliant = True
				RadioType = CByte(Val(Hex(v And 127)))
			Else
				NBCompliant = False
				RadioType = CByte(v)
			End If
			ModelName = SourceRadio.ModelName
			' Drops trailing spaces so the names below match exactly.
			ModelName = RTrim(ModelName)
			MURS = False
			DTOnly = False
			' A name with a trailing L or G becomes its -G form, and one with H or O becomes its
			' -O form. Hyphenated names keep their text, and unlisted names pass through trimmed.
			' MURS is set for one model only, and DTOnly for the DT- names.
			Select Case ModelName
				Case "DTX-145M"
					ModelName = "DTX-145M"
					MURS = True
				Case "DR-142L"
					ModelName = "DR-142-G"
				Case "DR-142H"
					ModelName = "DR-142-O"
				Case "DTX-142L"
					ModelName = "DTX-142-G"
				Case "DTX-142H"
					ModelName = "DTX-142-O"
				Case "DTX-442L"
					ModelName = "DTX-442-G"
				Case "DTX-442H"
					ModelName = "DTX-442-O"
				Case "DR-142G"
					ModelName = "DR-142-G"
				Case "DR-142O"
					ModelName = "DR-142-O"
				Case "DTX-142G"
					ModelName = "DTX-142-G"
				Case "DTX-142O"
					ModelName = "DTX-142-O"
				Case "DTX-442G"
					ModelName = "DTX-442-G"
				Case "DTX-442O"
					ModelName = "DTX-442-O"
				Case "DTX-145-G"
					ModelName = "DTX-145-G"
				Case "DTX-145-O"
					ModelName = "DTX-145-O"
				Case "DTX-145M"
					ModelName = "DTX-145M"
				Case "DT-145-G"
					ModelName = "DT-145-G"
					DTOnly = True
				Case "DT-145-O"
					ModelName = "DT-145-O"
					DTOnly = True
				Case "DR-145-G"
					ModelName = "DR-145-G"
				Case "DR-145-O"
					ModelName = "DR-145-O"
				Case "DTX-445-G"
					ModelName = "DTX-445-G"
				Case "DTX-445-O"
					ModelName = "DTX-445-O"
				Case "DTX-445-H"
					ModelName = "DTX-445-H"
				Case "DTX-446-O"
					ModelName = "DTX-446-O"
				Case "DTX-445-H"
					ModelName = "DTX-445-H"
				Case "DT-445-G"
					ModelName = "DT-445-G"
					DTOnly = True
				Case "DT-445-O"
					ModelName = "DT-445-O"
					DTOnly = True
				Case "DT-445-H"
					ModelName = "DT-445-H"
					DTOnly = True
				Case "DT-446-T"
					ModelName = "DT-446-T"
					DTOnly = True
				Case "DR-445-G"
					ModelName = "DR-445-G"
				Case "DR-445-O"
					ModelName = "DR-445-O"
				Case "DR-445-H"
					ModelName = "DR-445-H"
				Case "DR-446-T"
					ModelName = "DR-446-T"
			End Select
			FWRev = SourceRadio.FWRev
			FileClose(ff)
		Else
			MsgBox("This doesn't appear to be a valid Radio data file...Please try again.", MsgBoxStyle.Critical, "Invalid Data File")
			readData = False
			FileClose(ff)
			Exit Function
		End If
		
		' A RadioType not listed here leaves MemMapID as it was before this call.
		Select Case RadioType
			Case DTX142
				' 40 = DTX142 through FW V4.50 50 = DTX142 thru FW V5.0
				MemMapID = 40
			Case DTX142C
				MemMapID = 50
			Case JMX141X
				MemMapID = 30
			Case SST444X
				MemMapID = 5
			Case DTX145A
				' 60 = DTXx45 from FW V4.60 thru FW V5.33
				MemMapID = 60
			Case DTX145B
				' 65 = DTXx45 from FW V5.60
				MemMapID = 65
		End Select
		readData = True
		
		' These tests compare against the normalized names from the Select above, so a name must
		' be in that form to change the controls.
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
		If RadioType = DTX145A Or RadioType = DTX145B Or RadioType = DTX446 Then
			frmMain._mEdit_6.Visible = True
			frmMain.mTuneRadio.Visible = True
			frmMain.chk_Aux_Out_On.Visible = True
		Else
			frmMain._mEdit_6.Visible = False
			frmMain.mTuneRadio.Visible = False
			frmMain.chk_Aux_Out_On.Visible = False
		End If
		Exit Function
NoFileErr: 
		FileClose(ff)
		Exit Function
	End Function
End Module
