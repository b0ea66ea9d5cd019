Imports System.Text
Imports BELDATIX

''' <summary>
''' Edit > Tune (frmAlign) and the Debug window against the stand-in radio, as a user runs them.
''' </summary>
Public Class TuneTests

    ''' <summary>
    ''' Starts the program with the stand-in radio on COM1 and waits for the start's own read. The
    ''' image: eight wideband channels, synthesizer words, alignment bytes at &amp;H100-&amp;H11E
    ''' and &amp;H174, and the type-48 channel Hz records and pulling values.
    ''' </summary>
    Private Shared Function Plugged(ByVal typeCode As Byte, ByVal modelCode As Byte) As Session
        Dim s As New Session()
        Dim m() As Byte = s.Plug(typeCode, modelCode, "3004", "").Memory
        For c = 0 To 7
            m(c * 8 + 3) = 1
            m(288 + c * 8) = &H40 : m(289 + c * 8) = 1 : m(292 + c * 8) = &H40 : m(293 + c * 8) = 1
        Next
        For c = 0 To 9
            BitConverter.GetBytes(151625000 + c * 12500).CopyTo(m, 389 + c * 8)
            BitConverter.GetBytes(152625000 + c * 12500).CopyTo(m, 393 + c * 8)
        Next
        Alignment(m)
        For i = 377 To 388 : m(i) = i - 300 : Next
        m(469) = &H34 : m(470) = &H12 : m(471) = &H78 : m(472) = &H56
        s.Start()
        ' Reading is a global of the program: first this radio must have been asked for its dump.
        s.WaitFor(Function() Heard(s).Contains("*08") AndAlso s.Ui(Function() Not Reading))
        Return s
    End Function

    ''' <summary>
    ''' Noise, RSSI, aux out, aux in, mod balance low/high, deviation low/high; power high 160-169
    ''' and low 80-89; reference 155, plus 64, minus 64; mod balance pulls +10 and -6.
    ''' </summary>
    Private Shared Sub Alignment(ByVal m() As Byte)
        Dim al() As Byte = {55, 100, 120, 130, 100, 200, 90, 150}
        al.CopyTo(m, &H100)
        For i = 0 To 9 : m(&H108 + i) = 160 + i : m(&H112 + i) = 80 + i : Next
        m(&H11C) = 155 : m(&H11D) = 64 : m(&H11E) = 64
        m(&H174) = 10 : m(&H175) = 250
    End Sub

    Private Shared Function Heard(ByVal s As Session) As String
        SyncLock s.Radio
            Return Encoding.ASCII.GetString(s.Radio.Heard.ToArray())
        End SyncLock
    End Function

    Private Shared Function OpenTune(ByVal s As Session) As frmAlign
        s.Click(Sub() s.Main.mTuneRadio.PerformClick())
        ' The window of this session's thread (the default instance the menu shows).
        s.WaitFor(Function() s.Ui(Function() BELDATIX.My.MyProject.Forms.frmAlign.Visible))
        Return s.Ui(Function() BELDATIX.My.MyProject.Forms.frmAlign)
    End Function

    ''' <summary>
    ''' In a frame: picks the option, Tune, one PageDown on the slider (+10), then Save or Cancel.
    ''' Returns the live value the radio heard after the slide (two hex digits).
    ''' </summary>
    Private Shared Function TuneOne(ByVal s As Session, ByVal frame As Button, ByVal opt As RadioButton, ByVal tune As Button, ByVal bar As ScrollBar, ByVal done As Button) As String
        s.Ui(Sub() frame.PerformClick())
        s.Ui(Sub() opt.PerformClick())
        s.Ui(Sub() tune.PerformClick())
        s.Press(bar, Keys.PageDown)
        Dim live As String = Heard(s)
        s.Ui(Sub() done.PerformClick())
        Return live.Substring(live.Length - 2)
    End Function

    Private Shared Function Box(ByVal s As Session, ByVal t As TextBox) As Integer
        Return s.Ui(Function() CInt(Val(t.Text)))
    End Function

    Private Shared Sub ExitTune(ByVal s As Session, ByVal a As frmAlign)
        s.Click(Sub() a.cmdExit.PerformClick())
        s.WaitFor(Function() s.Ui(Function() Not a.Visible AndAlso Not s.Main.FrameStatus.Visible))
    End Sub

    <Fact>
    Public Sub FrequencyTuneAndSaveWritesTheReference()
        Dim s As Session = Plugged(&HB0, &H91)              ' type 30 DTX-445-O
        Dim a As frmAlign = OpenTune(s)
        ' Shown inverted (255 - 155), the corrections 64 * 108 / 256 = 27 above and below it.
        Assert.Equal({100, 127, 73}, {Box(s, a._txtSelect_1), Box(s, a._txtSelect_2), Box(s, a._txtSelect_3)})
        Assert.Equal("6E", TuneOne(s, a.cmdFreq, a._OptSelect_1, a._cmdTune_1, a._hsbAdjust_1, a._cmdSave_1))
        Assert.Equal(110, Box(s, a._txtSelect_1))
        ' Firmware 30.04 has a low reference frequency of its own.
        Assert.Equal("460.00000", s.Ui(Function() a.txtFreq.Text))
        ' 255 - 110; (127 - 110) / 108 * 256 = 40.3; (110 - 73) / 108 * 256 = 87.7
        Assert.Equal({145, 40, 88}, s.Radio.Memory.Skip(&H11C).Take(3).Select(Function(b) CInt(b)))
        ExitTune(s, a)
        s.Finish()
    End Sub

    <Fact>
    Public Sub ModBalTuneAndSaveWritesThePull()
        Dim s As Session = Plugged(&HC5, &H93)              ' type 45 DTX-446-O
        Dim a As frmAlign = OpenTune(s)
        ' Centre 100 + (200 - 100) * 0.58 = 158; pulls +10 / 2.4 and (250 - 256) / 2.4 around it.
        Assert.Equal({100, 200, 162, 156}, {Box(s, a._txtSelect_4), Box(s, a._txtSelect_5), Box(s, a._txtSelect_6), Box(s, a._txtSelect_7)})
        TuneOne(s, a.cmdModBal, a._OptSelect_6, a._cmdTune_2, a._hsbAdjust_2, a._cmdSave_2)
        Assert.Equal(172, Box(s, a._txtSelect_6))
        ' (172 - 158) * 2.4 = 33.6
        Assert.Equal(34, CInt(s.Radio.Memory(&H174)))
        Assert.Equal({100, 200}, {CInt(s.Radio.Memory(&H104)), CInt(s.Radio.Memory(&H105))})
        ExitTune(s, a)
        s.Finish()
    End Sub

    <Fact>
    Public Sub DeviationTuneAndSaveWritesTheLimit()
        Dim s As Session = Plugged(&HC8, &H11)              ' type 48 DTX-145-O
        Dim a As frmAlign = OpenTune(s)
        TuneOne(s, a.cmdDev, a._OptSelect_10, a._cmdTune_3, a._hsbAdjust_3, a._cmdSave_3)
        Assert.Equal({100, 150}, {CInt(s.Radio.Memory(&H106)), CInt(s.Radio.Memory(&H107))})
        ExitTune(s, a)
        s.Finish()
    End Sub

    <Fact>
    Public Sub PowerTuneAndSaveWritesAllAndEachChannel()
        Dim s As Session = Plugged(&HB0, &H91)
        Dim a As frmAlign = OpenTune(s)
        ' All channels: the slots 8 of the high and low tables, where Save puts them.
        Assert.Equal({88, 168}, {Box(s, a._txtSelect_14), Box(s, a._txtSelect_15)})
        TuneOne(s, a.cmdPower, a._OptSelect_14, a._cmdTune_5, a._hsbAdjust_5, a._cmdSave_5)
        Assert.Equal({98, 98, 168}, {CInt(s.Radio.Memory(&H11A)), CInt(s.Radio.Memory(&H11B)), CInt(s.Radio.Memory(&H110))})
        ' Channel 3, low then high.
        s.Ui(Sub() a._OptSelect_16.PerformClick())
        TuneOne(s, a.cmdPower, a._OptSelect_20, a._cmdTune_5, a._hsbAdjust_5, a._cmdSave_5)
        Assert.Equal(92, CInt(s.Radio.Memory(&H114)))
        s.Ui(Sub() a._OptSelect_17.PerformClick())
        TuneOne(s, a.cmdPower, a._OptSelect_20, a._cmdTune_5, a._hsbAdjust_5, a._cmdSave_5)
        Assert.Equal(172, CInt(s.Radio.Memory(&H10A)))
        ' The inverted-power box sets option bit 0 and swaps the high and low tables.
        s.Ui(Sub() Session.Raise(a.chkInvPow, "OnClick", EventArgs.Empty))
        Assert.Equal(1, CInt(s.Radio.Memory(&HFB) And 1))
        Assert.Equal({80, 160, 92, 172}, {CInt(s.Radio.Memory(&H108)), CInt(s.Radio.Memory(&H112)), CInt(s.Radio.Memory(&H10A)), CInt(s.Radio.Memory(&H114))})
        Assert.Equal(160, Box(s, a._txtSelect_18))
        ExitTune(s, a)
        s.Finish()
    End Sub

    <Fact>
    Public Sub UserSetupTuneAndSaveWritesSquelchAndAuxIn()
        Dim s As Session = Plugged(&HC5, &H93)
        Dim a As frmAlign = OpenTune(s)
        Assert.Equal({200, 100}, {Box(s, a._txtSelect_26), Box(s, a._txtSelect_27)})
        ' Noise squelch goes to the radio as 255 minus the box, live and saved.
        Assert.Equal("2D", TuneOne(s, a.cmdUser, a._OptSelect_26, a._cmdTune_6, a._hsbAdjust_6, a._cmdSave_6))
        Assert.Equal(210, Box(s, a._txtSelect_26))
        Assert.Equal(45, CInt(s.Radio.Memory(&H100)))
        TuneOne(s, a.cmdUser, a._OptSelect_29, a._cmdTune_6, a._hsbAdjust_6, a._cmdSave_6)
        Assert.Equal(140, CInt(s.Radio.Memory(&H103)))
        ExitTune(s, a)
        s.Finish()
    End Sub

    <Fact>
    Public Sub CancelRestoresTheBoxAndWritesNothing()
        Dim s As Session = Plugged(&HC5, &H93)
        Dim a As frmAlign = OpenTune(s)
        Dim before() As Byte = CType(s.Radio.Memory.Clone(), Byte())
        TuneOne(s, a.cmdModBal, a._OptSelect_7, a._cmdTune_2, a._hsbAdjust_2, a._cmdCancel_2)
        Assert.Equal(156, Box(s, a._txtSelect_7))
        s.Ui(Sub() a._OptSelect_17.PerformClick())
        TuneOne(s, a.cmdPower, a._OptSelect_19, a._cmdTune_5, a._hsbAdjust_5, a._cmdCancel_5)
        Assert.Equal(161, Box(s, a._txtSelect_39))
        Assert.Equal(before, s.Radio.Memory)
        ExitTune(s, a)
        s.Finish()
    End Sub

    ''' <summary>
    ''' The Load functions' scaling where the jobs above do not reach: a DR model's reference is
    ''' shown as stored, and a pull that lifts the mod balance past 255 shows 255.
    ''' </summary>
    <Fact>
    Public Sub LoadScalesDrReferenceAndClampsPull()
        Dim s As New Session()
        s.Start()
        s.WaitFor(Function() s.Ui(Function() s.Main.Visible AndAlso s.Main.cbComPorts.Text = "No Com Available"))
        Dim m(511) As Byte
        Alignment(m)
        m(&H104) = 200 : m(&H105) = 250 : m(&H174) = 100 : m(&H11C) = 100 : m(&H11D) = 128
        Dim boxes() As Integer = s.Ui(Function()
                                          currAlignmentData = ParseAlignmentInBuf(m)
                                          ModelName = "DR-445-O"
                                          RadioType = 45
                                          Dim a As New frmAlign()
                                          a.Show()
                                          Return {a._txtSelect_1, a._txtSelect_2, a._txtSelect_3, a._txtSelect_6}.Select(Function(t) CInt(t.Text)).ToArray()
                                      End Function)
        ' 128 * 108 / 256 + 100; |27 - 100|; 200 + 50 * 0.58 + 100 / 2.4 = 270.7
        Assert.Equal({100, 154, 73, 255}, boxes)
        ' A pull that takes a small mod balance below 0 shows 0: 10 + 10 * 0.58 - 128 / 2.4 = -37.
        m(&H104) = 10 : m(&H105) = 20 : m(&H175) = 128
        Assert.Equal("0", s.Ui(Function()
                                   currAlignmentData = ParseAlignmentInBuf(m)
                                   Dim a As New frmAlign()
                                   a.Show()
                                   Return a._txtSelect_7.Text
                               End Function))
        s.Finish()
    End Sub

    <Fact>
    Public Sub DebugWindowShowsTheImageAndSendsAPull()
        Dim s As Session = Plugged(&HC8, &H11)
        IO.File.WriteAllText(IO.Path.Combine(s.Folder, "Pulling_Configs.txt"), "2" & vbCrLf & "DTX-145TA" & vbCrLf & "1111 2222 3333 4444 5555" & vbCrLf & "Other" & vbCrLf & "6666 7777 8888 9999 AAAA" & vbCrLf)
        s.Ui(Sub() s.Main.tsmDebug.PerformClick())
        Dim d As diaDebug = s.Ui(Function() BELDATIX.My.MyProject.Forms.diaDebug)
        Assert.Equal({"151.62500", "152.71250", "1234", "5678", "4E4D", "5857"}, s.Ui(Function() {d.lblRX_Channel1.Text, d.lblTX_Channel8.Text, d.rtbTCVXO_NegPull.Text, d.rtbTCVXO_PosPull.Text, d.rtbTX_R_NegPullFreq.Text, d.rtbTX_N_PosPullFreq.Text}))
        Assert.Equal({"DTX-145TA", "Other"}, s.Ui(Function() d.cmbPullingConfig_Model.Items.Cast(Of String).ToArray()))
        ' Four hex digits and Enter: the word goes to the box's address, low byte first.
        s.Ui(Sub()
                 d.rtbTX_N_CntrPullFreq.Focus()
                 d.rtbTX_N_CntrPullFreq.Text = "1A2B"
             End Sub)
        s.Press(d.rtbTX_N_CntrPullFreq, Keys.Enter)
        s.Type(d.rtbTX_N_CntrPullFreq, vbCr)
        Assert.Equal({&H2B, &H1A}, s.Radio.Memory.Skip(ControlValues.TX_N_CntrPullFreq).Take(2).Select(Function(b) CInt(b)))
        ' Fewer than four: the message, and nothing is sent.
        s.Ui(Sub()
                 d.rtbTCVXO_PosPull.Focus()
                 d.rtbTCVXO_PosPull.Text = "12"
             End Sub)
        s.Press(d.rtbTCVXO_PosPull, Keys.Enter)
        s.Click(Sub() Session.Raise(d.rtbTCVXO_PosPull, "OnKeyPress", New KeyPressEventArgs(ChrW(13))))
        s.Answer("rtbTCVXO_PosPull Code Length Error", "OK")
        Assert.Equal({&H78, &H56}, s.Radio.Memory.Skip(ControlValues.TCVXO_PosPull).Take(2).Select(Function(b) CInt(b)))
        s.Finish()
    End Sub
End Class
