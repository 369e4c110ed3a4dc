Imports System.IO

''' <summary>What the program reads from the web, through the web stand-in (tests/run starts it).</summary>
Public Class WebTests
    ''' <summary>
    ''' The zips 10001 and 60601 have entries in the served data and 99999 has none, so 99999 must
    ''' answer "Invalid Zipcode" for both weather and gas.
    ''' </summary>
    <Fact()> _
    Public Sub WeatherAndGasForAZipInTheDataAndNotInIt()
        Chat.Say("weather 10001")
        ' Weather answers in several lines, awaited in order Location, Temperature and then
        ' Condition, and the Condition line also carries "55%".
        Assert.Contains("<b>New York, NY</b>", Chat.WaitFor("Location:"))
        Assert.Contains("<b>72°F</b>", Chat.WaitFor("Temperature:"))
        Dim condition As String = Chat.WaitFor("Condition:")
        Assert.Contains("<b>Sunny</b>", condition)
        Assert.Contains("<b>55%</b>", condition)
        Dim gas As String = Chat.Ask("gas 60601", "Cheapest Gas In")
        ' The space before "</b>" in "Chicago, IL " is part of the expected text.
        For Each value As String In {"<b>Chicago, IL </b>", "<b>$2.95 (Unleaded)</b>", "<b>Citgo</b>", "<b>10/11/2007</b>"}
            Assert.Contains(value, gas)
        Next
        Chat.Ask("weather 99999", "Invalid Zipcode")
        Chat.Ask("gas 99999", "Invalid Zipcode")
    End Sub

    <Fact()> _
    Public Sub WeatherAndGasAloneUseThePreferencesZip()
        ' With no zip given, weather and gas must use the saved Settings/WeatherGas value, which
        ' the Finally removes.
        Form1.Config.Save("Settings", "WeatherGas", "94103")
        Try
            Assert.Contains("<b>San Francisco, CA</b>", Chat.Ask("weather", "Location:"))
            Assert.Contains("<b>Chevron</b>", Chat.Ask("gas", "Cheapest Gas In"))
        Finally
            Form1.Config.RemoveKey("Settings", "WeatherGas")
        End Try
    End Sub

    <Fact()> _
    Public Sub DefinitionsByNumber()
        ' "def word, n" asks for definition n and plain "def word" gives #1; "def cat, 3" must
        ' answer "Invalid Word".
        Assert.Contains("to move swiftly on foot", Chat.Ask("def run", "<b>#1:</b>"))
        Assert.Contains("to go quickly or hurry", Chat.Ask("def run, 2", "<b>#2:</b>"))
        Chat.Ask("def cat, 3", "Invalid Word")
    End Sub

    <Fact()> _
    Public Sub NamesAndTheirRanks()
        Dim line As String = Chat.Ask("name John", "Gender:")
        For Each value As String In {"Male", "Hebrew", "God is gracious"}
            Assert.Contains(value, line)
        Next
        Chat.Ask("name Xyzzy", "Name Not Recognized")
        line = Chat.Ask("rank John", "Rank:")
        ' The rank line shows a count and then a rank for males and for females, with thousands
        ' separators, as in 4,832,000 and 1,012.
        Assert.Contains("(4,832,000 Males)</b> <font face=""Arial""><font color=#000080>#<b>1</b>", line)
        Assert.Contains("(2,100 Females)</b> <font face=""Arial""><font color=#000080>#<b>1,012</b>", line)
    End Sub

    <Fact()> _
    Public Sub UpdateSaysNoneOrDownloadsTheNewVersion()
        Dim version As String = Path.Combine(Environment.GetEnvironmentVariable("WEB_STANDIN_DATA"), "version.txt")
        Dim saved As String = Path.Combine(Runner.Folder, "AudioBlast2 Update.exe")
        Chat.Ask("update?", "No Updates")
        Try
            File.WriteAllText(version, "2.6.6.0")
            ' The runner's dialog timer answers the next message box with Yes and then falls back
            ' to OK.
            Runner.DialogAnswer = DialogResult.Yes
            Chat.Ask("update?", "Update Available At")
            Chat.Pump(10, Function() Audio_Blast_2.My.MyProject.Forms.Updater.Label1.Text.StartsWith("Update Downloaded"))
            ' The saved update must match update.bin byte for byte.
            Assert.Equal(File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(version), "update.bin")), File.ReadAllBytes(saved))
        Finally
            File.WriteAllText(version, "2.6.5.1")
            File.Delete(saved)
            Audio_Blast_2.My.MyProject.Forms.Updater.Close()
        End Try
    End Sub
End Class
