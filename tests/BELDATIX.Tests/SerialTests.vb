Imports System.IO
Imports System.Text

''' <summary>
''' The main window's serial jobs against the stand-in radio on COM1: port, read, auto read,
''' program, terminal and the key combinations, and the error paths they rest on.
''' </summary>
Public Class SerialTests

    Private Const Image As String = "DTX-445-O_default.rdf"

    ''' <summary>
    ''' Starts the program beside a DTX-445-O and waits for the read it does by itself at the first
    ''' start (no rcps.ini yet: port 1, auto read on).
    ''' </summary>
    Private Shared Function Reads(Optional ByVal earlier As Session = Nothing) As Session
        Dim s As New Session(earlier)
        s.Plug(&HB0, &H91, "3004", Image)
        s.Start()
        ' Work for the window waits while the read runs at its Load.
        s.WaitFor(Function() s.Radio.Heard.Count > 0)
        s.WaitFor(Function() s.Ui(Function() s.Main.dgvChannel.Enabled))
        Return s
    End Function

    Private Shared Function CustomerID(ByVal r As RadioStub.Radio) As String
        Return Encoding.ASCII.GetString(r.Memory, 88, 35).TrimEnd(Chr(0))
    End Function

    <Fact>
    Public Sub PortBoxOpensThePickedOrTypedPortAndKeepsIt()
        Dim s As New Session()
        s.Start()
        s.WaitFor(Function() s.Ui(Function() s.Main.cbComPorts.Text = "No Com Available"))
        s.Plug(&HB0, &H91, "3004", Image)
        ' Typed: its number and Enter.
        s.Ui(Sub() s.Main.cbComPorts.Text = "1")
        s.Type(s.Main.cbComPorts, vbCr)
        Assert.True(s.Ui(Function() s.Main.SerialPort1.IsOpen AndAlso s.Main.mradioRead.Enabled))
        Assert.Equal("COM 1", s.Ui(Function() s.Main.cbComPorts.Text))
        s.Ui(Sub() s.Main.SerialPort1.Close())
        ' Picked: opening the Radio menu lists the ports again, and the user picks COM 1.
        s.Ui(Sub() Session.Raise(s.Main._menuRadio_0, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Assert.Equal({"COM 1"}, s.Ui(Function() s.Main.cbComPorts.Items.Cast(Of String).ToArray()))
        s.Ui(Sub() s.Main.cbComPorts.SelectedIndex = 0)
        Assert.True(s.Ui(Function() s.Main.SerialPort1.IsOpen))
        s.Finish()
        ' The next start takes port 1 from rcps.ini and reads the radio on it.
        Dim s2 As Session = Reads(s)
        Assert.Equal("DTX-445-O", s2.Ui(Function() s2.Main.cmbType.Text))
        s2.Finish()
    End Sub

    <Fact>
    Public Sub StartAsksAgainForAPortOutsideTheTable()
        ' The first start keeps port 1 in rcps.ini; the next finds the radio on port 2 only.
        Dim s As Session = Reads()
        s.Finish()
        Dim s2 As New Session(s)
        s2.Radio = New RadioStub.Radio(&HB0, &H91, "3004")
        s2.Radio.LoadRdf(Session.Shipped(Image))
        s2.Radio.Start(s2.Folder, 2)
        s2.Start()
        For Each port As String In {"300", "2"}
            s2.WaitFor(Function() s2.Ui(Function()
                                            Dim f As Form = s2.Windows().FirstOrDefault(Function(w) w.Controls.OfType(Of Label)().Any(Function(l) l.Text.StartsWith("Comm Port")))
                                            If f Is Nothing Then Return False
                                            f.Controls.OfType(Of TextBox)().First().Text = port
                                            Session.FindButton(f, "OK").PerformClick()
                                            Return True
                                        End Function))
        Next
        s2.WaitFor(Function() s2.Ui(Function() s2.Main.cmbType.Text = "DTX-445-O"))
        s2.Finish()
    End Sub

    <Fact>
    Public Sub ProgramWritesTheEditAndReadShowsTheRadio()
        Dim s As Session = Reads()
        Assert.Equal("DTX-445-O", s.Ui(Function() s.Main.cmbType.Text))
        Assert.Equal(CustomerID(s.Radio), s.Ui(Function() s.Main.rtbCustID.Text))
        Assert.Equal(CStr(s.Radio.Memory(230)), s.Ui(Function() s.Main._txtMain_0.Text))
        s.Ui(Sub() s.Main.rtbCustID.Text = "FLEET 9")
        s.Type(s.Main.rtbCustID, vbCr)
        s.Click(Sub() s.Main.mradioProgram.PerformClick())
        s.WaitFor(Function() CustomerID(s.Radio) = "FLEET 9" AndAlso s.Ui(Function() s.Main._menuRadio_0.Enabled), 300000)
        ' Something changed in the radio since: Radio > Read shows it.
        s.Radio.Memory(230) = 45
        s.Ui(Sub() s.Main.mradioRead.PerformClick())
        Assert.Equal("45", s.Ui(Function() s.Main._txtMain_0.Text))
        Assert.Equal("FLEET 9", s.Ui(Function() s.Main.rtbCustID.Text))
        s.Finish()
    End Sub

    ''' <summary>
    ''' A type 48 radio whose second frequency record is unprogrammed (all zeros) reads.
    ''' </summary>
    <Fact>
    Public Sub ReadOfAType48RadioWithAnUnprogrammedRecord()
        Dim s As New Session()
        Dim r As RadioStub.Radio = s.Plug(&HC8, &H91, "0560", "")
        r.LoadRdf(s.Type48File())
        s.Start()
        s.WaitFor(Function() s.Row(0).StartsWith("Rx: 460.00000"))
        ' Record 2 unprogrammed, and a TX timeout that only a finished read shows.
        Array.Clear(r.Memory, 397, 8)
        r.Memory(230) = 45
        s.Ui(Sub() s.Main.mradioRead.PerformClick())
        Assert.Equal("45", s.Ui(Function() s.Main._txtMain_0.Text))
        Assert.StartsWith("Rx: 462.00000", s.Row(2))
        s.Finish()
    End Sub

    ''' <summary>
    ''' Firmware 4.81 takes 6.25 kHz spaced frequencies: a type 11 DTX-142-O reads its channel on
    ''' 151.0125 MHz with the 6.25 kHz flags and programs it.
    ''' </summary>
    <Fact>
    Public Sub Firmware481ReadsAndProgramsA625kHzChannel()
        Dim s As New Session()
        Dim m() As Byte = s.Plug(&H91, 1, "0481", "").Memory
        ' Words of six low bits: RX 9386, TX 2402 steps of 6.25 kHz, flagged in bytes 80 and 81.
        m(0) = 42 : m(1) = 146 : m(4) = 34 : m(5) = 37 : m(80) = 1 : m(81) = 1
        For c = 1 To 7 : m(c * 8 + 3) = 2 : Next
        s.Start()
        s.WaitFor(Function() s.Ui(Function() s.Main.dgvChannel.Enabled))
        Assert.Equal("Rx: 151.01250, 00 None, |Tx: 151.01250, 00 None|NB", s.Row(0))
        s.Ui(Sub() s.Main.rtbCustID.Text = "FLEET 9")
        s.Type(s.Main.rtbCustID, vbCr)
        s.Click(Sub() s.Main.mradioProgram.PerformClick())
        s.WaitFor(Function() CustomerID(s.Radio) = "FLEET 9" OrElse s.Ui(Function() s.Windows().Count > 1), 300000)
        Assert.Equal("FLEET 9", CustomerID(s.Radio))
        Assert.Equal({1, 1}, {CInt(m(80)), CInt(m(81))})
        s.Finish()
    End Sub

    ''' <summary>
    ''' A DTX-446-G not yet narrowband with a wideband channel on 460 MHz is offered the narrowband
    ''' update, which makes the channel narrowband.
    ''' </summary>
    <Fact>
    Public Sub ReadOfAWidebandDTX446GOffersTheNarrowbandUpdate()
        Dim s As New Session()
        Dim m() As Byte = s.Plug(&H2D, &H94, "4501", "DTX-446-G_default.rdf").Memory
        ' Channel 1 wideband, its TX word 14950 on 460 MHz.
        m(3) = 1 : m(4) = &H66 : m(5) = &H3A
        s.Start()
        s.Answer("FCC Narrowband Update", "Yes")
        s.Answer("FCC Narrowband Update", "OK")
        s.WaitFor(Function() s.Row(0) = "Rx: 410.00000, 00 None, |Tx: 460.00000, 00 None|")
        Assert.Equal(0, s.Ui(Function() RadioData.ChanStruct(0, 3) And 1))
        s.Finish()
    End Sub

    <Fact>
    Public Sub ProgramOfType48DataIntoAType30RadioConvertsTheFrequencies()
        Dim s As Session = Reads()
        ' Type-48 data whose channel 1 transmits on 465 MHz.
        Dim f As String = s.Type48File()
        Dim b() As Byte = File.ReadAllBytes(f)
        BitConverter.GetBytes(465000000).CopyTo(b, 48 + 393)
        File.WriteAllBytes(f, b)
        s.OpenFile(f)
        s.Click(Sub() s.Main.mradioProgram.PerformClick())
        s.WaitFor(Function() s.Ui(Function() s.Main._menuRadio_0.Enabled AndAlso Not BELDATIX.Reading), 300000)
        ' What the radio holds now.
        s.Ui(Sub() s.Main.mradioRead.PerformClick())
        Assert.StartsWith("Rx: 460.00000, 00 None, |Tx: 465.00000", s.Row(0))
        s.Finish()
    End Sub

    <Fact>
    Public Sub AutoReadOffIsKeptAndTheNextStartDoesNotRead()
        Dim s As Session = Reads()
        s.Ui(Sub() s.Main.AutoRead.PerformClick())
        Assert.False(s.Ui(Function() s.Main.AutoRead.Checked))
        s.Finish()
        Dim s2 As New Session(s)
        s2.Plug(&HB0, &H91, "3004", Image)
        s2.Start()
        s2.WaitFor(Function() s2.Ui(Function() s2.Main.cmbType.Text = "select model or read radio"))
        Assert.False(s2.Ui(Function() s2.Main.AutoRead.Checked))
        Assert.Empty(s2.Radio.Heard)
        ' On again: the start after reads by itself.
        s2.Ui(Sub() s2.Main.AutoRead.PerformClick())
        s2.Finish()
        Reads(s2).Finish()
    End Sub

    <Fact>
    Public Sub TerminalShowsWhatTheRadioAnswers()
        Dim s As Session = Reads()
        s.Radio.Heard.Clear()
        s.Ui(Sub() s.Main.mradioTerminal.PerformClick())
        s.Type(s.Main.rtbTerminal, "?a")
        Assert.Equal("?A", s.Ui(Function() s.Main.rtbTerminal.Text))
        Assert.Equal("?A", Encoding.ASCII.GetString(s.Radio.Heard.ToArray()))
        s.Ui(Sub() s.Main.mradioTerminal.PerformClick())
        Assert.False(s.Ui(Function() s.Main.rtbTerminal.Visible))
        s.Finish()
    End Sub

    <Fact>
    Public Sub KeyCombinationsSendTheResetFrameAndAllowAnyFrequency()
        Dim s As Session = Reads()
        s.Radio.Heard.Clear()
        s.Press(s.Main, Keys.P Or Keys.Control Or Keys.Shift)
        s.WaitFor(Function() s.Radio.Heard.Count = 19)
        Assert.Equal({&HAA, 0, &HFE}, s.Radio.Heard.Take(3).ToArray())
        Assert.Equal({&HF5, &HB0}, s.Radio.Heard.Skip(17).ToArray())
        Assert.True(s.Ui(Function() s.Main.SerialPort1.IsOpen AndAlso s.Main.SerialPort1.BaudRate = 2400))
        s.Press(s.Main, Keys.F12 Or Keys.Shift Or Keys.Alt)
        Assert.True(s.Ui(Function() BELDATIX.AnyFreq))
        s.Finish()
    End Sub

    <Fact>
    Public Sub ReadWithNoRadioAnsweringSaysSoAndGivesTheMenusBack()
        Dim s As Session = Reads()
        s.Radio.Off = True
        s.Click(Sub() s.Main.mradioRead.PerformClick())
        s.Answer("No Radio!", "OK")
        s.WaitFor(Function() s.Ui(Function() s.Main._menuRadio_0.Enabled AndAlso Not BELDATIX.Reading))
        s.Finish()
    End Sub

    <Fact>
    Public Sub ReadWhoseMemoryDumpDoesNotComeSaysSo()
        Dim s As Session = Reads()
        ' The radio answers the model query, then falls silent before the memory dump.
        s.Radio.OffAfter = "*07"
        s.Click(Sub() s.Main.mradioRead.PerformClick())
        s.Answer("Data Error!", "OK")
        s.WaitFor(Function() s.Ui(Function() s.Main._menuRadio_0.Enabled AndAlso Not BELDATIX.Reading))
        s.Finish()
    End Sub

    <Fact>
    Public Sub ReadOfAnUnknownModelSaysItIsNotRecognized()
        Dim s As New Session()
        s.Plug(&HB0, &H77, "3004", Image)
        s.Start()
        s.Answer("New Model!", "OK")
        s.WaitFor(Function() s.Ui(Function() s.Main.cmbType.Text = "select model or read radio"))
        s.Finish()
    End Sub

    <Fact>
    Public Sub ProgramWhoseReadBackDiffersFails()
        Dim s As Session = Reads()
        s.Radio.Locked = True
        s.Ui(Sub() s.Main.rtbCustID.Text = "FLEET 9")
        s.Type(s.Main.rtbCustID, vbCr)
        s.Click(Sub() s.Main.mradioProgram.PerformClick())
        s.Answer("Radio Programming Error!", "OK", 600000)
        Assert.NotEqual("FLEET 9", CustomerID(s.Radio))
        s.Finish()
    End Sub
End Class
