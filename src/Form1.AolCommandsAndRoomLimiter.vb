Imports RoomCtl

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Chatscan 6"

    ''' <summary>America Online and general commands without arguments.</summary>
    Private Sub CS6_ChatScan(ByVal sender As Object, ByVal e As Axfscan.__K_Scan_ChatScanEvent) Handles CS6.ChatScan
        If Rennelin.IsUserScreenName(e.screenName) = False Then Exit Sub
        Dim LowerText As String = e.what_Said.ToLower
        If Not LowerText.StartsWith(trig.ToLower) Then Exit Sub

        ' Len(trig) strips the trigger, so the rest must equal a case exactly. With trigger "."
        ' the line ".CC" lowers to ".cc" and selects "cc". Any extra words or trailing spaces
        ' match no case, and the line is ignored.
        Select Case LowerText.Substring(Len(trig))

#Region "AOL"
            Case "msn?"
                MediaSay("MSN:", Config.Read("Settings", "MSN", ""))
            Case "myspace?"
                MediaSay("MySpace:", "www.myspace.com/" & Config.Read("Settings", "myspace", ""))
            Case "trig?"
                MediaSay("Trigger:", trig)
            Case "trigger none"
                ' Saves the trigger and then reads it back, so trig holds whatever the settings
                ' file returns rather than a value set only in memory.
                Config.Save("Settings", "Trigger", "")
                trig = Config.Read("Settings", "Trigger")
                MediaSay("Trigger:", "Removed")
            Case "xidle"
                IdleTmr.Enabled = False
                ' The idler is always stopped, but the stop is announced only while isend is on.
                If isend = True Then MediaSay("Idler:", "Stopped")
            Case "vn"
                Dim n As New Notes
                ' Each call opens a new Notes window filled from notes.lst.
                LoadList(n.ListBox1, Application.StartupPath & "\notes.lst")
                n.Show()
                MediaSay("Viewing:", "Notes")
            Case "notes?"
                ' ListBox3 is filled from notes.lst here only so its item count can be reported.
                LoadList(ListBox3, Application.StartupPath & "\notes.lst")
                MediaSay("Notes Saved:", ListBox3.Items.Count)
            Case "sedit"
                ' Menu handlers are called directly with Nothing for sender and e, so those
                ' handlers must not rely on either argument.
                ScreennamesToolStripMenuItem_Click(Nothing, Nothing)
                MediaSay("Viewing:", "Screenname Editor")
            ' The comment-toggle cases post no chat line of their own.
            Case "ccoms on"
                EnabledToolStripMenuItem3_Click(Nothing, Nothing)
            Case "ccoms off"
                DisabledToolStripMenuItem3_Click(Nothing, Nothing)
            Case "censor on"
                EnabledToolStripMenuItem5_Click(Nothing, Nothing)
                MediaSay("Profanity Censor:", "On")
            Case "censor off"
                DisabledToolStripMenuItem5_Click(Nothing, Nothing)
                MediaSay("Profanity Censor:", "Off")
            Case "signoff"
                MediaSay("Signing Off:", e.screenName)
                Rennelin.SignOff()
            Case "cc"
                Rennelin.ClearChat()
            Case "nmail"
                Rennelin.OpenMail("new")
                MediaSay("Viewing:", "New Mail")
            Case "smail"
                Rennelin.OpenMail("sent")
                MediaSay("Viewing:", "Sent Mail")
            Case "omail"
                Rennelin.OpenMail("old")
                MediaSay("Viewing:", "Old Mail")
            Case "hw"
                Rennelin.WelcomeScreen(False)
                MediaSay("Welcome Screen:", "Hidden")
            Case "sw"
                Rennelin.WelcomeScreen(True)
                MediaSay("Welcome Screen:", "Shown")
            Case "ot"
                ' The span since sign-on is reported by its components. For example, 26 hours 5
                ' minutes gives Days 1, Hours 2, Minutes 5.
                Dim t As TimeSpan = Now - Rennelin.SignOnTime()
                MediaSay("Online Time:", Dhm(t.Days, t.Hours, t.Minutes))
            Case "aol?"
                MediaSay("AOL Version:", Rennelin.AolVersion())
#End Region

#Region "General"
            Case "time?"
                MediaSay("Time:", Now.ToLongTimeString)
            Case "date?"
                MediaSay("Date:", Now.ToLongDateString)
            Case "tz?"
                MediaSay("Time Zone:", TimeZone.CurrentTimeZone.StandardName)
            Case "coms"
                Mnucmds_Click(Nothing, Nothing)
                MediaSay("Viewing:", "Commands")
            Case "coms?"
                Dim count As Integer
                ' The commands window is created only to read its list and is disposed when the
                ' Using block ends. Entries containing "(" are left out of the count.
                Using f As New Form6
                    For Each c As String In f.ListBox1.Items
                        If Not c.Contains("(") Then count += 1
                    Next
                End Using
                MediaSay("Commands:", count)
            Case "hide"
                HideToolStripMenuItem_Click(Nothing, Nothing)
                MediaSay("Audio Blast 2:", "Hidden")
            Case "show"
                ShowToolStripMenuItem_Click(Nothing, Nothing)
                MediaSay("Audio Blast 2:", "Shown")
            Case "silent"
                ' Each call flips the silent state through the menu handlers. When wesend is True,
                ' the Enabled handler sets it to False. The reply reports the state after the
                ' change.
                If wesend Then EnabledToolStripMenuItem_Click(Nothing, Nothing) Else DisabledToolStripMenuItem_Click(Nothing, Nothing)
                MediaSay("Silent:", OnOff(Not wesend))
            Case "isil"
                ' Flips isend and reports its negation, so "On" here means the idler's chat lines
                ' are turned off.
                isend = Not isend
                MediaSay("Idler Silent:", OnOff(Not isend))
            Case "apps"
                ApplicationsManagerToolStripMenuItem_Click(Nothing, Nothing)
                MediaSay("Viewing:", "Applications Manager")
            Case "dirs"
                FolderManagerToolStripMenuItem_Click(Nothing, Nothing)
                MediaSay("Viewing:", "Folder Manager")
            Case "console"
                CommandConsoleToolStripMenuItem_Click_1(Nothing, Nothing)
                MediaSay("Viewing:", "Command Console")
            Case "prefs"
                LoadPrefs()
            Case "update?"
                CheckUpdates()
            Case "xit"
                ExitApp()
            Case "weather"
                DefaultWeather(Config.Read("Settings", "WeatherGas", ""))
            Case "gas"
                DefaultGasPrices(Config.Read("Settings", "WeatherGas", ""))
            Case "user?"
                MediaSay("User:", Config.Read("Settings", "user", ""))
            Case "rt?"
                ' Reads the run-time counters kept by the RunTime timer: weeks, then days, hours
                ' and minutes.
                MediaSay("Run Time:", Weekz1 & " Weeks, " & Dhm(Dayz1, Hourz1, Minz1))
            Case "btips on"
                EnabledToolStripMenuItem4_Click(Nothing, Nothing)
                MediaSay("Balloon Tips:", "On")
            Case "btips off"
                DisabledToolStripMenuItem4_Click(Nothing, Nothing)
                MediaSay("Balloon Tips:", "Off")
#End Region

        End Select
    End Sub

#End Region

#Region "Chatscan 4"

    ''' <summary>
    ''' The room limiter: while limit is on, someone who enters a room that then holds more people
    ''' than Config.ini's Room Limit is ejected, unless an operator or immune.
    ''' </summary>
    Private Sub CS4_ChatScan(ByVal sender As Object, ByVal e As Axfscan.__K_Scan_ChatScanEvent) Handles CS4.ChatScan
        ' Acts only on lines from OnlineHost, and only while limit is on. Every other speaker and
        ' every other state returns at once.
        If limit = False OrElse e.screenName <> "OnlineHost" Then Exit Sub
        ' The text is lowered first, so the entry phrase is matched regardless of case.
        If Not e.what_Said.ToLower Like "* has entered the room*" Then Exit Sub
        Dim entered As String = Rennelin.GetLeftOf(e.what_Said, " has entered the room")
        ' The limit is re-read on every entry, so a changed setting applies at once. A missing or
        ' non-numeric value turns the limiter off.
        rlimit = Config.Read("Settings", "Room Limit", "")
        If Not IsNumeric(rlimit) Then Exit Sub
        ' Each name is followed by a comma, so the upper bound is the number of people.
        If UBound(Split(RoomControl.AddRoom(True), ",")) <= CInt(rlimit) Then Exit Sub
        ' Names in ListView1 or ListView2 are exempt. The match ignores leading spaces and case on
        ' both sides, and the first match exits without ejecting.
        For Each lvi As ListViewItem In ListView1.Items
            If Ltrim(lvi.Text).ToLower = Ltrim(entered).ToLower Then Exit Sub
        Next
        For Each lvi As ListViewItem In ListView2.Items
            If Ltrim(lvi.Text).ToLower = Ltrim(entered).ToLower Then Exit Sub
        Next
        Dim eje As String = EjectUser(entered)
        ' Only a non-empty result from EjectUser is announced in the room.
        If eje <> "" Then MediaSay("Room Limit Reached, Ejected:", eje)
    End Sub

#End Region

End Class
