' Starts the main form and fills it from a connected radio. On load, the form sizes the shared
' radio and channel arrays and lists serial ports with FindPorts. It then restores the port,
' config code and model from a binary rcps.ini record in the user's application-data folder,
' writing defaults when needed. It then either reads the radio or keeps Load spinning until a
' model is chosen. ReadRadio gets the model from ListenForModel and the data from
' ListenForAllData, copies inbuf into RadioData, and hands off to LoadMainFormData, which picks
' the matching cmbType entry, adjusts model-specific controls and calls LoadChannelData to build
' the eight-row channel grid. WaitForModel is the flag shared between Load's wait loop and a
' successful read.
Imports System.IO
Imports System.IO.Ports
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim CfgCode As String = ""
        Dim FFree As Short

        ' ReDim bounds are inclusive upper indices, so ChanStruct(9, 18) holds 10 x 19 elements,
        ' and LoadChannelData's rows 0 to 7 with column 3 fall inside it.
        ReDim RadioData.ChanStruct(9, 18)
        ReDim RadioData.ChanData(10)
        ReDim RadioData.FreqTable(20)
        ReDim RadioData.BWTable(20)
        ReDim DestRadio.Buf(512)
        ReDim DestRadio.Future(12)
        ReDim SourceRadio.Buf(512)
        ReDim SourceRadio.Future(12)
        ReDim RadioData.UserPrefs.RXFreq(10)
        ReDim RadioData.UserPrefs.TXFreq(10)
        ReDim currAlignmentData.IndPWRH(10)
        ReDim currAlignmentData.IndPWRL(10)

        ReDim RadioChannelData.B_ChanStruct(10, 16)
        ReDim RadioChannelData.NonB_ChanStruct(10, 16)
        ReDim RadioChannelData.RXChanDataR(10)
        ReDim RadioChannelData.RXChanDataR2(10)
        ReDim RadioChannelData.RXChanDataC(10)
        ReDim RadioChannelData.RXChanDataA(10)
        ReDim RadioChannelData.TXChanDataR(10)
        ReDim RadioChannelData.TXChanDataR2(10)
        ReDim RadioChannelData.TXChanDataC(10)
        ReDim RadioChannelData.TXChanDataA(10)

        cbComPorts.Enabled = False
        JMX141QcTblLoad()
        frmConvChnl.DQCTableInit()
        ' ChnlLim starts at 4 before any read; LoadChannelData later copies it into Index.
        RadioData.UserPrefs.ChnlLim = 4
        ' Mono maps a form only after its Load, so it is hidden and shown again to appear now.
        Me.Visible = False
        Me.Visible = True

        'Set the title for the main program
        If My.Application.Info.Version.MinorRevision > 0 Then
            ' A nonzero MinorRevision marks a beta title and is padded to two digits by the "0#"
            ' format, so revision 5 shows as "05".
            Me.Text = "RALREDOR SOLVEVIA-PCPS-" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & Format(My.Application.Info.Version.MinorRevision, "0#") & " Beta"
        Else
            Me.Text = "RALREDOR SOLVEVIA-PCPS-" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        End If

        ' Initialize form components
        FrameStatus.Visible = False
        ProgressBar1.Visible = False
        Chan2Copy = 0
        AnyFreq = False
        ' Both file dialogs open in the program's own folder.
        openFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath
        SaveFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath

        FFree = FreeFile()

        FindPorts()

        'Check to see if Radio hidden file exists
        MyPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\BELDATIX"
        ' The folder holds rcps.ini; it is created here so the default record below has somewhere
        ' to be written.
        Try
            If System.IO.Directory.Exists(MyPath) = False Then
                ' Create the directory it does not exist. 
                System.IO.Directory.CreateDirectory(MyPath)
            End If
        Finally
        End Try

        ' rcps.ini does not exist
        ' let's create it with the default com port if it exists
        ' else warn them to choose one from the menu

        If (Len(VB.Dir(MyPath & "\rcps.ini", FileAttribute.Normal))) Then
            ' rcps.ini is a single fixed record read and written whole with FileGet and FilePut in
            ' Binary mode, so the layout of IniData is the file format.
            FFree = FreeFile()
            FileOpen(FFree, MyPath & "\rcps.ini", OpenMode.Binary)
            FileGet(FFree, IniData)
            CurrComPort = IniData.CurrComPort
            CfgCode = RTrim(IniData.CurrFingerCode)
            ModelName = RTrim(IniData.ModelName)
            ' A config code longer than three characters splits into a three-letter finger code
            ' and a numeric ProgCfg from characters 4 and 5: "ATE0" gives "ATE" and 0, "ATE1"
            ' gives "ATE" and 1.
            If (Len(CfgCode) > 3) Then
                CurrFingerCode = Mid(CfgCode, 1, 3)
                ProgCfg = Val(Mid(CfgCode, 4, 2))
                ' And with -1 leaves ProgCfg unchanged, so any nonzero ProgCfg turns automatic
                ' reading off and 0 turns it on.
                If (ProgCfg And -1) Then
                    AutoRead.Checked = False
                    Auto_Read = False
                Else
                    AutoRead.Checked = True
                    Auto_Read = True
                End If
            Else ' must be SA* or TL*
                CurrFingerCode = RTrim(IniData.CurrFingerCode)
                ProgCfg = 0
                AutoRead.Checked = True
                Auto_Read = True
            End If
            ' A stored port of 0 or above 256 is outside the range the port check below accepts,
            ' so the record is rewritten with the first listed port and default model settings.
            If (CurrComPort = 0) Or (CurrComPort > 256) Then
                FileClose(FFree)
                ' Combo items have the form "COM n", so taking text from position 5 gives the
                ' number: "COM 3" yields 3.
                CurrComPort = VB.Mid(CStr(cbComPorts.Items(0)), 5)
                CurrFingerCode = "ATE"
                ModelName = "SOLVEVIA-X45"
                ProgCfg = 0
                AutoRead.Checked = True
                Auto_Read = True
                FFree = FreeFile()
                FileOpen(FFree, MyPath & "\rcps.ini", OpenMode.Binary)
                IniData.CurrComPort = CurrComPort
                ' The stored code is the finger code followed by ProgCfg, "ATE" and 0 giving
                ' "ATE0", which on the next start is longer than three characters and parses back
                ' to ProgCfg 0.
                IniData.CurrFingerCode = CurrFingerCode & CStr(ProgCfg)
                IniData.ModelName = ModelName
                FilePut(FFree, IniData)
            End If
            ' Handle no rcps.ini
        ElseIf (cbComPorts.Items.Count <> 0) Then
            FileClose(FFree)
            CurrComPort = VB.Mid(CStr(cbComPorts.Items(0)), 5)
            CurrFingerCode = "ATE"
            ModelName = "SOLVEVIA-X45"
            ProgCfg = 0
            AutoRead.Checked = True
            Auto_Read = True
            FFree = FreeFile()
            FileOpen(FFree, MyPath & "\rcps.ini", OpenMode.Binary)
            IniData.CurrComPort = CurrComPort
            IniData.CurrFingerCode = CurrFingerCode & CStr(ProgCfg)
            IniData.ModelName = ModelName
            FilePut(FFree, IniData)
            FileClose(FFree)
        End If
        ' Closes the record handle left open by the first branch, either the one read or the one
        ' rewritten.
        FileClose(FFree)

        Refresh()
        WaitForModel = False
        fmChCntrls.Enabled = False
        dgvChannel.Enabled = False

        cbComPorts.Enabled = True ' re-enable
        ' comavail was set by FindPorts when any port name was found.
        If comavail Then
            ' This repeats the prompt until the entered port exists (Exit Do) or the user gives 0.
            ' A number outside the port table (1 to 256) is an invalid port like any other; a typed
            ' one is held within the range of CurrComPort.
            Do
                If CurrComPort > 0 And CurrComPort <= 256 AndAlso AvComPorts(CurrComPort) <> "" Then
                    ' We have a valid Com Port currently defined
                    If Not SetSerialPort() Then
                        End
                    End If
                    If Auto_Read Then
                        ' Read the radio upon successful completion of init
                        DisableMenus()
                        If ReadRadio() Then
                            If (RadioType = DTX142) Then
                                ' Disable the Right-click menu for copy/paste
                                cmsCopyChan.Visible = False
                                cmsPasteChan.Visible = False
                                ToolStripSeparator1.Visible = False
                                cmsPasteAllChan.Visible = False
                            Else
                                cmsCopyChan.Visible = True
                                cmsPasteChan.Visible = True
                                ToolStripSeparator1.Visible = True
                                cmsPasteAllChan.Visible = True
                            End If
                        Else
                            ' A failed read leaves the model choice to the user, so the wait loop
                            ' below runs.
                            WaitForModel = True
                        End If
                    Else
                        WaitForModel = True
                    End If
                    Exit Do
                Else
                    ' Com port chosen via rcps.ini is invalid (aka does not exist)
                    ' Prompt for correct Com port
                    CurrComPort = Math.Max(Math.Min(Val(InputBox("Comm Port " & CStr(CurrComPort) _
                    & " is invalid. Enter new Comm Port (" & AvComPortsStr & ")")), Short.MaxValue), Short.MinValue)
                    ' Port 0 ends the loop with serial menus disabled and the combo showing that
                    ' no port is chosen.
                    If CurrComPort = 0 Then
                        ' We reach this only when user selects comport of 0
                        WaitForModel = True
                        cbComPorts.Text = "Comm Not Selected"
                        mfileSave.Enabled = False
                        mfilePrint.Enabled = False
                        mradioRead.Enabled = False
                        mradioProgram.Enabled = False
                        mradioTerminal.Enabled = False
                        mradioFirmware.Enabled = False
                        _menuEdit_0.Enabled = True
                        mRadioID.Enabled = False
                        mTuneRadio.Enabled = False
                    End If
                End If ' Valid Com port check
            Loop Until CurrComPort = 0
        Else
            ' COM port not detected
            WaitForModel = True
            cbComPorts.Text = "No Com Available"
            mfileSave.Enabled = False
            mfilePrint.Enabled = False
            mradioRead.Enabled = False
            mradioProgram.Enabled = False
            mradioTerminal.Enabled = False
            mradioFirmware.Enabled = False
            mRadioID.Enabled = False
            mTuneRadio.Enabled = False
        End If
        ' A temporary "select model or read radio" entry is appended and selected so the combo
        ' shows a prompt instead of a real model while Load waits.
        If WaitForModel Then
            cmbType.Enabled = False
            cmbType.SelectedIndex = 0
            Me.Enabled = True
            cmbType.Items.Add("select model or read radio")
            cmbType.SelectedIndex = cmbType.Items.Count - 1
            cmbType.Enabled = True
            EnableMenus()
            ' Disable all Radio Menus
            mfileSave.Enabled = False
            mfilePrint.Enabled = False
            mradioProgram.Enabled = False
            mRadioID.Enabled = False
            mTuneRadio.Enabled = False
            mradioFirmware.Enabled = False
            Me.Focus()
            ' A model picked in the list is acted on while waiting.
            Reading = False
            ' Load does not finish until WaitForModel goes False. ReadRadio clears it after a full
            ' successful read, Init_Channels after a model's defaults load, and DoEvents keeps the
            ' form responsive in the meantime.
            Do While WaitForModel
                Application.DoEvents()
            Loop
            ' Removes the temporary prompt, which must still be the last item in the list.
            cmbType.Items.RemoveAt(cmbType.Items.Count - 1)
        End If
        ' Menus are re-enabled on every path, including after a successful automatic read.
        EnableMenus()
        LastPW = ""
        Reading = False
    End Sub

    Public Function FindPorts() As Boolean
        ' Get the system Com port names
        Dim PortName As String
        Dim i As Short
        Dim ComPorts As String()

        ' Returns True when at least one port name was found; comavail mirrors this for Load.
        FindPorts = False ' Init to not found
        comavail = False ' init in case no ports
        ' Clearing the first 256 entries drops ports found by an earlier call before the new list
        ' is built.
        Array.Clear(AvComPorts, 0, 256)
        cbComPorts.Items.Clear()
        AvComPortsStr = ""
        ' On Unix the names are files in the working folder; IsNumeric on the text after "COM"
        ' keeps "COM7" and drops a name such as "COMx".
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Mono opens "COMn" in the working folder, so its COMn entries are the ports here.
            ComPorts = Array.FindAll(Array.ConvertAll(Directory.GetFileSystemEntries(".", "COM*"), AddressOf Path.GetFileName), Function(n) IsNumeric(VB.Mid(n, 4)))
        Else
            ComPorts = IO.Ports.SerialPort.GetPortNames
        End If
        For Each PortName In ComPorts
            ' Each entry is indexed and valued by its number text: "COM3" sets AvComPorts(3) to
            ' "3". AvComPortsStr grows as "3, " then "3, 5, ", trailing separator kept, and
            ' appears in Load's port prompt.
            AvComPorts(VB.Mid(PortName, 4)) = VB.Mid(PortName, 4)
            AvComPortsStr = AvComPortsStr & VB.Mid(PortName, 4) & ", "
            comavail = True
            FindPorts = True
        Next
        If comavail Then
            ' Only ports 1 to 50 reach the combo, in ascending order whatever order the names
            ' arrived in; higher ports stay in AvComPorts and AvComPortsStr.
            For i = 1 To 50 ' checked for existence instead
                If AvComPorts(i) <> 0 Then
                    cbComPorts.Items.Add("COM " & AvComPorts(i))
                End If
            Next
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Probes a port by opening it. With On Error Resume Next, a failed Open falls through with
    ''' IsOpen False, so any error returns False. SerialPort1 keeps the probed PortName afterwards.
    ''' </summary>
    Public Function IsComPortAvailable(ByVal portNum As Integer) As Boolean
        On Error Resume Next
        Dim retval As Boolean = False
        SerialPort1.PortName = "COM" & portNum
        SerialPort1.Open()
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
            retval = True
        End If
        Return retval
    End Function

    Public Function ReadRadio() As Boolean
        Dim TempID As Byte
        Dim ModelDescr As String
        Dim EEVer As Single

        ' Every early exit leaves the result False; only the full path reaching the end returns
        ' True.
        ReadRadio = False ' don't be hasty!
        Reading = True
        Me.Cursor = Cursors.WaitCursor
        UpdateStatusBarText("Reading Radio", "Reading Data from Radio...")
        ' ModelDescr is cleared first so the "Unrecognized" test sees only what ListenForModel
        ' leaves in it, telling an unknown model apart from no radio.
        ModelDescr = ""
        If Not ListenForModel(TempID, ModelDescr, EEVer, MemMapID) Then
            If ModelDescr = "Unrecognized" Then
                Beep()
                MsgBox("Radio Model is not recognized!  Update Programmer!", MsgBoxStyle.Critical, "New Model!")
                Me.BringToFront()
                EnableMenus()
                FrameStatus.Visible = False
                ResetStatusBar()
                Me.Cursor = Cursors.Default
                Reading = False
                Me.Enabled = True
            Else
                Beep()
                MsgBox("Radio is not detected!", MsgBoxStyle.Critical, "No Radio!")
                Me.BringToFront()
                EnableMenus()
                FrameStatus.Visible = False
                ResetStatusBar()
                Me.Cursor = Cursors.Default
                Reading = False
                Me.Enabled = True
            End If
            Exit Function
        End If
        ' RadioType changes only after detection succeeds, so a failed detect keeps the previous
        ' type.
        RadioType = TempID

        If RadioType = DTX142 Then
            ' Disable the Right-click menu for copy/paste
            cmsCopyChan.Visible = False
            cmsPasteChan.Visible = False
            ToolStripSeparator1.Visible = False
            cmsPasteAllChan.Visible = False
        Else
            cmsCopyChan.Visible = True
            cmsPasteChan.Visible = True
            ToolStripSeparator1.Visible = True
            cmsPasteAllChan.Visible = True
        End If

        ' TYPE OF RADIO TO BE SERVICED
        ModelName = RTrim(ModelDescr)
        ' The progress bar steps through 25, 50, 80 and 100 as detection, data transfer,
        ' narrowband check and grid fill complete.
        ProgressBar1.Value = 25

        If ListenForAllData() Then

            ProgressBar1.Value = 50
            ' COPY THE INPUT BUFFER TO THE RADIODATA STRUCT'
            InBuftoRadioData(RadioData, inbuf)
            ' RMODEL is overwritten with the detected ID after the buffer copy, so the detected
            ' model wins over what the data held.
            RadioData.ReadOnlys.RMODEL = TempID
            If CheckForWBRadioData() Then
                If NBCompliant Then
                    ' no further action required
                Else
                    If (MsgBox("This radio does not conform to the FCC narrowband mandate." & vbCrLf _
                    & "       Do you wish to update for narrowband compliance?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                    "FCC Narrowband Update") = MsgBoxResult.Yes) Then
                        ' Channel bandwidths are reset only when the user answers Yes, and the
                        ' change stays in memory until the radio is programmed.
                        Init_CH_BW()
                        MsgBox("Update is not complete until the radio is programmed.", MsgBoxStyle.OkOnly, "FCC Narrowband Update")
                    End If
                End If
            End If
            ProgressBar1.Value = 80
            ' FILL IN CONVENTIONAL DATA (into dgv)
            LoadMainFormData()
            ProgressBar1.Value = 100
            ' Clearing WaitForModel releases Load's wait loop once the data is fully loaded.
            WaitForModel = False
            mradioFirmware.Enabled = True
        Else
            Beep()
            MsgBox("Error reading Data!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Data Error!")
            FrameStatus.Visible = False
            ResetStatusBar()
            Me.Cursor = Cursors.Default
            Reading = False
            Me.Enabled = True
            Exit Function
        End If

        ReadRadio = True
        FrameStatus.Visible = False
        ResetStatusBar()
        Me.Enabled = True ' Added v2.2.0.1 March 5, 2008
        Me.Cursor = Cursors.Default
        Reading = False
    End Function

    Private Function LoadMainFormData() As Boolean
        Dim ModelIndex As Short

        ' Any channel held for copying is forgotten when new data arrives.
        Chan2Copy = 0
        cmbType.Enabled = False
        ' Find the Model
        For ModelIndex = 0 To (cmbType.Items.Count - 1)
            ' Each entry is selected in turn while searching, with the combo disabled so the user
            ' cannot change it meanwhile.
            cmbType.SelectedIndex = ModelIndex
            ' The match is by substring, so the first entry in list order whose text contains
            ' ModelName wins.
            If InStr(CStr(cmbType.SelectedItem), ModelName) > 0 Then
                cmbType.SelectedIndex = ModelIndex
                Exit For
            End If
        Next ModelIndex
        ' A For loop that runs to the end leaves ModelIndex at Items.Count, so this means no entry
        ' contained ModelName.
        If (ModelIndex >= cmbType.Items.Count) Then
            ' With no match, entry 0 is used and ModelName becomes its first eight characters, so
            ' later name checks compare against that entry.
            cmbType.SelectedIndex = 0
            ModelName = ""
            ModelName = VB.Left(cmbType.Text, 8)
        End If
        ' ModelDescription takes the full text of the chosen entry, not just the eight-character
        ' name.
        ModelDescription = CStr(cmbType.Items.Item(cmbType.SelectedIndex))
        cmbType.Enabled = True
        ' Models without a Quick Sleep setting hide its box
        If ModelName = "DT-142-O" Or ModelName = "DT-142-G" Or _
        ModelName = "DT-442-O" Or ModelName = "DT-442-G" Then
            ' 300-400/450-470MHz DT-4xx-X, DT-1xx-X
            chkQuickSleep.Visible = False
        ElseIf ModelName = "DT-145-O" Or ModelName = "DT-145-G" Or _
        ModelName = "DT-445-O" Or ModelName = "DT-445-G" Or ModelName = "DT-445-H" Then
            ' 136-174MHz DT-4xx-X, DT-1xx-X
            chkQuickSleep.Visible = False
        Else
            ' Every other model shows the Quick Sleep box.
            chkQuickSleep.Visible = True
        End If
        ' DR-1xx-X receivers have no TX timeout to set
        If ModelName = "DR-142-O" Or ModelName = "DR-142-G" Or _
        ModelName = "DR-442-O" Or ModelName = "DR-442-G" Or ModelName = "DR-442-H" Then

            ' 300-400/420-480MHz DR-4xx-X, DR-1xx-X
            _lblMain_0.Visible = False ' TX Timeout label
            _txtMain_0.Visible = False ' TX Timeout value
            _lblUOM_0.Visible = False ' W (UOM)
        ElseIf ModelName = "DR-145-O" Or ModelName = "DR-145-G" Or _
        ModelName = "DR-445-O" Or ModelName = "DR-445-G" Or ModelName = "DR-445-H" Then
            ' 136-174MHz DR-4xx-X, DR-1xx-X
            _lblMain_0.Visible = False ' TX Timeout label
            _txtMain_0.Visible = False ' TX Timeout value
            _lblUOM_0.Visible = False ' W (UOM)
        Else
            _lblMain_0.Visible = True
            _txtMain_0.Visible = True
            _lblUOM_0.Visible = True
        End If

        ' Display customer EE ID
        rtbCustID.Text = RadioData.UserPrefs.EECust

        ' now fill in the channel data
        LoadChannelData() ' inits conv and trunk dgv

        ' Always returns True; callers learn nothing about whether a model matched.
        Return True
    End Function

    Private Sub LoadChannelData()
        Dim Offx1 As Integer    ' beginning of Tx freq index
        Dim OffEnd As Integer
        Dim OutBuf As String
        Dim ConvIndex As Integer

        rtbCustID.Text = RadioData.UserPrefs.EECust
        dgvChannel.Rows.Clear()
        ' The grid is fixed at eight rows and three columns; SetColWidth runs after sizing so its
        ' header numbering covers the new rows.
        dgvChannel.RowCount = 8
        dgvChannel.ColumnCount = 3
        SetColWidth()
        ' HaveNarrowBand is cleared before the rows are built, and a non-empty value afterwards
        ' raises the EOT/HOT warning below.
        HaveNarrowBand = ""

        ' Only the listed radio types fill the grid; any other type leaves the rows blank but
        ' still selects a cell and enables the controls.
        Select Case RadioType
            Case DTX142, DTX142B, DTX142C, DTX145A, DTX145B
                Index = RadioData.UserPrefs.ChnlLim
                For ConvIndex = 0 To 7
                    ' Value 2 in element 3 of a channel's structure marks it deleted, and such a
                    ' row shows only "Deleted".
                    If (RadioData.ChanStruct(ConvIndex, 3) And 2) Then
                        dgvChannel.Rows(ConvIndex).Cells(0).Value = "Deleted"
                    Else
                        OutBuf = MakeConvString(ConvIndex)
                        'Fill EE Data
                        OffEnd = Len(OutBuf)
                        ' With "Tx" in the text, column 0 takes everything before it and column 1
                        ' runs from "Tx" up to the last four characters. For a 40-character string
                        ' with "Tx" at 21, that is characters 1 to 20 and 21 to 36.
                        Offx1 = InStr(OutBuf, "Tx")
                        If Offx1 = 0 Then
                            ' Without "Tx", column 0 runs up to and including the first comma of
                            ' ", ,", and is empty if that pattern is absent.
                            dgvChannel.Rows(ConvIndex).Cells(0).Value = Microsoft.VisualBasic.Left(OutBuf, InStr(OutBuf, ", ,"))
                        Else
                            dgvChannel.Rows(ConvIndex).Cells(0).Value = Microsoft.VisualBasic.Left(OutBuf, Offx1 - 1)
                            dgvChannel.Rows(ConvIndex).Cells(1).Value = Microsoft.VisualBasic.Mid(OutBuf, Offx1, OffEnd - Offx1 - 3)
                        End If
                        ' Column 2 takes the last two characters of the built string.
                        dgvChannel.Rows(ConvIndex).Cells(2).Value = Microsoft.VisualBasic.Right(OutBuf, 2)
                    End If
                Next
                _txtMain_0.Text = RadioData.UserPrefs.EETot
                chkPowerSave.CheckState = VB.IIf(RadioData.UserPrefs.PSEB, 1, 0)
                chkQuickSleep.CheckState = VB.IIf(RadioData.UserPrefs.QSEB, 1, 0)
                chk_Aux_Out_On.CheckState = VB.IIf(RadioData.UserPrefs.AuxOut_On, 1, 0)
            Case DTX446
                Index = RadioData.UserPrefs.ChnlLim
                ' Same layout as above but without column 2, which SetColWidth hides for this
                ' type.
                For ConvIndex = 0 To 7
                    If (RadioData.ChanStruct(ConvIndex, 3) And 2) Then
                        dgvChannel.Rows(ConvIndex).Cells(0).Value = "Deleted"
                    Else
                        OutBuf = MakeConvString(ConvIndex)
                        'Fill EE Data
                        OffEnd = Len(OutBuf)
                        Offx1 = InStr(OutBuf, "Tx")
                        If Offx1 = 0 Then
                            dgvChannel.Rows(ConvIndex).Cells(0).Value = Microsoft.VisualBasic.Left(OutBuf, InStr(OutBuf, ", ,"))
                        Else
                            dgvChannel.Rows(ConvIndex).Cells(0).Value = Microsoft.VisualBasic.Left(OutBuf, Offx1 - 1)
                            dgvChannel.Rows(ConvIndex).Cells(1).Value = Microsoft.VisualBasic.Mid(OutBuf, Offx1, OffEnd - Offx1 - 3)
                        End If
                    End If
                Next
                _txtMain_0.Text = RadioData.UserPrefs.EETot
                chkPowerSave.CheckState = VB.IIf(RadioData.UserPrefs.PSEB, 1, 0)
                chkQuickSleep.CheckState = VB.IIf(RadioData.UserPrefs.QSEB, 1, 0)
                chk_Aux_Out_On.CheckState = VB.IIf(RadioData.UserPrefs.AuxOut_On, 1, 0)
        End Select
        If HaveNarrowBand <> "" Then

            OutBuf = "Channel(s) " & HaveNarrowBand & " are programmed for EOT/HOT operation" _
            & " and Narrowband. For the proper operation for both EOT/HOT operation, " _
            & "uncheck the narrowband box. Failure to use this setting will result in too " _
            & "low a deviation for satisfactory EOT/HOT communication."
            MsgBox(OutBuf, MsgBoxStyle.Exclamation, "Warning!")
        End If

        ' Select the current channel and focus on it
        dgvChannel.CurrentCell = dgvChannel.Item(0, chanselect - 1)

        'Enable Command Form
        fmChCntrls.Enabled = True
        dgvChannel.Enabled = True
        dgvChannel.Focus()

    End Sub

    Private Sub SetColWidth()
        ' Set all values in dgv rowheader
        Dim myrow As DataGridViewRow
        Dim i As Short = 1
        ' Row headers are numbered from 1, skipping the placeholder new row so numbering matches
        ' real channels.
        For Each myrow In dgvChannel.Rows
            If myrow.IsNewRow Then
                Continue For
            End If
            myrow.HeaderCell.Value = CStr(i)
            i += 1S
        Next
        With dgvChannel
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
        End With
        ' The third column is hidden only for DTX446, whose rows never fill it.
        If (RadioType = DTX446) Then
            ' hide the third column on dgvChannel
            dgvChannel.Columns(2).Visible = False
        Else
            dgvChannel.Columns(2).Visible = True
        End If
    End Sub

End Class
