Imports System.Windows.Forms

Partial Public Class frmAlign
    Inherits System.Windows.Forms.Form

    ' Variables specific to this form


    ' Respond to user clicks of the "Save" buttons.

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdSave_1.Click, _cmdSave_2.Click, _cmdSave_3.Click, _cmdSave_5.Click, _cmdSave_6.Click

        ' Record the controls current setting and update the radio, if necessary. 
        Select Case ActiveFrame
            ' These labels keep the '&' accelerator marker, so ActiveFrame must hold the text in
            ' exactly that form; any other string matches no case and only FrameSelect is
            ' re-enabled.
            Case "&Frequency"
                ' Transmission is stopped before the values are committed and programmed, so the
                ' radio is not transmitting while its data is written.
                TuningComm.DeactivateRadioTx()
                CommitFreqData()
                TuningComm.ProgramFrequencyData()

                ' re-enable all controls 
                _OptSelect_1.Enabled = True
                _OptSelect_2.Enabled = True
                _OptSelect_3.Enabled = True


                ' gray out "save" and "cancel" buttons, make "tune" the default button 
                _cmdSave_1.Enabled = False
                _cmdCancel_1.Enabled = False
                ' Tune is enabled before Focus is called because a disabled control cannot take
                ' focus, and focus has to leave the Save button that was just disabled.
                _cmdTune_1.Enabled = True
                _cmdTune_1.Focus()


                ' The scroll bar is disabled so it cannot change the value once it has been saved.
                _hsbAdjust_1.Enabled = False

            Case "Mod &Bal"
                TuningComm.DeactivateRadioTx()
                CommitModData()
                TuningComm.ProgramModBalData()

                ' re-enable all controls 
                _OptSelect_4.Enabled = True
                _OptSelect_5.Enabled = True
                _OptSelect_6.Enabled = True
                _OptSelect_7.Enabled = True

                ' gray out "save" and "cancel" buttons, make "tune" the default button 
                _cmdSave_2.Enabled = False
                _cmdCancel_2.Enabled = False
                _cmdTune_2.Enabled = True
                _cmdTune_2.Focus()

                _hsbAdjust_2.Enabled = False

            Case "&Deviation Limit"
                TuningComm.DeactivateRadioTx()
                CommitVoiceData()
                TuningComm.ProgramDeviationData()

                ' re-enable all controls 
                _OptSelect_10.Enabled = True
                _OptSelect_11.Enabled = True

                ' gray out "save" and "cancel" buttons, make "tune" the default button 
                _cmdSave_3.Enabled = False
                _cmdCancel_3.Enabled = False
                _cmdTune_3.Enabled = True
                _cmdTune_3.Focus()

                _hsbAdjust_3.Enabled = False

            Case "&Power"
                TuningComm.DeactivateRadioTx()
                CommitPowerData()
                TuningComm.ProgramPowerData()

                ' re-enable all controls 
                _OptSelect_14.Enabled = True
                _OptSelect_15.Enabled = True
                _OptSelect_16.Enabled = True
                _OptSelect_17.Enabled = True
                _OptSelect_18.Enabled = True
                _OptSelect_19.Enabled = True
                _OptSelect_20.Enabled = True
                _OptSelect_21.Enabled = True
                _OptSelect_22.Enabled = True
                _OptSelect_23.Enabled = True
                _OptSelect_24.Enabled = True
                _OptSelect_25.Enabled = True
                _OptSelect_38.Enabled = True
                _OptSelect_39.Enabled = True
                _OptSelect_40.Enabled = True
                _OptSelect_41.Enabled = True
                _OptSelect_42.Enabled = True
                _OptSelect_43.Enabled = True
                _OptSelect_44.Enabled = True
                _OptSelect_45.Enabled = True

                ' gray out "save" and "cancel" buttons, make "tune" the default button 
                _cmdSave_5.Enabled = False
                _cmdCancel_5.Enabled = False
                _cmdTune_5.Enabled = True
                _cmdTune_5.Focus()

                _hsbAdjust_5.Enabled = False

            Case "&User Setup"
                ' Only item 29 ends by stopping transmission; items 26 to 28 end by sending a bare
                ' carriage return to the radio before their values are committed.
                If NowTuning = 29 Then
                    TuningComm.DeactivateRadioTx()
                Else
                    Comm.SendCommandToRadio(vbCr, 2, Comm.Echo)
                End If
                CommitMiscData()
                TuningComm.ProgramMiscData()

                ' re-enable all controls 
                _OptSelect_26.Enabled = True
                _OptSelect_27.Enabled = True
                _OptSelect_28.Enabled = True
                _OptSelect_29.Enabled = True

                ' gray out "save" and "cancel" buttons, make "tune" the default button 
                _cmdSave_6.Enabled = False
                _cmdCancel_6.Enabled = False
                _cmdTune_6.Enabled = True
                _cmdTune_6.Focus()

                _hsbAdjust_6.Enabled = False

                ' frachansel is re-enabled only in the User Setup branch; the other frames leave
                ' it as it is.
                frachansel.Enabled = True
        End Select

        ' This runs for every frame, even when ActiveFrame matched no case.
        FrameSelect.Enabled = True

    End Sub


    ' Respond to user clicks of the "Cancel" Buttons by resetting controls back to their original values. 

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdCancel_1.Click, _cmdCancel_2.Click, _cmdCancel_3.Click, _cmdCancel_5.Click, _cmdCancel_6.Click

        ' Errors from here on are skipped, so a failure while stopping transmission or restoring a
        ' field still re-enables the selectors and buttons and unlocks FrameSelect.
        On Error Resume Next
        ' Cancel stops transmission for every frame, including the User Setup items that Save ends
        ' with a carriage return instead.
        TuningComm.DeactivateRadioTx()

        '  unwind any changes made to the control values

        Select Case ActiveFrame
            Case "&Frequency"

                ' gray out "save" and "cancel" buttons, make "tune" the default button 
                _cmdSave_1.Enabled = False
                _cmdCancel_1.Enabled = False
                _cmdTune_1.Enabled = True
                _cmdTune_1.Focus()

                ' re-assign the old values to the appropriate control.

                If (NowTuning = 1) Then _txtSelect_1.Text = Str(OldValue)
                ' Str gives non-negative numbers a leading space, so an OldValue of 120 is written
                ' back as " 120"; only the field whose number equals NowTuning is restored.
                If (NowTuning = 2) Then _txtSelect_2.Text = Str(OldValue)
                If (NowTuning = 3) Then _txtSelect_3.Text = Str(OldValue)

                ' re-enable group of controls on the radio channel combination 
                _OptSelect_1.Enabled = True
                _OptSelect_2.Enabled = True
                _OptSelect_3.Enabled = True
                ' On cancel the scroll bar is disabled as well, after the old value has gone back
                ' into the field.
                _hsbAdjust_1.Enabled = False

            Case "Mod &Bal"
                ' gray out "save" and "cancel" buttons, make "tune" the default button 
                _cmdSave_2.Enabled = False
                _cmdCancel_2.Enabled = False
                _cmdTune_2.Enabled = True
                _cmdTune_2.Focus()

                ' re-assign the old values to the appropriate control.

                If (NowTuning = 4) Then _txtSelect_4.Text = Str(OldValue)
                If (NowTuning = 5) Then _txtSelect_5.Text = Str(OldValue)
                If (NowTuning = 6) Then _txtSelect_6.Text = Str(OldValue)
                If (NowTuning = 7) Then _txtSelect_7.Text = Str(OldValue)

                ' re-enable group of controls on the radio channel combination 
                _OptSelect_4.Enabled = True
                _OptSelect_5.Enabled = True
                _OptSelect_6.Enabled = True
                _OptSelect_7.Enabled = True
                _hsbAdjust_2.Enabled = False

            Case "&Deviation Limit"
                ' gray out "save" and "cancel" buttons, make "tune" the default button 
                _cmdSave_3.Enabled = False
                _cmdCancel_3.Enabled = False
                _cmdTune_3.Enabled = True
                _cmdTune_3.Focus()

                ' re-assign the old values to the appropriate control.

                If (NowTuning = 10) Then _txtSelect_10.Text = Str(OldValue)
                If (NowTuning = 11) Then _txtSelect_11.Text = Str(OldValue)

                ' re-enable group of controls on the radio channel combination 
                _OptSelect_10.Enabled = True
                _OptSelect_11.Enabled = True
                _hsbAdjust_3.Enabled = False

            Case "&Power"
                ' re-assign the saved values to the controls; TunePower also comes here for a
                ' deleted channel before it has set NowTuning and OldValue.
                ShowPowerLevels()

                ' re-enable group of controls on the radio channel combination 
                _OptSelect_14.Enabled = True
                _OptSelect_15.Enabled = True
                _OptSelect_16.Enabled = True
                _OptSelect_17.Enabled = True
                _OptSelect_18.Enabled = True
                _OptSelect_19.Enabled = True
                _OptSelect_20.Enabled = True
                _OptSelect_21.Enabled = True
                _OptSelect_22.Enabled = True
                _OptSelect_23.Enabled = True
                _OptSelect_24.Enabled = True
                _OptSelect_25.Enabled = True
                _OptSelect_38.Enabled = True
                _OptSelect_39.Enabled = True
                _OptSelect_40.Enabled = True
                _OptSelect_41.Enabled = True
                _OptSelect_42.Enabled = True
                _OptSelect_43.Enabled = True
                _OptSelect_44.Enabled = True
                _OptSelect_45.Enabled = True

                ' gray out "save" and "cancel" buttons, make "tune" the default button 
                _cmdSave_5.Enabled = False
                _cmdCancel_5.Enabled = False
                _cmdTune_5.Enabled = True
                _cmdTune_5.Focus()

                _hsbAdjust_5.Enabled = False

            Case "&User Setup"
                ' gray out "save" and "cancel" buttons, make "tune" the default button 
                _cmdSave_6.Enabled = False
                _cmdCancel_6.Enabled = False
                _cmdTune_6.Enabled = True
                _cmdTune_6.Focus()

                ' re-assign the old values to the appropriate control.

                If (NowTuning = 26) Then _txtSelect_26.Text = Str(OldValue)
                If (NowTuning = 27) Then _txtSelect_27.Text = Str(OldValue)
                If (NowTuning = 28) Then _txtSelect_28.Text = Str(OldValue)
                If (NowTuning = 29) Then _txtSelect_29.Text = Str(OldValue)

                ' re-enable group of controls on the radio channel combination 
                _OptSelect_26.Enabled = True
                _OptSelect_27.Enabled = True
                _OptSelect_28.Enabled = True
                _OptSelect_29.Enabled = True
                _hsbAdjust_6.Enabled = False
                ' As in Save, only User Setup re-enables frachansel.
                frachansel.Enabled = True
        End Select

        FrameSelect.Enabled = True

    End Sub

End Class
