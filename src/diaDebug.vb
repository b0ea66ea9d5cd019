' Shows a debug dialog with the receive and transmit frequencies of eight channels and eight
' pulling values, and lets the user edit those values and send them to the radio. On load, the
' form reads an optional Pulling_Configs.txt into parallel model and data arrays and fills a model
' combo box. It then fills the frequency labels from RadioData and shows the pulling values in
' rich text boxes. Three key handlers share OldValue and MyLength. Enter-focus saves them, Escape
' restores the text, and the Enter key commits a four-character hex value as a "*02" command to
' the radio.
Option Strict Off
Option Explicit On
Public Class diaDebug
    Dim loading As Boolean
    Dim PullingConfig_count As Integer
    ''' <summary>
    ''' Model names and data lines from the config file, filled from index 1 to PullingConfig_count.
    ''' Index 0 is left unused.
    ''' </summary>
    Dim PullingConfig_Model() As String
    Dim PullingConfig_Data() As String
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub diaDebug_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loading = True

        ' The config file is optional. Without it the model combo stays empty and both arrays are
        ' never allocated.
        If System.IO.File.Exists("Pulling_Configs.txt") Then
            Call load_PullingConfigFile()
        End If

        '==================================================
        If ((RadioData.ChanStruct(0, 3) And 2) <> 0) Then
            ' A channel row whose column 3 has the value-2 bit set counts as deleted and shows
            ' "Deleted" instead of a frequency. Rows 0 to 7 map to channels 1 to 8.
            lblRX_Channel1.Text = "Deleted"
        Else
            ' The stored frequency is converted to Single before FormatFreq builds the label text.
            lblRX_Channel1.Text = FormatFreq(CSng(RadioData.UserPrefs.RXFreq(0)))
        End If
        If ((RadioData.ChanStruct(1, 3) And 2) <> 0) Then
            lblRX_Channel2.Text = "Deleted"
        Else
            lblRX_Channel2.Text = FormatFreq(CSng(RadioData.UserPrefs.RXFreq(1)))
        End If
        If ((RadioData.ChanStruct(2, 3) And 2) <> 0) Then
            lblRX_Channel3.Text = "Deleted"
        Else
            lblRX_Channel3.Text = FormatFreq(CSng(RadioData.UserPrefs.RXFreq(2)))
        End If
        If ((RadioData.ChanStruct(3, 3) And 2) <> 0) Then
            lblRX_Channel4.Text = "Deleted"
        Else
            lblRX_Channel4.Text = FormatFreq(CSng(RadioData.UserPrefs.RXFreq(3)))
        End If
        If ((RadioData.ChanStruct(4, 3) And 2) <> 0) Then
            lblRX_Channel5.Text = "Deleted"
        Else
            lblRX_Channel5.Text = FormatFreq(CSng(RadioData.UserPrefs.RXFreq(4)))
        End If
        If ((RadioData.ChanStruct(5, 3) And 2) <> 0) Then
            lblRX_Channel6.Text = "Deleted"
        Else
            lblRX_Channel6.Text = FormatFreq(CSng(RadioData.UserPrefs.RXFreq(5)))
        End If
        If ((RadioData.ChanStruct(6, 3) And 2) <> 0) Then
            lblRX_Channel7.Text = "Deleted"
        Else
            lblRX_Channel7.Text = FormatFreq(CSng(RadioData.UserPrefs.RXFreq(6)))
        End If
        If ((RadioData.ChanStruct(7, 3) And 2) <> 0) Then
            lblRX_Channel8.Text = "Deleted"
        Else
            lblRX_Channel8.Text = FormatFreq(CSng(RadioData.UserPrefs.RXFreq(7)))
        End If

        ' The TX labels use the same deleted test on ChanStruct as the RX labels, so a deleted
        ' channel hides both of its frequencies.
        If ((RadioData.ChanStruct(0, 3) And 2) <> 0) Then
            lblTX_Channel1.Text = "Deleted"
        Else
            lblTX_Channel1.Text = FormatFreq(CSng(RadioData.UserPrefs.TXFreq(0)))
        End If

        If ((RadioData.ChanStruct(1, 3) And 2) <> 0) Then
            lblTX_Channel2.Text = "Deleted"
        Else
            lblTX_Channel2.Text = FormatFreq(CSng(RadioData.UserPrefs.TXFreq(1)))
        End If

        If ((RadioData.ChanStruct(2, 3) And 2) <> 0) Then
            lblTX_Channel3.Text = "Deleted"
        Else
            lblTX_Channel3.Text = FormatFreq(CSng(RadioData.UserPrefs.TXFreq(2)))
        End If

        If ((RadioData.ChanStruct(3, 3) And 2) <> 0) Then
            lblTX_Channel4.Text = "Deleted"
        Else
            lblTX_Channel4.Text = FormatFreq(CSng(RadioData.UserPrefs.TXFreq(3)))
        End If

        If ((RadioData.ChanStruct(4, 3) And 2) <> 0) Then
            lblTX_Channel5.Text = "Deleted"
        Else
            lblTX_Channel5.Text = FormatFreq(CSng(RadioData.UserPrefs.TXFreq(4)))
        End If

        If ((RadioData.ChanStruct(5, 3) And 2) <> 0) Then
            lblTX_Channel6.Text = "Deleted"
        Else
            lblTX_Channel6.Text = FormatFreq(CSng(RadioData.UserPrefs.TXFreq(5)))
        End If

        If ((RadioData.ChanStruct(6, 3) And 2) <> 0) Then
            lblTX_Channel7.Text = "Deleted"
        Else
            lblTX_Channel7.Text = FormatFreq(CSng(RadioData.UserPrefs.TXFreq(6)))
        End If

        If ((RadioData.ChanStruct(7, 3) And 2) <> 0) Then
            lblTX_Channel8.Text = "Deleted"
        Else
            lblTX_Channel8.Text = FormatFreq(CSng(RadioData.UserPrefs.TXFreq(7)))
        End If

        ' Each pulling value is shown through formattedHexint with width 4, the same length the
        ' Enter handler requires before sending. Centering comes after the text is set, so the new
        ' text is what gets centered.
        rtbTCVXO_NegPull.Text = formattedHexint(RadioData.UserPrefs.TCVXO_NegPull, 4)
        rtbTCVXO_NegPull.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Center
        rtbTCVXO_PosPull.Text = formattedHexint(RadioData.UserPrefs.TCVXO_PosPull, 4)
        rtbTCVXO_PosPull.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Center
        rtbTX_R_NegPullFreq.Text = formattedHexint(RadioData.UserPrefs.TX_R_NegPullFreq, 4)
        rtbTX_R_NegPullFreq.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Center
        rtbTX_N_NegPullFreq.Text = formattedHexint(RadioData.UserPrefs.TX_N_NegPullFreq, 4)
        rtbTX_N_NegPullFreq.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Center
        rtbTX_R_CntrPullFreq.Text = formattedHexint(RadioData.UserPrefs.TX_R_CntrPullFreq, 4)
        rtbTX_R_CntrPullFreq.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Center
        rtbTX_N_CntrPullFreq.Text = formattedHexint(RadioData.UserPrefs.TX_N_CntrPullFreq, 4)
        rtbTX_N_CntrPullFreq.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Center
        rtbTX_R_PosPullFreq.Text = formattedHexint(RadioData.UserPrefs.TX_R_PosPullFreq, 4)
        rtbTX_R_PosPullFreq.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Center
        rtbTX_N_PosPullFreq.Text = formattedHexint(RadioData.UserPrefs.TX_N_PosPullFreq, 4)
        rtbTX_N_PosPullFreq.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Center


        loading = False
    End Sub
    ''' <summary>
    ''' Reads the file as a count line followed by pairs of lines, a model and then its data line.
    ''' ReDim(count) makes count+1 slots, so entries go to 1..count. A count line that Val cannot
    ''' read gives 0, and the loop then reads nothing.
    ''' </summary>
    Private Sub load_PullingConfigFile()
        Dim textline As String
        Dim file As IO.StreamReader
        Dim i As Integer

        file = My.Computer.FileSystem.OpenTextFileReader("Pulling_Configs.txt")
        textline = file.ReadLine 'get the # of tests
        PullingConfig_count = CInt(Val(textline))
        ReDim PullingConfig_Model(PullingConfig_count)
        ReDim PullingConfig_Data(PullingConfig_count)

        For i = 1 To PullingConfig_count
            textline = file.ReadLine 'get the Model
            PullingConfig_Model(i) = textline
            ' Combo item k holds the model stored at array index k+1. The selection handler
            ' depends on this offset.
            cmbPullingConfig_Model.Items.Add(PullingConfig_Model(i))
            textline = file.ReadLine 'get the Pulling Config Data
            PullingConfig_Data(i) = textline
        Next
        file.Close()
    End Sub
    ''' <summary>
    ''' Saves the box's length limit and its current text on entry. Escape restores that text, and
    ''' the Enter handler puts the limit back.
    ''' </summary>
    Private Sub rtb_Enter(sender As System.Object, e As System.EventArgs) Handles rtbTCVXO_PosPull.Enter, rtbTCVXO_NegPull.Enter, rtbTX_R_PosPullFreq.Enter, rtbTX_R_NegPullFreq.Enter, rtbTX_R_CntrPullFreq.Enter, rtbTX_N_PosPullFreq.Enter, rtbTX_N_NegPullFreq.Enter, rtbTX_N_CntrPullFreq.Enter
        MyLength = sender.MaxLength
        OldValue = sender.Text
    End Sub
    ''' <summary>
    ''' KeyDown fires before KeyPress. Lowering MaxLength to the current length here keeps the Enter
    ''' key from adding a line break, and KeyPress then restores MyLength.
    ''' </summary>
    Private Sub rtb_KeyDown(sender As Object, e As KeyEventArgs) Handles rtbTCVXO_PosPull.KeyDown, rtbTCVXO_NegPull.KeyDown, rtbTX_R_PosPullFreq.KeyDown, rtbTX_R_NegPullFreq.KeyDown, rtbTX_R_CntrPullFreq.KeyDown, rtbTX_N_PosPullFreq.KeyDown, rtbTX_N_NegPullFreq.KeyDown, rtbTX_N_CntrPullFreq.KeyDown
        If e.KeyCode = Keys.Enter Then sender.MaxLength = sender.TextLength
    End Sub

    ''' <summary>
    ''' Edits a pulling box with hex keys only. Backspace passes through, Escape reverts, and Enter
    ''' validates the value and sends it.
    ''' </summary>
    Private Sub rtb_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles rtbTCVXO_PosPull.KeyPress, rtbTCVXO_NegPull.KeyPress, rtbTX_R_PosPullFreq.KeyPress, rtbTX_R_NegPullFreq.KeyPress, rtbTX_R_CntrPullFreq.KeyPress, rtbTX_N_PosPullFreq.KeyPress, rtbTX_N_NegPullFreq.KeyPress, rtbTX_N_CntrPullFreq.KeyPress
        Dim EEAddress As Integer


        Select Case e.KeyChar
            ' Backspace is not a hex digit, so it must be let through here or the Case Else filter
            ' would block deletion.
            Case ControlChars.Back
                Exit Select

            ' Chr(27) is Escape. It restores the text saved on entry and centers it again, because
            ' replacing the text can lose the alignment.
            Case Chr(27)
                sender.text = OldValue
                sender.SelectionAlignment = HorizontalAlignment.Center
                Exit Select

            Case ControlChars.Cr

                e.Handled = True
                ' A box that holds only a line break is treated as "0". That is one character, so
                ' it then fails the four-character check below.
                If sender.text = vbCr Or sender.text = vbLf Then sender.text = "0"

                ' Clearing the key and marking it handled stops the carriage return from being
                ' inserted. The limit lowered in KeyDown is then restored.
                e.KeyChar = ControlChars.NullChar
                sender.MaxLength = MyLength

                If sender.TextLength <> 0 Then
                    ' Fewer than four characters shows an error and sends nothing. OldValue is
                    ' still updated afterwards, so a later Escape reverts to the rejected text.
                    If Len(sender.text) < 4 Then
                        MsgBox("The number of characters for " & sender.name & " is less than the 4 required.", MsgBoxStyle.OkOnly, sender.name & " Code Length Error")
                    Else
                        ' Each box is matched by its Name to its ControlValues address. If no name
                        ' matches, EEAddress stays 0.
                        Select Case sender.name
                            Case Is = rtbTCVXO_NegPull.Name
                                EEAddress = ControlValues.TCVXO_NegPull
                            Case Is = rtbTCVXO_PosPull.Name
                                EEAddress = ControlValues.TCVXO_PosPull
                            Case Is = rtbTX_R_NegPullFreq.Name
                                EEAddress = ControlValues.TX_R_NegPullFreq
                            Case Is = rtbTX_N_NegPullFreq.Name
                                EEAddress = ControlValues.TX_N_NegPullFreq
                            Case Is = rtbTX_R_CntrPullFreq.Name
                                EEAddress = ControlValues.TX_R_CntrPullFreq
                            Case Is = rtbTX_N_CntrPullFreq.Name
                                EEAddress = ControlValues.TX_N_CntrPullFreq
                            Case Is = rtbTX_R_PosPullFreq.Name
                                EEAddress = ControlValues.TX_R_PosPullFreq
                            Case Is = rtbTX_N_PosPullFreq.Name
                                EEAddress = ControlValues.TX_N_PosPullFreq
                        End Select
                        ' The two byte pairs are swapped. For text "1A2B" the command is "*02",
                        ' then the four-character address, then "2B1A" and CRLF.
                        Dim StringToSend As String = "*02" & formattedHexint(EEAddress, 4) & Mid(sender.text, 3, 2) & Mid(sender.text, 1, 2) & vbCrLf
                        SendCommandToRadio(StringToSend, 2, Echo)
                        sender.SelectionAlignment = HorizontalAlignment.Center
                        ' Puts the main form's cursor back to the default after the send.
                        frmMain.Cursor = Cursors.Default
                    End If
                End If

                ' The committed text becomes the new value that Escape restores to.
                OldValue = sender.text
                Exit Select

            Case Else
                ' InStr returns 0 when the key is not in the list. Only digits and uppercase A–F
                ' get through, so lowercase letters are rejected.
                If InStr("0123456789ABCDEF", e.KeyChar) = 0 Then
                    ' Filter out all keys other than the valid hex values.
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Combo positions start at 0 while the arrays start at 1, so the selected position is shifted
    ''' up by one. With no selection (-1) this gives slot 0, which the loader never fills.
    ''' </summary>
    Private Sub cmbPullingConfig_Model_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPullingConfig_Model.SelectedIndexChanged
        ' 1. get the index of selected Model
        Dim SelectedIndex As Integer = cmbPullingConfig_Model.SelectedIndex + 1
        ' 2. populate pulling configuration using the selected index from the previously loaded array
        lblTCVXO_NegPull2.Text = Mid(PullingConfig_Data(SelectedIndex), 1, 4)
        ' Reads four-character fields at positions 1, 6, 11, 16 and 21 of the data line, which
        ' fits fields of four characters with one separator between them. Each read assigns to the
        ' same label, so the label keeps the last field read.
        lblTCVXO_NegPull2.Text = Mid(PullingConfig_Data(SelectedIndex), 6, 4)
        lblTCVXO_NegPull2.Text = Mid(PullingConfig_Data(SelectedIndex), 11, 4)
        lblTCVXO_NegPull2.Text = Mid(PullingConfig_Data(SelectedIndex), 16, 4)
        lblTCVXO_NegPull2.Text = Mid(PullingConfig_Data(SelectedIndex), 21, 4)

        'Below should be just an outline,
        'and would have to rely on the structure of the Pulling_Config.txt with regards of the sequence of the file
        lblTCVXO_NegPull2.Text = Mid(PullingConfig_Data(SelectedIndex), 1, 4)
        ' These reads all take the first four-character field into the same label again.
        lblTCVXO_NegPull2.Text = Mid(PullingConfig_Data(SelectedIndex), 1, 4)
        lblTCVXO_NegPull2.Text = Mid(PullingConfig_Data(SelectedIndex), 1, 4)
        lblTCVXO_NegPull2.Text = Mid(PullingConfig_Data(SelectedIndex), 1, 4)

    End Sub
End Class
