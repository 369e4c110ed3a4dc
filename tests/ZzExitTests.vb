''' <summary>The exit, last of all: it closes the program.</summary>
Public Class ZzExitTests
    <Fact()> _
    Public Sub ExitSaysTheUnloadAndSavesTheCountsAndTheRecordUptime()
        Form1.Config.Save("Uptime", "Days", "999")
        Form1.GlobalForm.ExitToolStripMenuItem.PerformClick()
        Assert.Contains("Unload <b><u>#1</b></u>", Chat.Lines().Last())
        Assert.Equal({"1", "999"}, {Form1.Config.Read("Settings", "UnLoads"), Form1.Config.Read("Uptime", "Days")})
        Assert.Equal(CStr(Form1.Weekz1), Form1.Timez.Read("Run Times", "Weeks"))
    End Sub
End Class
