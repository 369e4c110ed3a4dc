Imports System.Management
Imports System.Threading
Imports Microsoft.VisualBasic
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Back "
    ''' <summary>
    ''' Steps the playlist back one entry, plays it, updates tags and play counts, then posts the
    ''' "back" chat line. Dirs holds the full path at the same index as the PL entry.
    ''' </summary>
    Private Sub Bck()
        Try
            With PL
                ' Index 0 and -1 (no selection) both wrap to the last entry. An empty list gives
                ' -1, so the Dirs lookup below throws and the Catch shows the message.
                If .SelectedIndex <= 0 Then
                    .SelectedIndex = .Items.Count - 1
                Else
                    .SelectedIndex -= 1
                End If
            End With
            Dim bname As String = Dirs.Items(PL.SelectedIndex)
            Song = Path.GetFileNameWithoutExtension(bname)
            ' Last records the name before censoring.
            Last.Items.Add(Song)
            Dir = Path.GetDirectoryName(bname)
            If censor = True Then
                Song = Rennelin.Profanity(Song)
            End If
            ' Splits on " - " after censoring, so the chat fields come from the censored name.
            Dim S() As String = Split(Song, " - ")
            mp.URL = bname
            mp.Ctlcontrols.play()
            ' DoEvents keeps the form and player processing messages while waiting for playback to
            ' pass one second, for the player to report an error, or for playback to stop, pause or
            ' end first.
            Do
                Application.DoEvents()
            Loop Until mp.Ctlcontrols.currentPosition > 1 Or mp.Error.errorCount <> 0 Or mp.playState = WMPLib.WMPPlayState.wmppsStopped Or mp.playState = WMPLib.WMPPlayState.wmppsPaused Or mp.playState = WMPLib.WMPPlayState.wmppsMediaEnded
            ' On a failed file the play mode picks the next step. Each branch exits so the tag and
            ' count code below doesn't run for the failed file.
            If mp.Error.errorCount <> 0 Then
                Rennelin.Chatsend(String.Concat("", Rennelin.Color1("Unplayable Media:"), " ", Rennelin.BoldIt(String.Concat("", Song, "")), ""))
                mp.Error.clearErrorQueue()
                If Not Unplayables.Contains(PL.SelectedIndex) Then Unplayables.Add(PL.SelectedIndex)
                If Unplayables.Count >= If(pmode = 5, LstFav.Items.Count, PL.Items.Count) Then Unplayables.Clear() : Exit Sub
                If pmode = 0 Or pmode = 2 Or pmode = 4 Then
                    random()
                    Exit Sub
                ElseIf pmode = 1 Then
                    Nxt()
                    Exit Sub
                ElseIf pmode = 5 Then
                    rndfav()
                    Exit Sub
                ElseIf pmode = 3 Then
                    Bck()
                    Exit Sub
                End If
            End If
            Unplayables.Clear()

            ID3 = New ID3v11Tag(bname)
            Me.id3artist.Text = ID3.Artist
            Me.id3title.Text = ID3.Title
            Me.id3album.Text = ID3.Album
            Me.id3track.Text = ID3.Track
            Me.id3genre.Text = ID3.Genre.ToString.Trim
            Me.id3year.Text = ID3.Year
            Me.id3comments.Text = ID3.Comment
            postmr.Enabled = True
            ' Counts are keyed by the censored song name.
            ptimes = PlayTimes.Read("Play Times", String.Concat("", Song, ""), "")
            ' The stored count is a string; Val reads a missing entry (a first play) as 0.
            ptimes = Val(ptimes) + 1
            PlayTimes.Save("play times", String.Concat("", Song, ""), ptimes)
            TPlayed = Val(Timez.Read("Total", "Total", ""))
            TPlayed = TPlayed + 1
            Timez.Save("Total", "Total", TPlayed)
            ' Settings
            Dim txt = Custom.Read(" chatsends", "back", "")
            Dim num As String
            ' The position is 1-based, so index 1233 shows as "1,234".
            num = Format(PL.SelectedIndex + 1, "#,###")
            Dim len As String
            len = Rennelin.ConvertTime(CInt(mp.Ctlcontrols.currentItem.duration()))
            Dim fsize As String
            fsize = Rennelin.FileSize1(mp.URL)
            Dim song1 As String
            ' Each token is a literal, case-sensitive match. Tokens left unreplaced reach the chat
            ' as typed.
            song1 = Replace(txt, "{b}", "<b>")
            song1 = Replace(song1, "{/b}", "</b>")
            song1 = Replace(song1, "{u}", "<u>")
            song1 = Replace(song1, "{/u}", "</u>")
            song1 = Replace(song1, "{i}", "<i>")
            song1 = Replace(song1, "{/i}", "</i>")
            song1 = Replace(song1, "{s}", "<s>")
            song1 = Replace(song1, "{/s}", "</s>")
            song1 = Replace(song1, "{num}", String.Concat("", num, ""))
            song1 = Replace(song1, "{path}", String.Concat("", Dir, ""))
            song1 = Replace(song1, "{f1}", String.Concat("<font face=" & Chr(34) & f1 & Chr(34) & ">"))
            song1 = Replace(song1, "{f2}", String.Concat("<font face=" & Chr(34) & f2 & Chr(34) & ">"))
            song1 = Replace(song1, "{c1}", String.Concat("<font color=#", c1, ">"))
            song1 = Replace(song1, "{c2}", String.Concat("<font color=#", c2, ">"))
            song1 = Replace(song1, "{af}", String.Concat("<font face=" & Chr(34) & af & Chr(34) & ">"))
            song1 = Replace(song1, "{ac}", String.Concat("<font color=#", ac, ">"))
            song1 = Replace(song1, "{len}", String.Concat("", len, ""))
            song1 = Replace(song1, "{size}", String.Concat("", fsize, ""))
            song1 = Replace(song1, "{asc}", String.Concat("", asc, ""))
            song1 = Replace(song1, "{mode}", String.Concat("Back"))
            song1 = Replace(song1, "{times}", String.Concat("", ptimes, ""))
            song1 = Replace(song1, "{brate}", String.Concat("", Format(mp.network.bitRate, "#,###"), "Bps"))
            song1 = Replace(song1, "{type}", String.Concat("", Path.GetExtension(bname), ""))
            song1 = Replace(song1, "{path}", String.Concat("", bname, ""))
            song1 = Replace(song1, "{song}", String.Concat("", Song, ""))
            ' The field layout follows the number of " - " pieces. For example, "Artist - Title"
            ' gives artist and title, and "Artist - 03 - Title" gives artist, track and title.
            ' Four pieces fill artist, album, track and title in that order. Five or more pieces
            ' leave the fields as N/A and use the whole name as the title.
            Select Case S.GetUpperBound(0)
                Case 0
                    song1 = Replace(song1, "{title}", S(0))
                    song1 = Replace(song1, "{artist}", "N/A")
                    song1 = Replace(song1, "{album}", "N/A")
                    song1 = Replace(song1, "{track}", "N/A")
                Case 1
                    song1 = Replace(song1, "{artist}", S(0))
                    song1 = Replace(song1, "{title}", S(1))
                    song1 = Replace(song1, "{album}", "N/A")
                    song1 = Replace(song1, "{track}", "N/A")
                Case 2
                    song1 = Replace(song1, "{artist}", S(0))
                    song1 = Replace(song1, "{track}", S(1))
                    song1 = Replace(song1, "{title}", S(2))
                    song1 = Replace(song1, "{album}", "N/A")
                Case 3
                    song1 = Replace(song1, "{artist}", S(0))
                    song1 = Replace(song1, "{album}", S(1))
                    song1 = Replace(song1, "{track}", S(2))
                    song1 = Replace(song1, "{title}", S(3))
                Case Else
                    song1 = Replace(song1, "{artist}", "N/A")
                    song1 = Replace(song1, "{album}", "N/A")
                    song1 = Replace(song1, "{track}", "N/A")
                    song1 = Replace(song1, "{title}", Song)
            End Select
            ' Closes any bold, italic, underline or strike tags before the custom line.
            Rennelin.Chatsend(String.Concat("</b></i></u></s>", song1, ""))
            If Balloon = True Then
                ' The timeout is in milliseconds, and Windows applies its own minimum display
                ' time.
                NotifyIcon1.ShowBalloonTip(1, "Previous", String.Concat("", Song, ""), ToolTipIcon.Info)
            End If
            clsMemory.Flush()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs after success and after a caught error, but not after the Exit Sub paths for
        ' unplayable media.
        CnslPrgs.Enabled = True
    End Sub

#End Region

#Region " Repeat "

    ''' <summary>
    ''' Replays the selected playlist entry and posts the "repeat" chat line. Otherwise it follows
    ''' the same steps as Bck.
    ''' </summary>
    Private Sub rpt()
        Try
            With PL
                If .SelectedIndex = .Items.Count - 1 Then
                    ' The last entry stays selected as it is.
                Else
                    ' The increment and decrement leave the index where it was.
                    .SelectedIndex += 1
                    .SelectedIndex -= 1
                End If
            End With
            Dim rname As String = Dirs.Items(PL.SelectedIndex)
            Song = Path.GetFileNameWithoutExtension(rname)
            Dir = Path.GetDirectoryName(rname)
            If censor = True Then
                Song = Rennelin.Profanity(Song)
            End If
            Dim S() As String = Split(Song, " - ")
            mp.URL = rname
            mp.Ctlcontrols.play()
            Do
                Application.DoEvents()
            Loop Until mp.Ctlcontrols.currentPosition > 1 Or mp.Error.errorCount <> 0 Or mp.playState = WMPLib.WMPPlayState.wmppsStopped Or mp.playState = WMPLib.WMPPlayState.wmppsPaused Or mp.playState = WMPLib.WMPPlayState.wmppsMediaEnded
            ' As in Bck, a failed file hands off by play mode. Mode 3 steps back rather than
            ' retrying the same file.
            If mp.Error.errorCount <> 0 Then
                Rennelin.Chatsend(String.Concat("", Rennelin.Color1("Unplayable Media:"), " ", Rennelin.BoldIt(String.Concat("", Song, "")), ""))
                mp.Error.clearErrorQueue()
                If Not Unplayables.Contains(PL.SelectedIndex) Then Unplayables.Add(PL.SelectedIndex)
                If Unplayables.Count >= If(pmode = 5, LstFav.Items.Count, PL.Items.Count) Then Unplayables.Clear() : Exit Sub
                If pmode = 0 Or pmode = 2 Or pmode = 4 Then
                    random()
                    Exit Sub
                ElseIf pmode = 1 Then
                    Nxt()
                    Exit Sub
                ElseIf pmode = 5 Then
                    rndfav()
                    Exit Sub
                ElseIf pmode = 3 Then
                    Bck()
                    Exit Sub
                End If
            End If
            Unplayables.Clear()

            ID3 = New ID3v11Tag(rname)
            Me.id3artist.Text = ID3.Artist
            Me.id3title.Text = ID3.Title
            Me.id3album.Text = ID3.Album
            Me.id3track.Text = ID3.Track
            Me.id3genre.Text = ID3.Genre.ToString.Trim
            Me.id3year.Text = ID3.Year
            Me.id3comments.Text = ID3.Comment
            postmr.Enabled = True
            ' Repeats share the per-song and total counters with every other play.
            ptimes = PlayTimes.Read("Play Times", String.Concat("", Song, ""), "")
            ptimes = Val(ptimes) + 1
            PlayTimes.Save("play times", String.Concat("", Song, ""), ptimes)
            TPlayed = Val(Timez.Read("Total", "Total", ""))
            TPlayed = TPlayed + 1
            Timez.Save("Total", "Total", TPlayed)
            ' Settings
            Dim txt = Custom.Read(" chatsends", "repeat", "")
            Dim num As String
            num = Format(PL.SelectedIndex + 1, "#,###")
            Dim len As String
            len = Rennelin.ConvertTime(CInt(mp.Ctlcontrols.currentItem.duration()))
            Dim fsize As String
            fsize = Rennelin.FileSize1(mp.URL)
            Dim song1 As String
            song1 = Replace(txt, "{b}", "<b>")
            song1 = Replace(song1, "{/b}", "</b>")
            song1 = Replace(song1, "{u}", "<u>")
            song1 = Replace(song1, "{/u}", "</u>")
            song1 = Replace(song1, "{i}", "<i>")
            song1 = Replace(song1, "{/i}", "</i>")
            song1 = Replace(song1, "{s}", "<s>")
            song1 = Replace(song1, "{/s}", "</s>")
            song1 = Replace(song1, "{num}", String.Concat("", num, ""))
            song1 = Replace(song1, "{path}", String.Concat("", Dir, ""))
            song1 = Replace(song1, "{f1}", String.Concat("<font face=" & Chr(34) & f1 & Chr(34) & ">"))
            song1 = Replace(song1, "{f2}", String.Concat("<font face=" & Chr(34) & f2 & Chr(34) & ">"))
            song1 = Replace(song1, "{c1}", String.Concat("<font color=#", c1, ">"))
            song1 = Replace(song1, "{c2}", String.Concat("<font color=#", c2, ">"))
            song1 = Replace(song1, "{af}", String.Concat("<font face=" & Chr(34) & af & Chr(34) & ">"))
            song1 = Replace(song1, "{ac}", String.Concat("<font color=#", ac, ">"))
            song1 = Replace(song1, "{len}", String.Concat("", len, ""))
            song1 = Replace(song1, "{size}", String.Concat("", fsize, ""))
            song1 = Replace(song1, "{asc}", String.Concat("", asc, ""))
            song1 = Replace(song1, "{mode}", String.Concat("Repeat"))
            song1 = Replace(song1, "{times}", String.Concat("", ptimes, ""))
            song1 = Replace(song1, "{brate}", String.Concat("", Format(mp.network.bitRate, "#,###"), "Bps"))
            song1 = Replace(song1, "{type}", String.Concat("", Path.GetExtension(rname), ""))
            song1 = Replace(song1, "{path}", String.Concat("", rname, ""))
            song1 = Replace(song1, "{song}", String.Concat("", Song, ""))
            Select Case S.GetUpperBound(0)
                Case 0
                    song1 = Replace(song1, "{title}", S(0))
                    song1 = Replace(song1, "{artist}", "N/A")
                    song1 = Replace(song1, "{album}", "N/A")
                    song1 = Replace(song1, "{track}", "N/A")
                Case 1
                    song1 = Replace(song1, "{artist}", S(0))
                    song1 = Replace(song1, "{title}", S(1))
                    song1 = Replace(song1, "{album}", "N/A")
                    song1 = Replace(song1, "{track}", "N/A")
                Case 2
                    song1 = Replace(song1, "{artist}", S(0))
                    song1 = Replace(song1, "{track}", S(1))
                    song1 = Replace(song1, "{title}", S(2))
                    song1 = Replace(song1, "{album}", "N/A")
                Case 3
                    song1 = Replace(song1, "{artist}", S(0))
                    song1 = Replace(song1, "{album}", S(1))
                    song1 = Replace(song1, "{track}", S(2))
                    song1 = Replace(song1, "{title}", S(3))
                Case Else
                    song1 = Replace(song1, "{artist}", "N/A")
                    song1 = Replace(song1, "{album}", "N/A")
                    song1 = Replace(song1, "{track}", "N/A")
                    song1 = Replace(song1, "{title}", Song)
            End Select
            ' Closes open formatting tags before the custom line.
            Rennelin.Chatsend(String.Concat("</b></i></u></s>", song1, ""))

            If Balloon = True Then
                NotifyIcon1.ShowBalloonTip(1, "Repeat", String.Concat("", Song, ""), ToolTipIcon.Info)
            End If
            clsMemory.Flush()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Skipped by the Exit Sub paths above, as in Bck.
        CnslPrgs.Enabled = True
    End Sub

#End Region

End Class
