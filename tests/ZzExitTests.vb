Imports System.Reflection

''' <summary>The exits, last of all: they close the program.</summary>
Public Class ZzExitTests
    ''' <summary>
    ''' The Zz prefix makes this class sort last in the runner's ordinal class-name order, since
    ''' these exits close the program.
    ''' </summary>
    <Fact()> _
    Public Sub ExitsSayTheUnloadAndSaveTheCountsAndTheRecordUptime()
        Dim F As Form1 = Form1.GlobalForm
        ' As when Config.ini holds no unload count yet.
        GetType(Form1).GetField("uload1", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, "")
        ' OnClick is protected, so it is invoked by reflection to click btnX.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.btnX, {EventArgs.Empty})
        Assert.Contains("Unload <u><font color=#800000><b>#1</b></u>", Chat.Lines().Last())
        Assert.Equal(CStr(Form1.Weekz1), Form1.Timez.Read("Run Times", "Weeks"))
        ' Days is set to 999 before the second exit, and the final assert checks that the exit
        ' kept 999 rather than overwriting it.
        Form1.Config.Save("Uptime", "Days", "999")
        F.ExitToolStripMenuItem.PerformClick()
        Assert.Contains("Unload <b><u>#2</b></u>", Chat.Lines().Last())
        Assert.Equal({"2", "999"}, {Form1.Config.Read("Settings", "UnLoads"), Form1.Config.Read("Uptime", "Days")})
    End Sub
End Class
