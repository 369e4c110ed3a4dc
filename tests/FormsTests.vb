Imports System.IO
Imports System.Net
Imports System.Reflection

''' <summary>The windows Form1 opens: each filled from its file, a change saved to it and read again.</summary>
Public Class FormsTests
    Private ReadOnly F As Form1 = Form1.GlobalForm

    Private Shared Function Shown(Of T As Form)() As T
        ' Single throws unless exactly one form of that type is open, so each test must close the
        ' windows it opens.
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ''' <summary>Raises a control's event as the user's mouse or key would (the protected On… method).</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        ' The method is looked up on Control itself, which is enough because every target here is
        ' a Control.
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Private Shared Function Lst(ByVal name As String) As String()
        ' Reads a list file from the program folder line by line; a missing file throws.
        Return File.ReadAllLines(Path.Combine(Runner.Folder, name))
    End Function

    <Fact()> _
    Public Sub ChatsendEditorSavesATemplateThatSsCopies()
        ' The section name " chatsends" is used exactly as written, leading space included, both
        ' to read the template and to restore it in Finally.
        Dim custom As New INI(Path.Combine(Runner.Folder, "Custom.ini"))
        Dim old As String = custom.Read(" chatsends", "back")
        F.ChatsendEditorToolStripMenuItem.PerformClick()
        Dim ed As Form3 = Shown(Of Form3)()
        Try
            ed.ComboBox1.SelectedItem = "back"
            ' Choosing a template in the combo box must load its stored text into the text box.
            Assert.Equal(old, ed.TextBox1.Text)
            ed.TextBox1.Text = "{c1}Went Back: {b}{song}{/b}"
            Raise(ed.CustomGDIBtn1, "OnClick", EventArgs.Empty)
            ' The save is checked by reading the file again, not the form, so the editor must
            ' write Custom.ini at once.
            Assert.Equal("{c1}Went Back: {b}{song}{/b}", custom.Read(" chatsends", "back"))
            Chat.Ask("ss edited", "Style Saved:")
            ' Saving the style as edited must copy the edited template into edited.ini under
            ' section Chatsends, key Back.
            Assert.Equal("{c1}Went Back: {b}{song}{/b}", New INI(Path.Combine(Runner.Folder, "edited.ini")).Read("Chatsends", "Back"))
        Finally
            ed.Close()
            custom.Save(" chatsends", "back", old)
            ' ss switched the configured style, so the setting and F.Style both go back to
            ' Default.
            Form1.Config.Save("Settings", "style", "Default")
            F.Style = New INI(Path.Combine(Runner.Folder, "Default.ini"))
        End Try
    End Sub

    <Fact()> _
    Public Sub MatchesOfPAreListed()
        Chat.Ask("p song", "Matches Found For")
        Dim m As Form5 = Shown(Of Form5)()
        ' The search window must list every playlist entry in the playlist's order.
        Assert.Equal(F.PL.Items.Cast(Of String)(), m.ListBox1.Items.Cast(Of String)())
        m.Close()
    End Sub

    <Fact()> _
    Public Sub OperatorEditorSavesOpsLstThatTheMenuLoadsAgain()
        F.ScreennamesToolStripMenuItem.PerformClick()
        Dim ed As Form7 = Shown(Of Form7)()
        ' The Screennames menu item opens Form7 on tab 3, with the user's screen name first in
        ' ListBox2.
        Assert.Equal(3, ed.TabControl1.SelectedIndex)
        Assert.Equal(Runner.User, ed.ListBox2.Items(0))
        ed.TabControl1.SelectedIndex = 0
        ed.TextBox1.Text = "OpGuy"
        ed.TextBox2.Text = "1"
        Raise(ed.CustomGDIBtn1, "OnClick", EventArgs.Empty)
        ' A name and level entered on tab 0 are saved as a single name@level line.
        Assert.Equal({"OpGuy@1"}, Lst("Ops.lst"))
        ed.Close()
        ' The running program knows the new operator at once, and a chat command keeps him.
        Chat.Say("op?", "OpGuy")
        ' The answer spells the name Opguy, not as it was typed, and the test expects that
        ' spelling.
        Assert.Contains("<b>Opguy</b>", Chat.WaitFor("You Are A Level"))
        ' op takes part of a name and a level; Ops.lst then holds the full screen name found in
        ' the room. Saying the same command twice must report that the operator exists instead of
        ' adding a duplicate line.
        Chat.Say("op bob, 2", "OpGuy")
        Chat.WaitFor("Operator Added:")
        Chat.Say("op bob, 2", "OpGuy")
        Chat.WaitFor("Operator Already Exists:")
        ' Ejecting the user is refused with an Override Protection answer, so the list stays at
        ' two lines.
        Chat.Say("e TestUser", "OpGuy")
        Chat.WaitFor("Override Protection")
        Assert.Equal({"OpGuy@1", "Bob Smith@2"}, Lst("Ops.lst"))
        F.OpsImmunedToolStripMenuItem.PerformClick()
        ed = Shown(Of Form7)()
        Assert.Equal("2", ed.ListView1.Items(1).SubItems(1).Text)
        ' Removing item 0 twice deletes both operators because the list view shifts up after each
        ' removal. Both the file and the main form's list must then be empty.
        For i As Integer = 1 To 2
            ed.ListView1.Items(0).Selected = True
            Raise(ed.CustomGDIBtn2, "OnClick", EventArgs.Empty)
        Next
        Assert.Empty(Lst("Ops.lst"))
        Assert.Empty(F.ListView1.Items)
        ' A ban word added in the window ejects its sayer while auto ban is on.
        ed.TabControl1.SelectedIndex = 2
        ed.TextBox1.Text = "zonk"
        Raise(ed.CustomGDIBtn1, "OnClick", EventArgs.Empty)
        ' An ejection changes who is in the room, so room.txt is saved before it and rewritten in
        ' Finally.
        Dim room As String = File.ReadAllText(Path.Combine(Runner.Folder, "aol", "room.txt"))
        Try
            ' auto toggles the setting. Saying it here and again in Finally leaves auto ban as it
            ' was.
            Chat.Ask("auto", "Auto Ban:")
            Chat.Say("zonk", "Ann")
            Assert.Contains("<b>Ann</b>", Chat.WaitFor("Ejected:"))
        Finally
            Chat.Ask("auto", "Auto Ban:")
            File.WriteAllText(Path.Combine(Runner.Folder, "aol", "room.txt"), room)
            ' Removing the ban word keeps later tests' chat lines from ejecting anyone.
            ed.ListBox1.SelectedItem = "zonk"
            Raise(ed.CustomGDIBtn2, "OnClick", EventArgs.Empty)
            ed.Close()
        End Try
    End Sub

    <Fact()> _
    Public Sub ApplicationsManagerSavesAnAppThatLoadStarts()
        F.ApplicationsManagerToolStripMenuItem.PerformClick()
        Dim mgr As Form12 = Shown(Of Form12)()
        Try
            Assert.Equal(Runner.Music, mgr.ListBox1.Items(0))
            mgr.TextBox1.Text = "Truth"
            mgr.TextBox2.Text = "/bin/true"
            Raise(mgr.CustomGDIBtn1, "OnClick", EventArgs.Empty)
            Assert.Equal({"Truth|/bin/true"}, Lst("apps.lst"))
            ' load matches the app by part of its name and answers with the saved name.
            Assert.Contains("<b>Truth</b>", Chat.Ask("load true", "Loading...."))
            mgr.ListView1.Items(0).Selected = True
            Raise(mgr.CustomGDIBtn2, "OnClick", EventArgs.Empty)
            Assert.Empty(Lst("apps.lst"))
        Finally
            mgr.Close()
        End Try
    End Sub

    <Fact()> _
    Public Sub PreferencesSaveConfigThatTheMenuReadsAgain()
        F.SilentToolStripMenuItem1.PerformClick()
        Dim p As Prefs = Shown(Of Prefs)()
        Try
            Assert.Equal(Runner.User, p.ListBox1.Items(0))
            Assert.True(p.CheckBox3.Checked)
            ' Checking box 2 must clear box 3, because the two cannot both be checked.
            p.CheckBox2.Checked = True
            Assert.False(p.CheckBox3.Checked)
            p.TextBox1.Text = "90210"
            p.TextBox2.Text = "Other Me"
            ' The two clicks must add the name typed in TextBox2, save, and close the window; the
            ' assertions that follow check each of these.
            Raise(p.CustomGDIBtn2, "OnClick", EventArgs.Empty)
            Raise(p.CustomGDIBtn1, "OnClick", EventArgs.Empty)
            Assert.True(p.IsDisposed)
            ' The checked box 2 is saved as Balloon Tip True, and TextBox1 is saved as WeatherGas.
            Assert.Equal({"True", "90210"}, {Form1.Config.Read("Settings", "Balloon Tip"), Form1.Config.Read("Settings", "WeatherGas")})
            Assert.True(Form1.Balloon)
            Assert.Equal({Runner.User, "Other Me"}, Lst("Screennames.lst"))
            ' The new screen name is the user's at once.
            Chat.Say("vol?", "Other Me")
            Chat.WaitFor("Volume:")
            F.SilentToolStripMenuItem1.PerformClick()
            p = Shown(Of Prefs)()
            Assert.Equal("90210", p.TextBox1.Text)
            p.ListBox1.SelectedIndex = 1
            ' Index 1 is the added name. Removing it and saving must leave only the user in sns.
            Raise(p.CustomGDIBtn3, "OnClick", EventArgs.Empty)
            Raise(p.CustomGDIBtn1, "OnClick", EventArgs.Empty)
            Assert.Equal({Runner.User}, Form1.sns.Cast(Of String)())
        Finally
            p.Close()
            Form1.Balloon = False
            ' Removes the keys that saving the preferences wrote, so Config has none of them for
            ' later tests.
            For Each k As String In {"Balloon Tip", "Check Update", "myspace", "MSN", "WeatherGas"}
                Form1.Config.RemoveKey("Settings", k)
            Next
        End Try
    End Sub

    <Fact()> _
    Public Sub ConsoleListsTheScreenNamesAndSaysATypedCommand()
        F.CommandConsoleToolStripMenuItem.PerformClick()
        Dim c As Console1 = Shown(Of Console1)()
        Try
            Assert.Equal(Runner.User, c.ListBox1.Items(0))
            ' The lines are counted here because no Say is used, so the chat mark does not move
            ' and Answers could not tell old lines from new ones.
            Dim before As Integer = Chat.Lines().Length
            c.TextBox1.Text = "add 2 + 3"
            ' Enter in the console text box sends the command as the user, and the program answers
            ' it like a chat line.
            Raise(c.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Chat.Pump(10, Function() Chat.Lines().Skip(before).Any(Function(l) l.Contains("<b>5</b>")))
            ' The first new line must be the typed command under the user's name, and the sum must
            ' follow it.
            Assert.Equal(Runner.User & ": add 2 + 3", Chat.Lines()(before))
            Assert.Contains(Chat.Lines().Skip(before), Function(l) l.Contains("2 + 3 =") AndAlso l.Contains("<b>5</b>"))
        Finally
            c.Close()
        End Try
    End Sub

    <Fact()> _
    Public Sub NotesKeepEveryNoteSaidAndVnListsThem()
        Try
            Chat.Ask("sn buy milk", "Added")
            ' Each sn adds a numbered note, and the second note is answered as 2.
            Assert.Contains("<b>2:</b>", Chat.Ask("sn call Ann", "Added"))
            Assert.Equal({"buy milk", "call Ann"}, Lst("notes.lst"))
            Chat.Ask("vn", "Viewing:")
            Dim n As Notes = Shown(Of Notes)()
            ' The items are copied before Close, because closing a modeless form disposes it.
            Dim listed() As String = n.ListBox1.Items.Cast(Of String)().ToArray()
            n.Close()
            Assert.Equal({"buy milk", "call Ann"}, listed)
        Finally
            ' Deleting notes.lst makes the next run's first note number 1 again.
            File.Delete(Path.Combine(Runner.Folder, "notes.lst"))
        End Try
    End Sub

    <Fact()> _
    Public Sub UpdaterSaysTheDownloadFailedWhenTheServerCannotBeReached()
        ' The default proxy applies to the whole process, so it is saved here and restored in
        ' Finally.
        Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
        ' Every request goes through a proxy on the local machine that is expected not to answer,
        ' so the download fails without reaching the network.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Dim u As Updater = Audio_Blast_2.My.MyProject.Forms.Updater
        Try
            u.Show()
            u.getupdates()
            ' The failure may be reported after getupdates returns, so the message loop runs for
            ' up to ten seconds until the label changes.
            Chat.Pump(10, Function() u.Label1.Text.StartsWith("Download Failed"))
            Assert.StartsWith("Download Failed", u.Label1.Text)
            ' A failed download must leave the progress bar at zero and no update file in the
            ' folder.
            Assert.Equal(0, u.ProgressBar1.Value)
            Assert.False(File.Exists(Path.Combine(Runner.Folder, "AudioBlast2 Update.exe")))
        Finally
            WebRequest.DefaultWebProxy = proxy
            u.Close()
        End Try
    End Sub
End Class
