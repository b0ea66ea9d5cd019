Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Public Class PrintTests

    ''' <summary>
    ''' File > Print of a read DTX-445-O on the CUPS PDF printer (the default printer; cups-pdf
    ''' writes to ~/PDF): the page holds the data the window shows and the alignment block. Then
    ''' the page of a DT-445-O picked from the model list.
    ''' </summary>
    <Fact>
    Public Sub PrintPutsTheRadioDataOnThePage()
        Dim s As New Session()
        Dim m() As Byte = s.Plug(&HB0, &H91, "3004", "").Memory
        For c = 0 To 7
            m(c * 8) = 100 + c : m(c * 8 + 1) = 20 : m(c * 8 + 4) = 100 + c : m(c * 8 + 5) = 20
            m(288 + c * 8) = &H40 : m(289 + c * 8) = 1 : m(292 + c * 8) = &H40 : m(293 + c * 8) = 1
        Next
        ' Channel 1 sends digital code 023 (byte 6, flag &H10); channel 2 has a nonzero byte 7.
        m(3) = &H10 : m(6) = 19 : m(15) = 1
        m(82) = Asc("A") : m(83) = &H12 : m(84) = &H34
        Encoding.ASCII.GetBytes("ACME FLEET 7").CopyTo(m, 88)
        m(230) = 60
        For i = 256 To 286 : m(i) = i - 200 : Next
        s.CopyDefaults()
        s.Start()
        s.WaitFor(Function() s.Ui(Function() s.Main.mradioRead.Enabled))
        s.Click(Sub() s.Main.mradioRead.PerformClick())
        s.WaitFor(Function() s.Ui(Function() s.Main.mfilePrint.Enabled AndAlso s.Main.dgvChannel.Rows.Count = 8))
        Dim rx As String = s.Ui(Function() CStr(s.Main.dgvChannel.Rows(7).Cells(0).Value)).Split(","c)(0).Substring(4)
        Dim rx2 As String = s.Ui(Function() CStr(s.Main.dgvChannel.Rows(1).Cells(0).Value)).Split(","c)(0).Substring(4)
        Dim tx1 As String = s.Ui(Function() CStr(s.Main.dgvChannel.Rows(0).Cells(1).Value)).Split(","c)(0).Substring(4)

        Dim page As String = Printed(s, "TX Auxiliary In Gain 59")
        Assert.Contains("RALREDOR RADIO MODEL: DTX-445-O", page)
        Assert.Contains("SERIAL NUMBER: A1234", page)
        Assert.Contains("CUSTOMER ID: ACME FLEET 7", page)
        Assert.Contains("TX TIMEOUT TIME: 60 sec.", page)
        Assert.Contains("RX: " & rx, page)
        Assert.Contains("RX: " & rx2, page)
        Assert.Contains("TX: " & tx1 & " DQC 023 ENCODE INVERT: NO", page)
        Assert.Contains("Frequency Adjustment 171", page)
        ' The power table is the bottom of the page.
        Assert.Contains("8 71 81", page)
        ' A transmitter prints its own transmit frequencies and no receive ones.
        s.Pick("DT-445-O")
        page = Printed(s, "RALREDOR RADIO MODEL: DT-445-O")
        Assert.Contains("TX: 460.00000 00 None", page)
        Assert.DoesNotContain("RX:", page)
        s.Finish()
    End Sub

    ''' <summary>
    ''' File > Print, OK in the print dialog, and the text of the new PDF page that holds marker.
    ''' </summary>
    Private Shared Function Printed(ByVal s As Session, ByVal marker As String) As String
        Dim pdfs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim before As New List(Of String)
        If Directory.Exists(pdfs) Then before.AddRange(Directory.GetFiles(pdfs))
        s.Click(Sub() s.Main.mfilePrint.PerformClick())
        s.Answer("Print", "OK")
        Dim page As String = ""
        s.WaitFor(Function()
                      If Not Directory.Exists(pdfs) Then Return False
                      For Each f In Directory.GetFiles(pdfs).Except(before)
                          page = Regex.Replace(PdfText(f), " +", " ")
                          If page.Contains(marker) Then Return True
                      Next
                      Return False
                  End Function, 60000)
        Return page
    End Function

    Private Shared Function PdfText(ByVal file As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function
End Class
