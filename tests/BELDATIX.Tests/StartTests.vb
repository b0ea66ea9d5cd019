Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithTitleAndModelList()
        Dim s As New Session()
        s.Start()
        ' No COMn in the working folder: the window waits for a model to be picked or a read.
        s.WaitFor(Function() s.Ui(Function() s.Main.Visible AndAlso s.Main.cbComPorts.Text = "No Com Available"))
        Assert.StartsWith("RALREDOR SOLVEVIA-PCPS-", s.Ui(Function() s.Main.Text))
        Dim items As List(Of String) = s.Ui(Function() s.Main.cmbType.Items.Cast(Of String).ToList())
        Assert.Contains("DTX-445-O", items)
        Assert.Equal("select model or read radio", items.Last())
        Assert.False(s.Ui(Function() s.Main.mradioRead.Enabled))
        s.Finish()
    End Sub
End Class
