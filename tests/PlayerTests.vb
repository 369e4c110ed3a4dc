Imports System.IO

''' <summary>Playing through the chat: tags, play counts, the play line, styles, the room and drives.</summary>
Public Class PlayerTests
    Private ReadOnly F As Form1 = Form1.GlobalForm

    <Fact()> _
    Public Sub PlayingATaggedTrackFillsTheTagsCountsItAndSaysTheLine()
        Dim counts As New INI(Path.Combine(Runner.Folder, "PlayTimes.ini"))
        ' Removing this track's count makes the next play its first, so the line says 1 and the
        ' second play says 2.
        counts.RemoveKey("Play Times", "Artist One - First Song")
        Dim line As String = Chat.Ask("p first", "Playing: ")
        Assert.Contains("Artist One - First Song", line)
        Assert.Contains("<b>128,000Bps</b>", line)
        Assert.Contains("<b>0.05 MB</b>", line)
        Assert.Contains("Length: <font color=#800000><b>0:03</b>", line)
        Assert.Contains("<font color=#000080>", line)
        ' No {…} placeholder from the template may remain in the line.
        Assert.DoesNotContain("{", line)
        Assert.Contains("Played: <font color=#800000><b>1</b>", line)
        ' The tag fields come back as text, with the track byte as 3 and the genre byte shown as
        ' its number.
        Assert.Equal({"Artist One", "First Song", "Best Of", "3", "17", "2007", "a comment"}, {F.id3artist.Text, F.id3title.Text, F.id3album.Text, F.id3track.Text, F.id3genre.Text, F.id3year.Text, F.id3comments.Text})
        Assert.Contains("Played: <font color=#800000><b>2</b>", Chat.Ask("p first", "Playing: "))
        Assert.Equal("2", counts.Read("Play Times", "Artist One - First Song"))
        F.Stp()
    End Sub

    <Fact()> _
    Public Sub AnUnplayableFileIsSaidAndAnotherPlays()
        ' The name goes into PL and its path into Dirs at the same index, 2, keeping the two lists
        ' paired.
        F.PL.Items.Add("Broken")
        F.Dirs.Items.Add(Path.Combine(Runner.Music, "Broken.mp3"))
        Try
            File.WriteAllText(Path.Combine(Runner.Music, "Broken.mp3"), "not audio")
            ' A text file named .mp3 cannot be played, so the program says so and then plays a
            ' random entry.
            Assert.Contains("<b>Broken</b>", Chat.Ask("p broken", "Unplayable Media:"))
            Chat.WaitFor("Random: ")
            ' When every entry is unplayable, each is said and the retries end.
            Dim saved() As Object = {F.PL.Items.Cast(Of Object).ToArray(), F.Dirs.Items.Cast(Of Object).ToArray()}
            F.PL.Items.RemoveAt(0) : F.PL.Items.RemoveAt(0)
            F.Dirs.Items.RemoveAt(0) : F.Dirs.Items.RemoveAt(0)
            F.PL.Items.Add("Broken Too")
            ' Broken Too points at the same broken file, so both remaining entries fail.
            F.Dirs.Items.Add(Path.Combine(Runner.Music, "Broken.mp3"))
            Chat.Ask("p too", "Unplayable Media:")
            Chat.Pump(1)
            ' Within one more second, the other broken entry must also be announced as unplayable.
            Assert.Contains(Chat.Answers(), Function(l) l.Contains("<b>Broken</b>"))
            F.PL.Items.Clear() : F.PL.Items.AddRange(saved(0))
            F.Dirs.Items.Clear() : F.Dirs.Items.AddRange(saved(1))
        Finally
            F.Stp()
            ' Index 2 is the Broken entry added at the start, which follows the two restored
            ' entries.
            F.PL.Items.RemoveAt(2)
            F.Dirs.Items.RemoveAt(2)
            File.Delete(Path.Combine(Runner.Music, "Broken.mp3"))
        End Try
    End Sub

    <Fact()> _
    Public Sub ATrackUnderASecondIsSaidWhenItEnds()
        ' For half a second, CInt(0.5*44100/1152) is CInt(19.14), which is 19, and the loop writes
        ' 20 frames with no tag.
        Media.Mp3(Path.Combine(Runner.Music, "Short.mp3"), 0.5, Nothing)
        F.PL.Items.Add("Short")
        F.Dirs.Items.Add(Path.Combine(Runner.Music, "Short.mp3"))
        Try
            Assert.Contains("<b>Short</b>", Chat.Ask("p short", "Playing: "))
            ' With entry 1 selected, n moves on to entry 2, the short file.
            F.PL.SelectedIndex = 1
            Assert.Contains("<b>Short</b>", Chat.Ask("n", "Next: "))
        Finally
            F.Stp()
            F.PL.Items.RemoveAt(2)
            F.Dirs.Items.RemoveAt(2)
            File.Delete(Path.Combine(Runner.Music, "Short.mp3"))
        End Try
    End Sub

    <Fact()> _
    Public Sub TheCensorMasksWholeProfaneWordsInWhatIsSaid()
        Dim track As String = Path.Combine(Runner.Music, "Damn Classic.mp3")
        File.Copy(Path.Combine(Runner.Music, "Second Song.mp3"), track)
        F.PL.Items.Add("Damn Classic")
        F.Dirs.Items.Add(track)
        ' The menu item enables the censor; the Disabled item in Finally turns it off again.
        F.EnabledToolStripMenuItem5.PerformClick()
        Try
            Assert.Contains("<b>**** Classic</b>", Chat.Ask("p damn", "Playing: "))
            ' Only the chat line is masked, while Last keeps the real file name.
            Assert.Equal("Damn Classic", F.Last.Items(F.Last.Items.Count - 1))
        Finally
            F.DisabledToolStripMenuItem5.PerformClick()
            F.Stp()
            F.PL.Items.RemoveAt(2)
            F.Dirs.Items.RemoveAt(2)
            File.Delete(track)
        End Try
    End Sub

    <Fact()> _
    Public Sub ASavedStyleLoadsWithItsColours()
        Try
            ' A new setup saves its first style without setting any colour.
            Chat.Ask("ss mine", "Style Saved:")
            ' Changing colour 1 after the save must not reach the saved style. Loading it below
            ' brings back its own colours.
            Chat.Ask("c1 123456", "Color 1:")
            ' As after a restart: the list comes back from Styles.lst, as Form1_Load reads it.
            F.Styles.Items.Clear()
            Rennelin.LoadList(F.Styles, Path.Combine(Runner.Folder, "Styles.lst"))
            Assert.Contains("<b>mine</b>", Chat.Ask("ls mine", "Style Loaded:"))
            Dim line As String = Chat.Ask("c2?", "Color 2:")
            ' The answer is built with the loaded style's Arial font, its ascii ends and its
            ' colour tags.
            Assert.Contains("<font face=""Arial""><font color=#808080>.o0", line)
            Assert.Contains("<font color=#000080>", line)
            Assert.EndsWith("0o.", line)
        Finally
            Form1.Config.Save("Settings", "style", "Default")
            F.Style = New INI(Path.Combine(Runner.Folder, "Default.ini"))
            Dim r As Func(Of String, String) = Function(key) F.Style.Read("Chatsends", key)
            ' Loading a style changes Form1's shared colour and font fields, so each one is read
            ' again from Default.ini's Chatsends section.
            Form1.c1 = r("Color 1") : Form1.c2 = r("Color 2") : Form1.sc = r("Sep Color") : Form1.f1 = r("Font 1") : Form1.f2 = r("Font 2") : Form1.sf = r("Sep Font")
            Form1.af = r("Ascii Font") : Form1.ac = r("Ascii Color") : Form1.asc = r("Ascii") : Form1.ef = r("EAscii Font") : Form1.ec = r("EAscii Color") : Form1.eac = r("EAscii")
        End Try
    End Sub

    <Fact()> _
    Public Sub IgnoringFindsPeopleInTheRoom()
        ' x takes part of a name and answers with the full name found in the room; unx undoes it.
        Assert.Contains("<b>Bob Smith</b>", Chat.Ask("x bob", "Ignored:"))
        Assert.Contains("<b>Bob Smith</b>", Chat.Ask("unx bob", "Unignored:"))
        Assert.Contains("<b>nobody</b>", Chat.Ask("x nobody", "Unable To Find:"))
        ' A search's argument is not a command of its own.
        Chat.Ask("p e ann", "No Matches Found For:")
        Chat.Pump(1)
        ' There must be exactly one answer, and the room file must still list the searched name,
        ' so "e ann" inside the search did not eject anyone.
        Assert.Equal(1, Chat.Answers().Count)
        Assert.Contains("Ann", File.ReadAllText(Path.Combine(Runner.Folder, "aol", "room.txt")))
    End Sub

    <Fact()> _
    Public Sub WriteAndProfileFindTheOnlyOtherPersonHere()
        Dim room As String = Path.Combine(Runner.Folder, "aol", "room.txt")
        Dim people As String = File.ReadAllText(room)
        ' The room file becomes a title line, the user twice and one other person, so "ann" can
        ' match only that person.
        File.WriteAllText(room, "Town Square - Lobby 42" & vbLf & Runner.User & vbLf & Runner.User & vbLf & "Ann" & vbLf)
        Try
            Assert.Contains("<b>Ann</b>", Chat.Ask("write ann", "Opening Blank Email For:"))
            Assert.Contains("<b>Ann</b>", Chat.Ask("pro ann", "Viewing Profile For:"))
        Finally
            File.WriteAllText(room, people)
        End Try
    End Sub

    <Fact()> _
    Public Sub FreeSpaceIsThisMachines()
        ' The root of the current drive is formatted with the program's ConvertFreeBytes, so the
        ' free C answer must match this machine.
        Dim free As String = Audio_Blast_2.DriveInfo.CDrive.ConvertFreeBytes(New IO.DriveInfo("/").AvailableFreeSpace)
        Assert.Contains("<b>" & free & "</b>", Chat.Ask("free C", "Has"))
        ' Drive Q is expected not to exist, so the answer must call it invalid.
        Chat.Ask("free Q", "Q:\</u> Is An Invalid Drive")
    End Sub
End Class
