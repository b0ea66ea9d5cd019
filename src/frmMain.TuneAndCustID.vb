Option Strict Off
Option Explicit On
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Methods"
    Private Sub mTuneRadio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTuneRadio.Click
        Dim ModelNm As String
        ModelNm = ""


        ' Every exit path below must call EnableMenus again.
        Call DisableMenus()

        Dim DetectedType As Byte
        Dim DetectedFWRev As Single

        'Type of radio not known until after type data has been read, read type
        If Not ListenForModel(DetectedType, ModelNm, DetectedFWRev, MemMapID) Then
            Beep()
            MsgBox("Radio is not detected!", MsgBoxStyle.Critical, "No Radio!")
            Me.Show()
            Call EnableMenus()
            Exit Sub
        End If

        ' Only report values 30, 48 and 45 pass; any other value stops here, before the model name
        ' is checked.
        If Not (DetectedType = DTX145A) And Not (DetectedType = DTX145B) And Not (DetectedType = DTX446) Then
            MsgBox("Radio Model is not capable of computer tuning!", MsgBoxStyle.Critical, "Wrong Model!")
            Me.Show()
            Call EnableMenus()
            Exit Sub
        End If

        If ModelNm = "Unrecognized" Then
            Beep()
            MsgBox("Radio Model is not recognized!  Update Programmer!", MsgBoxStyle.Critical, "New Model!")
            Me.Show()
            Call EnableMenus()
            Exit Sub
        End If

        Call Sleep(255)

        FrameStatus.Visible = True
        LabelStatus.Text = "Reading Tune Data"
        If ReadAlignmentData() Then
            Call Me.SendToBack()
            frmAlign.ShowDialog()
        End If

        Me.FrameStatus.Visible = False
        Call EnableMenus()
    End Sub
    Private Sub rtbCustID_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbCustID.Enter
        rtbCustID.ForeColor = Color.White
        rtbCustID.BackColor = Color.Black 'Change background to black when control gets focus
    End Sub
    Private Sub rtbCustID_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbCustID.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar) 'Convert Char value of Key pressed to Integer
        If e.KeyChar = vbCr Then
            ' Enter saves the text at once by running the Leave handler, even though focus stays
            ' in the box.
            Call rtbCustID_Leave(sender, New System.EventArgs)
            Exit Sub
        Else 'Other keypress
            ' Over 34 means 35 characters are already present, so only backspace gets through.
            If Len(rtbCustID.Text) > 34 Then 'Only permit 35 characters
                If Chr(KeyAscii) <> Chr(Keys.Back) Then KeyAscii = 0 'Disable all keystrokes except a backspace
            End If
        End If
        e.KeyChar = Chr(KeyAscii) 'Convert Integer value back to Char
        ' A blocked key leaves KeyAscii at zero, and Handled keeps it out of the box.
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub rtbCustID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbCustID.Leave
        rtbCustID.ForeColor = Color.Black
        rtbCustID.BackColor = Color.White
        ' Only trailing spaces are removed; leading spaces are kept.
        RadioData.UserPrefs.EECust = RTrim(rtbCustID.Text)  'strip tailing white space
    End Sub

#End Region '"Methods"
#Region "Menu Items"
    Private Sub AutoRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoRead.Click
        If AutoRead.Checked Then
            AutoRead.Checked = False
            ' ProgCfg is the reverse of the check mark: 0 means auto read on and 1 means off. With
            ' auto read on, the saved finger code is "ATE0".
            ProgCfg = 1
            Auto_Read = False
        Else
            AutoRead.Checked = True
            ProgCfg = 0
            Auto_Read = True
        End If

        'need to save INI file again so the PC programmer will match, label with Finger Code
        CurrFingerCode = "ATE"
        ModelName = "SOLVEVIA-X45"

        MyPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\BELDATIX"
        Dim IniFile As Short = FreeFile()
        FileOpen(IniFile, MyPath & "\rcps.ini", OpenMode.Binary)
        IniData.CurrComPort = CurrComPort
        IniData.CurrFingerCode = CurrFingerCode & CStr(ProgCfg)
        IniData.ModelName = ModelName
        ' FilePut writes IniData from the start of rcps.ini. FileOpen fails if the BELDATIX
        ' folder does not exist.
        FilePut(IniFile, IniData)
        FileClose(IniFile)
    End Sub
    Private Sub tsmDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDebug.Click
        diaDebug.Show()
    End Sub

#End Region '"Menu Items"
End Class
