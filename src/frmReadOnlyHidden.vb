' Shows a radio's read-only identity data in a dialog and lets the user edit the hidden password
' and FINGER fields. Opening the form raises Load, which calls ViewROHData. That shows the form
' and calls LoadROHData to fill labels and text boxes from RadioData, RadioType and ModelName. The
' Done button runs CommitROHData, which copies the boxes back into RadioData.Hidden, then closes
' the form, and FormClosing disposes it. CommitROHData relies on the boxes as LoadROHData left
' them, so the load must come first, and leaving the FINGER box also records a changed value in
' CurrFingerCode.
Imports VB = Microsoft.VisualBasic

Friend Class frmReadOnlyHidden

    '------------------------------------------------------
    ' Function to populate controls with radio data
    ' 

    Public Function ViewROHData() As Boolean
        ' The form is shown before its labels are filled. The result of LoadROHData is not
        ' checked, so the title, model and customer ID are set and True is returned even if
        ' loading failed.
        Me.Show()
        LoadROHData()
        Me.Text = " Radio Information"
        lblModel.Text = "Model:  " & ModelDescription
        lblCustID.Text = "Customer ID:  " & RadioData.UserPrefs.EECust
        ViewROHData = True
    End Function

    '------------------------------------------------------
    ' Save programming passowrd data
    '

    Private Function CommitROHData() As Boolean
        ' Any error jumps to EH and returns False, which cmdDone_Click reports with a message box
        ' before closing anyway.
        On Error GoTo EH

        ' LoadROHData fills the boxes only for type 6, and the password only when it equals
        ' LastPW; a box it left blank keeps the stored value unless the user typed into it.
        If txtPw.Text <> "" Or (RadioType = 6 And RadioData.Hidden.Password = LastPW) Then RadioData.Hidden.Password = Trim(txtPw.Text)
        ' For type 6 the trimmed box always replaces FINGER, even when blank; for other types only
        ' a non-empty box does.
        If txtFinger.Text <> "" Or RadioType = 6 Then RadioData.Hidden.FINGER = Trim(txtFinger.Text)

        Return True

EH:
        Return False
    End Function

    '------------------------------------------------------
    ' Write out the radio's FINGER information

    Private Function LoadROHData() As Boolean
        ' An error anywhere keeps the labels filled so far, returns False and passes the routine
        ' name to ErrHandler.ReportError.
        On Error GoTo EH

        Dim dat As Date

        ' FormatNumber keeps two decimals, so a revision of 1.5 shows as 1.50.
        lblFWRev.Text = "Firmware Version:  " & FormatNumber(FWRev, 2)
        lblMaxFreq.Text = "Maximum Frequency:  " & freqToStr3(RadioData.ReadOnlys.RADFRQH) & " MHz"
        lblMinFreq.Text = "Minimum Frequency:  " & freqToStr3(RadioData.ReadOnlys.RADFRQL) & " MHz"
        ' The year is padded to two digits and prefixed with 20: 7 becomes 07 and shows as 2007,
        ' while 15 becomes 015, trimmed to 15.
        lblEEDOM.Text = "Date of Manufacture:  20" & VB.Right("0" & RadioData.ReadOnlys.EEDOMYR, 2) & " week " & RadioData.ReadOnlys.EEDOMWK
        ' Reset to visible on each load because case 45 hides it.
        lblFCCID.Visible = True

        Select Case RadioType

            Case 6

                lblAlignFreq.Text = "Alignment Frequency:  " & freqToStr(RadioData.ReadOnlys.ALGNFREQ) & " MHz"
                ' SERIALN is split by position: characters 6 to 10 are the case serial, and the
                ' FCC ID joins the first two characters and characters 3 to 5 with a dash, so
                ' AB123CDEFG gives serial CDEFG and ID suffix AB-123.
                lblSERIALN.Text = "Case Serial Number:  " & Mid(RadioData.ReadOnlys.SERIALN, 6, 5)
                lblFCCID.Text = "FCC ID:  " & "MITARO" & VB.Left(RadioData.ReadOnlys.SERIALN, 2) & "-" & Mid(RadioData.ReadOnlys.SERIALN, 3, 3)
                txtFinger.Text = RadioData.Hidden.FINGER
                dat = #12/31/1979#
                ' EEDLFW is a day count after 12/31/1979, added to that date's OLE Automation
                ' value; 1 gives 1/1/1980 and 366 gives 12/31/1980.
                lblDLFW.Text = CStr(DateTime.FromOADate(RadioData.Hidden.EEDLFW + CLng(dat.ToOADate)))
                ' The stored password is shown only when it matches LastPW. Otherwise the box is
                ' cleared, and CommitROHData then treats a still-blank box as no change.
                If RadioData.Hidden.Password = LastPW Then
                    txtPw.Text = RadioData.Hidden.Password
                Else
                    txtPw.Text = ""
                End If

            Case 7 'JMX-141D and JMX-441D

                lblAlignFreq.Visible = False
                lblSERIALN.Text = ""
                ' Types other than 6 get a fixed FCC ID chosen by ModelName, and models not listed
                ' get a bare label.
                If ModelName = "JMX-141D" Or ModelName = "JMX-146D" Then
                    lblFCCID.Text = "FCC ID:  " & "MITARO14-141"
                ElseIf ModelName = "JMX-441D" Then
                    lblFCCID.Text = "FCC ID:  " & "MITARO14-441"
                Else
                    lblFCCID.Text = "FCC ID:"
                End If
                ' frmHidden is hidden for each listed type except 6; an unlisted type leaves it as
                ' it is.
                frmHidden.Visible = False

            Case 11, 21, 22

                lblAlignFreq.Visible = False
                lblSERIALN.Text = ""

                If ModelName = "DTX-142-G" Or ModelName = "DTX-142-O" Or
                   ModelName = "DT-142-G" Or ModelName = "DT-142-O" Or
                   ModelName = "DTX-145-G" Or ModelName = "DTX-145-O" Or
                   ModelName = "DT-145-G" Or ModelName = "DT-145-O" Or
                   ModelName = "DTX-145M" Then

                    lblFCCID.Text = "FCC ID:  " & "MITARO17-142"

                ElseIf ModelName = "DTX-442-G" Or ModelName = "DTX-442-O" Or
                       ModelName = "DT-442-G" Or ModelName = "DT-442-O" Then

                    lblFCCID.Text = "FCC ID:  " & "MITARO17-442"

                ElseIf ModelName = "DR-142-G" Or ModelName = "DR-142-O" Then

                    lblFCCID.Text = "FCC ID:"

                ElseIf ModelName = "DR-442-G" Or ModelName = "DR-442-O" Then

                    lblFCCID.Text = "FCC ID:"

                Else

                    lblFCCID.Text = "FCC ID:"

                End If

                frmHidden.Visible = False

            Case 30, 48 '-- DTX-145-G, DTX-145-O, DTX-445-G, DTX-445-O

                lblAlignFreq.Visible = False
                ' Unlike case 6, the whole SERIALN is shown here rather than a slice of it.
                lblSERIALN.Text = "Case Serial Number: " & RadioData.ReadOnlys.SERIALN

                If ModelName = "DTX-145-G" Or ModelName = "DTX-145-O" Or ModelName = "DT-145-G" Or ModelName = "DT-145-O" _
                    Or ModelName = "DTX-145M" Then
                    lblFCCID.Text = "FCC ID:  " & "MITARO17-145"
                ElseIf ModelName = "DTX-445-G" Or ModelName = "DTX-445-H" Or ModelName = "DTX-445-O" _
                 Or ModelName = "DTX-446-O" Or ModelName = "DT-445-G" Or ModelName = "DT-445-O" Or ModelName = "DT-445-H" _
                 Or ModelName = "DT-446-T" Then
                    lblFCCID.Text = "FCC ID:  " & "MITARO17-445"
                ElseIf ModelName = "DR-145-G" Or ModelName = "DR-145-O" Then
                    lblFCCID.Text = "FCC ID:"
                ElseIf ModelName = "DR-445-G" Or ModelName = "DR-445-O" Or ModelName = "DR-445-H" _
                           Or ModelName = "DR-446-T" Then
                    lblFCCID.Text = "FCC ID:"
                Else
                    lblFCCID.Text = "FCC ID:"
                End If

                frmHidden.Visible = False
            Case 45

                lblAlignFreq.Visible = False
                lblSERIALN.Text = "Case Serial Number: " & RadioData.ReadOnlys.SERIALN
                ' This type shows no FCC ID label at all.
                lblFCCID.Visible = False
                frmHidden.Visible = False

        End Select
        LoadROHData = True
        Exit Function

EH:
        LoadROHData = False
        ErrHandler.ReportError("LoadROHData")
    End Function

    Private Sub cmdDone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDone.Click
        ' Close runs even after a failed commit, so whatever was copied before the error stays in
        ' RadioData.
        If Not CommitROHData() Then
            MsgBox("Error saving form data...", MsgBoxStyle.Critical, "Form System Error")
        End If
        Me.Close()
    End Sub

    '----------------------------------------------
    '   May or may need to write out F32 if FINGER has been modified
    '

    Private Sub txtFinger_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtFinger.Enter
        txtFinger.ForeColor = System.Drawing.Color.White
        txtFinger.BackColor = System.Drawing.Color.Black
        ' Selecting all text on entry lets typing replace the value. The colour swap marks the
        ' focused box and is undone on Leave.
        txtFinger.SelectionStart = 0
        txtFinger.SelectionLength = Len(txtFinger.Text)
    End Sub

    Private Sub txtFinger_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtFinger.Leave
        txtFinger.ForeColor = System.Drawing.Color.Black
        txtFinger.BackColor = System.Drawing.Color.White
        ' CurrFingerCode is updated as soon as focus leaves, before any commit, and only when the
        ' untrimmed box differs from the stored FINGER.
        If txtFinger.Text <> RadioData.Hidden.FINGER Then CurrFingerCode = txtFinger.Text
    End Sub

    Private Sub txtPw_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtPw.Enter
        txtPw.ForeColor = System.Drawing.Color.White
        txtPw.BackColor = System.Drawing.Color.Black
        txtPw.SelectionStart = 0
        txtPw.SelectionLength = Len(txtPw.Text)
    End Sub

    Private Sub txtPw_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtPw.Leave
        txtPw.ForeColor = System.Drawing.Color.Black
        txtPw.BackColor = System.Drawing.Color.White
    End Sub

    Private Sub frmReadOnlyHidden_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.F1 Then
        End If
    End Sub

    Private Sub frmReadOnlyHidden_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load is the entry point that fills the form.
        ViewROHData()
    End Sub

    Private Sub frmReadOnlyHidden_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form is disposed as it closes, releasing its controls.
        Me.Dispose()
    End Sub

End Class
