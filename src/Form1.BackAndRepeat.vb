' Holds two playback routines for the form: Bck steps PL's selection back one entry, wrapping to
' the last, and rpt plays the currently selected entry again. Both take the file path from Dirs at
' the same index as PL, start it and pump messages until PlaybackWaitOver reports the wait done.
' If the start failed, they hand control to the routine for the current pmode. Otherwise they fill
' the ID3 labels, bump the per-song and total play counters, and fill a chat template from Custom
' by token replacement. They then send it through Rennelin.Chatsend and end by enabling CnslPrgs.
Imports System.Management
Imports System.Threading
Imports Microsoft.VisualBasic
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Back "
    Private Sub Bck()
        Try
            With PL
                ' A selection of 0 or -1 (none) wraps to the last entry. With 5 entries, index 0
                ' becomes 4; otherwise the index drops by one, so 3 becomes 2.
                If .SelectedIndex <= 0 Then
                    .SelectedIndex = .Items.Count - 1
                Else
                    .SelectedIndex -= 1
                End If
            End With
            ' Dirs is read at PL's index, so the two lists must hold matching entries in the same
            ' order.
            Dim SongPath As String = Dirs.Items(PL.SelectedIndex)
            Song = Path.GetFileNameWithoutExtension(SongPath)
            ' Last gets the name before censoring; rpt adds nothing to Last.
            Last.Items.Add(Song)
            Dir = Path.GetDirectoryName(SongPath)
            ' Censoring runs after Last and Dir are set but before Song is used as the play-count
            ' key. With censor on, counts, chat and balloon all use the censored name.
            If censor = True Then
                Song = Rennelin.Profanity(Song)
            End If
            ' The name is split on " - ". "Artist - Album - 03 - Title" yields four parts (upper
            ' bound 3), which the Select Case below maps to fields.
            Dim SongParts() As String = Split(Song, " - ")
            mp.URL = SongPath
            mp.Ctlcontrols.play()
            ' DoEvents keeps the form and player processing messages while waiting for playback to
            ' pass one second, for the player to report an error, or for playback to stop, pause or
            ' end first.
            Do
                Application.DoEvents()
            Loop Until PlaybackWaitOver()
            If mp.Error.errorCount <> 0 Then
                Rennelin.Chatsend("" & Rennelin.Color1("Unplayable Media:") & " " & Rennelin.BoldIt("" & Song & "") & "")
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
                    ' In pmode 3 a failed entry leads to another Bck call, which steps back one
                    ' more entry and tries again.
                    Bck()
                    Exit Sub
                End If
            End If
            ' Unplayables is cleared only once a file has started without error.
            Unplayables.Clear()

            ID3 = New ID3v11Tag(SongPath)
            Me.id3artist.Text = ID3.Artist
            Me.id3title.Text = ID3.Title
            Me.id3album.Text = ID3.Album
            Me.id3track.Text = ID3.Track
            Me.id3genre.Text = ID3.Genre.ToString.Trim
            Me.id3year.Text = ID3.Year
            Me.id3comments.Text = ID3.Comment
            postmr.Enabled = True
            ' The count is looked up by the song name, which may be censored at this point.
            ptimes = PlayTimes.Read("Play Times", "" & Song & "", "")
            ' The stored count is a string; Val reads a missing entry (a first play) as 0.
            ptimes = Val(ptimes) + 1
            PlayTimes.Save("play times", "" & Song & "", ptimes)
            TPlayed = Val(Timez.Read("Total", "Total", ""))
            TPlayed = TPlayed + 1
            Timez.Save("Total", "Total", TPlayed)
            ' Settings
            Dim txt = Custom.Read(" chatsends", "back", "")
            Dim num As String
            ' The position is 1-based and grouped, so index 1233 gives "1,234".
            num = Format(PL.SelectedIndex + 1, "#,###")
            Dim len As String
            ' The item's duration is passed through CInt before ConvertTime.
            len = Rennelin.ConvertTime(CInt(mp.Ctlcontrols.currentItem.duration()))
            Dim fsize As String
            fsize = Rennelin.FileSize1(mp.URL)
            Dim Chat As String
            ' The {b}, {u}, {i} and {s} tokens and their closing forms become the matching HTML
            ' tags.
            Chat = Replace(txt, "{b}", "<b>")
            Chat = Replace(Chat, "{/b}", "</b>")
            Chat = Replace(Chat, "{u}", "<u>")
            Chat = Replace(Chat, "{/u}", "</u>")
            Chat = Replace(Chat, "{i}", "<i>")
            Chat = Replace(Chat, "{/i}", "</i>")
            Chat = Replace(Chat, "{s}", "<s>")
            Chat = Replace(Chat, "{/s}", "</s>")
            Chat = Replace(Chat, "{num}", "" & num & "")
            Chat = Replace(Chat, "{path}", "" & Dir & "")
            ' The font and colour tokens take their values from f1, f2, c1, c2, af and ac, wrapped
            ' in font tags.
            Chat = Replace(Chat, "{f1}", "<font face=" & Chr(34) & f1 & Chr(34) & ">")
            Chat = Replace(Chat, "{f2}", "<font face=" & Chr(34) & f2 & Chr(34) & ">")
            Chat = Replace(Chat, "{c1}", "<font color=#" & c1 & ">")
            Chat = Replace(Chat, "{c2}", "<font color=#" & c2 & ">")
            Chat = Replace(Chat, "{af}", "<font face=" & Chr(34) & af & Chr(34) & ">")
            Chat = Replace(Chat, "{ac}", "<font color=#" & ac & ">")
            Chat = Replace(Chat, "{len}", "" & len & "")
            Chat = Replace(Chat, "{size}", "" & fsize & "")
            Chat = Replace(Chat, "{asc}", "" & asc & "")
            Chat = Replace(Chat, "{mode}", "Back")
            Chat = Replace(Chat, "{times}", "" & ptimes & "")
            ' The bit rate is grouped and suffixed, so 128000 gives "128,000Bps".
            Chat = Replace(Chat, "{brate}", "" & Format(mp.network.bitRate, "#,###") & "Bps")
            Chat = Replace(Chat, "{type}", "" & Path.GetExtension(SongPath) & "")
            Chat = Replace(Chat, "{path}", "" & SongPath & "")
            Chat = Replace(Chat, "{song}", "" & Song & "")
            ' The part count picks the field layout. One part is the title only. Two parts are
            ' artist and title. Three parts are artist, track and title. Four parts are artist,
            ' album, track and title. Missing fields become "N/A".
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
                ' Five or more parts are not split into fields; the whole name is used as the
                ' title.
                Case Else
                    Chat = Replace(Chat, "{artist}", "N/A")
                    Chat = Replace(Chat, "{album}", "N/A")
                    Chat = Replace(Chat, "{track}", "N/A")
                    Chat = Replace(Chat, "{title}", Song)
            End Select
            ' The closing tags are placed ahead of the filled template.
            Rennelin.Chatsend("</b></i></u></s>" & Chat & "")
            If Balloon = True Then
                ' The balloon is shown only when Balloon is on, headed "Previous" with the song
                ' name.
                NotifyIcon1.ShowBalloonTip(1, "Previous", "" & Song & "", ToolTipIcon.Info)
            End If
            clsMemory.Flush()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This runs after a caught exception as well, but not after any Exit Sub inside the Try.
        CnslPrgs.Enabled = True
    End Sub

#End Region

#Region " Repeat "

    Private Sub rpt()
        Try
            With PL
                ' On the last entry the selection is left untouched. Otherwise it is moved forward
                ' and straight back, ending on the same index.
                If .SelectedIndex = .Items.Count - 1 Then
                    ' The last entry stays selected as it is.
                Else
                    .SelectedIndex += 1
                    .SelectedIndex -= 1
                End If
            End With
            Dim SongPath As String = Dirs.Items(PL.SelectedIndex)
            ' Unlike Bck, nothing is added to Last here.
            Song = Path.GetFileNameWithoutExtension(SongPath)
            Dir = Path.GetDirectoryName(SongPath)
            If censor = True Then
                Song = Rennelin.Profanity(Song)
            End If
            Dim SongParts() As String = Split(Song, " - ")
            mp.URL = SongPath
            mp.Ctlcontrols.play()
            Do
                Application.DoEvents()
            Loop Until PlaybackWaitOver()
            ' Failure handling matches Bck. In pmode 3 a failed repeat calls Bck, so it steps back
            ' rather than retrying this entry.
            If mp.Error.errorCount <> 0 Then
                Rennelin.Chatsend("" & Rennelin.Color1("Unplayable Media:") & " " & Rennelin.BoldIt("" & Song & "") & "")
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
            Unplayables.Clear()

            ID3 = New ID3v11Tag(SongPath)
            Me.id3artist.Text = ID3.Artist
            Me.id3title.Text = ID3.Title
            Me.id3album.Text = ID3.Album
            Me.id3track.Text = ID3.Track
            Me.id3genre.Text = ID3.Genre.ToString.Trim
            Me.id3year.Text = ID3.Year
            Me.id3comments.Text = ID3.Comment
            postmr.Enabled = True
            ' The play count for a repeat is increased just as for a new song.
            ptimes = PlayTimes.Read("Play Times", "" & Song & "", "")
            ptimes = Val(ptimes) + 1
            PlayTimes.Save("play times", "" & Song & "", ptimes)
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
            Dim Chat As String
            Chat = Replace(txt, "{b}", "<b>")
            Chat = Replace(Chat, "{/b}", "</b>")
            Chat = Replace(Chat, "{u}", "<u>")
            Chat = Replace(Chat, "{/u}", "</u>")
            Chat = Replace(Chat, "{i}", "<i>")
            Chat = Replace(Chat, "{/i}", "</i>")
            Chat = Replace(Chat, "{s}", "<s>")
            Chat = Replace(Chat, "{/s}", "</s>")
            Chat = Replace(Chat, "{num}", "" & num & "")
            Chat = Replace(Chat, "{path}", "" & Dir & "")
            Chat = Replace(Chat, "{f1}", "<font face=" & Chr(34) & f1 & Chr(34) & ">")
            Chat = Replace(Chat, "{f2}", "<font face=" & Chr(34) & f2 & Chr(34) & ">")
            Chat = Replace(Chat, "{c1}", "<font color=#" & c1 & ">")
            Chat = Replace(Chat, "{c2}", "<font color=#" & c2 & ">")
            Chat = Replace(Chat, "{af}", "<font face=" & Chr(34) & af & Chr(34) & ">")
            Chat = Replace(Chat, "{ac}", "<font color=#" & ac & ">")
            Chat = Replace(Chat, "{len}", "" & len & "")
            Chat = Replace(Chat, "{size}", "" & fsize & "")
            Chat = Replace(Chat, "{asc}", "" & asc & "")
            ' {mode} reads "Repeat" here and "Back" in Bck; the other tokens fill the same way.
            Chat = Replace(Chat, "{mode}", "Repeat")
            Chat = Replace(Chat, "{times}", "" & ptimes & "")
            Chat = Replace(Chat, "{brate}", "" & Format(mp.network.bitRate, "#,###") & "Bps")
            Chat = Replace(Chat, "{type}", "" & Path.GetExtension(SongPath) & "")
            Chat = Replace(Chat, "{path}", "" & SongPath & "")
            Chat = Replace(Chat, "{song}", "" & Song & "")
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
            ' The closing tags are prefixed as in Bck.
            Rennelin.Chatsend("</b></i></u></s>" & Chat & "")

            If Balloon = True Then
                ' The balloon is headed "Repeat" instead of "Previous".
                NotifyIcon1.ShowBalloonTip(1, "Repeat", "" & Song & "", ToolTipIcon.Info)
            End If
            clsMemory.Flush()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' As in Bck, CnslPrgs is re-enabled after the Try, including after a caught exception, but
        ' not on the early exits.
        CnslPrgs.Enabled = True
    End Sub

#End Region

End Class
