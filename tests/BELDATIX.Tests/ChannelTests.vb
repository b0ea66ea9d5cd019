Imports System.IO
Imports BELDATIX

Partial Friend Class Session

    ''' <summary>
    ''' Full path of a data file the build ships beside the program.
    ''' </summary>
    Public Shared Function Shipped(ByVal name As String) As String
        Return Path.Combine(Path.GetDirectoryName(GetType(Session).Assembly.Location), name)
    End Function

    Public Sub CopyDefaults()
        ' The data in hand of an earlier session in this process would pick B files.
        RadioData.ReadOnlys.RMODEL = 0
        For Each f As String In Directory.GetFiles(Path.GetDirectoryName(Shipped("x")), "*_default.rdf")
            File.Copy(f, Path.Combine(Folder, Path.GetFileName(f)))
        Next
    End Sub

    ''' <summary>
    ''' Starts the program from a folder that holds the shipped default files, as a user keeps
    ''' them beside it, and waits for the model list to be ready.
    ''' </summary>
    Public Sub StartWithDefaults()
        CopyDefaults()
        Start()
        WaitFor(Function() Ui(Function() Main.cmbType.Items.Contains("select model or read radio")))
    End Sub

    ''' <summary>
    ''' A DTX-445-O data file of type 48, made from the shipped type-30 default: the type byte,
    ''' wideband allowed, and the ten channel Hz records (460 MHz up) and TCVXO pulls of that type.
    ''' </summary>
    Public Function Type48File() As String
        Dim f() As Byte = File.ReadAllBytes(Shipped("DTX-445-O_default.rdf"))
        f(10) = &HC8
        f(48 + 87) = 1
        For ch As Integer = 0 To 9
            BitConverter.GetBytes(460000000 + ch * 1000000).CopyTo(f, 48 + 389 + ch * 8)
            BitConverter.GetBytes(460000000 + ch * 1000000).CopyTo(f, 48 + 393 + ch * 8)
        Next
        BitConverter.GetBytes(&HEB50EB5).CopyTo(f, 48 + 469)
        Dim name As String = Path.Combine(Folder, "type48.rdf")
        File.WriteAllBytes(name, f)
        Return name
    End Function

    ''' <summary>
    ''' File > Open of a data file; waits until its channels are in the grid.
    ''' </summary>
    Public Sub OpenFile(ByVal file As String)
        Click(Sub() Main.mfileOpen.PerformClick())
        PickFile("Open", file, "Open")
        WaitFor(Function() Ui(Function() Main.dgvChannel.Rows.Count = 8 AndAlso Windows().Count = 1))
    End Sub

    ''' <summary>
    ''' Picks a model in the model list and waits until its channels are in the grid.
    ''' </summary>
    Public Sub Pick(ByVal model As String)
        Ui(Sub() Main.dgvChannel.Rows.Clear())
        Click(Sub() Main.cmbType.SelectedItem = model)
        WaitFor(Function() Ui(Function() Main.dgvChannel.Rows.Count = 8 AndAlso ModelName = model))
    End Sub

    ''' <summary>
    ''' The text of a grid row, its cells joined by "|".
    ''' </summary>
    Public Function Row(ByVal i As Integer) As String
        Return Ui(Function() If(Main.dgvChannel.Rows.Count <= i, "", String.Join("|", {0, 1, 2}.Select(Function(c) CStr(Main.dgvChannel.Rows(i).Cells(c).Value)))))
    End Function

    ''' <summary>
    ''' Presses the right mouse button on a grid row, which opens the grid's right-click menu.
    ''' </summary>
    Public Sub RightClickRow(ByVal i As Integer)
        Ui(Sub()
               Dim g As DataGridView = Main.dgvChannel
               Dim e As New MouseEventArgs(MouseButtons.Right, 1, 10, g.GetRowDisplayRectangle(i, False).Top + 2, 0)
               Raise(g, "OnMouseDown", e)
               g.ContextMenuStrip.Show(g, e.Location)
           End Sub)
    End Sub

    ''' <summary>
    ''' Clicks an item of the grid's right-click menu.
    ''' </summary>
    Public Sub Menu(ByVal item As String)
        Click(Sub()
                  Dim m As ContextMenuStrip = Main.ContextMenuStrip1
                  Dim b As Drawing.Rectangle = m.Items.Cast(Of ToolStripItem)().First(Function(x) x.Text = item).Bounds
                  Dim e As New MouseEventArgs(MouseButtons.Left, 1, b.X + b.Width \ 2, b.Y + b.Height \ 2, 0)
                  For Each ev As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
                      Raise(m, ev, e)
                  Next
              End Sub)
    End Sub

    ''' <summary>
    ''' Selects a grid row and presses Edit; returns the channel window once it shows the channel.
    ''' </summary>
    Public Function EditChannel(ByVal i As Integer) As frmConvChnl
        Ui(Sub() Main.dgvChannel.CurrentCell = Main.dgvChannel.Item(0, i))
        Click(Sub() Main.cmdEdit.PerformClick())
        Dim w As frmConvChnl = Nothing
        WaitFor(Function() Ui(Function()
                                  w = Windows().OfType(Of frmConvChnl)().FirstOrDefault(Function(f) f.Visible AndAlso f.Text = " Channel " & (i + 1))
                                  Return w IsNot Nothing AndAlso w.cmbRxScc.SelectedIndex >= 0
                              End Function))
        Return w
    End Function

    ''' <summary>
    ''' Types text into a box and moves on to the next control, as a user tabs out of it.
    ''' </summary>
    Public Sub Type(ByVal box As Control, ByVal text As String, ByVal nextOne As Control)
        Ui(Sub()
               box.Focus()
               box.Text = text
               nextOne.Focus()
           End Sub)
    End Sub
End Class

Public Class ChannelTests

    <Fact>
    Public Sub CopyPastePasteToAllAndDeleteChannels()
        Dim s As New Session()
        s.StartWithDefaults()
        s.Pick("DTX-445-O")
        s.RightClickRow(2)
        s.Menu("Copy Channel")
        s.RightClickRow(5)
        s.Menu("Paste Channel")
        s.WaitFor(Function() s.Row(5) = s.Row(2))
        Assert.StartsWith("Rx: 462.00000", s.Row(5))
        s.RightClickRow(0)
        s.Menu("Delete Channel")
        s.Answer("Delete Channel?", "Yes")
        s.WaitFor(Function() s.Row(0) = "Deleted||")
        ' The Delete button asks the same; No keeps the channel.
        s.Ui(Sub() s.Main.dgvChannel.CurrentCell = s.Main.dgvChannel.Item(0, 1))
        s.Click(Sub() s.Main.cmdDelete.PerformClick())
        s.Answer("Delete Channel?", "No")
        Assert.StartsWith("Rx: 461.00000", s.Row(1))
        s.RightClickRow(7)
        s.Menu("Copy Channel")
        s.RightClickRow(3)
        s.Menu("Paste to All Channels")
        s.WaitFor(Function() Enumerable.Range(0, 8).All(Function(i) s.Row(i).StartsWith("Rx: 467.00000, 00 None")))
        ' Below the last row: the menu acts on the last channel.
        s.Ui(Sub()
                 Dim g As DataGridView = s.Main.dgvChannel
                 Session.Raise(g, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 10, g.GetRowDisplayRectangle(7, False).Bottom + 4, 0))
             End Sub)
        Assert.Equal(7, s.Ui(Function() s.Main.dgvChannel.CurrentCell.RowIndex))
        s.Finish()
    End Sub

    <Fact>
    Public Sub DownMovesAChannelOfTheDTX142GDefaults()
        Dim s As New Session()
        s.StartWithDefaults()
        s.Pick("DTX-142-G")
        Dim third As String = s.Row(2)
        s.Ui(Sub() s.Main.dgvChannel.CurrentCell = s.Main.dgvChannel.Item(0, 2))
        s.Ui(Sub() s.Main.cmdDown.PerformClick())
        Assert.Equal(third, s.Row(3))
        s.Finish()
    End Sub

    <Fact>
    Public Sub UpAndDownMoveTheSelectedChannel()
        Dim s As New Session()
        ' Type 48 keeps its frequencies as text beside the channel bytes: they move as well.
        s.Plug(&HC8, &H91, "0560", "").LoadRdf(s.Type48File())
        s.Start()
        s.WaitFor(Function() s.Row(7).StartsWith("Rx: 467.00000"))
        s.Ui(Sub() s.Main.dgvChannel.CurrentCell = s.Main.dgvChannel.Item(0, 3))
        s.Ui(Sub() s.Main.cmdUp.PerformClick())
        Assert.StartsWith("Rx: 463.00000", s.Row(2))
        Assert.StartsWith("Rx: 462.00000", s.Row(3))
        ' The selection follows the channel, so Down twice takes it below its old place.
        s.Ui(Sub() s.Main.cmdDown.PerformClick())
        s.Ui(Sub() s.Main.cmdDown.PerformClick())
        Assert.Equal({"462", "464", "463"}, {2, 3, 4}.Select(Function(i) s.Row(i).Substring(4, 3)))
        ' The first row has nothing above it, the last nothing below.
        s.Ui(Sub() s.Main.dgvChannel.CurrentCell = s.Main.dgvChannel.Item(0, 7))
        s.Ui(Sub() s.Main.cmdDown.PerformClick())
        s.Ui(Sub() s.Main.dgvChannel.CurrentCell = s.Main.dgvChannel.Item(0, 0))
        s.Ui(Sub() s.Main.cmdUp.PerformClick())
        Assert.StartsWith("Rx: 467.00000", s.Row(7))
        Assert.StartsWith("Rx: 460.00000", s.Row(0))
        s.Finish()
    End Sub

    <Fact>
    Public Sub EachRadioTypeShowsATypedFrequencyBackFromItsStoredValues()
        Dim s As New Session()
        s.CopyDefaults()
        s.Plug(&HC8, &H91, "0560", "").LoadRdf(s.Type48File())
        s.Start()
        s.WaitFor(Function() s.Row(7).StartsWith("Rx: 467.00000"))
        ' Type 48 from the read radio, then 21, 30 and 45 from defaults, and 22 from the B file a
        ' pick loads with type-22 data in hand (as after reading such a radio).
        For Each c As String() In {({"", "462.5625"}), ({"DTX-142-O", "162.5125"}), ({"DTX-145-O", "151.8125"}), ({"DTX-446-G", "412.3375"}), ({"22", ""}), ({"DTX-442-O", "462.5625"})}
            If c(0) = "22" Then
                s.Ui(Sub() RadioData.ReadOnlys.RMODEL = 22)
                Continue For
            End If
            If c(0) <> "" Then s.Pick(c(0))
            Dim w As frmConvChnl = s.EditChannel(1)
            s.Type(w.txtRxFreq, c(1), w.txtTxFreq)
            s.Type(w.txtTxFreq, c(1), w.cmbTxScc)
            s.Click(Sub() w.cmdDone.PerformClick())
            Dim f As String = CDbl(c(1)).ToString("0.00000")
            s.WaitFor(Function() s.Row(1) = "Rx: " & f & ", 00 None, |Tx: " & f & ", 00 None|NB" OrElse s.Row(1) = "Rx: " & f & ", 00 None, |Tx: " & f & ", 00 None|")
        Next
        Assert.Equal(22, s.Ui(Function() CInt(RadioType)))
        s.Finish()
    End Sub

    <Fact>
    Public Sub NonNumericFrequencyLeftByTheFocusGivesBackTheCommittedOne()
        Dim s As New Session()
        s.StartWithDefaults()
        s.Pick("DTX-445-O")
        Dim w As frmConvChnl = s.EditChannel(0)
        s.Type(w.txtRxFreq, "abc", w.txtTxFreq)
        s.Type(w.txtTxFreq, "abc", w.cmbTxScc)
        Assert.Equal({"460.00000", "460.00000"}, s.Ui(Function() {w.txtRxFreq.Text, w.txtTxFreq.Text}))
        s.Click(Sub() w.cmdDone.PerformClick())
        s.WaitFor(Function() s.Row(0).StartsWith("Rx: 460.00000, 00 None, |Tx: 460.00000"))
        s.Finish()
    End Sub

    <Fact>
    Public Sub FrequencyOutsideTheModelsBandIsRefusedWithAWarning()
        Dim s As New Session()
        s.StartWithDefaults()
        s.Pick("DTX-445-O")
        Dim w As frmConvChnl = s.EditChannel(0)
        s.Ui(Sub()
                 w.txtRxFreq.Focus()
                 w.txtRxFreq.Text = "300"
             End Sub)
        s.Click(Sub() w.txtTxFreq.Focus())
        s.Answer("Out of Range!", "OK", 30000)
        ' The box keeps the focus until it holds a frequency of the band (450 to 470 MHz).
        Assert.Same(w.txtRxFreq, s.Ui(Function() w.ActiveControl))
        s.Type(w.txtRxFreq, "462.5", w.txtTxFreq)
        s.Click(Sub() w.cmdDone.PerformClick())
        s.WaitFor(Function() s.Row(0).StartsWith("Rx: 462.50000, 00 None, |Tx: 460.00000"))
        s.Finish()
    End Sub

    <Fact>
    Public Sub DigitalCodesKeepTheirNinthBitAndPolarity()
        Dim s As New Session()
        s.StartWithDefaults()
        s.Pick("DTX-445-O")
        Dim w As frmConvChnl = s.EditChannel(0)
        s.Ui(Sub()
                 w.cmbRxScc.SelectedIndex = 102
                 w.chkQCDecodePol.Checked = True
                 w.cmbTxScc.SelectedIndex = 134
                 w.chkQCEncodePol.Checked = True
             End Sub)
        s.Click(Sub() w.cmdDone.PerformClick())
        s.WaitFor(Function() s.Row(0) = "Rx: 460.00000, DQC 411, |Tx: 460.00000, DQC 754|NB")
        ' 411 is 265 (&H109) and 754 is 492 (&H1EC): the low bytes, the ninth bits (&H20, &H4), the
        ' digital flags (&H80, &H10) and the inverted polarities (&H40, &H8).
        Assert.Equal({9, &HFC, &HEC}, s.Ui(Function() {CInt(RadioData.ChanStruct(0, 2)), RadioData.ChanStruct(0, 3), RadioData.ChanStruct(0, 6)}))
        w = s.EditChannel(0)
        Assert.Equal({102, 134, 1, 1}, s.Ui(Function() {w.cmbRxScc.SelectedIndex, w.cmbTxScc.SelectedIndex, w.chkQCDecodePol.CheckState, w.chkQCEncodePol.CheckState}))
        s.Click(Sub() w.cmdDone.PerformClick())
        s.Finish()
    End Sub

    <Fact>
    Public Sub TableChannelOfATypeElevenRadioShowsInTheGrid()
        Dim s As New Session()
        ' A DTX-142-O of type 11 whose channel 2 takes entry 1 of the frequency table, which no
        ' file or read fills: it shows 0 MHz.
        Dim m() As Byte = s.Plug(&H91, 1, "0481", "DTX-142-O_default.rdf").Memory
        m(8 + 7) = 1 : m(8 + 6) = 5
        s.Start()
        s.WaitFor(Function() s.Row(1) = "Rx: 0, |Tx: 0, 05 QC 79.7|WB")
        s.Finish()
    End Sub

    <Fact>
    Public Sub ChannelWindowEditShowsInGridAndProgramWritesIt()
        Dim s As New Session()
        ' A DTX-445-O of type 48 that allows wideband.
        Dim r As RadioStub.Radio = s.Plug(&HC8, &H91, "0560", "")
        r.LoadRdf(s.Type48File())
        s.Start()
        s.WaitFor(Function() s.Row(0).StartsWith("Rx: 460.00000"))
        Dim w As frmConvChnl = s.EditChannel(0)
        s.Type(w.txtRxFreq, "462.5", w.txtTxFreq)
        s.Type(w.txtTxFreq, "462.5", w.cmbTxScc)
        s.Ui(Sub()
                 w.cmbRxScc.SelectedIndex = 12
                 w.cmbTxScc.SelectedIndex = 52
                 w.chkNarrow.Checked = False
             End Sub)
        s.Click(Sub() w.cmdDone.PerformClick())
        s.WaitFor(Function() s.Row(0) = "Rx: 462.50000, 12 QC 100.0, |Tx: 462.50000, DQC 023|WB")
        Dim image() As Byte = CType(r.Memory.Clone(), Byte())
        s.Click(Sub() s.Main.mradioProgram.PerformClick())
        s.WaitFor(Function() s.Ui(Function() s.Main._menuRadio_0.Enabled), 300000)
        Assert.Equal(462500000, BitConverter.ToInt32(r.Memory, 389))
        Assert.Equal(462500000, BitConverter.ToInt32(r.Memory, 393))
        Assert.Equal(New Byte() {12, &H11, 19}, {r.Memory(2), r.Memory(3), r.Memory(6)})
        ' New synthesizer counts for both sides of channel 1.
        Assert.NotEqual(image.Skip(0).Take(2), r.Memory.Skip(0).Take(2))
        Assert.NotEqual(image.Skip(288).Take(8), r.Memory.Skip(288).Take(8))
        s.Finish()
    End Sub
End Class
