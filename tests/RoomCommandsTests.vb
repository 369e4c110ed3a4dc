Imports System.IO

''' <summary>The chat commands without arguments of CS5 and CS6, and CS4's room limiter.</summary>
Public Class RoomCommandsTests
    ''' <summary>
    ''' F is the single shared main form, so every test here changes the same instance; tests that
    ''' alter its lists, fields or settings put them back in Finally, because the runner calls later
    ''' methods of this class in written order on that same state.
    ''' </summary>
    Private ReadOnly F As Form1 = Form1.GlobalForm
    ''' <summary>
    ''' This is the folder that Runner.Prepare fills with signon.txt, room.txt and chat.txt and
    ''' points the AOL_STANDIN environment variable at; the tests read and rewrite those files to
    ''' check what the program did.
    ''' </summary>
    Private ReadOnly Aol As String = Path.Combine(Runner.Folder, "aol")

    ''' <summary>The one shown window of that type, which the test then closes.</summary>
    Private Shared Function Shown(Of T As Form)() As T
        ' Waits, for the span Pump is given as 1, until some visible form of type T is open, so
        ' that a window a command opens after its answer has time to appear; if it still has not
        ' appeared, the assert below fails.
        Chat.Pump(1, Function() Application.OpenForms.OfType(Of T)().Any(Function(x) x.Visible))
        ' Open but hidden forms of T are skipped, and only the first visible one is returned.
        Dim w As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
        Assert.True(w IsNot Nothing, GetType(T).Name & " is not shown")
        Return w
    End Function

    <Fact()> _
    Public Sub AscNoneAndEacNoneEmptyTheAsciiAndSaveIt()
        ' The current values are kept for the Finally, and the markers "front{" and "back}" are
        ' set so the asserts can tell whether the none commands removed them.
        Dim asc As String = Form1.asc, eac As String = Form1.eac
        Form1.asc = "front{" : Form1.eac = "back}"
        Try
            Assert.DoesNotContain("front{", Chat.Ask("asc none", "Front Ascii:"))
            Assert.DoesNotContain("back}", Chat.Ask("eac none", "Back Ascii:"))
            ' Passing "x" as the fallback means this passes only if both keys were written as
            ' empty strings, not merely left unset.
            Assert.Equal({"", ""}, {Form1.Config.Read("Settings", "Ascii", "x"), Form1.Config.Read("Settings", "EAscii", "x")})
        Finally
            Form1.asc = asc : Form1.eac = eac
            ' The keys are removed rather than restored, so after this test the settings hold no
            ' Ascii or EAscii entry.
            Form1.Config.RemoveKey("Settings", "Ascii") : Form1.Config.RemoveKey("Settings", "EAscii")
        End Try
    End Sub

    <Fact()> _
    Public Sub StyleQuestionsAndARandomStyle()
        Assert.Contains("<b>" & Form1.stylez & "</b>", Chat.Ask("style?", "Style:"))
        Assert.Contains("<b>" & F.Styles.Items.Count & "</b>", Chat.Ask("styles?", "Styles Saved:"))
        Assert.Contains("<b>" & Form1.c2 & "</b>", Chat.Ask("c2?", "Color 2:"))
        Assert.Contains("<b>" & Form1.f2 & "</b>", Chat.Ask("f2", "Font 2:"))
        ' The items are copied before Clear so they can be put back in their original order
        ' afterwards.
        Dim saved As New List(Of Object)(F.Styles.Items.Cast(Of Object)())
        F.Styles.Items.Clear()
        ' With only two identical "Default" entries, any pick rstyle makes must be "Default",
        ' which makes its otherwise random answer checkable.
        F.Styles.Items.AddRange({"Default", "Default"})
        Try
            Assert.Contains("<b>Default</b>", Chat.Ask("rstyle", "Style Loaded:"))
        Finally
            F.Styles.Items.Clear()
            F.Styles.Items.AddRange(saved.ToArray())
        End Try
    End Sub

    <Fact()> _
    Public Sub CaseAndEliteShapeTheLinesAndAreSaved()
        Try
            Chat.Ask("pcase", "Proper Case:")
            Chat.Ask("lcase", "lower case:")
            ' After pcase and then lcase, the expected saved pair is Proper Case False and Lower
            ' Case True.
            Assert.Equal({"False", "True"}, {Form1.Csends.Read("Settings", "Proper Case"), Form1.Csends.Read("Settings", "Lower Case")})
            Chat.Ask("elite on", "31!73:")
            Assert.Equal("True", Form1.Csends.Read("Settings", "Elite"))
            Chat.Ask("elite off", "elite:")
        Finally
            ' The three flags are reset in memory, but only Lower Case is written back to Csends
            ' here.
            Form1.pcase1 = False : Form1.lcase1 = False : Form1.elite = False
            Form1.Csends.Save("Settings", "Lower Case", "False")
        End Try
    End Sub

    <Fact()> _
    Public Sub RoomOwnerSwitchesListsAndStats()
        ' auto and rgreet are toggles: each is asked twice and must report On and then Off, which
        ' leaves both off for later tests.
        Assert.Contains("<b>On</b>", Chat.Ask("auto", "Auto Ban:"))
        Assert.Contains("<b>Off</b>", Chat.Ask("auto", "Auto Ban:"))
        Assert.Contains("<b>On</b>", Chat.Ask("rgreet", "Room Greeter:"))
        Assert.Contains("<b>Off</b>", Chat.Ask("rgreet", "Room Greeter:"))
        ' With the user in ListView1, stats? must answer with the user's name followed by ":</b>".
        F.ListView1.Items.Add(Runner.User)
        Chat.Ask("stats?", Runner.User & ":</b>")
        Chat.Pump(1)
        ' One answer after a further pump shows that stats? sent a single line and nothing more
        ' followed.
        Assert.Equal(1, Chat.Answers().Count)
        F.ListView2.Items.Add("Somebody")
        ' Running cim and then cop must together empty ListView1 and ListView2, and must leave
        ' Immuned.lst and Ops.lst blank once trimmed.
        For Each c As String In {"cim", "cop"}
            Chat.Ask(c, "List:")
        Next
        Assert.Equal({0, 0}, {F.ListView1.Items.Count, F.ListView2.Items.Count})
        For Each l As String In {"Immuned.lst", "Ops.lst"}
            Assert.Equal("", File.ReadAllText(Path.Combine(Runner.Folder, l)).Trim())
        Next
        Chat.Ask("ops?", "Operators")
        Shown(Of Form7)().Close()
    End Sub

    <Fact()> _
    Public Sub ComputerInfoLines()
        Dim sys As String = Chat.Ask("sys", "Memory:")
        ' The sys line must carry the primary screen's size as width, "x" and height in bold; a
        ' 1920 by 1080 screen gives "<b>1920x1080</b>".
        Assert.Contains("<b>" & Screen.PrimaryScreen.Bounds.Width & "x" & Screen.PrimaryScreen.Bounds.Height & "</b>", sys)
        Assert.Contains("<b>" & Environment.MachineName & "</b>", sys)
        Assert.Contains("Last Boot:", sys)
        Chat.Pump(1.2)
        Assert.Contains(" Minutes</b>", Chat.Ask("ut", "Uptime:"))
        Chat.Ask("recut", "Record Uptime:")
        ' A non-empty Uptime/Minutes entry is the only check that recut saved a record.
        Assert.NotEqual("", Form1.Config.Read("Uptime", "Minutes"))
        Chat.Ask("boot?", "Last Boot:")
    End Sub

    <Fact()> _
    Public Sub LimitEjectsANewcomerOverTheRoomLimitButNotTheImmune()
        ' The whole room list is kept so the Finally can restore it exactly for later tests.
        Dim room As String = File.ReadAllText(Path.Combine(Aol, "room.txt"))
        Try
            ' Prepare left room.txt with four name lines after its first line, so with a limit of
            ' 3 every newcomer is already over it.
            Chat.Ask("rlimit 3", "Room Limit Set:")
            Assert.Contains("<b>On</b>", Chat.Ask("limit", "Room Limiter:"))
            ' Being in ListView2 is the only thing that sets Imm Guy apart from New Guy, and it
            ' must spare him from ejection.
            F.ListView2.Items.Add("Imm Guy")
            ' Both names are appended before their entry lines are said, so each is already listed
            ' when the program reacts.
            File.AppendAllText(Path.Combine(Aol, "room.txt"), "Imm Guy" & vbLf & "New Guy" & vbLf)
            Chat.Say("Imm Guy has entered the room.", "OnlineHost")
            ' The pause lets Imm Guy's entry be handled before New Guy's arrives, so the one
            ' ejection awaited next must be New Guy's.
            Chat.Pump(1)
            Chat.Say("New Guy has entered the room.", "OnlineHost")
            Assert.Contains("<b>New Guy</b>", Chat.WaitFor("Ejected:"))
            Dim left As String = File.ReadAllText(Path.Combine(Aol, "room.txt"))
            Assert.Contains("Imm Guy", left)
            Assert.DoesNotContain("New Guy", left)
        Finally
            ' limit is a toggle, so asking again turns it off, and the assert fails if it was not
            ' on.
            Assert.Contains("<b>Off</b>", Chat.Ask("limit", "Room Limiter:"))
            F.ListView2.Items.Clear()
            File.WriteAllText(Path.Combine(Aol, "room.txt"), room)
            ' Both the saved Room Limit and the in-memory rlimit are reset, so later tests run
            ' with no limit.
            Form1.Config.RemoveKey("Settings", "Room Limit") : Form1.rlimit = Nothing
        End Try
    End Sub

    <Fact()> _
    Public Sub AolAndGeneralQuestions()
        ' "Tester" is the user Prepare saves under Settings/user.
        Assert.Contains("<b>Tester</b>", Chat.Ask("user?", "User:"))
        Assert.Contains("<b>Stand-in ", Chat.Ask("aol?", "AOL Version:"))
        Assert.Contains("<b>0 Days, 0 Hours, ", Chat.Ask("ot", "Online Time:"))
        ' The command count is fixed at 196, so adding or removing a chat command means changing
        ' this number.
        Assert.Contains("<b>196</b>", Chat.Ask("coms?", "Commands:"))
        ' The expected date is taken when the assert runs, so a run that crosses midnight between
        ' answer and check would not match.
        Assert.Contains("<b>" & Now.ToLongDateString & "</b>", Chat.Ask("date?", "Date:"))
        Chat.Ask("time?", "Time:")
        Chat.Ask("tz?", "Time Zone:")
        Chat.Ask("rt?", "Run Time:")
        Chat.Ask("msn?", "MSN:")
        Chat.Ask("myspace?", "www.myspace.com/")
        Chat.Ask("notes?", "Notes Saved:")
        ' 7 / 2 must give 3.5, which shows the divide command does not truncate to 3.
        Assert.Contains("<b>3.5</b>", Chat.Ask("divide 7 / 2", "7 / 2 ="))
    End Sub

    <Fact()> _
    Public Sub TheTriggerGoesInFrontAndTriggerNoneRemovesIt()
        ' Once "!" is the trigger, a bare "trig?" must get no answer within a second, while
        ' "!trig?" gets one.
        Chat.Ask("trig !", "New Trigger:")
        Chat.Say("trig?")
        Chat.Pump(1)
        Assert.Empty(Chat.Answers())
        Assert.Contains("<b>!</b>", Chat.Ask("!trig?", "Trigger:"))
        ' This command needs the "!" prefix because the trigger is still set, and it must clear
        ' both Form1.trig and the saved Settings/Trigger.
        Chat.Ask("!trigger none", "Trigger:")
        Assert.Equal({"", ""}, {Form1.trig, Form1.Config.Read("Settings", "Trigger", "x")})
    End Sub

    <Fact()> _
    Public Sub SwitchesAsTheirMenuItems()
        ' Each command maps to a check that is True once it is on, so silent and isil count as on
        ' when wesend and isend are False; "silent" and "isil" contain no " on", so the Replace at
        ' 154 sends the same command again, which must switch it back off.
        Dim turned As New Dictionary(Of String, Func(Of Boolean)) From {{"silent", Function() Not Form1.wesend}, {"isil", Function() Not F.isend}, {"censor on", Function() Form1.censor}, {"btips on", Function() Form1.Balloon}}
        For Each c As String In turned.Keys
            Chat.Ask(c, "</b>")
            Assert.True(turned(c)())
            Chat.Ask(c.Replace(" on", " off"), "</b>")
            Assert.False(turned(c)())
        Next
        Chat.Ask("ccoms off", "Disabled")
        Chat.Ask("ccoms on", "Enabled")
        ' IdleTmr is forced on first so that xidle turning it off can be seen.
        F.IdleTmr.Enabled = True
        Chat.Ask("xidle", "Idler:")
        Assert.False(F.IdleTmr.Enabled)
        ' show must follow hide so that the main form is visible again for the tests after this
        ' one.
        Chat.Ask("hide", "Hidden")
        Assert.False(F.Visible)
        Chat.Ask("show", "Shown")
        Assert.True(F.Visible)
    End Sub

    <Fact()> _
    Public Sub WindowsOpenedByCommands()
        Chat.Ask("cedit", "Chatsend Editor")
        Shown(Of Form3)().Close()
        Chat.Ask("vn", "Notes")
        Shown(Of Notes)().Close()
        Chat.Ask("sedit", "Screenname Editor")
        ' sedit opens the same Form7 as ops?, but on tab index 3.
        Dim f7 As Form7 = Shown(Of Form7)()
        Assert.Equal(3, f7.TabControl1.SelectedIndex)
        f7.Close()
        Chat.Ask("coms", "Commands")
        Shown(Of Form6)().Close()
        Chat.Ask("apps", "Applications Manager")
        ' apps and dirs both open a Form12, and each one is closed before the next command.
        Shown(Of Form12)().Close()
        Chat.Ask("dirs", "Folder Manager")
        Shown(Of Form12)().Close()
        Chat.Ask("console", "Command Console")
        Shown(Of Console1)().Close()
        Chat.Ask("prefs", "Preferences")
        Shown(Of Prefs)().Close()
    End Sub

    <Fact()> _
    Public Sub AnotherScreenNameGetsNoAnswer()
        ' Bob Smith is listed in room.txt but is not the signed-on user, so none of his commands
        ' may be answered, including the auto toggle.
        For Each c As String In {"style?", "time?", "auto"}
            Chat.Say(c, "Bob Smith")
            Chat.Pump(0.6)
            Assert.Empty(Chat.Answers())
        Next
    End Sub

    <Fact()> _
    Public Sub AolActionsAreRecordedAndCcClearsTheChat()
        ' Each command here must be recorded in actions.txt as the phrase at the same position in
        ' the list at 205; "nmail", for example, must appear as "open new mail".
        For Each c As String In {"signoff", "nmail", "smail", "omail", "hw", "sw"}
            Chat.Ask(c, "</b>")
        Next
        Dim actions As String = File.ReadAllText(Path.Combine(Aol, "actions.txt"))
        For Each a As String In {"sign off", "open new mail", "open sent mail", "open old mail", "hide welcome screen", "show welcome screen"}
            Assert.Contains(a, actions)
        Next
        Chat.Say("cc")
        ' The test waits up to the span of 3 for cc to empty chat.txt, then checks it was emptied
        ' and that "clear chat" was recorded.
        Chat.Pump(3, Function() File.ReadAllText(Path.Combine(Aol, "chat.txt")) = "")
        Assert.Equal("", File.ReadAllText(Path.Combine(Aol, "chat.txt")))
        Assert.Contains("clear chat", File.ReadAllText(Path.Combine(Aol, "actions.txt")))
    End Sub
End Class
