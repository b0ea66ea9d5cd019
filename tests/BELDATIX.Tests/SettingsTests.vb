Imports System.IO
Imports BELDATIX

Public Class SettingsTests

    <Fact>
    Public Sub RadioSettingsReachTheSavedData()
        Dim s As New Session()
        Dim saved As String = Path.Combine(s.Folder, "settings.rdf")
        s.StartWithDefaults()
        s.Pick("DTX-445-O")
        Dim tot As TextBox = s.Main._txtMain_0
        s.Type(s.Main.rtbCustID, "FLEET 7", tot)
        ' Out of range: the program says so and the box gets back the value it had.
        s.Ui(Sub() tot.Text = "300")
        ' Enter is raised through Click because the out-of-range check shows a message box, which
        ' Answer then closes with OK.
        s.Click(Sub() Session.Raise(tot, "OnKeyPress", New KeyPressEventArgs(ChrW(13))))
        s.Answer("Out of Range!", "OK")
        ' 60 is the value the box held before the edit, so the rejected 300 is replaced by it.
        s.WaitFor(Function() s.Ui(Function() tot.Text = "60"))
        ' An emptied box gets back the value it had too.
        s.Ui(Sub() tot.Text = "")
        s.Type(tot, vbCr)
        s.WaitFor(Function() s.Ui(Function() tot.Text = "60"))
        s.Ui(Sub() tot.Text = "120")
        ' Enter commits 120, the value later expected in the saved file.
        s.Type(tot, vbCr)
        s.Ui(Sub()
                 s.Main.chkPowerSave.Checked = True
                 s.Main.chkQuickSleep.Checked = True
                 s.Main.chk_Aux_Out_On.Checked = True
             End Sub)
        s.Click(Sub() s.Main.mfileSave.PerformClick())
        s.PickFile("Save As", saved, "Save")
        ' Waiting for both the file and its full 561-byte length keeps the read from racing the
        ' write.
        s.WaitFor(Function() File.Exists(saved) AndAlso New FileInfo(saved).Length = 561)
        ' The offsets below count from byte 48 of the file.
        Dim buf() As Byte = File.ReadAllBytes(saved).Skip(48).ToArray()
        ' The ID is a 35-byte ASCII field padded with NUL bytes, which are trimmed before
        ' comparing.
        Assert.Equal("FLEET 7", Text.Encoding.ASCII.GetString(buf, 88, 35).TrimEnd(Chr(0)))
        ' buf(230) is file offset 278 and holds the 120 committed earlier.
        Assert.Equal(120, buf(230))
        ' Power save 4, aux out 8, quick sleep 16.
        Assert.Equal(28, buf(251))
        s.Finish()
    End Sub

    <Fact>
    Public Sub RadioIdShowsSerialFirmwareBandAndDate()
        Dim s As New Session()
        s.StartWithDefaults()
        s.Pick("DTX-445-O")
        ' A finger code and password in hand, which this type does not show, survive OK.
        s.Ui(Sub()
                 ' These are set on the UI thread before the window opens, so the later check
                 ' shows whether opening and closing it changed them.
                 RadioData.Hidden.FINGER = "F12"
                 RadioData.Hidden.Password = "PW34"
             End Sub)
        s.Click(Sub() s.Main.mRadioID.PerformClick())
        Dim w As frmReadOnlyHidden = Nothing
        s.WaitFor(Function() s.Ui(Function()
                                      w = s.Windows().OfType(Of frmReadOnlyHidden)().FirstOrDefault(Function(f) f.Visible)
                                      Return w IsNot Nothing AndAlso w.Text = " Radio Information"
                                  End Function))
        ' The labels are compared exactly, including the two spaces after some colons.
        Assert.Equal({"Case Serial Number: A0001", "Firmware Version:  30.04", "Maximum Frequency:  470.00000 MHz", "Minimum Frequency:  450.00000 MHz", "Date of Manufacture:  2024 week 1"},
                     s.Ui(Function() {w.lblSERIALN.Text, w.lblFWRev.Text, w.lblMaxFreq.Text, w.lblMinFreq.Text, w.lblEEDOM.Text}))
        s.Answer(" Radio Information", "OK")
        ' A window count of 1 means only the main window is left.
        s.WaitFor(Function() s.Ui(Function() s.Windows().Count = 1))
        Assert.Equal({"F12", "PW34"}, s.Ui(Function() {RadioData.Hidden.FINGER, RadioData.Hidden.Password}))
        s.Finish()
    End Sub
End Class
