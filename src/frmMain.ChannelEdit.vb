' Manages the channel grid on the main form and the controls around it: editing, copying, deleting
' and reordering channels, an entry box that holds a byte setting, model selection, opening the
' help document and reading the radio. Every channel command works on shared form state. Index is
' the 0-based grid row and chanselect the 1-based channel number, both taken from
' dgvChannel.CurrentCell. Chan2Copy is the 1-based source channel, and RadioType picks which
' arrays apply. The commands edit the per-row arrays in RadioData and RadioChannelData in place
' and then call LoadChannelData. Choosing a model in cmbType goes through Init_Channels, which
' reads a default .rdf file and enables the file menus.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Overwrites the channel numbered chanselect with the channel numbered Chan2Copy. Both numbers
    ''' are 1-based and become rows by subtracting 1, so copying channel 3 onto channel 5 reads row
    ''' 2 and writes row 4. Equal numbers copy each value onto itself and change nothing.
    ''' </summary>
    Private Sub CopyCh2Ch()
        Dim Ctr As Short
        '----------------------------------------------------------
        'Copy Structure Data & Channel Structure data
        '----------------------------------------------------------
        For Ctr = 0 To 7
            ' Only struct columns 0 to 7 are copied. They are written into both
            ' RadioData.ChanStruct and RadioChannelData.B_ChanStruct, so the target row matches
            ' the source in both arrays.
            RadioData.ChanStruct(chanselect - 1, Ctr) = _
                RadioData.ChanStruct(Chan2Copy - 1, Ctr)
            RadioChannelData.B_ChanStruct(chanselect - 1, Ctr) = _
                 RadioChannelData.B_ChanStruct(Chan2Copy - 1, Ctr)
        Next Ctr
        ' This If is separate from the one below, but RadioType holds one value, so at most one of
        ' the three type branches runs. A type matching none of them gets only the struct bytes
        ' above. DTX142C copies the frequency and tone arrays but has no R2 or A arrays to copy.
        If RadioType = DTX142C Then
            '----------------------------------------------------------
            'Copy Receive Analog channel freq
            '----------------------------------------------------------
            RadioChannelData.RXChanDataR(chanselect - 1) = _
                RadioChannelData.RXChanDataR(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Receive Analog channel CTSDCS
            '----------------------------------------------------------
            RadioChannelData.RXChanDataC(chanselect - 1) = _
                RadioChannelData.RXChanDataC(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Transmitt Analog channel freq
            '----------------------------------------------------------
            RadioChannelData.TXChanDataR(chanselect - 1) = _
                RadioChannelData.TXChanDataR(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Transmitt Analog channel CTSDCS
            '----------------------------------------------------------
            RadioChannelData.TXChanDataC(chanselect - 1) = _
                RadioChannelData.TXChanDataC(Chan2Copy - 1)
        End If
        ' DTX145A, DTX145B and DTX446 copy the same eight RadioChannelData arrays: frequency,
        ' second frequency (R2), tone and modulation (A), each for receive and transmit.
        If RadioType = DTX145A Or RadioType = DTX145B Then
            '----------------------------------------------------------
            'Copy Receive Analog channel freq
            '----------------------------------------------------------
            RadioChannelData.RXChanDataR(chanselect - 1) = _
                RadioChannelData.RXChanDataR(Chan2Copy - 1)
            RadioChannelData.RXChanDataR2(chanselect - 1) = _
                RadioChannelData.RXChanDataR2(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Receive Analog channel CTSDCS
            '----------------------------------------------------------
            RadioChannelData.RXChanDataC(chanselect - 1) = _
                RadioChannelData.RXChanDataC(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Receive Analog channel AM/FM Modulation
            '----------------------------------------------------------
            RadioChannelData.RXChanDataA(chanselect - 1) = _
                RadioChannelData.RXChanDataA(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Transmitt Analog channel freq
            '----------------------------------------------------------
            RadioChannelData.TXChanDataR(chanselect - 1) = _
                RadioChannelData.TXChanDataR(Chan2Copy - 1)
            RadioChannelData.TXChanDataR2(chanselect - 1) = _
                RadioChannelData.TXChanDataR2(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Transmitt Analog channel CTSDCS
            '----------------------------------------------------------
            RadioChannelData.TXChanDataC(chanselect - 1) = _
                RadioChannelData.TXChanDataC(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Transmitt Analog channel AM/FM Modulation
            '----------------------------------------------------------
            RadioChannelData.TXChanDataA(chanselect - 1) = _
                RadioChannelData.TXChanDataA(Chan2Copy - 1)
            ' The UserPrefs frequency texts are also kept per channel, so for DTX145B they are
            ' copied too. Without this the target would keep its old texts beside the copied
            ' numeric data.
            If RadioType = DTX145B Then
                RadioData.UserPrefs.RXFreq(chanselect - 1) = _
                    RadioData.UserPrefs.RXFreq(Chan2Copy - 1)
                RadioData.UserPrefs.TXFreq(chanselect - 1) = _
                RadioData.UserPrefs.TXFreq(Chan2Copy - 1)
            End If
        ElseIf RadioType = DTX446 Then
            '----------------------------------------------------------
            'Copy Receive Analog channel freq
            '----------------------------------------------------------
            RadioChannelData.RXChanDataR(chanselect - 1) = _
                RadioChannelData.RXChanDataR(Chan2Copy - 1)
            RadioChannelData.RXChanDataR2(chanselect - 1) = _
                RadioChannelData.RXChanDataR2(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Receive Analog channel CTSDCS
            '----------------------------------------------------------
            RadioChannelData.RXChanDataC(chanselect - 1) = _
                RadioChannelData.RXChanDataC(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Receive Analog channel AM/FM Modulation
            '----------------------------------------------------------
            RadioChannelData.RXChanDataA(chanselect - 1) = _
                RadioChannelData.RXChanDataA(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Transmitt Analog channel freq
            '----------------------------------------------------------
            RadioChannelData.TXChanDataR(chanselect - 1) = _
                RadioChannelData.TXChanDataR(Chan2Copy - 1)
            RadioChannelData.TXChanDataR2(chanselect - 1) = _
                RadioChannelData.TXChanDataR2(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Transmitt Analog channel CTSDCS
            '----------------------------------------------------------
            RadioChannelData.TXChanDataC(chanselect - 1) = _
                RadioChannelData.TXChanDataC(Chan2Copy - 1)
            '----------------------------------------------------------
            'Copy Transmitt Analog channel AM/FM Modulation
            '----------------------------------------------------------
            RadioChannelData.TXChanDataA(chanselect - 1) = _
                RadioChannelData.TXChanDataA(Chan2Copy - 1)
        End If
        ' Runs only after every array for the target row has been written, as every command in
        ' this form does before calling LoadChannelData.
        LoadChannelData()
    End Sub

    ''' <summary>
    ''' Fills all eight rows 0 to 7 from the channel numbered Chan2Copy, using the same per-type
    ''' choice of arrays as CopyCh2Ch. The source row is one of the eight. When Ctr reaches
    ''' Chan2Copy - 1, that row is copied onto itself and does not change, so the rows after it
    ''' still receive the original values. For example, Chan2Copy 4 fills rows 0 to 7 from row 3.
    ''' </summary>
    Private Sub CopyCh2AllChs()
        Dim Ctr As Integer
        Dim Ctr2 As Integer

        '----------------------------------------------------------
        For Ctr = 0 To 7
            '----------------------------------------------------------
            For Ctr2 = 0 To 7
                '----------------------------------------------------------
                'Copy Structure Data & Channel Structure data
                '----------------------------------------------------------
                RadioData.ChanStruct(Ctr, Ctr2) = _
                    RadioData.ChanStruct(Chan2Copy - 1, Ctr2)
                ' B_ChanStruct is filled alongside ChanStruct so the two struct arrays agree for
                ' every row.
                RadioChannelData.B_ChanStruct(Ctr, Ctr2) = _
                     RadioChannelData.B_ChanStruct(Chan2Copy - 1, Ctr2)
            Next Ctr2
            ' The type branches run once per target row inside the outer loop, after that row's
            ' struct bytes are copied.
            If RadioType = DTX142C Then
                '----------------------------------------------------------
                'Copy Receive Analog channel freq
                '----------------------------------------------------------
                RadioChannelData.RXChanDataR(Ctr) = _
                    RadioChannelData.RXChanDataR(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Receive Analog channel CTSDCS
                '----------------------------------------------------------
                RadioChannelData.RXChanDataC(Ctr) = _
                    RadioChannelData.RXChanDataC(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Transmitt Analog channel freq
                '----------------------------------------------------------
                RadioChannelData.TXChanDataR(Ctr) = _
                    RadioChannelData.TXChanDataR(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Transmitt Analog channel CTSDCS
                '----------------------------------------------------------
                RadioChannelData.TXChanDataC(Ctr) = _
                    RadioChannelData.TXChanDataC(Chan2Copy - 1)

            End If
            If RadioType = DTX145A Or RadioType = DTX145B Then
                '----------------------------------------------------------
                'Copy Receive Analog channel freq
                '----------------------------------------------------------
                RadioChannelData.RXChanDataR(Ctr) = _
                    RadioChannelData.RXChanDataR(Chan2Copy - 1)
                RadioChannelData.RXChanDataR2(Ctr) = _
                    RadioChannelData.RXChanDataR2(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Receive Analog channel CTSDCS
                '----------------------------------------------------------
                RadioChannelData.RXChanDataC(Ctr) = _
                    RadioChannelData.RXChanDataC(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Receive Analog channel AM/FM Modulation
                '----------------------------------------------------------
                RadioChannelData.RXChanDataA(Ctr) = _
                    RadioChannelData.RXChanDataA(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Transmitt Analog channel freq
                '----------------------------------------------------------
                RadioChannelData.TXChanDataR(Ctr) = _
                    RadioChannelData.TXChanDataR(Chan2Copy - 1)
                RadioChannelData.TXChanDataR2(Ctr) = _
                    RadioChannelData.TXChanDataR2(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Transmitt Analog channel CTSDCS
                '----------------------------------------------------------
                RadioChannelData.TXChanDataC(Ctr) = _
                    RadioChannelData.TXChanDataC(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Transmitt Analog channel AM/FM Modulation
                '----------------------------------------------------------
                RadioChannelData.TXChanDataA(Ctr) = _
                    RadioChannelData.TXChanDataA(Chan2Copy - 1)
                ' For DTX145B the UserPrefs frequency texts of every row are replaced by the
                ' source channel's texts.
                If RadioType = DTX145B Then
                    RadioData.UserPrefs.RXFreq(Ctr) = _
                        RadioData.UserPrefs.RXFreq(Chan2Copy - 1)
                    RadioData.UserPrefs.TXFreq(Ctr) = _
                       RadioData.UserPrefs.TXFreq(Chan2Copy - 1)
                End If
            ElseIf RadioType = DTX446 Then
                '----------------------------------------------------------
                'Copy Receive Analog channel freq
                '----------------------------------------------------------
                RadioChannelData.RXChanDataR(Ctr) = _
                    RadioChannelData.RXChanDataR(Chan2Copy - 1)
                RadioChannelData.RXChanDataR2(Ctr) = _
                    RadioChannelData.RXChanDataR2(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Receive Analog channel CTSDCS
                '----------------------------------------------------------
                RadioChannelData.RXChanDataC(Ctr) = _
                    RadioChannelData.RXChanDataC(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Receive Analog channel AM/FM Modulation
                '----------------------------------------------------------
                RadioChannelData.RXChanDataA(Ctr) = _
                    RadioChannelData.RXChanDataA(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Transmitt Analog channel freq
                '----------------------------------------------------------
                RadioChannelData.TXChanDataR(Ctr) = _
                    RadioChannelData.TXChanDataR(Chan2Copy - 1)
                RadioChannelData.TXChanDataR2(Ctr) = _
                    RadioChannelData.TXChanDataR2(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Transmitt Analog channel CTSDCS
                '----------------------------------------------------------
                RadioChannelData.TXChanDataC(Ctr) = _
                    RadioChannelData.TXChanDataC(Chan2Copy - 1)
                '----------------------------------------------------------
                'Copy Transmitt Analog channel AM/FM Modulation
                '----------------------------------------------------------
                RadioChannelData.TXChanDataA(Ctr) = _
                    RadioChannelData.TXChanDataA(Chan2Copy - 1)
            End If

        Next Ctr
        ' LoadChannelData is called once, after all eight rows are filled, not once per row.
        LoadChannelData()
    End Sub

    ''' <summary>
    ''' Inverts the colours to mark the box as being edited. It selects the whole text so that
    ''' typing replaces it, and saves the text so it can be restored if the box is left empty.
    ''' </summary>
    Private Sub _txtMain_0_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _txtMain_0.Enter
        With _txtMain_0
            .ForeColor = Color.White
            .BackColor = Color.Black
            .SelectionStart = 0 'first character to select
            ' Select the entire contents of the control
            .SelectionLength = Len(_txtMain_0.Text)
            ' SelectStr(0) keeps the value from before the edit. The Leave handler reads it.
            SelectStr(0) = _txtMain_0.Text
        End With
    End Sub

    ''' <summary>
    ''' A carriage return commits the value by calling the Leave handler directly, without moving
    ''' focus. The real Leave event still fires when focus moves later, so the value is checked and
    ''' stored a second time.
    ''' </summary>
    Private Sub _txtMain_0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _txtMain_0.KeyPress
        If e.KeyChar = vbCr Then
            _txtMain_0_Leave(sender, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Restores the normal colours, checks the text, puts back the old text if the box was emptied,
    ''' and then stores the value. RangeCheck runs before the empty test, so any change it makes to
    ''' the text is what the test sees.
    ''' </summary>
    Private Sub _txtMain_0_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _txtMain_0.Leave
        With _txtMain_0
            .ForeColor = Color.Black
            .BackColor = Color.White
            RangeCheck(_txtMain_0)
            ' An emptied box gets back the text saved on Enter, and focus returns to the box. If
            ' the box was already empty on Enter, it stays empty.
            If (_txtMain_0.Text) = "" And SelectStr(0) <> "" Then
                _txtMain_0.Text = SelectStr(0)
                _txtMain_0.Focus()
            End If

            ' CByte turns the text into a Byte, so the stored EETot lies in the range 0 to 255.
            ' This assignment runs on every Leave and on every Enter key press.
            RadioData.UserPrefs.EETot = CByte(_txtMain_0.Text)
        End With
    End Sub

    ''' <summary>
    ''' Opens DocName with the desktop's viewer for its file type. Returns codes as ShellExecute
    ''' does: above 32 on success, 32 or less as an error code (SE_ERR_FNF for a missing file).
    ''' </summary>
    Function StartDoc(ByRef DocName As String) As Integer

        ' Ends up holding either 33 for a started document or the native error code of the caught
        ' exception.
        Dim retVal As Integer

        Try
            ' Unix hosts need a separate way to open the document. Other platforms hand the file
            ' name straight to Process.Start.
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                ' Mono opens no document by itself: xdg-open hands it to the desktop's viewer, and
                ' reports a missing file only after it has started.
                If Not IO.File.Exists(DocName) Then Return SE_ERR_FNF
                ' Only the start of xdg-open is checked here. What it later does with the file
                ' does not change retVal.
                Process.Start("xdg-open", DocName)
            Else
                Process.Start(DocName)
            End If
            ' 33 is the smallest value above 32, so a caller testing for 32 or less treats it as
            ' success. The Process returned by Process.Start is not kept. Exceptions other than
            ' Win32Exception are not caught and reach the caller.
            retVal = 33
        Catch ex As System.ComponentModel.Win32Exception
            ' The system error code: 2 (SE_ERR_FNF) when the file or its viewer is missing.
            retVal = ex.NativeErrorCode
        End Try
        ' The result is returned by assigning it to the function name.
        StartDoc = retVal
    End Function

    ''' <summary>
    ''' Opens the help PDF by a name with no folder, so the file is looked for relative to the
    ''' current directory. Only results of 32 or less produce a message; a started document shows
    ''' nothing.
    ''' </summary>
    Private Sub menuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelp.Click
        Dim Msg As String
        Dim retVal As Integer

        retVal = StartDoc("DTXLseries_Programmer.pdf")
        If retVal <= 32 Then
            ' Native error codes from StartDoc are matched against the SE_ERR_ and
            ' ERROR_BAD_FORMAT constants. A code of 32 or less that matches none of them,
            ' including 0, gives "Unknown error".
            Select Case retVal
                Case SE_ERR_FNF
                    Msg = "File not found"
                Case SE_ERR_PNF
                    Msg = "Path not found"
                Case SE_ERR_ACCESSDENIED
                    Msg = "Access denied"
                Case SE_ERR_OOM
                    Msg = "Out of memory"
                Case SE_ERR_DLLNOTFOUND
                    Msg = "DLL not found"
                Case SE_ERR_SHARE
                    Msg = "A sharing violation occurred"
                Case SE_ERR_ASSOCINCOMPLETE
                    Msg = "Incomplete or invalid file association"
                Case SE_ERR_DDETIMEOUT
                    Msg = "DDE Time out"
                Case SE_ERR_DDEFAIL
                    Msg = "DDE transaction failed"
                Case SE_ERR_DDEBUSY
                    Msg = "DDE busy"
                Case SE_ERR_NOASSOC
                    Msg = "No association for file extension"
                Case ERROR_BAD_FORMAT
                    Msg = "Invalid EXE file or error in EXE image"
                Case Else
                    Msg = "Unknown error"
            End Select
            ' Reached only on failure, with exactly one message chosen above.
            MsgBox(Msg)
        End If
    End Sub
    ''' <summary>
    ''' Stores the current row as Index (0-based) and chanselect (1-based), which frmConvChnl and
    ''' LoadChannelData can read as shared fields. It then opens the channel dialog for rows 0 to 7.
    ''' For example, row 2 gives Index 2 and chanselect 3. Any other row beeps and returns without
    ''' refreshing.
    ''' </summary>
    Private Sub dgvChannel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvChannel.DoubleClick
        Dim MaxChan As Short
        Dim Change As Boolean

        Index = dgvChannel.CurrentCell.RowIndex
        Change = False
        ' MaxChan fixes the editable range at eight rows, so the Case below covers rows 0 to 7.
        MaxChan = 8
        chanselect = dgvChannel.CurrentCell.RowIndex + 1
        Select Case Index
            Case 0 To MaxChan - 1
                ' ShowDialog blocks until the dialog closes, so the refresh below runs only after
                ' the edit is finished.
                frmConvChnl.ShowDialog()

            Case Else
                Beep()
                Exit Sub
        End Select
        ' Brings this form back to the front after the modal dialog, then reloads the grid from
        ' the arrays the dialog may have changed.
        Activate()
        LoadChannelData()
    End Sub

    ''' <summary>
    ''' A right click selects the row under the pointer, so a command run next through
    ''' CurrentCell.RowIndex acts on that row. The left button is ignored here.
    ''' </summary>
    Private Sub dgvChannel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvChannel.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            ' Divides the pointer's Y offset by the current row's height and truncates the result.
            ' With a height of 22 and Y at 50, 50 / 22 = 2.27 truncates to 2, so chanselect is 2
            ' and grid row 1 becomes current.
            chanselect = Math.Truncate(e.Location.Y / dgvChannel.CurrentRow.Height)
            ' A click less than one row height from the top gives 0, which is raised to channel 1.
            If chanselect <= 0 Then
                chanselect = 1
            End If
            ' A click below the last row takes the last row in the same way.
            If chanselect > dgvChannel.Rows.Count Then
                chanselect = dgvChannel.Rows.Count
            End If
            ' Moving CurrentCell changes the selected row. The channel commands read the row from
            ' it rather than from chanselect.
            dgvChannel.CurrentCell = dgvChannel.Item(0, chanselect - 1)
        End If
    End Sub

    ''' <summary>
    ''' Runs the double-click path, so the same eight-row limit, the dialog and the refresh apply.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        dgvChannel_DoubleClick(dgvChannel, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then marks the current row's channel as deleted in place. Rows do not
    ''' shift up, and the grid keeps the same number of rows. Rows outside 0 to 10 only beep.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim Response As Short

        ' Response is compared with MsgBoxResult.Yes. Any other answer leaves every array
        ' untouched.
        Response = MsgBox("Are you sure you want to delete this channel?", MsgBoxStyle.YesNo, "Delete Channel?")
        If Response = MsgBoxResult.Yes Then
            Index = dgvChannel.CurrentCell.RowIndex
            chanselect = dgvChannel.CurrentCell.RowIndex + 1
            If Index < 0 Or Index > 10 Then
                Beep()
                Exit Sub
            End If
            ' Clears the four per-row flag arrays for the deleted row, whatever the radio type.
            TX_25(Index) = False
            RX_25(Index) = False
            TX_625(Index) = False
            RX_625(Index) = False
            ' For the listed types a channel is marked deleted by setting bit 1 (&H2) of struct
            ' byte 3, keeping its other bits, so &H10 becomes &H12. Other types zero struct bytes
            ' 0 and 1 instead. Only RadioData.ChanStruct changes; the RadioChannelData arrays keep
            ' their values.
            If RadioType = JMX141X Or RadioType = DTX142 Or RadioType = DTX142C Or RadioType = DTX142B Or RadioType = DTX145A Or RadioType = DTX145B Or RadioType = DTX446 Then 'I.C.O.M. FORMAT
                RadioData.ChanStruct(Index, 3) = RadioData.ChanStruct(Index, 3) Or &H2
            Else
                RadioData.ChanStruct(Index, 0) = &H0
                RadioData.ChanStruct(Index, 1) = &H0
            End If
            ' The refresh runs only when the user answered Yes and the row was in range.
            LoadChannelData()
        End If
    End Sub
    ''' <summary>
    ''' Moves the current channel up one row by swapping every per-channel field of rows Index and
    ''' Index - 1. These are the three struct arrays, the two ChanData flags, eight RadioChannelData
    ''' arrays and, for DTX145B, the UserPrefs texts. Each field is swapped, not copied, so both
    ''' channels survive the move.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Dim temp As Byte
        Dim Ctr As Integer
        Dim tempint As Integer


        Index = dgvChannel.CurrentCell.RowIndex
        chanselect = dgvChannel.CurrentCell.RowIndex + 1
        ' Row 0 cannot move up, and rows at or past ChnlLim are refused. With ChnlLim 10, rows 0,
        ' 10 and above beep, while row 3 swaps with row 2.
        If Index = 0 Or Index >= RadioData.UserPrefs.ChnlLim Then
            Beep()
            Exit Sub
        End If
        ' All sixteen struct columns, 0 to 15, are swapped. One Byte temp is reused for
        ' ChanStruct, NonB_ChanStruct and B_ChanStruct in turn.
        For Ctr = 0 To 15

            temp = RadioData.ChanStruct(Index, Ctr)
            RadioData.ChanStruct(Index, Ctr) = RadioData.ChanStruct(Index - 1, Ctr)
            RadioData.ChanStruct(Index - 1, Ctr) = temp
            temp = RadioChannelData.NonB_ChanStruct(Index, Ctr)
            RadioChannelData.NonB_ChanStruct(Index, Ctr) = RadioChannelData.NonB_ChanStruct(Index - 1, Ctr)
            RadioChannelData.NonB_ChanStruct(Index - 1, Ctr) = temp
            temp = RadioChannelData.B_ChanStruct(Index, Ctr)
            RadioChannelData.B_ChanStruct(Index, Ctr) = RadioChannelData.B_ChanStruct(Index - 1, Ctr)
            RadioChannelData.B_ChanStruct(Index - 1, Ctr) = temp
        Next
        ' The two special-channel flags sit in ChanData rather than in the struct arrays, so they
        ' are swapped separately through a Boolean temp.
        Dim Ctemp As Boolean
        Ctemp = RadioData.ChanData(Index).RxSpcChan
        RadioData.ChanData(Index).RxSpcChan = RadioData.ChanData(Index - 1).RxSpcChan
        RadioData.ChanData(Index - 1).RxSpcChan = Ctemp
        Ctemp = RadioData.ChanData(Index).TxSpcChan
        RadioData.ChanData(Index).TxSpcChan = RadioData.ChanData(Index - 1).TxSpcChan
        RadioData.ChanData(Index - 1).TxSpcChan = Ctemp
        ' Each of the eight RadioChannelData arrays is swapped through the Integer tempint, one
        ' array at a time, so the order of the swaps does not matter.
        tempint = RadioChannelData.RXChanDataR(Index)
        RadioChannelData.RXChanDataR(Index) = RadioChannelData.RXChanDataR(Index - 1)
        RadioChannelData.RXChanDataR(Index - 1) = tempint

        '''''''''''''''''''''''''''
        tempint = RadioChannelData.RXChanDataR2(Index)
        RadioChannelData.RXChanDataR2(Index) = RadioChannelData.RXChanDataR2(Index - 1)
        RadioChannelData.RXChanDataR2(Index - 1) = tempint
        '''''''''''''''''''''''''''
        tempint = RadioChannelData.RXChanDataC(Index)
        RadioChannelData.RXChanDataC(Index) = RadioChannelData.RXChanDataC(Index - 1)
        RadioChannelData.RXChanDataC(Index - 1) = tempint
        '''''''''''''''''''''''''''
        tempint = RadioChannelData.RXChanDataA(Index)
        RadioChannelData.RXChanDataA(Index) = RadioChannelData.RXChanDataA(Index - 1)
        RadioChannelData.RXChanDataA(Index - 1) = tempint
        '''''''''''''''''''''''''''
        tempint = RadioChannelData.TXChanDataR(Index)
        RadioChannelData.TXChanDataR(Index) = RadioChannelData.TXChanDataR(Index - 1)
        RadioChannelData.TXChanDataR(Index - 1) = tempint

        '''''''''''''''''''''''''''
        tempint = RadioChannelData.TXChanDataR2(Index)
        RadioChannelData.TXChanDataR2(Index) = RadioChannelData.TXChanDataR2(Index - 1)
        RadioChannelData.TXChanDataR2(Index - 1) = tempint
        '''''''''''''''''''''''''''
        tempint = RadioChannelData.TXChanDataC(Index)
        RadioChannelData.TXChanDataC(Index) = RadioChannelData.TXChanDataC(Index - 1)
        RadioChannelData.TXChanDataC(Index - 1) = tempint
        '''''''''''''''''''''''''''
        tempint = RadioChannelData.TXChanDataA(Index)
        RadioChannelData.TXChanDataA(Index) = RadioChannelData.TXChanDataA(Index - 1)
        RadioChannelData.TXChanDataA(Index - 1) = tempint
        ' Type 48 shows and programs its frequencies from the UserPrefs texts, so they move too.
        If RadioType = DTX145B Then
            Dim tempstr As String = RadioData.UserPrefs.RXFreq(Index)
            RadioData.UserPrefs.RXFreq(Index) = RadioData.UserPrefs.RXFreq(Index - 1)
            RadioData.UserPrefs.RXFreq(Index - 1) = tempstr
            tempstr = RadioData.UserPrefs.TXFreq(Index)
            RadioData.UserPrefs.TXFreq(Index) = RadioData.UserPrefs.TXFreq(Index - 1)
            RadioData.UserPrefs.TXFreq(Index - 1) = tempstr
        End If
        ' chanselect follows the moved channel to its new number, so channel 4 becomes 3.
        chanselect = chanselect - 1
        LoadChannelData()
    End Sub

    ''' <summary>
    ''' Mirror of cmdUp. It swaps the same fields of rows Index and Index + 1, then raises
    ''' chanselect by one so it follows the channel down.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        Dim temp As Byte
        Dim Ctr As Integer
        Dim tempint As Integer

        Index = dgvChannel.CurrentCell.RowIndex
        chanselect = dgvChannel.CurrentCell.RowIndex + 1

        ' The upper limit is ChnlLim - 4. With ChnlLim 10, any row above 6 beeps, so row 6
        ' swapping with row 7 is the lowest move possible.
        If Index > RadioData.UserPrefs.ChnlLim - 4 Then
            Beep()
            Exit Sub
        End If
        ' The three struct arrays are swapped in a different order than in cmdUp. Each swap is
        ' independent, so the result is the same.
        For Ctr = 0 To 15
            temp = RadioData.ChanStruct(Index, Ctr)
            RadioData.ChanStruct(Index, Ctr) = RadioData.ChanStruct(Index + 1, Ctr)
            RadioData.ChanStruct(Index + 1, Ctr) = temp

            temp = RadioChannelData.B_ChanStruct(Index, Ctr)
            RadioChannelData.B_ChanStruct(Index, Ctr) = RadioChannelData.B_ChanStruct(Index + 1, Ctr)
            RadioChannelData.B_ChanStruct(Index + 1, Ctr) = temp

            temp = RadioChannelData.NonB_ChanStruct(Index, Ctr)
            RadioChannelData.NonB_ChanStruct(Index, Ctr) = RadioChannelData.NonB_ChanStruct(Index + 1, Ctr)
            RadioChannelData.NonB_ChanStruct(Index + 1, Ctr) = temp
        Next
        Dim Ctemp As Boolean
        Ctemp = RadioData.ChanData(Index).RxSpcChan
        RadioData.ChanData(Index).RxSpcChan = RadioData.ChanData(Index + 1).RxSpcChan
        RadioData.ChanData(Index + 1).RxSpcChan = Ctemp
        Ctemp = RadioData.ChanData(Index).TxSpcChan
        RadioData.ChanData(Index).TxSpcChan = RadioData.ChanData(Index + 1).TxSpcChan
        RadioData.ChanData(Index + 1).TxSpcChan = Ctemp
        '''''''''''''''''''''''''''
        tempint = RadioChannelData.RXChanDataR(Index)
        RadioChannelData.RXChanDataR(Index) = RadioChannelData.RXChanDataR(Index + 1)
        RadioChannelData.RXChanDataR(Index + 1) = tempint

        '''''''''''''''''''''''''''
        tempint = RadioChannelData.RXChanDataR2(Index)
        RadioChannelData.RXChanDataR2(Index) = RadioChannelData.RXChanDataR2(Index + 1)
        RadioChannelData.RXChanDataR2(Index + 1) = tempint
        '''''''''''''''''''''''''''
        tempint = RadioChannelData.RXChanDataC(Index)
        RadioChannelData.RXChanDataC(Index) = RadioChannelData.RXChanDataC(Index + 1)
        RadioChannelData.RXChanDataC(Index + 1) = tempint
        '''''''''''''''''''''''''''
        tempint = RadioChannelData.RXChanDataA(Index)
        RadioChannelData.RXChanDataA(Index) = RadioChannelData.RXChanDataA(Index + 1)
        RadioChannelData.RXChanDataA(Index + 1) = tempint
        '''''''''''''''''''''''''''
        tempint = RadioChannelData.TXChanDataR(Index)
        RadioChannelData.TXChanDataR(Index) = RadioChannelData.TXChanDataR(Index + 1)
        RadioChannelData.TXChanDataR(Index + 1) = tempint
        '''''''''''''''''''''''''''
        tempint = RadioChannelData.TXChanDataR2(Index)
        RadioChannelData.TXChanDataR2(Index) = RadioChannelData.TXChanDataR2(Index + 1)
        RadioChannelData.TXChanDataR2(Index + 1) = tempint
        '''''''''''''''''''''''''
        tempint = RadioChannelData.TXChanDataC(Index)
        RadioChannelData.TXChanDataC(Index) = RadioChannelData.TXChanDataC(Index + 1)
        RadioChannelData.TXChanDataC(Index + 1) = tempint
        '''''''''''''''''''''''''''
        tempint = RadioChannelData.TXChanDataA(Index)
        RadioChannelData.TXChanDataA(Index) = RadioChannelData.TXChanDataA(Index + 1)
        RadioChannelData.TXChanDataA(Index + 1) = tempint
        ' Type 48 shows and programs its frequencies from the UserPrefs texts, so they move too.
        If RadioType = DTX145B Then
            Dim tempstr As String = RadioData.UserPrefs.RXFreq(Index)
            RadioData.UserPrefs.RXFreq(Index) = RadioData.UserPrefs.RXFreq(Index + 1)
            RadioData.UserPrefs.RXFreq(Index + 1) = tempstr
            tempstr = RadioData.UserPrefs.TXFreq(Index)
            RadioData.UserPrefs.TXFreq(Index) = RadioData.UserPrefs.TXFreq(Index + 1)
            RadioData.UserPrefs.TXFreq(Index + 1) = tempstr
        End If
        ' chanselect follows the channel to its new number, so channel 4 becomes 5.
        chanselect = chanselect + 1
        LoadChannelData()
    End Sub

    ''' <summary>
    ''' Picks a model from the combo box, loads its default channel file, and shows or hides
    ''' controls depending on the model name.
    ''' </summary>
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        ' While Reading is True the handler does nothing, not even updating ModelDescription.
        If Reading = True Then Exit Sub
        ' ModelDescription is updated before the Enabled test, so a change made while the combo is
        ' disabled still records the selected text.
        ModelDescription = cmbType.Items.Item(cmbType.SelectedIndex)
        ' A disabled combo returns here. The failure path below relies on this to select the last
        ' item without loading again. That nested call still sets ModelDescription to the last
        ' item's text before it returns.
        If cmbType.Enabled = False Then
            Exit Sub
        End If
        ' The model name is the first nine characters of the item text with trailing spaces
        ' removed. An item reading "DT-142-O xyz" gives "DT-142-O " and then "DT-142-O".
        ModelName = RTrim(Strings.Left(CStr(cmbType.Items.Item(cmbType.SelectedIndex)), 9))
        ' RadioType comes from the data held before Init_Channels reads the new file, and this
        ' handler does not read it again afterwards.
        RadioType = RadioData.ReadOnlys.RMODEL
        ' ChnlLim is set to 10 before loading. The up and down buttons use it for their row
        ' limits.
        RadioData.UserPrefs.ChnlLim = 10
        ' If loading fails, the combo is disabled, set to its last item, and enabled again. On
        ' success it is simply enabled.
        If Init_Channels() = False Then
            ModelDescription = ""
            cmbType.Enabled = False
            cmbType.SelectedIndex = cmbType.Items.Count - 1 'radio not loaded select "Other"
            cmbType.Enabled = True
        Else
            cmbType.Enabled = True
        End If

        ' The four listed names hide the quick-sleep check box. Every other name, including names
        ' that loaded nothing, shows it.
        If (ModelName = "DT-142-O") Or _
           (ModelName = "DT-142-G") Or _
           (ModelName = "DT-442-O") Or _
           (ModelName = "DT-442-G") Then
            chkQuickSleep.Visible = False
        Else
            chkQuickSleep.Visible = True
        End If

        ' The nine listed names hide the EETot entry box together with its caption and unit
        ' labels. All other names show all three.
        If (ModelName = "DR-142-O") Or _
        (ModelName = "DR-142-G") Or _
        (ModelName = "DR-442-O") Or _
        (ModelName = "DR-442-G") Or _
        (ModelName = "DR-145-O") Or _
       (ModelName = "DR-145-G") Or _
        (ModelName = "DR-445-O") Or _
        (ModelName = "DR-445-G") Or _
        (ModelName = "DR-445-H") Then
            _lblMain_0.Visible = False
            _txtMain_0.Visible = False
            _lblUOM_0.Visible = False
        Else
            _lblMain_0.Visible = True
            _txtMain_0.Visible = True
            _lblUOM_0.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Reads the chosen model's default .rdf file with readData, passes RadioData and the shared
    ''' inbuf to InBuftoRadioData, reloads the grid, enables the Save, Print and Radio ID menus and
    ''' clears WaitForModel. The result starts as False, so a failed read returns False early with
    ''' none of these steps done.
    ''' </summary>
    Private Function Init_Channels() As Boolean
        Init_Channels = False
        Dim Filename As String

        ' InStr returns 0 when the text is not found, so a result above 0 means ModelName contains
        ' "142" or "442".
        If RadioType = DTX142C And (InStr(ModelName, "142") > 0 Or InStr(ModelName, "442") > 0) Then
            ' Type 22 uses a "B" file: ModelName "DT-142-O" gives "DT-142-OB_default.rdf", while
            ' other types give "DT-142-O_default.rdf". Only the 142 and 442 models come as type
            ' 22, so the others load their own file whatever data is in hand.
            Filename = RTrim(ModelName) & "B_default.rdf"
            If Not readData(RadioData, Filename) Then Exit Function
        Else

            ' For example, "DR-145-G" gives "DR-145-G_default.rdf". The name has no folder part.
            Filename = RTrim(ModelName) & "_default.rdf"
            If Not readData(RadioData, Filename) Then Exit Function
        End If
        ' Reached only after readData succeeded for one of the two file names. The conversion runs
        ' before LoadChannelData.
        InBuftoRadioData(RadioData, inbuf)
        LoadChannelData()
        ' The Save, Print and Radio ID menus become available only once a default file has loaded.
        mfileSave.Enabled = True
        mfilePrint.Enabled = True
        mRadioID.Enabled = True
        WaitForModel = False
        Init_Channels = True
    End Function

    ''' <summary>
    ''' Disables the menus for the duration of ReadRadio, so no other menu command can start during
    ''' the read. It enables them again afterwards.
    ''' </summary>
    Private Sub mradioRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mradioRead.Click

        DisableMenus()
        ReadRadio()
        EnableMenus()
    End Sub

End Class
