Imports System.IO

''' <summary>The program's start: Form1.GlobalForm shown, as My.Application starts it.</summary>
Public Class StartTests
    ''' <summary>
    ''' Runner sorts StartTests ahead of every other class, so showing the form here is what starts
    ''' the program for all later tests.
    ''' </summary>
    <Fact()> _
    Public Sub StartSaysLoadedAndTheUserLine()
        Form1.GlobalForm.Show()
        ' The load count of #1 holds because Prepare deletes and recopies the .ini files, so this
        ' is a first start.
        Chat.Pump(5, Function() Chat.Lines().Length >= 2)
        Dim said() As String = Chat.Lines()
        Assert.Contains("Loaded", said(0))
        Assert.Contains("Audio Blast", said(0))
        Assert.Contains("Tester", said(1))
        Assert.Contains("Loads: #<font color=#800000><b>1</b>", said(1))
        ' The two items in PL match the two mp3 files Prepare writes into the music folder.
        Assert.Equal(2, Form1.GlobalForm.PL.Items.Count)
    End Sub

    <Fact()> _
    Public Sub TheProgramStartsOnItsOwn()
        ' The exe's own Sub Main: My.Application creates the main form, Form1.GlobalForm, and runs it.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "audioblast2-start")
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(Path.Combine(dir, "aol"))
        ' The exe, the dlls, the two .lst files and the shipped settings are copied into a fresh
        ' temp folder, so this second process never touches the test folder's settings.
        For Each f As String In Directory.GetFiles(Runner.Folder, "*.dll").Concat({"AudioBlast2.exe", "Directories.lst", "Screennames.lst"}.Select(Function(n) Path.Combine(Runner.Folder, n))).Concat(Directory.GetFiles(Path.Combine(Runner.Folder, "shipped")))
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        ' The appended user=Someone must show up in bold on the second chat line.
        File.AppendAllText(Path.Combine(dir, "Config.ini"), "user=Someone" & vbLf)
        ' With no Timez.ini the total played and the run times start at 0.
        File.Delete(Path.Combine(dir, "Timez.ini"))
        File.WriteAllText(Path.Combine(dir, "aol", "signon.txt"), Runner.User)
        Dim start As New ProcessStartInfo("mono", "AudioBlast2.exe") With {.WorkingDirectory = dir, .UseShellExecute = False}
        start.EnvironmentVariables("AOL_STANDIN") = Path.Combine(dir, "aol")
        Using p As Process = Process.Start(start)
            Dim said As String = Path.Combine(dir, "aol", "chat.txt")
            Chat.Pump(30, Function() File.Exists(said) AndAlso File.ReadAllLines(said).Length >= 2)
            ' The process is killed as soon as two lines appear, because nothing here makes it
            ' exit on its own.
            p.Kill()
            Dim lines() As String = File.ReadAllLines(said)
            Assert.Contains("Loaded", lines(0))
            Assert.Contains("<b>Someone</b>", lines(1))
        End Using
        Directory.Delete(dir, True)
    End Sub
End Class
