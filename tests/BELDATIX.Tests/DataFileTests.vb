Imports System.IO
Imports BELDATIX

Public Class DataFileTests

    <Fact>
    Public Sub PickingAModelLoadsItsDefaults()
        Dim s As New Session()
        s.StartWithDefaults()
        s.Pick("DTX-445-O")
        Assert.Equal("Rx: 460.00000, 00 None, |Tx: 460.00000, 00 None|NB", s.Row(0))
        Assert.Equal("Rx: 467.00000, 00 None, |Tx: 467.00000, 00 None|NB", s.Row(7))
        Assert.Equal("60", s.Ui(Function() s.Main._txtMain_0.Text))
        ' That ends the wait for a model: the placeholder leaves the list and Program is offered.
        s.WaitFor(Function() s.Ui(Function() Not s.Main.cmbType.Items.Contains("select model or read radio") AndAlso s.Main.mradioProgram.Enabled))
        ' "Other" has no default file: the program says so and the grid keeps what it had.
        s.Click(Sub() s.Main.cmbType.SelectedItem = "Other")
        s.Answer("Invalid Data File", "OK")
        s.WaitFor(Function() s.Ui(Function() s.Main.cmbType.Enabled AndAlso CStr(s.Main.cmbType.SelectedItem) = "Other"))
        Assert.Equal("Rx: 460.00000, 00 None, |Tx: 460.00000, 00 None|NB", s.Row(0))
        s.Finish()
    End Sub

    <Fact>
    Public Sub WithType22DataInHandAPickLoadsTheModelsBFile()
        Dim s As New Session()
        s.StartWithDefaults()
        s.OpenFile(Path.Combine(s.Folder, "DTX-142-OB_default.rdf"))
        s.Pick("DTX-442-G")
        Assert.Equal(22, s.Ui(Function() CInt(RadioType)))
        Assert.Equal("Rx: 410.00000, 00 None, |Tx: 410.00000, 00 None|NB", s.Row(0))
        ' A model that is never of type 22 has no B file: it loads its own defaults.
        s.Pick("DTX-145-O")
        Assert.Equal(30, s.Ui(Function() CInt(RadioType)))
        Assert.Equal("Rx: 150.00000, 00 None, |Tx: 150.00000, 00 None|NB", s.Row(0))
        s.Finish()
    End Sub

    <Fact>
    Public Sub AnOpenedFileSetsItsOwnMemoryLayoutAndTransmitterFlag()
        Dim s As New Session()
        s.StartWithDefaults()
        s.OpenFile(Path.Combine(s.Folder, "DTX-142-OB_default.rdf"))
        s.OpenFile(Path.Combine(s.Folder, "DT-445-O_default.rdf"))
        s.OpenFile(Path.Combine(s.Folder, "DTX-445-O_default.rdf"))
        ' Type 30's layout, and a transceiver, not the transmitter opened before it.
        Assert.Equal(60, s.Ui(Function() CInt(MemMapID)))
        Assert.False(s.Ui(Function() DTOnly))
        s.Finish()
    End Sub

    <Fact>
    Public Sub Type22FileShowsAFrequencyOnItsNearest250HzStep()
        Dim s As New Session()
        s.StartWithDefaults()
        ' Channel 1's correction byte one above the default's puts it at 460.0001 MHz.
        Dim f() As Byte = File.ReadAllBytes(Session.Shipped("DTX-442-OB_default.rdf"))
        f(48 + 177) = 131
        Dim name As String = Path.Combine(s.Folder, "offset.rdf")
        File.WriteAllBytes(name, f)
        s.OpenFile(name)
        Assert.StartsWith("Rx: 460.00000,", s.Row(0))
        s.Finish()
    End Sub

    <Fact>
    Public Sub SavedFileReopensWithItsChannelsAndSettings()
        Dim s As New Session()
        Dim saved As String = Path.Combine(s.Folder, "mine.rdf")
        s.StartWithDefaults()
        s.Pick("DTX-145-O")
        s.Type(s.Main._txtMain_0, "90", s.Main.dgvChannel)
        s.Ui(Sub() s.Main.chkPowerSave.Checked = True)
        s.Click(Sub() s.Main.mfileSave.PerformClick())
        s.PickFile("Save As", saved, "Save")
        s.WaitFor(Function() File.Exists(saved) AndAlso s.Ui(Function() s.Windows().Count = 1))
        s.Pick("DTX-445-O")
        s.Click(Sub() s.Main.mfileOpen.PerformClick())
        s.PickFile("Open", saved, "Open")
        s.WaitFor(Function() s.Row(0) = "Rx: 150.00000, 00 None, |Tx: 150.00000, 00 None|NB")
        Assert.Equal("90", s.Ui(Function() s.Main._txtMain_0.Text))
        Assert.True(s.Ui(Function() s.Main.chkPowerSave.Checked))
        ' A cancelled dialog changes nothing and is reported as the program reports it.
        s.Click(Sub() s.Main.mfileSave.PerformClick())
        s.Answer("Save As", "Cancel")
        s.Answer("File System Error", "OK")
        s.Click(Sub() s.Main.mfileOpen.PerformClick())
        s.Answer("Open", "Cancel")
        s.Answer("File System Error", "OK")
        Assert.Equal("Rx: 150.00000, 00 None, |Tx: 150.00000, 00 None|NB", s.Row(0))
        s.Finish()
    End Sub
End Class
