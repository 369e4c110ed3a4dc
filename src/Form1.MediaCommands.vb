Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Media Commands"
    ''' <summary>
    ''' Says one chat line of label and value pairs, built as CS2_ChatScan builds its answers: the
    ''' front ascii, each label in the first colour and its value in bold, then the back ascii.
    ''' </summary>
    Private Sub MediaSay(ByVal ParamArray Pairs() As String)
        Dim said As String = ""
        For i As Integer = 0 To Pairs.Length - 2 Step 2
            said &= " " & Rennelin.Color1(Pairs(i)) & " " & Rennelin.BoldIt(Pairs(i + 1))
        Next
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & said & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
    End Sub

    ''' <summary>
    ''' Sets the play mode as its menu item does and saves it, so Form1_Load reads it back. 5 plays
    ''' random favourites.
    ''' </summary>
    Private Sub SetPlayMode(ByVal Mode As Integer, ByVal Name As String)
        pmode = Mode
        PmdTmr.Enabled = True
        Config.Save("Settings", "PlayMode", Mode)
        MediaSay("Play Mode:", Name)
    End Sub

    ''' <summary>Fills the playlist again from the music directories.</summary>
    Private Sub ReloadMedia()
        LoadPlayLists()
        For Each folder As String In MyDirectorys
            LoadDirectories(folder)
        Next
    End Sub

    ''' <summary>Stops and deletes the playing track's file, then reloads the playlist.</summary>
    Private Sub DeleteTrack()
        Dim file As String = mp.URL
        Stp()
        IO.File.Delete(file)
        ReloadMedia()
        MediaSay("Deleted:", Path.GetFileNameWithoutExtension(file))
    End Sub

    ''' <summary>
    ''' Answers the most played tracks of PlayTimes.ini, most first: "mp?" the first, "top 5?" up
    ''' to five, one line each.
    ''' </summary>
    Private Sub MostPlayed(ByVal Count As Integer)
        Dim plays As New Dictionary(Of String, Double)
        For Each name As String In PlayTimes.Keys("Play Times")
            plays(name) = Val(PlayTimes.Read("Play Times", name))
        Next
        Dim names As New List(Of String)(plays.Keys)
        names.Sort(Function(a, b) plays(b).CompareTo(plays(a)))
        If names.Count = 0 Then MediaSay("Most Played:", "None")
        For i As Integer = 0 To Math.Min(Count, names.Count) - 1
            If i > 0 Then Rennelin.Wait(700)
            MediaSay(If(Count = 1, "Most Played:", "#" & i + 1 & ":"), names(i) & " (" & plays(names(i)) & " Plays)")
        Next
    End Sub

    ''' <summary>Adds the selected track to the favourites as the Add Favorite menu item does, answering in the chat.</summary>
    Private Sub AddFavorite()
        Dim fav As String = Path.GetFileNameWithoutExtension(Dirs.Items(PL.SelectedIndex))
        For Each w As String In LstFav.Items
            If InStr(fav, w) Then
                MediaSay("Error:", "Favorite Already Added")
                Exit Sub
            End If
        Next
        LstFav.Items.Add(fav)
        Rennelin.SaveList(Application.StartupPath & "\Favorites.lst", LstFav)
        MediaSay("Favorite Song Added:", "#" & LstFav.Items.Count)
    End Sub

    ''' <summary>Removes the selected favourite as the Remove Favorite menu item does, answering in the chat.</summary>
    Private Sub RemoveFavorite()
        If LstFav.SelectedIndex < 0 Then
            MediaSay("Error:", "No Favorite Selected")
            Exit Sub
        End If
        MediaSay("Removed Favorite:", "#" & LstFav.SelectedIndex + 1)
        LstFav.Items.RemoveAt(LstFav.SelectedIndex)
        Rennelin.SaveList(Application.StartupPath & "\Favorites.lst", LstFav)
    End Sub

    ''' <summary>Says each favourite, numbered, one line each, as "rn" says the notes.</summary>
    Private Sub SayFavorites()
        If LstFav.Items.Count = 0 Then MediaSay("Favorites:", "None")
        For i As Integer = 0 To LstFav.Items.Count - 1
            If i > 0 Then Rennelin.Wait(700)
            MediaSay("#" & i + 1 & ":", LstFav.Items(i))
        Next
    End Sub
#End Region
End Class
