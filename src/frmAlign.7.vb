Imports BELDATIX.Types
Partial Public Class frmAlign
    Inherits System.Windows.Forms.Form

    Private Sub chkInvPow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInvPow.Click
        ' Skips everything while the form is filling its controls, so setting the checkbox from
        ' saved preferences sends nothing to the radio.
        If (loading = True) Then
            Exit Sub
        End If
        ' The option byte is rebuilt from zero on each click, so no bit from an earlier state
        ' survives; only the five preference flags below can be set. For example, inverted power
        ' with PSEB and TX_AGC on gives &H1 Or &H4 Or &H20 = &H25.
        If chkInvPow.CheckState Then
            RadioData.UserPrefs.InvPowr = True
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
            ' The same flags as above, but bit &H1 stays clear.
            RadioData.UserPrefs.InvPowr = False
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
        ' Shows the stored high table where the low one stands and the low where the high, so the
        ' commit below saves them swapped.
        ShowPowerLevels(currAlignmentData.IndPWRH, currAlignmentData.IndPWRL, currAlignmentData.PWRH, currAlignmentData.PWRL)
        _OptSelect_14.Checked = True
        _OptSelect_18.Checked = True
        ' FB in the command is hex for 251, the same index as the outBuf entry whose value follows
        ' it.
        Dim passedString As String = "?????????*0200FB" & formattedHex(outBuf(251)) & vbCr
        Dim count As Short = 2
        SendCommandToRadio(passedString, count, Echo)
        ' The setting goes to the radio first; the power data is saved and programmed only
        ' afterwards.
        CommitPowerData()
        Call ProgramPowerData()
    End Sub
End Class
