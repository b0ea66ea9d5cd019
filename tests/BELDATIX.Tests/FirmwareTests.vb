Imports System.IO

Public Class FirmwareTests

    ' 12 bytes at 0x100 (the protocol's own bytes among them), then 3 bytes at 0x114: the second
    ' record starts part way into the block at 0x110.
    Private Const S19 As String = "S10F0100891A4A490D1113FF003F2A80A0" & vbCrLf & "S1060114AABBCCB3" & vbCrLf & "S9030000FC" & vbCrLf
    Private Shared ReadOnly Data() As Byte = {&H89, &H1A, &H4A, &H49, &HD, &H11, &H13, &HFF, 0, &H3F, &H2A, &H80}

    ''' <summary>
    ''' Plugs in a radio whose channels are all deleted (a read then needs no frequencies), starts
    ''' the program, reads the radio and writes the firmware file.
    ''' </summary>
    Private Shared Function Ready(ByVal s As Session, ByVal typeCode As Byte, ByVal modelCode As Byte, ByVal firmware As String) As RadioStub.Radio
        Dim r As RadioStub.Radio = s.Plug(typeCode, modelCode, firmware, "")
        For c = 0 To 7 : r.Memory(c * 8 + 3) = 2 : Next
        s.Start()
        s.WaitFor(Function() s.Ui(Function() s.Main.mradioRead.Enabled))
        s.Click(Sub() s.Main.mradioRead.PerformClick())
        s.WaitFor(Function() s.Ui(Function() s.Main.mradioFirmware.Enabled AndAlso s.Main.mradioRead.Enabled))
        Return r
    End Function

    Private Shared Sub PickFirmware(ByVal s As Session, ByVal name As String, ByVal header As String)
        File.WriteAllText(Path.Combine(s.Folder, name), header & vbCrLf & S19)
        s.Click(Sub() s.Main.mradioFirmware.PerformClick())
        s.PickFile("Open", Path.Combine(s.Folder, name), "Open")
    End Sub

    ''' <summary>
    ''' Type 11 (UpgradeFirmware): the blocks land in flash at their addresses; the block entered
    ''' part way keeps the bytes the program read back from the radio.
    ''' </summary>
    <Fact>
    Public Sub FirmwareLoadsIntoAType11Radio()
        Dim s As New Session()
        Dim r As RadioStub.Radio = Ready(s, &H91, &H81, "0481")
        For a = &H110 To &H117 : r.Flash(a) = &H55 : Next
        PickFirmware(s, "DTX442.S19", "RADIOTYPE=DTX442")
        s.Answer("Radio Programming Successful!", "OK")
        Assert.Equal(Data, r.Flash.Skip(&H100).Take(12).ToArray())
        Assert.Equal(New Byte() {&H55, &H55, &H55, &H55, &HAA, &HBB, &HCC, &H55}, r.Flash.Skip(&H110).Take(8).ToArray())
        s.Finish()
    End Sub

    ''' <summary>
    ''' Type 30, narrowband (UpgradeFirmware168) with an "N" firmware file: written, read back by
    ''' the verify into FWEcho.txt of the working folder with no block in error.
    ''' </summary>
    <Fact>
    Public Sub FirmwareLoadsAndVerifiesInAType30Radio()
        Dim s As New Session()
        Dim r As RadioStub.Radio = Ready(s, &HB0, &H91, "3004")
        PickFirmware(s, "DTX445AN1234.S19", "RADIOTYPE=DTX445AN")
        s.Answer("Verify Firmware?", "Yes")
        s.Answer("Radio Programming Successful!", "OK")
        Assert.Equal(Data, r.Flash.Skip(&H100).Take(12).ToArray())
        Assert.Equal(New Byte() {&HAA, &HBB, &HCC}, r.Flash.Skip(&H114).Take(3).ToArray())
        Dim echo() As String = File.ReadAllLines(Path.Combine(s.Folder, "FWEcho.txt"))
        Assert.Contains("272", echo)
        Assert.DoesNotContain(echo, Function(l) l.Contains("ERROR"))
        s.Finish()
    End Sub

    ''' <summary>
    ''' A narrowband type 30 refuses a file without the "N" mark, and a file for another radio type;
    ''' nothing is written.
    ''' </summary>
    <Fact>
    Public Sub FirmwareForAnotherRadioIsRefused()
        Dim s As New Session()
        Dim r As RadioStub.Radio = Ready(s, &HB0, &H91, "3004")
        PickFirmware(s, "DTX445A1234.S19", "RADIOTYPE=DTX445A")
        s.Answer("Cannot Upgrade Firmware!", "OK")
        PickFirmware(s, "DTX442N1234.S19", "RADIOTYPE=DTX442")
        s.Answer("Verify Firmware?", "No")
        s.Answer("BELDATIX", "OK")
        s.WaitFor(Function() s.Ui(Function() s.Main.mradioFirmware.Enabled))
        Assert.True(r.Flash.All(Function(b) b = 0))
        s.Finish()
    End Sub
End Class
