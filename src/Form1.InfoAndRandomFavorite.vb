' Builds and sends a chat message about the current track, and picks a random favorite to play.
' info reads the selected entry's path from Dirs, optionally censors the name, loads ID3 tags into
' the form, increments a per-song play counter, and fills a style-file template with tags and
' track details before sending it. rndfav records the current song in Last, chooses a random entry
' of LstFav and selects and plays the first PL item with the same text. Both share the form-level
' Song and Dir fields.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub info()
        Try
            Dim SongPath As String, template As String, time As String, num As String, bytes As String
            Dim parsed As String, SongParts As String()

            ' Dirs is indexed by PL's selection, so the two lists must stay in the same order; a
            ' missing selection throws and lands in the Catch below.
            SongPath = Dirs.Items(PL.SelectedIndex)

            Song = Path.GetFileNameWithoutExtension(SongPath)
            Dir = Path.GetDirectoryName(SongPath)


            ' Censoring happens before the play-count lookup, so the counter is keyed by the
            ' censored name.
            If censor = True Then
                Song = Rennelin.Profanity(Song)
            End If


            ' A name like "Artist - Album - 03 - Title" splits into four parts, upper bound 3.
            SongParts = Split(Song, " - ")


            'id3 information
            ID3 = New ID3v11Tag(SongPath)

            id3artist.Text = ID3.Artist
            id3title.Text = ID3.Title
            id3album.Text = ID3.Album
            id3track.Text = ID3.Track
            id3genre.Text = ID3.Genre.ToString.Trim
            id3year.Text = ID3.Year
            id3comments.Text = ID3.Comment
            postmr.Enabled = True


            'play times counter
            ptimes = PlayTimes.Read("Play Times", "" & Song & "", "")
            ' Val of an empty or missing count gives 0, so a first play stores "1".
            ptimes = CStr(Val(ptimes) + 1)
            PlayTimes.Save("play times", "" & Song & "", ptimes)


            'style
            stylez = Config.Read("settings", "style", "")

            Style = New INI(Application.StartupPath & "\" & stylez & ".ini")

            template = Style.Read("Chatsends", "Info", "")


            ' The selection index is zero-based, so index 0 shows as "1" and index 1233 as
            ' "1,234".
            num = Format(PL.SelectedIndex + 1, "#,###")
            time = Rennelin.ConvertTime(CInt(mp.Ctlcontrols.currentItem.duration))
            bytes = Rennelin.FileSize1(mp.URL)

            ' Brace codes in the style template become HTML tags, so template authors never write
            ' raw markup.
            parsed = Replace(template, "{b}", "<b>")
            parsed = Replace(parsed, "{/b}", "</b>")
            parsed = Replace(parsed, "{u}", "<u>")
            parsed = Replace(parsed, "{/u}", "</u>")
            parsed = Replace(parsed, "{i}", "<i>")
            parsed = Replace(parsed, "{/i}", "</i>")
            parsed = Replace(parsed, "{s}", "<s>")
            parsed = Replace(parsed, "{/s}", "</s>")

            parsed = Replace(parsed, "{num}", "" & num & "")
            parsed = Replace(parsed, "{path}", "" & Dir & "")

            parsed = Replace(parsed, "{f1}", "<font face=""" & f1 & """>")
            parsed = Replace(parsed, "{f2}", "<font face=""" & f2 & """>")

            parsed = Replace(parsed, "{c1}", "<font color=#" & c1 & ">")
            parsed = Replace(parsed, "{c2}", "<font color=#" & c2 & ">")

            parsed = Replace(parsed, "{af}", "<font face=""" & af & """>")
            parsed = Replace(parsed, "{ac}", "<font color=#" & ac & ">")

            parsed = Replace(parsed, "{len}", "" & time & "")
            parsed = Replace(parsed, "{size}", "" & bytes & "")

            parsed = Replace(parsed, "{asc}", "" & asc & "")

            ' {mode} is always filled with the fixed word "Back" here.
            parsed = Replace(parsed, "{mode}", "Back")

            parsed = Replace(parsed, "{times}", "" & ptimes & "")

            parsed = Replace(parsed, "{brate}", "" & Format(mp.network.bitRate, "#,###") & "Bps")
            parsed = Replace(parsed, "{type}", "" & Path.GetExtension(SongPath) & "")
            parsed = Replace(parsed, "{path}", "" & SongPath & "")

            ' The part count chooses the field mapping: one part is the title, two are artist and
            ' title, three add a track between them, four add an album.
            Select Case SongParts.GetUpperBound(0)
                Case 0
                    parsed = Replace(parsed, "{title}", SongParts(0))
                    parsed = Replace(parsed, "{artist}", "N/A")
                    parsed = Replace(parsed, "{album}", "N/A")
                    parsed = Replace(parsed, "{track}", "N/A")
                Case 1
                    parsed = Replace(parsed, "{artist}", SongParts(0))
                    parsed = Replace(parsed, "{title}", SongParts(1))
                    parsed = Replace(parsed, "{album}", "N/A")
                    parsed = Replace(parsed, "{track}", "N/A")
                Case 2
                    parsed = Replace(parsed, "{artist}", SongParts(0))
                    parsed = Replace(parsed, "{track}", SongParts(1))
                    parsed = Replace(parsed, "{title}", SongParts(2))
                    parsed = Replace(parsed, "{album}", "N/A")
                Case 3
                    parsed = Replace(parsed, "{artist}", SongParts(0))
                    parsed = Replace(parsed, "{album}", SongParts(1))
                    parsed = Replace(parsed, "{track}", SongParts(2))
                    parsed = Replace(parsed, "{title}", SongParts(3))
                ' Five or more parts are not split; the whole name becomes the title.
                Case Else
                    parsed = Replace(parsed, "{artist}", "N/A")
                    parsed = Replace(parsed, "{album}", "N/A")
                    parsed = Replace(parsed, "{track}", "N/A")
                    parsed = Replace(parsed, "{title}", Song)
            End Select

            ' The closing tags come first so formatting still open from earlier messages does not
            ' carry into this one.
            Rennelin.Chatsend("</b></i></u></s>" & parsed & "")

            clsMemory.Flush()
        Catch ex As Exception
            ' Any failure above shows only the message box, and nothing is sent to chat.
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub rndfav()
        If LstFav.Items.Count = 0 Then
            ' An empty favorites list only sends a notice, so the random pick below never runs
            ' with no items.
            Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.BoldIt("No") & " " & Rennelin.Color1("Favorites Found") & "")
            Exit Sub
        End If

        ' The path is read from the current selection before switching, so Song and Dir still
        ' describe the track that was playing.
        Dim SongPath As String = Dirs.Items(PL.SelectedIndex)

        Song = Path.GetFileNameWithoutExtension(SongPath)
        Last.Items.Add(Song)

        Dir = Path.GetDirectoryName(SongPath)
        ' The upper bound passed is Count - 1, matching LstFav's zero-based indexes.
        LstFav.SelectedIndex = Rennelin.RandomNumber(LstFav.Items.Count - 1, True)

        ' Favorites are matched by exact item text; the first match is played, and if none matches
        ' nothing plays even though LstFav's selection has changed.
        For a As Integer = 0 To PL.Items.Count - 1
            If PL.Items(a) = LstFav.Items(LstFav.SelectedIndex) Then
                PL.SelectedIndex = a
                PlaySelected()
                Exit Sub
            End If

        Next a
    End Sub


End Class
