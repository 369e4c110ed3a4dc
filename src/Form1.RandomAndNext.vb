' Plays a playlist entry, either picked at random or the one after the current selection, and then
' announces it in chat. PL holds the shown entries, and Dirs holds the file paths at matching
' indexes. Each routine loads the path into the mp player and waits for playback to settle. On a
' player error it reports the entry and hands off to random, Nxt, rndfav or Bck according to
' pmode, so bad files are skipped by recursion until EveryEntryUnplayable returns True. A
' successful start clears Unplayables, fills the ID3 fields, raises the per-song and total play
' counters, and expands the chat template read from Style.
Imports System.IO
Imports AxWMPLib
Imports Audio_Blast_2.Rennelin
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region "Random"
    ''' <summary>
    ''' Picks an entry with RandomNumber, passing the last valid index as the upper argument, and
    ''' plays it. Any exception in the body is shown in a message box rather than passed to the
    ''' caller.
    ''' </summary>
    Public Sub random()
        Try

            PL.SelectedIndex = RandomNumber(PL.Items.Count - 1, True)
            ' Dirs must stay index-aligned with PL, because the selected playlist row is used
            ' directly as the index into Dirs for the file path.
            Dim SongPath As String = Dirs.Items(PL.SelectedIndex)
            Song = Path.GetFileNameWithoutExtension(SongPath)
            ' The history list gets the uncensored name, because Profanity is applied only
            ' afterwards. The censored Song is what chat, the counters and the balloon use.
            Last.Items.Add(Song)
            Dir = Path.GetDirectoryName(SongPath)

            If censor = True Then Song = Profanity(Song)

            ' Splitting on the exact " - " separator feeds the Select Case below. A name with no
            ' separator gives a one-element array.
            Dim SongParts() As String = Split(Song, " - ")
            mp.URL = SongPath
            mp.Ctlcontrols.play()
            ' Waits until playback is past one second, the player has queued an error, or playback
            ' has stopped, paused or ended first. DoEvents keeps the form pumping messages
            ' meanwhile, so timers and clicks still run during the wait.
            Do
                Application.DoEvents()
            Loop Until PlaybackWaitOver()
            ' A nonzero error count means the player rejected the file. Modes 0, 2 and 4 try
            ' another random pick, 1 advances, 5 goes to rndfav and 3 goes to Bck, and each
            ' hand-off exits so this call does no more work. A pmode outside these values falls
            ' through and carries on as if the file had played.
            If mp.Error.errorCount <> 0 Then
                Chatsend("" + Color1("Unplayable Media:") + " " + BoldIt("" + Song + "") + "")
                mp.Error.clearErrorQueue()
                If EveryEntryUnplayable() Then Exit Sub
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
            ' This is reached only when the file played without a queued error, so the record of
            ' unplayable entries starts over here.
            Unplayables.Clear()
            'display ID3 tags
            ID3 = New ID3v11Tag(SongPath)
            id3artist.Text = ID3.Artist
            id3title.Text = ID3.Title
            id3album.Text = ID3.Album
            id3track.Text = ID3.Track
            id3genre.Text = ID3.Genre.ToString().Trim
            id3year.Text = ID3.Year
            id3comments.Text = ID3.Comment
            postmr.Enabled = True
            ' The per-song count is keyed by the censored Song. A missing entry reads as empty and
            ' Val gives 0, so the first play stores 1, while a stored "4" becomes 5.
            ptimes = PlayTimes.Read("Play Times", "" + Song + "", "")
            ptimes = Val(ptimes) + 1
            PlayTimes.Save("play times", "" + Song + "", ptimes)
            ' The grand total uses the same read, Val and increment pattern, so an empty store
            ' starts it at 1.
            TPlayed = Val(Timez.Read("Total", "Total", ""))
            TPlayed += 1
            Timez.Save("Total", "Total", TPlayed)
            Dim strStyle As String = Style.Read(" chatsends", "random", "")
            ' The position is shown 1-based with thousands separators, so index 1233 becomes
            ' "1,234".
            Dim num As String = Format(PL.SelectedIndex + 1, "#,###")
            Dim dur As String = ConvertTime(mp.Ctlcontrols.currentItem.duration)
            Dim fsize As String = FileSize1(mp.URL)
            ' Template tokens are swapped for HTML or values one Replace at a time, so the order
            ' matters wherever a token appears twice.
            Dim Chat As String = Replace(strStyle, "{b}", "<b>")
            Chat = Replace(Chat, "{/b}", "</b>")
            Chat = Replace(Chat, "{u}", "<u>")
            Chat = Replace(Chat, "{/u}", "</u>")
            Chat = Replace(Chat, "{i}", "<i>")
            Chat = Replace(Chat, "{/i}", "</i>")
            Chat = Replace(Chat, "{s}", "<s>")
            Chat = Replace(Chat, "{/s}", "</s>")
            Chat = Replace(Chat, "{num}", "" + num + "")
            ' Because {path} is replaced here with the folder, the later {path} replacement with
            ' the full file path finds no token left, and the message shows the directory.
            Chat = Replace(Chat, "{path}", "" + Dir + "")
            Chat = Replace(Chat, "{f1}", "<font face=" & Chr(34) & f1 & Chr(34) & ">")
            Chat = Replace(Chat, "{f2}", "<font face=" & Chr(34) & f2 & Chr(34) & ">")
            Chat = Replace(Chat, "{c1}", "<font color=#" & c1 & ">")
            Chat = Replace(Chat, "{c2}", "<font color=#" & c2 & ">")
            Chat = Replace(Chat, "{af}", "<font face=" & Chr(34) & af & Chr(34) & ">")
            Chat = Replace(Chat, "{ac}", "<font color=#" & ac & ">")
            Chat = Replace(Chat, "{len}", "" + dur + "")
            Chat = Replace(Chat, "{size}", "" + fsize + "")
            Chat = Replace(Chat, "{asc}", "" + asc + "")
            Chat = Replace(Chat, "{mode}", "Random")
            Chat = Replace(Chat, "{times}", "" + ptimes + "")
            ' The bit rate is formatted with separators and given a "Bps" suffix, so 128000 gives
            ' "128,000Bps".
            Chat = Replace(Chat, "{brate}", "" + Format(mp.network.bitRate, "#,###") + "Bps")
            Chat = Replace(Chat, "{type}", "" + System.IO.Path.GetExtension(SongPath) + "")
            Chat = Replace(Chat, "{path}", "" + SongPath + "")
            Chat = Replace(Chat, "{song}", "" + Song + "")
            ' The segment count chooses the field layout. "Artist - Title" has upper bound 1,
            ' "Artist - 03 - Title" also fills track, and "Artist - Album - 03 - Title" fills all
            ' four fields. Five or more segments put the whole Song in {title} and mark the rest
            ' N/A.
            Select Case SongParts.GetUpperBound(0)
                Case 0
                    Chat = Replace(Chat, "{title}", SongParts(0))
                    Chat = Replace(Chat, "{artist}", "N/A")
                    Chat = Replace(Chat, "{album}", "N/A")
                    Chat = Replace(Chat, "{track}", "N/A")
                Case 1
                    Chat = Replace(Chat, "{artist}", SongParts(0))
                    Chat = Replace(Chat, "{title}", SongParts(1))
                    Chat = Replace(Chat, "{album}", "N/A")
                    Chat = Replace(Chat, "{track}", "N/A")
                Case 2
                    Chat = Replace(Chat, "{artist}", SongParts(0))
                    Chat = Replace(Chat, "{track}", SongParts(1))
                    Chat = Replace(Chat, "{title}", SongParts(2))
                    Chat = Replace(Chat, "{album}", "N/A")
                Case 3
                    Chat = Replace(Chat, "{artist}", SongParts(0))
                    Chat = Replace(Chat, "{album}", SongParts(1))
                    Chat = Replace(Chat, "{track}", SongParts(2))
                    Chat = Replace(Chat, "{title}", SongParts(3))
                Case Else
                    Chat = Replace(Chat, "{artist}", "N/A")
                    Chat = Replace(Chat, "{album}", "N/A")
                    Chat = Replace(Chat, "{track}", "N/A")
                    Chat = Replace(Chat, "{title}", Song)
            End Select
            ' The closing tags go ahead of the expanded template, so the sent message begins with
            ' bold, italic, underline and strikeout closed.
            Chatsend("</b></i></u></s>" + Chat + "")
            If Balloon = True Then
                ' The balloon tip shows the mode name as its title and the censored song name as
                ' its text.
                NotifyIcon1.ShowBalloonTip(1, "Random", "" + Song + "", ToolTipIcon.Info)
            End If
            clsMemory.Flush()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This runs after a normal finish or a caught exception. The Exit Sub hand-offs above
        ' leave before it, so the routine they called sets it instead.
        CnslPrgs.Enabled = True
    End Sub
#End Region
#Region "Next"
    ''' <summary>
    ''' Advances to the following entry and plays it with the same checks, counters and announcement
    ''' as random. It differs only in the "next" template key, the {mode} text and the balloon
    ''' title.
    ''' </summary>
    Private Sub Nxt()
        Try
            With PL 'Next Track
                ' The index wraps around: with 10 items, index 9 goes to 0 and index 3 goes to 4.
                ' With no selection (-1) and items present, the increment lands on 0.
                If .SelectedIndex = .Items.Count - 1 Then
                    .SelectedIndex = 0
                Else
                    .SelectedIndex += 1
                End If
            End With
            Dim SongPath As String = Dirs.Items(PL.SelectedIndex)
            Song = Path.GetFileNameWithoutExtension(SongPath)
            Last.Items.Add(Song)
            Dir = Path.GetDirectoryName(SongPath)

            If censor = True Then Song = Profanity(Song)

            Dim SongParts() As String = Split(Song, " - ")
            mp.URL = SongPath
            mp.Ctlcontrols.play()
            ' This is the same wait as in random. DoEvents keeps the form responsive until
            ' PlaybackWaitOver reports that the player has settled.
            Do
                Application.DoEvents()
            Loop Until PlaybackWaitOver()
            If mp.Error.errorCount <> 0 Then
                Chatsend("" + Color1("Unplayable Media:") + " " + BoldIt("" + Song + "") + "")
                mp.Error.clearErrorQueue()
                If EveryEntryUnplayable() Then Exit Sub
                If pmode = 0 Or pmode = 2 Or pmode = 4 Then
                    random()
                    Exit Sub
                ElseIf pmode = 1 Then
                    ' In mode 1 an unplayable file makes Nxt call itself, stepping one entry per
                    ' recursion until a file plays or EveryEntryUnplayable ends the chain.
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
            'display ID3 tags
            ID3 = New ID3v11Tag(SongPath)
            id3artist.Text = ID3.Artist
            id3title.Text = ID3.Title
            id3album.Text = ID3.Album
            id3track.Text = ID3.Track
            id3genre.Text = ID3.Genre.ToString().Trim
            id3year.Text = ID3.Year
            id3comments.Text = ID3.Comment
            postmr.Enabled = True
            ptimes = PlayTimes.Read("Play Times", "" + Song + "", "")
            ptimes = Val(ptimes) + 1
            PlayTimes.Save("play times", "" + Song + "", ptimes)
            TPlayed = Val(Timez.Read("Total", "Total", ""))
            TPlayed += 1
            Timez.Save("Total", "Total", TPlayed)
            ' Reads the "next" template, so Random and Next announcements can be styled separately
            ' under the same " chatsends" section.
            Dim strStyle As String = Style.Read(" chatsends", "next", "")
            Dim num As String = Format(PL.SelectedIndex + 1, "#,###")
            Dim dur As String = ConvertTime(mp.Ctlcontrols.currentItem.duration)
            Dim fsize As String = FileSize1(mp.URL)
            Dim Chat As String = Replace(strStyle, "{b}", "<b>")
            Chat = Replace(Chat, "{/b}", "</b>")
            Chat = Replace(Chat, "{u}", "<u>")
            Chat = Replace(Chat, "{/u}", "</u>")
            Chat = Replace(Chat, "{i}", "<i>")
            Chat = Replace(Chat, "{/i}", "</i>")
            Chat = Replace(Chat, "{s}", "<s>")
            Chat = Replace(Chat, "{/s}", "</s>")
            Chat = Replace(Chat, "{num}", "" + num + "")
            Chat = Replace(Chat, "{path}", "" + Dir + "")
            Chat = Replace(Chat, "{f1}", "<font face=" & Chr(34) & f1 & Chr(34) & ">")
            Chat = Replace(Chat, "{f2}", "<font face=" & Chr(34) & f2 & Chr(34) & ">")
            Chat = Replace(Chat, "{c1}", "<font color=#" & c1 & ">")
            Chat = Replace(Chat, "{c2}", "<font color=#" & c2 & ">")
            Chat = Replace(Chat, "{af}", "<font face=" & Chr(34) & af & Chr(34) & ">")
            Chat = Replace(Chat, "{ac}", "<font color=#" & ac & ">")
            Chat = Replace(Chat, "{len}", "" + dur + "")
            Chat = Replace(Chat, "{size}", "" + fsize + "")
            Chat = Replace(Chat, "{asc}", "" + asc + "")
            Chat = Replace(Chat, "{mode}", "Next")
            Chat = Replace(Chat, "{times}", "" + ptimes + "")
            Chat = Replace(Chat, "{brate}", "" + Format(mp.network.bitRate, "#,###") + "Bps")
            Chat = Replace(Chat, "{type}", "" + System.IO.Path.GetExtension(SongPath) + "")
            Chat = Replace(Chat, "{path}", "" + SongPath + "")
            Chat = Replace(Chat, "{song}", "" + Song + "")
            Select Case SongParts.GetUpperBound(0)
                Case 0
                    Chat = Replace(Chat, "{title}", SongParts(0))
                    Chat = Replace(Chat, "{artist}", "N/A")
                    Chat = Replace(Chat, "{album}", "N/A")
                    Chat = Replace(Chat, "{track}", "N/A")
                Case 1
                    Chat = Replace(Chat, "{artist}", SongParts(0))
                    Chat = Replace(Chat, "{title}", SongParts(1))
                    Chat = Replace(Chat, "{album}", "N/A")
                    Chat = Replace(Chat, "{track}", "N/A")
                Case 2
                    Chat = Replace(Chat, "{artist}", SongParts(0))
                    Chat = Replace(Chat, "{track}", SongParts(1))
                    Chat = Replace(Chat, "{title}", SongParts(2))
                    Chat = Replace(Chat, "{album}", "N/A")
                Case 3
                    Chat = Replace(Chat, "{artist}", SongParts(0))
                    Chat = Replace(Chat, "{album}", SongParts(1))
                    Chat = Replace(Chat, "{track}", SongParts(2))
                    Chat = Replace(Chat, "{title}", SongParts(3))
                Case Else
                    Chat = Replace(Chat, "{artist}", "N/A")
                    Chat = Replace(Chat, "{album}", "N/A")
                    Chat = Replace(Chat, "{track}", "N/A")
                    Chat = Replace(Chat, "{title}", Song)
            End Select
            ' The announcement uses the same closing-tag prefix as random, followed by the
            ' expanded "next" template.
            Chatsend("</b></i></u></s>" + Chat + "")
            If Balloon = True Then
                NotifyIcon1.ShowBalloonTip(1, "Next", "" + Song + "", ToolTipIcon.Info)
            End If
            clsMemory.Flush()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        CnslPrgs.Enabled = True
    End Sub
#End Region


End Class
