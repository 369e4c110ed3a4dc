Imports System.Drawing
Imports System.Reflection

''' <summary>Form1's player buttons, marks, face drag, timers and mends, through their events.</summary>
Public Class EventsTests
    ''' <summary>
    ''' Every test in this class drives the one shared Form1 instance, so each test has to leave the
    ''' form, its files and its shared fields as it found them for the tests that follow.
    ''' </summary>
    Private ReadOnly F As Form1 = Form1.GlobalForm
    ''' <summary>
    ''' Protected instance members: WinForms keeps its On… event raisers there, and Form1 keeps the
    ''' private fields that these tests read through reflection.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Raises a control's or timer's protected On… method, as Windows would.</summary>
    Private Shared Sub Raise(ByVal target As Object, ByVal name As String, ByVal e As EventArgs)
        ' The lookup uses the runtime type rather than Control, so it also reaches a timer's
        ' OnTick. A wrong name makes GetMethod return Nothing, and the Invoke call then throws,
        ' which fails the test. The On… method raises the event to every handler Form1 attached.
        target.GetType().GetMethod(name, Hidden).Invoke(target, {e})
    End Sub

    Private Sub Click(ByVal button As PictureBox)
        ' Chat.Say records the current number of chat lines as its mark. Saying a line under
        ' another screen name moves that mark without giving the program a user command, so the
        ' later Answers and WaitFor calls see only what the click produced.
        Chat.Say("hi", "Ann")
        Raise(button, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>The play counts as they were, so the tracks played here leave them unchanged.</summary>
    Private Shared Function KeepCounts() As Dictionary(Of String, String)
        ' Maps each count file's full path to its text, or to Nothing when the file was absent, so
        ' that PutBack knows whether to rewrite the file or remove it.
        Dim kept As New Dictionary(Of String, String)
        For Each n As String In {"PlayTimes.ini", "Timez.ini"}
            Dim f As String = IO.Path.Combine(Runner.Folder, n)
            kept(f) = If(IO.File.Exists(f), IO.File.ReadAllText(f), Nothing)
        Next
        Return kept
    End Function

    Private Shared Sub PutBack(ByVal kept As Dictionary(Of String, String))
        For Each k As KeyValuePair(Of String, String) In kept
            ' Nothing means the file did not exist before the test, so it is deleted; File.Delete
            ' does not throw when the file is already gone.
            If k.Value Is Nothing Then IO.File.Delete(k.Key) Else IO.File.WriteAllText(k.Key, k.Value)
        Next
    End Sub

    Private Sub SelectSecondSong()
        ' IndexOf gives -1 when no entry has this exact text, which clears the selection instead
        ' of throwing.
        F.PL.SelectedIndex = F.PL.Items.IndexOf("Second Song")
    End Sub

    <Fact()> _
    Public Sub PlayPauseResumeStopNextAndBackButtonsWithTheLengthAndPauseImage()
        ' Playing adds to the play counts, so the count files are saved here and restored in
        ' Finally, even when an assertion fails.
        Dim kept As Dictionary(Of String, String) = KeepCounts()
        Try
            SelectSecondSong()
            Click(F.btnPlay)
            Assert.Contains("<b>Second Song</b>", Chat.WaitFor("Playing: "))
            ' The button swap may happen after the click returns, so Pump runs the message loop
            ' for up to one second until the pause button shows.
            Chat.Pump(1, Function() F.btnPause.Visible)
            Assert.True(F.btnPause.Visible And Not F.btnPlay.Visible)
            Click(F.btnPause)
            Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, F.mp.playState)
            Chat.Pump(1, Function() F.btnPlay.Visible)
            Assert.True(F.btnPlay.Visible And Not F.btnPause.Visible)
            Click(F.btnPlay)
            Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, F.mp.playState)
            ' ps1 has to be at least 1 and the player's position has to be at or past it, so a
            ' resume that restarted the track from 0 would fail here.
            Assert.True(F.ps1 >= 1 And F.mp.Ctlcontrols.currentPosition >= F.ps1)
            ' Answers counts only the user's lines after the last Say, so this asserts that
            ' pausing and resuming by button put nothing in the chat.
            Assert.Empty(Chat.Answers())
            ' One manual tick of postmr stands in for its interval. Afterwards the private len1
            ' field must hold the track length, the same 0:03 that the Next line below reports.
            Raise(F.postmr, "OnTick", EventArgs.Empty)
            Assert.Equal("0:03", GetType(Form1).GetField("len1", Hidden).GetValue(F))
            Click(F.btnStop)
            Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, F.mp.playState)
            ' After Stop, Next from Second Song must announce First Song together with the length
            ' that len1 held.
            Click(F.btnNext)
            Dim line As String = Chat.WaitFor("Next: ")
            Assert.Contains("First Song</b>", line)
            Assert.Contains("Length: <font color=#800000><b>0:03</b>", line)
            Click(F.btnBack)
            Assert.Contains("<b>Second Song</b>", Chat.WaitFor("Back: "))
        Finally
            ' Stp stops playback so that no track keeps playing, or ends, during a later test.
            F.Stp()
            PutBack(kept)
        End Try
    End Sub

    <Fact()> _
    Public Sub MenuButtonOpensTheMenuOnClickAndRightPress()
        ' A left click and a right mouse press must each open the menu. Closing the menu between
        ' the two checks keeps the second check from passing on the first menu.
        Raise(F.btnMenu, "OnClick", EventArgs.Empty)
        Assert.True(F.ContextMenuStrip1.Visible)
        F.ContextMenuStrip1.Close()
        ' The MouseEventArgs arguments are button, clicks, x, y and wheel delta: one right press
        ' at 5,5.
        Raise(F.btnMenu, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        Assert.True(F.ContextMenuStrip1.Visible)
        F.ContextMenuStrip1.Close()
    End Sub

    <Fact()> _
    Public Sub HideButtonHidesTheWindowAndDraggingTheFaceMovesIt()
        Dim at As Point = F.Location
        Try
            ' btnMin hides the window instead of minimizing it: Visible goes False, and the Show
            ' menu item brings the window back.
            Raise(F.btnMin, "OnClick", EventArgs.Empty)
            Assert.False(F.Visible)
            F.ShowToolStripMenuItem.PerformClick()
            Assert.True(F.Visible)
            ' The press at 10,10 anchors the drag. A move to 30,25 with the left button held
            ' shifts the form by 20,15 from where it started.
            Raise(F.Iface, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
            Raise(F.Iface, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 30, 25, 0))
            Assert.Equal(New Point(at.X + 20, at.Y + 15), F.Location)
            ' A move with no button held must not drag, so the location stays where the first move
            ' left it.
            Raise(F.Iface, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 90, 90, 0))
            Assert.Equal(New Point(at.X + 20, at.Y + 15), F.Location)
        Finally
            ' Showing the form and restoring its saved location puts the window back even when an
            ' assertion failed partway through.
            F.Show()
            F.Location = at
        End Try
    End Sub

    <Fact()> _
    Public Sub MenuMinimizeAndExitMarksArePaintedInThePlaylistColour()
        ' Each title button is painted into an off-screen bitmap of its own size by calling
        ' OnPaint with a Graphics drawn on that bitmap.
        For Each b As PictureBox In {F.btnMenu, F.btnMin, F.btnX}
            Using bmp As New Bitmap(b.Width, b.Height), g As Graphics = Graphics.FromImage(bmp)
                Raise(b, "OnPaint", New PaintEventArgs(g, b.ClientRectangle))
                Dim marked As Integer = 0
                For x As Integer = 0 To bmp.Width - 1
                    For y As Integer = 0 To bmp.Height - 1
                        ' Whole ARGB values are compared, so only pixels exactly in the playlist's
                        ' fore colour count, not blended edge pixels.
                        If bmp.GetPixel(x, y).ToArgb = F.PL.ForeColor.ToArgb Then marked += 1
                    Next
                Next
                ' More than ten matching pixels counts as the mark having been drawn. On failure,
                ' the message names the button and its count.
                Assert.True(marked > 10, b.Name & " has " & marked & " marked pixels")
            End Using
        Next
    End Sub

    <Fact()> _
    Public Sub ContinuousModeFollowsAnEndedTrackWithTheNext()
        ' A track that ends on its own is counted as well, so the counts are kept here the same
        ' way.
        Dim kept As Dictionary(Of String, String) = KeepCounts()
        Try
            SelectSecondSong()
            ' The menu item sets continuous mode. The NoneToolStripMenuItem click in Finally turns
            ' the play mode off again.
            F.ContinuousToolStripMenuItem.PerformClick()
            Click(F.btnPlay)
            Chat.WaitFor("Playing: ")
            ' The six-second wait gives the track time to end by itself; continuous mode must then
            ' announce First Song as Next.
            Assert.Contains("First Song</b>", Chat.WaitFor("Next: ", 6))
            ' Repeat on the playlist's last entry replays that entry.
            Chat.Ask("rep", "Play Mode:")
            ' The last index, so repeat mode has no following entry it could move on to.
            F.PL.SelectedIndex = F.PL.Items.Count - 1
            Click(F.btnPlay)
            Assert.Contains("<b>" & F.PL.SelectedItem & "</b>", Chat.WaitFor("Repeat: ", 6))
            ' Shuffle Favorites with no favourites says so once for a track that ends.
            Chat.Ask("shuffav", "Play Mode:")
            Click(F.btnPlay)
            Chat.WaitFor("Favorites Found", 6)
            ' One more second of pumping gives any duplicate message time to appear before
            ' Assert.Single counts them.
            Chat.Pump(1)
            Assert.Single(Chat.Answers().FindAll(Function(s) s.Contains("Favorites Found")))
        Finally
            F.NoneToolStripMenuItem.PerformClick()
            F.Stp()
            PutBack(kept)
        End Try
    End Sub

    <Fact()> _
    Public Sub IdlerSaysTheReasonAndMinutesEachInterval()
        Try
            Form1.mins = 7 ' an earlier idler's count, which a new idler starts over
            ' After one tick, the idle line must carry the reason brb and Minutes 1. A count that
            ' continued from the 7 set above would fail.
            Chat.Ask("idle brb, 1", "Idler Started:")
            ' A manual tick stands in for one elapsed interval.
            Raise(F.IdleTmr, "OnTick", EventArgs.Empty)
            Dim line As String = Chat.WaitFor("Idle:")
            Assert.Contains("<b>brb</b>", line)
            Assert.Contains("Minutes: <font color=#800000><b>1</b>", line)
        Finally
            ' The timer is disabled so it cannot fire during later tests, and the shared minute
            ' count goes back to zero.
            F.IdleTmr.Enabled = False
            Form1.mins = 0
        End Try
    End Sub

    <Fact()> _
    Public Sub RunTimeCarriesMinutesIntoHoursDaysAndWeeksAndUptimeFollowsWindows()
        ' The four shared run-time counters are saved so they can be put back after the carry test
        ' changes them.
        Dim was() As Integer = {Form1.Minz1, Form1.Hourz1, Form1.Dayz1, Form1.Weekz1}
        Try
            ' One tick adds a minute that carries all the way up: 59+1 gives minutes 0 with the
            ' hour rolling over, 23+1 gives hours 0 with the day rolling over, and 6+1 gives days
            ' 0 with one more week.
            Form1.Minz1 = 59 : Form1.Hourz1 = 23 : Form1.Dayz1 = 6
            Raise(F.RunTime, "OnTick", EventArgs.Empty)
            Assert.Equal({0, 0, 0, was(3) + 1}, {Form1.Minz1, Form1.Hourz1, Form1.Dayz1, Form1.Weekz1})
        Finally
            Form1.Minz1 = was(0) : Form1.Hourz1 = was(1) : Form1.Dayz1 = was(2) : Form1.Weekz1 = was(3)
        End Try
        ' The UTtmr tick must split Environment.TickCount, the milliseconds since Windows started,
        ' into whole minutes counted as days of 1440 minutes and hours of 60.
        Raise(F.UTtmr, "OnTick", EventArgs.Empty)
        ' The range of 0 to 1 allows for a minute boundary passing between the tick and this
        ' check.
        Assert.InRange(Environment.TickCount \ 60000 - (F.dayz * 1440 + F.hourz * 60 + F.minz), 0, 1)
        Assert.Equal(F.dayz & " Days, " & F.hourz & " Hours, " & F.minz & " Minutes", F.countz)
    End Sub

    <Fact()> _
    Public Sub GreeterWelcomesToTheRoomAndAPlaylistReloadKeepsPathsPaired()
        ' rgreet is private, so reflection sets it. Finally resets it to False so later room-entry
        ' lines get no greeting.
        Dim greet As FieldInfo = GetType(Form1).GetField("rgreet", Hidden)
        Try
            greet.SetValue(F, True)
            Chat.Say("Bob Smith has entered the room.", "OnlineHost")
            Assert.Contains("Welcome To <font color=#800000><b>Lobby 42</b>", Chat.WaitFor("Welcome To"))
        Finally
            greet.SetValue(F, False)
        End Try
        ' LoadPlayLists is private and takes no arguments. It must leave Dirs empty, and then
        ' LoadDirectories for each folder in MyDirectorys fills the lists again.
        GetType(Form1).GetMethod("LoadPlayLists", Hidden).Invoke(F, Nothing)
        Assert.Equal(0, F.Dirs.Items.Count)
        For Each d As String In Form1.MyDirectorys
            F.LoadDirectories(d)
        Next
        ' PL holds names and Dirs holds paths at the same indexes, as the other tests add to both.
        ' Equal counts keep entry i of PL pointing at path i of Dirs.
        Assert.Equal(2, F.Dirs.Items.Count)
        Assert.Equal(2, F.PL.Items.Count)
    End Sub
End Class
