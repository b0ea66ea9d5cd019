Imports System.IO

Public Class FirmwareTests

    ' 16 bytes at 0x100 (the protocol's own bytes among them), ending on a block boundary before
    ' a gap: the file names no byte of the block at 0x110. Then 3 bytes at 0x120, and 2 bytes at
    ' 0x136 that start part way into the block at 0x130, after a partly filled block.
    Private Const S19 As String = "S1130100891A4A490D1113FF003F2A800102030492" & vbCrLf & "S1060120AABBCCA7" & vbCrLf & "S1050136DDEEF8" & vbCrLf & "S9030000FC" & vbCrLf
    Private Shared ReadOnly Data() As Byte = {&H89, &H1A, &H4A, &H49, &HD, &H11, &H13, &HFF, 0, &H3F, &H2A, &H80, 1, 2, 3, 4}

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
    ''' The flash from 0x100 to 0x137 once the file is loaded over 0x55s: the gap keeps them, and
    ''' before 0x136 the block holds the bytes read back from the radio, or zeros.
    ''' </summary>
    Private Shared Function Loaded(ByVal readBack As Boolean) As Byte()
        Dim f() As Byte = Enumerable.Repeat(CByte(&H55), &H38).ToArray()
        Data.CopyTo(f, 0)
        Array.Copy(New Byte() {&HAA, &HBB, &HCC, 0, 0, 0, 0, 0}, 0, f, &H20, 8)
        If Not readBack Then Array.Clear(f, &H30, 6)
        f(&H36) = &HDD : f(&H37) = &HEE
        Return f
    End Function

    ''' <summary>
    ''' Type 11 (UpgradeFirmware): the blocks land in flash at their addresses, the gap is left as
    ''' it was, and the block entered part way keeps the bytes the program read back.
    ''' </summary>
    <Fact>
    Public Sub FirmwareLoadsIntoAType11Radio()
        Dim s As New Session()
        Dim r As RadioStub.Radio = Ready(s, &H91, &H81, "0481")
        For a = &H100 To &H137 : r.Flash(a) = &H55 : Next
        PickFirmware(s, "DTX442.S19", "RADIOTYPE=DTX442")
        s.Answer("Radio Programming Successful!", "OK")
        Assert.Equal(Loaded(True), r.Flash.Skip(&H100).Take(&H38).ToArray())
        s.Finish()
    End Sub

    ''' <summary>
    ''' A file for another radio is refused each time it is picked: the first refusal closed it.
    ''' </summary>
    <Fact>
    Public Sub RefusedFileIsRefusedAgain()
        Dim s As New Session()
        Ready(s, &H91, &H81, "0481")
        For i = 1 To 2
            PickFirmware(s, "DTX445AN.S19", "RADIOTYPE=DTX445AN")
            s.Answer("BELDATIX", "OK")
            s.WaitFor(Function() s.Ui(Function() s.Main.mradioFirmware.Enabled AndAlso s.Windows().Count = 1))
        Next
        s.Finish()
    End Sub

    ''' <summary>
    ''' Type 30, narrowband (UpgradeFirmware168) with an "N" firmware file: written, zeros before
    ''' the offset of the block entered part way, read back by the verify into FWEcho.txt of the
    ''' working folder with no block in error.
    ''' </summary>
    <Fact>
    Public Sub FirmwareLoadsAndVerifiesInAType30Radio()
        Dim s As New Session()
        Dim r As RadioStub.Radio = Ready(s, &HB0, &H91, "3004")
        For a = &H100 To &H137 : r.Flash(a) = &H55 : Next
        PickFirmware(s, "DTX445AN1234.S19", "RADIOTYPE=DTX445AN")
        s.Answer("Verify Firmware?", "Yes")
        s.Answer("Radio Programming Successful!", "OK")
        Assert.Equal(Loaded(False), r.Flash.Skip(&H100).Take(&H38).ToArray())
        Dim echo() As String = File.ReadAllLines(Path.Combine(s.Folder, "FWEcho.txt"))
        Assert.Contains("304", echo)
        Assert.DoesNotContain(echo, Function(l) l.Contains("ERROR"))
        s.Finish()
    End Sub

    ''' <summary>
    ''' Type 30: a radio that stops answering once the file is picked ends the load with the
    ''' communications error; the same file loads when it answers again.
    ''' </summary>
    <Fact>
    Public Sub FileOfAFailedLoadLoadsWhenTheRadioAnswers()
        Dim s As New Session()
        Dim r As RadioStub.Radio = Ready(s, &HB0, &H91, "3004")
        PickFirmware(s, "DTX445AN1234.S19", "RADIOTYPE=DTX445AN")
        r.Off = True
        s.Answer("Verify Firmware?", "No")
        s.Answer("ERROR IN COMMUNICATIONS!", "OK")
        s.WaitFor(Function() s.Ui(Function() s.Main.mradioFirmware.Enabled))
        r.Off = False
        PickFirmware(s, "DTX445AN1234.S19", "RADIOTYPE=DTX445AN")
        s.Answer("Verify Firmware?", "No")
        s.Answer("Radio Programming Successful!", "OK")
        Assert.Equal(Data, r.Flash.Skip(&H100).Take(16).ToArray())
        s.Finish()
    End Sub

    ''' <summary>
    ''' Type 11: a radio that falls silent once in loading mode fails the first block's writes; the
    ''' load ends there and says it failed.
    ''' </summary>
    <Fact>
    Public Sub LoadIntoARadioThatFallsSilentSaysItFailed()
        Dim s As New Session()
        Dim r As RadioStub.Radio = Ready(s, &H91, &H81, "0481")
        r.OffAfter = "*04"
        PickFirmware(s, "DTX442.S19", "RADIOTYPE=DTX442")
        s.Answer("Radio Programming Error!", "OK")
        s.WaitFor(Function() s.Ui(Function() s.Main.mradioFirmware.Enabled))
        s.Finish()
    End Sub

    ''' <summary>
    ''' Type 30: a radio that falls silent after the last block gives the verify no echo; the block
    ''' fails, and a load whose retry is declined says it failed.
    ''' </summary>
    <Fact>
    Public Sub VerifyOfARadioThatFallsSilentFailsTheLoad()
        Dim s As New Session()
        Dim r As RadioStub.Radio = Ready(s, &HB0, &H91, "3004")
        r.OffAfter = ChrW(&HDD) & ChrW(&HEE)
        PickFirmware(s, "DTX445AN1234.S19", "RADIOTYPE=DTX445AN")
        s.Answer("Verify Firmware?", "Yes")
        s.Answer("BELDATIX", "OK")
        s.Answer("Verify Firmware Error", "No")
        s.Answer("Radio Programming Error!", "OK")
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
