' When the inverted-power checkbox is clicked, updates the InvPowr preference and rebuilds the
' flag byte in outBuf(251) from the current preferences. It then refreshes the power text boxes
' from currAlignmentData and sends that byte to the radio. Finally it calls CommitPowerData and
' then ProgramPowerData.
Imports BELDATIX.Types
Partial Public Class frmAlign
    Inherits System.Windows.Forms.Form

    Private Sub chkInvPow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInvPow.Click
        ' Returning here while loading is True leaves the preference, the buffer and the radio
        ' untouched.
        If (loading = True) Then
            Exit Sub
        End If
        ' CheckState converts to Boolean, so Indeterminate takes this branch as well as Checked.
        If chkInvPow.CheckState Then
            RadioData.UserPrefs.InvPowr = True
            ' Clearing the byte first drops stale bits. For example, with PSEB and TX_AGC on, this
            ' branch yields 0x1 Or 0x4 Or 0x20 = 0x25, while the Else branch yields 0x24.
            outBuf(251) = &H0S
            outBuf(251) = outBuf(251) Or &H1S
            If (RadioData.UserPrefs.PSEB) Then
                outBuf(251) = outBuf(251) Or &H4S
            End If
            If (RadioData.UserPrefs.AuxOut_On) Then
                outBuf(251) = outBuf(251) Or &H8S
            End If
            If (RadioData.UserPrefs.QSEB) Then
                outBuf(251) = outBuf(251) Or &H10S
            End If
            If (RadioData.UserPrefs.TX_AGC) Then
                outBuf(251) = outBuf(251) Or &H20S
            End If
        Else
            RadioData.UserPrefs.InvPowr = False
            ' This is the same flag set without bit 0x1. Bit 0x2 is never set in either branch.
            outBuf(251) = &H0S
            If (RadioData.UserPrefs.PSEB) Then
                outBuf(251) = outBuf(251) Or &H4S
            End If
            If (RadioData.UserPrefs.AuxOut_On) Then
                outBuf(251) = outBuf(251) Or &H8S
            End If
            If (RadioData.UserPrefs.QSEB) Then
                outBuf(251) = outBuf(251) Or &H10S
            End If
            If (RadioData.UserPrefs.TX_AGC) Then
                outBuf(251) = outBuf(251) Or &H20S
            End If
        End If
        ' The upper row shows IndPWRH(0..7) and the lower row shows IndPWRL(0..7).
        _txtSelect_18.Text = CStr(currAlignmentData.IndPWRH(0))
        _txtSelect_19.Text = CStr(currAlignmentData.IndPWRH(1))
        _txtSelect_20.Text = CStr(currAlignmentData.IndPWRH(2))
        _txtSelect_21.Text = CStr(currAlignmentData.IndPWRH(3))
        _txtSelect_22.Text = CStr(currAlignmentData.IndPWRH(4))
        _txtSelect_23.Text = CStr(currAlignmentData.IndPWRH(5))
        _txtSelect_24.Text = CStr(currAlignmentData.IndPWRH(6))
        _txtSelect_25.Text = CStr(currAlignmentData.IndPWRH(7))
        _txtSelect_38.Text = CStr(currAlignmentData.IndPWRL(0))
        _txtSelect_39.Text = CStr(currAlignmentData.IndPWRL(1))
        _txtSelect_40.Text = CStr(currAlignmentData.IndPWRL(2))
        _txtSelect_41.Text = CStr(currAlignmentData.IndPWRL(3))
        _txtSelect_42.Text = CStr(currAlignmentData.IndPWRL(4))
        _txtSelect_43.Text = CStr(currAlignmentData.IndPWRL(5))
        _txtSelect_44.Text = CStr(currAlignmentData.IndPWRL(6))
        _txtSelect_45.Text = CStr(currAlignmentData.IndPWRL(7))
        _txtSelect_15.Text = CStr(currAlignmentData.PWRL)
        _txtSelect_14.Text = CStr(currAlignmentData.PWRH)
        _OptSelect_14.Checked = True
        _OptSelect_18.Checked = True
        ' The rebuilt byte is appended as hex text, so it must be final before this line.
        Dim passedString As String = "?????????*0200FB" & formattedHex(outBuf(251)) & vbCr
        Dim count As Short = 2
        SendCommandToRadio(passedString, count, Echo)
        CommitPowerData()
        Call ProgramPowerData()
    End Sub
End Class
