Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''Main Menu Code''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


    'Program Radio to (Blank or Same Type Customer ID) - SOLVEVIA Radio
    Private Sub mradioProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mradioProgram.Click

        Dim DetectedType As Byte
        Dim UserReply As Integer

        Dim DetectedModel As String = ""

        Dim LocalType As Byte
        Dim LocalFW As Single
        Dim LocalMemMapID As Short
        Dim TempTextBox As TextBox
        Dim Counter As Integer
        Dim Counter2 As Integer

        Dim bNBCompliant As Boolean
        Dim bConvertX10toX02B As Boolean = False

        DisableMenus()
        'enforces txtline2_leave event in case someone programs right after making a change in line 2
        If (rtbCustID.Focused) Then
            rtbCustID_Leave(rtbCustID, New System.EventArgs())
        End If
        'enforces _txtMain_leave event in case someone programs right after making a change in line 1
        If (_txtMain_0.Focused) Then
            _txtMain_0_Leave(_txtMain_0, New System.EventArgs())
        End If

        ' Snapshot of NBCompliant taken before detection. The narrowband check below runs only if
        ' it switched from False to True during detection, and a cancel restores this value.
        bNBCompliant = NBCompliant
        ' Keeps the loaded data's type before AdjustRadioType runs. The conversion test below
        ' reads this saved value, because RadioType itself is set to 48 there.
        LocalType = RadioType

        If Not ListenForModel(DetectedType, DetectedModel, LocalFW, LocalMemMapID) Then
            Beep()
            MsgBox("Radio is not detected!", MsgBoxStyle.Critical, "No Radio!")

            BringToFront()               ' Bring message box back to front since we disabled
            EnableMenus()
            Exit Sub

        Else
            ' Programming needs the detected model name to equal ModelName. Type 22 data only fits
            ' a radio reporting 22, and a radio reporting 22 only takes type 22 data. Other types
            ' go through AdjustRadioType, where a result of 1 means the requested frequencies are
            ' unsupported.
            If DetectedModel = ModelName And Not RadioType = DTX142C And Not DetectedType = DTX142C Then
                If (AdjustRadioType(DetectedType, RadioType) = 1) Then
                    MsgBox("Warning: This radio does not support the frequencies requested. Contact RALREDOR for assistance.", MsgBoxStyle.Critical, "Radio Programming Error!")
                    BringToFront()               ' Bring message box back to front since we disabled
                    EnableMenus()
                    Exit Sub
                End If

            ElseIf (DetectedModel = ModelName And RadioType = DTX142C) Then
                If (DetectedType <> RadioType) Then
                    MsgBox("Warning! Incorrect radio type and it cannot be programmed into " & DetectedModel, MsgBoxStyle.Critical, "Radio Programming Error!")
                    BringToFront()               ' Bring message box back to front since we disabled
                    EnableMenus()
                    Exit Sub
                End If


            ElseIf (DetectedModel = ModelName And Not RadioType = DTX142C And DetectedType = DTX142C) Then
                MsgBox("Warning! Incorrect radio type and it cannot be programmed.", MsgBoxStyle.Critical, "Radio Programming Error!")
                BringToFront()               ' Bring message box back to front since we disabled
                EnableMenus()
                Exit Sub
            Else
                MsgBox("Warning! " & ModelName & " cannot be programmed into " & DetectedModel, MsgBoxStyle.Critical, "Radio Programming Error!")
                BringToFront()
                EnableMenus()
                Exit Sub
            End If
        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Need to continue processing if IC-W2A to 2020S??
        If (Not bNBCompliant = NBCompliant) And NBCompliant Then
            If Not CheckForWBRadioData() Then
                ' Do nothing because data is already FCC NB compliant
            Else
                ' Update data to be NaLa compliant
                UserReply = MsgBox("This radio information does not conform to the FCC narrowband mandate. To program " & vbCrLf & "it into this radio it must be updated. Do you wish to update for narrowband compliance?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "FCC Narrowband Update")
                BringToFront()

                ' Any answer but Yes in the Yes/No box cancels
                ' programming.
                If Not UserReply = MsgBoxResult.Yes Then
                    NBCompliant = bNBCompliant          ' Reenable Narrowband Freq Forcing if user canceled update
                    EnableMenus()
                    FrameStatus.Visible = False
                    Exit Sub
                Else
                    Init_CH_BW()
                End If
            End If
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        TempTextBox = New TextBox
        ' Data of type 30 is going into a radio that reports 48, so every RX and TX frequency is
        ' re-encoded for the 48 layout. Each is two bytes with the low byte first: RX at indexes
        ' 0/1, TX at 4/5. Bytes &H34, &H12 give &H1234 = 4660.
        If (LocalType = DTX145A And DetectedType = DTX145B) Then      ' If Firmware is upgrading and the cust id is matching
            bConvertX10toX02B = True
            RadioType = DTX145B
            ' Exactly eight channels, 0 to 7, are converted.
            For Counter = 0 To 7
                TempTextBox.Text = freqToStr6(RadioChannelData.B_ChanStruct(Counter, 1) * 256 + RadioChannelData.B_ChanStruct(Counter, 0), Counter, True)
                Call frmConvChnl.PreConvfreqToValues3(TempTextBox, True, Counter)
                RadioData.UserPrefs.RXFreq(Counter) = TempTextBox.Text

                TempTextBox.Text = freqToStr6(RadioChannelData.B_ChanStruct(Counter, 2 + 3) * 256 + RadioChannelData.B_ChanStruct(Counter, 2 + 2), Counter, False)
                Call frmConvChnl.PreConvfreqToValues3(TempTextBox, False, Counter)
                RadioData.UserPrefs.TXFreq(Counter) = TempTextBox.Text
            Next
        ElseIf (LocalType = DTX145B And DetectedType = DTX145A) Then
            ' Type 48 data going into a radio that reports 30: the counts are made again from the
            ' frequency texts, TX into the TX slots and RX into the RX slots, and the new counts
            ' replace those AdjustRadioType copied into the channel bytes above.
            bConvertX10toX02B = True
            For Counter2 = 0 To 7
                TempTextBox.Text = freqToStr6(RadioChannelData.B_ChanStruct(Counter2, 2 + 3) * 256 + RadioChannelData.B_ChanStruct(Counter2, 2 + 2), Counter2, False)
                Call frmConvChnl.PreConvfreqToValues3(TempTextBox, False, Counter2)
                TempTextBox.Text = freqToStr6(RadioChannelData.B_ChanStruct(Counter2, 1) * 256 + RadioChannelData.B_ChanStruct(Counter2, 0), Counter2, True)
                Call frmConvChnl.PreConvfreqToValues3(TempTextBox, True, Counter2)
            Next
            AdjustRadioType(DetectedType, RadioType)
        End If
        ' The scratch TextBox was only a carrier for the frequency conversion calls.
        TempTextBox.Dispose()
        UpdateStatusBarText("Programming Radio", "Sending data to radio...")
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Program the radio
        FrameStatus.Visible = True
        ProgressBar1.Visible = True
        ' Repaints so the progress frame shows before the blocking programming call.
        Me.Refresh()
        If Not ProgramRadio(RadioData, DetectedType, DetectedModel, LocalFW, LocalMemMapID) Then
            MsgBox("Programming failed! ", MsgBoxStyle.Critical, "Radio Programming Error!")
            BringToFront()               ' Bring message box back to front since we disabled
            EnableMenus()
            Exit Sub
        End If

        FrameStatus.Visible = False
        dgvChannel.Focus()
        EnableMenus()

        ' After a 30-to-48 conversion the radio is read back so the grid shows the data as the
        ' radio now holds it.
        If (bConvertX10toX02B) Then
            mradioRead.PerformClick()
        End If
    End Sub

    'Radio Monitor
    Private Sub mradioTerminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mradioTerminal.Click

        'behavior for turning the monitor off
        If mradioTerminal.Checked = True Then
            Timer1.Stop()
            mradioTerminal.Checked = False
            Me.mradioRead.Enabled = True
            Me.mradioProgram.Enabled = True
            mradioTerminal.Enabled = True
            Me.mradioFirmware.Enabled = True
            _menuFile_0.Enabled = True
            _menuEdit_0.Enabled = True
            rtbTerminal.Visible = False
            Timer1.Stop()

        Else
            'behavior for turning the monitor on
            Me.Refresh()
            mradioRead.Enabled = False
            mradioProgram.Enabled = False
            mradioFirmware.Enabled = False
            _menuFile_0.Enabled = False
            _menuEdit_0.Enabled = False
            mradioTerminal.Enabled = True
            mradioTerminal.Checked = True
            Timer1.Start()
            rtbTerminal.Visible = True
            rtbTerminal.BringToFront()
            rtbTerminal.Focus()
        End If
        'put the mouse pointer back
        Me.Cursor = Cursors.Default
    End Sub

    'Load new firmware into the radio
    Private Sub mradioFirmware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mradioFirmware.Click
        Dim FirmwareFile As String
        Dim DetectedType As Byte
        Dim DetectedModel As String = ""

        FirmwareFile = ""
        Dim user_reply As Integer
        Dim TempFWRev As Single
        Dim TempMemMapID As Short

        If Not ListenForModel(DetectedType, DetectedModel, TempFWRev, TempMemMapID) Then
            Beep()
            MsgBox("Radio is not detected!", MsgBoxStyle.Critical, "No Radio!")
            BringToFront()                              ' Bring message box back to front since we disabled
            EnableMenus()
            Exit Sub
        End If

        ' Types 7, 11, 21 and 22 use UpgradeFirmware. Types 30 and 48 use UpgradeFirmware168 with
        ' the narrowband check. Type 45 uses UpgradeFirmware168 without it.
        If DetectedType = JMX141X Or DetectedType = DTX142 Or DetectedType = DTX142B Or DetectedType = DTX142C Then
            'refresh screens and pop up file dialog
            Me.Refresh()
            openFileDialog1.Filter = "Radio Data Files (*.S19)|*.S19"
            openFileDialog1.FilterIndex = 2
            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                FirmwareFile = openFileDialog1.FileName
            End If
            'if they didn't cancel, do the firmware update, otherwise get out
            If FirmwareFile <> "" Then
                DisableMenus()
                UpdateStatusBarText("Programming Firmware", "Sending data to radio...")
                FrameStatus.Visible = True
                UpgradeFirmware(FirmwareFile, DetectedType)
                FrameStatus.Visible = False
                EnableMenus()
            Else
                FrameStatus.Visible = False
                EnableMenus()
            End If

        ElseIf DetectedType = DTX145A Or DetectedType = DTX145B Then

            'refresh screens and pop up file dialog
            Me.Refresh()
            openFileDialog1.Filter = "Radio Data Files (*.S19)|*.S19"
            openFileDialog1.FilterIndex = 2
            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                FirmwareFile = openFileDialog1.FileName
            End If
            'if they didn't cancel, do the firmware update, otherwise get out
            If FirmwareFile <> "" Then
                ' The ninth character from the end of the file name marks narrowband firmware with
                ' "N", as in "...N1234.S19". Firmware may load only when this mark matches
                ' NBCompliant. An "N" file on a radio that is not yet narrowband needs
                ' confirmation and is one-way. A file without the mark is refused once NBCompliant
                ' is set.
                If ((Mid(FirmwareFile, Len(FirmwareFile) - 8, 1) = "N") And (NBCompliant = True) Or (Not Mid(FirmwareFile, Len(FirmwareFile) - 8, 1) = "N") And (NBCompliant = False)) Then
                    DisableMenus()
                    UpdateStatusBarText("Programming Firmware", "Sending data to radio...")
                    FrameStatus.Visible = True
                    UpgradeFirmware168(FirmwareFile, DetectedType)
                    FrameStatus.Visible = False
                    EnableMenus()


                ElseIf ((Mid(FirmwareFile, Len(FirmwareFile) - 8, 1) = "N") And (NBCompliant = False)) Then
                    user_reply = MsgBox("This firmware update will enforce the FCC Narrowband" & vbCrLf & "Mandate and cannot be undone. Do you wish to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Narrowband Firmware Update")
                    BringToFront()

                    ' The order matters. Current data is read, forced to narrowband and written
                    ' back before the narrowband firmware goes in, so channels already meet the
                    ' mandate when the new firmware starts enforcing it. The radio is then reset
                    ' with "*00" and pinged before the upgrade.
                    If user_reply = MsgBoxResult.Yes Then
                        FrameStatus.Visible = True
                        UpdateStatusBarText("Reading Radio", "Reading Data from Radio...")

                        'Attempt to listen for the first data packet from radio
                        If Not ListenForAllData() Then
                            MsgBox("Radio is not detected!", MsgBoxStyle.Critical, "No Radio!")
                            BringToFront()                              ' Bring message box back to front since we disabled
                            EnableMenus()
                            Exit Sub
                        End If

                        ' Another valid data packet exists, so put in the RadioData variable
                        ' and continue reading the radio
                        InBuftoRadioData(RadioData, inbuf)

                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        ' Need to continue processing if IC-W2A to 2020S??
                        If CheckForWBRadioData() Then
                            ' Update data to be NaLa compliant
                            Init_CH_BW()               ' Place channels in NB if they are not already
                            UpdateStatusBarText("Programming Radio", "Sending Current Data to Radio...")
                            If Not ProgramRadio(RadioData, DetectedType, Name, TempFWRev, TempMemMapID) Then
                                MsgBox("Programming failed! ", MsgBoxStyle.Critical, "Radio Programming Error!")
                                BringToFront()               ' Bring message box back to front since we disabled
                                EnableMenus()
                                FrameStatus.Visible = False
                                Exit Sub
                            End If
                        End If
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        ' Quick delay to let radio programming to finsh
                        Sleep(1000)
                        UpdateStatusBarText("Programming Firmware", "Sending data to radio...")
                        DisableMenus()
                        FrameStatus.Visible = True
                        'Reset the radio
                        SendCommandToRadio("*00", 2, Echo)
                        Sleep(1000)
                        'Set up the radio to program customer data.
                        PingRadio()
                        'up grade the firmware.
                        UpgradeFirmware168(FirmwareFile, DetectedType)

                        FrameStatus.Visible = False
                        EnableMenus()
                        ' Narrowband forcing stays on from here, matching firmware that cannot be
                        ' undone.
                        NBCompliant = True          ' Ensure that the NB forcing is enabled after this upgrade
                    Else
                        FrameStatus.Visible = False
                        EnableMenus()
                    End If
                ElseIf ((Not Mid(FirmwareFile, Len(FirmwareFile) - 8, 1) = "N") And (NBCompliant = True)) Then
                    MsgBox("The firmware you selected is not narrowband compliant.", MsgBoxStyle.Critical, "Cannot Upgrade Firmware!")
                    FrameStatus.Visible = False
                    EnableMenus()
                    BringToFront()
                End If
            Else
                FrameStatus.Visible = False
                EnableMenus()
            End If
        ElseIf DetectedType = DTX446 Then

            'refresh screens and pop up file dialog
            Me.Refresh()
            openFileDialog1.Filter = "Radio Data Files (*.S19)|*.S19"
            openFileDialog1.FilterIndex = 2
            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                FirmwareFile = openFileDialog1.FileName
            End If
            'if they didn't cancel, do the firmware update, otherwise get out
            If FirmwareFile <> "" Then
                DisableMenus()
                UpdateStatusBarText("Programming Firmware", "Sending data to radio...")
                FrameStatus.Visible = True
                UpgradeFirmware168(FirmwareFile, DetectedType)
                FrameStatus.Visible = False
                EnableMenus()
            Else
                FrameStatus.Visible = False
                EnableMenus()
            End If

        Else
            MsgBox("Cannot Upgrade Firmware!,wrong radio type or older hardware version", MsgBoxStyle.Critical, "Cannot Upgrade Firmware!")
        End If
    End Sub

    'Ensure correct characters were entered into the combo box
    Private Sub cbComPorts_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbComPorts.KeyPress
        Dim IniNumber As Short
        Dim com_num As Integer
        Dim ComPortName As String

        ' Only Enter applies the typed port. Other keys edit the text normally.
        If InStr(CStr(e.KeyChar), Chr(13)) Then

            e.KeyChar = Chr(0)                  ' destroys enter input so no beep occurs

            ' Extract the user typed com port
            If UCase(Mid(cbComPorts.Text, 1, 3)) = "COM" Then
                ComPortName = Mid(cbComPorts.Text, 4)
            Else
                ComPortName = cbComPorts.Text
            End If

            ' Convert com port to number and check
            If Integer.TryParse(ComPortName, com_num) Then
                CurrComPort = com_num
                If Not SetSerialPort() Then               ' Set the comm port
                    ' Cannot open com port
                    cbComPorts.Text = "No Com Available"
                    Focus()
                    _menuRadio_0.HideDropDown()
                    Exit Sub
                End If

                IniNumber = FreeFile()
                cbComPorts.Text = "COM " & CStr(CurrComPort)
                ' The finger code and model name are fixed values here, whatever was set before.
                ' They are written to rcps.ini with ProgCfg appended to the code.
                CurrFingerCode = "ATE"
                ModelName = "SOLVEVIA-X45"

                IniNumber = FreeFile()
                ' File name => rcps.ini
                FileOpen(IniNumber, MyPath & "\rcps.ini", OpenMode.Binary)
                IniData.CurrComPort = CurrComPort           ' Set the com port
                IniData.CurrFingerCode = CurrFingerCode & CStr(ProgCfg)
                IniData.ModelName = ModelName               ' Set the modelname
                FilePut(IniNumber, IniData)      ' Put data in file
                FileClose(IniNumber)
                'sets the appropriate menu items to enabled
                Call EnableMenus()
                mfileSave.Enabled = False
                mfilePrint.Enabled = False
                Me.mradioRead.Enabled = True
                Me.mradioProgram.Enabled = False
                mradioTerminal.Enabled = True
                mRadioID.Enabled = False
                mTuneRadio.Enabled = False
                Me.mradioFirmware.Enabled = False
                Me.Focus()
                Me._menuRadio_0.HideDropDown()
            End If
        End If
    End Sub

    'Event handler for opening radio menu
    Private Sub _menuRadio_0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _menuRadio_0.MouseDown
        ' See if there are ports available on a click of the radio menu
        If Not FindPorts() Then
            cbComPorts.Text = "No Comport Available"
        End If
    End Sub

    'handles selecting com_port from dropdown list
    Private Sub cbComPorts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbComPorts.SelectedIndexChanged
        Dim ComNum As Integer
        Dim IniNumber As Short

        If cbComPorts.Text = "No Com Available" Then
        Else
            ' List entries read "COM n", so the number starts at character 5, as in "COM 12"
            ' giving 12.
            ComNum = CInt(Mid(cbComPorts.Text, 5))

            ' Port 0 is ignored and leaves the current port in place.
            If Not ComNum = 0 Then
                CurrComPort = ComNum

                If Not SetSerialPort() Then '             Set the comm port
                    ' Cannot open com port
                Else
                    ' Get items for .ini file
                    IniNumber = FreeFile()
                    CurrComPort = Mid(cbComPorts.Items(cbComPorts.SelectedIndex), 5)

                    CurrFingerCode = "ATE"
                    ModelName = "SOLVEVIA-X45"

                    IniNumber = FreeFile()
                    ' File name => rcps.ini
                    FileOpen(IniNumber, MyPath & "\rcps.ini", OpenMode.Binary)
                    IniData.CurrComPort = CurrComPort           ' Set the com port
                    IniData.CurrFingerCode = CurrFingerCode & CStr(ProgCfg)
                    IniData.ModelName = ModelName               ' Set the modelname
                    FilePut(IniNumber, IniData)      ' Put data in file
                    FileClose(IniNumber)
                    'sets the appropriate menu items to enabled
                    Call EnableMenus()
                    mfileSave.Enabled = False
                    mfilePrint.Enabled = False
                    Me.mradioRead.Enabled = True
                    Me.mradioProgram.Enabled = False
                    mradioTerminal.Enabled = True
                    mRadioID.Enabled = False
                    mTuneRadio.Enabled = False
                    Me.mradioFirmware.Enabled = False
                End If
                Me.Focus()
                Me._menuRadio_0.HideDropDown()
            End If

        End If
    End Sub

    'Handles user selecting different operations to execute
    'on clipboard data
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Dim stringItemText As String

        ContextMenuStrip1.Visible = False
        stringItemText = e.ClickedItem.Text

        'paste to channel
        If stringItemText = "Copy Channel" Then
            Chan2Copy = chanselect
            'enable the cut buffer to be pasted
            cmsPasteChan.Enabled = True
            cmsPasteAllChan.Enabled = True
            'paste to channel
        ElseIf stringItemText = "Paste Channel" Then
            ' Pasting a channel onto itself is skipped.
            If Chan2Copy <> chanselect Then
                CopyCh2Ch()
            End If
            'paste all
        ElseIf stringItemText = "Paste to All Channels" Then
            CopyCh2AllChs()
            'delete channel
        ElseIf stringItemText = "Delete Channel" Then
            Call cmdDelete_Click(cmdDelete, New System.EventArgs)
        End If
    End Sub

    'Getting characters in the radio terminal
    Private Sub rtbTerminal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbTerminal.KeyPress

        'Enforce upper-case and limit character set

        e.KeyChar = UCase(e.KeyChar)

        'send typed character to the radio and check for echo
        SendCharWait(CStr(e.KeyChar), 100)

        ' A correct echo is the typed character twice, so "A" expects "AA". Anything else is shown
        ' as received, so dropped characters still appear.
        If Echo = e.KeyChar + e.KeyChar Then
            'echo is what is expected, so let the character print
            rtbTerminal.AppendText(CStr(e.KeyChar))
        Else
            'sometimes the middle character of a sequence is dropped
            'by the timer control.  Compensate by repeating the echo
            Timer1.Stop()
            rtbTerminal.AppendText(Echo)
            Timer1.Start()
        End If

        ' Clearing the key stops the box inserting the character itself. Only echoed text from the
        ' radio appears.
        e.KeyChar = Chr(0)

        rtbTerminal.ScrollToCaret()

    End Sub

    'Handles the timing for the radio terminal screen output
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim intNumBytesRead As Integer
        Dim intNumBytesReadBefore As Integer
        Dim intCounter As Integer

        intNumBytesReadBefore = SerialPort1.BytesToRead

        If intNumBytesReadBefore > 0 Then
            intCounter = 0

            ' Waits until no new bytes arrive for 10 polls in a row, 50 ms apart, so a burst is
            ' read in one piece. Any growth restarts the count.
            Do
                intNumBytesRead = SerialPort1.BytesToRead
                If intNumBytesRead > intNumBytesReadBefore Then
                    intNumBytesReadBefore = intNumBytesRead
                    intCounter = 0
                Else
                    intCounter = intCounter + 1
                    System.Threading.Thread.Sleep(50)
                End If

            Loop Until intCounter = 10

            Dim bytValue(intNumBytesRead) As Byte

            ' Read the number of bytes read into the byte array just created.
            SerialPort1.Read(bytValue, 0, intNumBytesRead)

            ' Echo is kept for the key handler, which compares it with the expected echo of a
            ' typed character.
            Echo = Chr(bytValue(0))
            For intCounter = 1 To intNumBytesRead
                Echo = Echo & Chr(bytValue(intCounter))
            Next
            rtbTerminal.AppendText(Echo)
        End If

    End Sub

    Private Sub mfileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mfileOpen.Click
        Dim success As Boolean

        success = RecallRadioData()

        ' Save, print and ID become usable only when both the file read and the form load succeed.
        If success Then
            success = LoadMainFormData()
            If Not success Then
                MsgBox("Error loading form data...", MsgBoxStyle.Critical, "Form System Error")
            Else
                mfileSave.Enabled = True
                mfilePrint.Enabled = True
                mRadioID.Enabled = True
            End If

        Else
            MsgBox("Error reading data file...", MsgBoxStyle.Critical, "File System Error")
        End If
    End Sub

    Private Sub mfileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mfileSave.Click
        ' Types 45 and 22 are saved with a fixed firmware revision of 45.01 and 2.01. Types 30 and
        ' 48 keep the current FWRev.
        If RadioType = DTX446 Then
            RadioType = DTX446
            FWRev = 45.01
            If RadioDataToOutbuf(RadioData, RadioType, ModelName, FWRev, MemMapID) Then
                If Not saveRadioData() Then
                    MsgBox("Error saving data file...", MsgBoxStyle.Critical, "File System Error")
                End If
            End If
        ElseIf RadioType = DTX145A Then
            RadioType = DTX145A
            If RadioDataToOutbuf(RadioData, RadioType, ModelName, FWRev, MemMapID) Then
                If Not saveRadioData() Then
                    MsgBox("Error saving data file...", MsgBoxStyle.Critical, "File System Error")
                End If
            End If
        ElseIf RadioType = DTX145B Then
            RadioType = DTX145B
            If RadioDataToOutbuf(RadioData, RadioType, ModelName, FWRev, MemMapID) Then
                If Not saveRadioData() Then
                    MsgBox("Error saving data file...", MsgBoxStyle.Critical, "File System Error")
                End If
            End If
        ElseIf RadioType = DTX142C Then
            RadioType = DTX142C
            FWRev = 2.01
            If RadioDataToOutbuf(RadioData, RadioType, ModelName, FWRev, MemMapID) Then
                If Not saveRadioData() Then
                    MsgBox("Error saving data file...", MsgBoxStyle.Critical, "File System Error")
                End If
            End If
        Else
            ' Any other type is saved as type 21 with revision 1.16, but only when AdjustRadioType
            ' returns 0 for type 21.
            If AdjustRadioType(21, RadioType) = 0 Then
                RadioType = DTX142B
                FWRev = 1.16
                If RadioDataToOutbuf(RadioData, RadioType, ModelName, FWRev, MemMapID) Then
                    If Not saveRadioData() Then
                        MsgBox("Error saving data file...", MsgBoxStyle.Critical, "File System Error")
                    End If
                End If
            Else
                MsgBox("Warning! frequency could not exactly be programmed into " & Name, MsgBoxStyle.Critical, "Radio Programming Error!")
                BringToFront()               ' Bring message box back to front since we disabled
                EnableMenus()
            End If

        End If
    End Sub

    Private Sub mfilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mfilePrint.Click
        Call PrintRadioData(RadioData)
    End Sub

    Private Sub mfileQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mfileQuit.Click
        Me.Close()
        End  'closes the file that was opened
    End Sub

    Private Sub mRadioID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mRadioID.Click
        Me.SendToBack()
        ' Shown modally. Menus are re-enabled once it closes.
        frmReadOnlyHidden.ShowDialog()
        EnableMenus()

    End Sub

End Class
