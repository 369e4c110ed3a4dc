Imports System.IO

''' <summary>The media player's commands said alone in the chat (HandleChat, CS1).</summary>
Public Class MediaCommandsTests
    Private ReadOnly F As Form1 = Form1.GlobalForm
    Private ReadOnly Favorites As String = Path.Combine(Runner.Folder, "Favorites.lst")

    ''' <summary>Runs the steps, then puts back the play counts they added, which other tests count on.</summary>
    Private Sub KeepingCounts(ByVal Steps As Action)
        Dim counts As String = Path.Combine(Runner.Folder, "PlayTimes.ini")
        ' Nothing marks a counts file that did not exist, so Finally deletes it instead of writing
        ' it.
        Dim before As String = If(File.Exists(counts), File.ReadAllText(counts), Nothing)
        Try
            Steps()
        Finally
            ' Playback stops before the counts file is put back.
            F.Stp()
            If before Is Nothing Then File.Delete(counts) Else File.WriteAllText(counts, before)
        End Try
    End Sub

    <Fact()> _
    Public Sub PlayNextBackRandomAndReplayAreTheUsersOnly()
        KeepingCounts(Sub()
                          ' The first two playlist entries are read before any command changes the
                          ' selection.
                          Dim first As String = F.PL.Items(0), second As String = F.PL.Items(1)
                          F.PL.SelectedIndex = 0
                          Assert.Contains("<b>" & first & "</b>", Chat.Ask("p", "Playing: "))
                          Form1.Timez.RemoveKey("Total", "Total")
                          Assert.Contains("<b>" & second & "</b>", Chat.Ask("n", "Next: "))
                          Assert.Contains("<b>" & first & "</b>", Chat.Ask("b", "Back: "))
                          ' r selects a random entry, so whatever is selected afterwards is what
                          ' plast must replay.
                          Chat.Ask("r", "Random: ")
                          Dim played As String = F.PL.SelectedItem
                          Assert.Contains("<b>" & played & "</b>", Chat.Ask("plast", "Playing: "))
                          Assert.Contains("Title: ", Chat.Ask("info", "Artist: "))
                          ' plast accepts 1 to 5, so 0 is refused, and last with a non-number gets
                          ' its own refusal.
                          Chat.Ask("plast 0", "Use Numbers 1-5 Only")
                          Chat.Ask("last x?", "Use Numbers Only")
                          ' With only one entry in Last, plast 2 asks for a track that was never
                          ' played.
                          F.Last.Items.Clear()
                          F.Last.Items.Add(played)
                          Chat.Ask("plast 2", "Not Enough Songs Have Been Played")
                          ' n said under another screen name must be ignored: no answer within 1.5
                          ' seconds and the selection unchanged.
                          Chat.Say("n", "Bob Smith")
                          Chat.Pump(1.5)
                          Assert.Empty(Chat.Answers())
                          Assert.Equal(played, F.PL.SelectedItem)
                      End Sub)
    End Sub

    <Fact()> _
    Public Sub ValueQuestionsAnswerForThePlayingTrack()
        KeepingCounts(Sub()
                          F.PL.SelectedIndex = F.PL.Items.IndexOf("Artist One - First Song")
                          Chat.Ask("p", "Playing: ")
                          ' The count that p has just saved is read so the times? answer can be
                          ' compared with it.
                          Dim times As String = New INI(Path.Combine(Runner.Folder, "PlayTimes.ini")).Read("Play Times", "Artist One - First Song")
                          Assert.Contains("<b>100%</b>", Chat.Ask("vol?", "Volume:"))
                          Assert.Contains("<b>0:0", Chat.Ask("pos?", "Position:"))
                          Assert.Contains("<b>0:03</b>", Chat.Ask("len?", "Length:"))
                          ' For a three-second tagged file from Media.Mp3, CInt(3*44100/1152) is
                          ' 115, so 116 frames of 417 bytes plus the 128-byte tag make 48,500
                          ' bytes, which rounds to 0.05 MB.
                          Assert.Contains("<b>0.05 MB</b>", Chat.Ask("size?", "Size:"))
                          ' media? must answer with the number of playlist entries, which is 2
                          ' here.
                          Assert.Contains("<b>2</b>", Chat.Ask("media?", "Media:"))
                          Assert.Contains("<b>" & times & " Times</b>", Chat.Ask("times?", "Played:"))
                          Assert.Contains("<b>" & Form1.TPlayed & "</b>", Chat.Ask("pt?", "Total Played:"))
                          ' The frame header sets 128 kbps, reported as bits per second.
                          Assert.Contains("<b>128,000Bps</b>", Chat.Ask("brate?", "Bitrate:"))
                          Assert.Contains("<b>.mp3</b>", Chat.Ask("type?", "Type:"))
                          Assert.Contains("<b>" & Runner.Music & "</b>", Chat.Ask("path?", "Path:"))
                          Assert.Contains("<b>Artist One - First Song</b>", Chat.Ask("last?", "Last Played:"))
                          Dim tags As String = Chat.Ask("id3?", "Artist:")
                          For Each tag As String In {"Artist One", "First Song", "Best Of", "2007", "3", "a comment"}
                              Assert.Contains("<b>" & tag & "</b>", tags)
                          Next
                          ' Three known counts make the ranking fixed: B with 9, C with 5 and A
                          ' with 2. So mp? names B, and top 5 gives three lines with C second.
                          ' KeepingCounts restores the real file afterwards.
                          File.WriteAllText(Path.Combine(Runner.Folder, "PlayTimes.ini"), "[Play Times]" & vbLf & "A=2" & vbLf & "B=9" & vbLf & "C=5" & vbLf)
                          Assert.Contains("<b>B (9 Plays)</b>", Chat.Ask("mp?", "Most Played:"))
                          Assert.Contains("<b>A (2 Plays)</b>", Chat.Ask("top 5?", "#3:"))
                          ' Exactly three answers follow top 5?, one for each key in the file,
                          ' even though up to five were asked for.
                          Assert.Equal(3, Chat.Answers().Count)
                          Assert.Contains("<b>C (5 Plays)</b>", Chat.Answers()(1))
                      End Sub)
    End Sub

    <Fact()> _
    Public Sub ResumePauseAndStopSayTheTrack()
        Assert.Contains("<b>Artist One - First Song</b>", Chat.Ask("resume", "Resumed:"))
        ' Each command is also checked on the player state right after its answer.
        Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, F.mp.playState)
        Assert.Contains("<b>Artist One - First Song</b>", Chat.Ask("pause", "Paused:"))
        Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, F.mp.playState)
        Assert.Contains("<b>Artist One - First Song</b>", Chat.Ask("stop", "Stopped:"))
        Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, F.mp.playState)
    End Sub

    <Fact()> _
    Public Sub PlayModesAreSetSavedAndNamed()
        ' The commands and the mode names in their answers are paired by index.
        Dim said() As String = {"cont", "shuf", "rev", "rep", "shuffav", "none"}
        Dim names() As String = {"Continuous", "Shuffle", "Reverse", "Repeat", "Shuffle Favorites", "None"}
        For i As Integer = 0 To 5
            ' The timer is disabled first, so the check below shows that the mode command turned
            ' it on.
            F.PmdTmr.Enabled = False
            Assert.Contains("<b>" & names(i) & "</b>", Chat.Ask(said(i), "Play Mode:"))
            ' Mode numbers run one past the index and wrap: cont is 1, and so on up to shuffav at
            ' 5, then none at 0. The same number is saved in Config as text.
            Assert.Equal((i + 1) Mod 6, Form1.pmode)
            Assert.Equal(CStr((i + 1) Mod 6), Form1.Config.Read("Settings", "PlayMode"))
            Assert.True(F.PmdTmr.Enabled)
        Next
    End Sub

    <Fact()> _
    Public Sub FavouritesAreAddedListedPlayedAndRemoved()
        KeepingCounts(Sub()
                          Dim second As String = F.PL.Items(1)
                          ' With no selection, the Add Favorite menu item must add nothing.
                          F.PL.SelectedIndex = -1
                          F.AddFavoriteToolStripMenuItem.PerformClick()
                          Assert.Empty(F.LstFav.Items)
                          F.PL.SelectedIndex = 1
                          Assert.Contains("<b>#1</b>", Chat.Ask("addfav", "Favorite Song Added:"))
                          ' A second addfav of the same track is refused, and the file keeps a
                          ' single line.
                          Chat.Ask("addfav", "Favorite Already Added")
                          Assert.Equal({second}, File.ReadAllLines(Favorites))
                          Assert.Contains("<b>1</b>", Chat.Ask("favs?", "Favorites:"))
                          Assert.Contains("<b>" & second & "</b>", Chat.Ask("favs", "#1:"))
                          F.PL.SelectedIndex = 0
                          ' rfav plays from the favourites, and the only favourite is the second
                          ' track even though entry 0 is selected.
                          Assert.Contains("<b>" & second & "</b>", Chat.Ask("rfav", "Playing: "))
                          Assert.Contains("<b>Yes</b>", Chat.Ask("fav?", "Favorite:"))
                          Chat.Ask("cpath", "Copied:")
                          ' cpath must put the playing file's URL on the clipboard.
                          Assert.Equal(F.mp.URL, Clipboard.GetText())
                          Assert.Contains("<b>#1</b>", Chat.Ask("xfav", "Removed Favorite:"))
                          Assert.Contains("<b>No</b>", Chat.Ask("fav?", "Favorite:"))
                          ' After xfav, Favorites.lst still exists but has no lines.
                          Assert.Empty(File.ReadAllLines(Favorites))
                      End Sub)
    End Sub

    <Fact()> _
    Public Sub RefReloadsThePlaylistAndDelDeletesThePlayingFile()
        ' The copy of Second Song gives ref a third file to find.
        Dim copy As String = Path.Combine(Runner.Music, "Copy Song.mp3")
        KeepingCounts(Sub()
                          File.Copy(Path.Combine(Runner.Music, "Second Song.mp3"), copy)
                          Try
                              Assert.Contains("<b>3</b>", Chat.Ask("ref", "Media Reloaded:"))
                              F.PL.SelectedIndex = F.PL.Items.IndexOf("Copy Song")
                              Assert.Contains("<b>Copy Song</b>", Chat.Ask("p", "Playing: "))
                              ' del must remove the playing file from disk and stop the player; PL
                              ' and Dirs then drop back to two entries each.
                              Assert.Contains("<b>Copy Song</b>", Chat.Ask("del", "Deleted:"))
                              Assert.False(File.Exists(copy))
                              Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, F.mp.playState)
                              Assert.Equal({2, 2}, {F.PL.Items.Count, F.Dirs.Items.Count})
                          Finally
                              ' If an assertion failed before del, the copy remains. In a
                              ' single-line If, both statements after Then are conditional, so the
                              ' copy is deleted and the playlist reloaded only then.
                              If File.Exists(copy) Then File.Delete(copy) : Chat.Ask("ref", "Media Reloaded:")
                          End Try
                      End Sub)
    End Sub
End Class
