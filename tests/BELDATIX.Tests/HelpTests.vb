Imports System.Reflection

Public Class HelpTests

    ''' <summary>
    ''' Help with no manual in the working folder: StartDoc's code gives the "File not found" box.
    ''' </summary>
    <Fact>
    Public Sub HelpWithoutTheManualSaysFileNotFound()
        Dim s As New Session()
        s.Start()
        s.WaitFor(Function() s.Ui(Function() s.Main.Visible))
        s.Click(Sub() s.Main.menuHelp.PerformClick())
        s.WaitFor(Function() s.Ui(Function() s.MessageText("BELDATIX") <> ""))
        Assert.Equal("File not found", s.Ui(Function() s.MessageText("BELDATIX")))
        s.Answer("BELDATIX", "OK")
        s.Finish()
    End Sub
End Class

Partial Friend Class Session
    ''' <summary>
    ''' The text of the open message box whose caption is title ("" if none), as Mono's box holds it.
    ''' </summary>
    Public Function MessageText(ByVal title As String) As String
        For Each f As Form In Windows()
            If f IsNot Main AndAlso f.Visible AndAlso f.Text = title Then
                Dim t As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If t IsNot Nothing Then Return CStr(t.GetValue(f))
            End If
        Next
        Return ""
    End Function
End Class
