' Answers chat requests by downloading a web page, cutting the wanted value out of its HTML with
' Split on fixed marker strings, and posting one formatted line through Chatsend, with every
' fetched value passed through AsChatText first. Each download is stored in TextBox3, TextBox4 or
' TextBox5 before parsing, so those boxes hold the last response received. Incoming chat reaches
' HandleChat through the CS1 scan event; HandleChat ignores anyone who is not a user screen name
' and maps the text after the trigger to media player actions. Three update checks fetch the same
' version page and differ only in how they report the result. The remaining code saves counters on
' exit, fills the preferences form and handles menu clicks.
Imports System.IO
Imports System
Imports System.Threading
Imports System.Management

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Chatsend"
#Region "Definitioncode"
    ''' <summary>
    ''' The result is placed inside the HTML of a chat line as plain text, so a "&lt;" in fetched
    ''' text arrives as "&amp;lt;" and cannot open a tag.
    ''' </summary>
    Private Shared Function AsChatText(ByVal value As String) As String
        ' Decoding before encoding keeps text that is already encoded from being encoded twice:
        ' "&amp;" comes back as "&amp;", not "&amp;amp;".
        Return System.Net.WebUtility.HtmlEncode(System.Net.WebUtility.HtmlDecode(value))
    End Function

    ''' <summary>
    ''' Posts the text of the first fieldValue span on the results page for Word. Any failure jumps
    ''' to err1 and posts Invalid Word instead, including a network error or a marker that is
    ''' missing so that index 1 is out of range.
    ''' </summary>
    Sub Definitionz(ByVal Word As String)
        On Error GoTo err1

        ' Uri.EscapeDataString keeps spaces and ampersands in the word from changing the query, so
        ' "two words" is sent as "two%20words".
        Dim req As System.Net.WebRequest = System.Net.HttpWebRequest.Create("http://www.wordsmyth.net/live/home.php?script=search&matchent=" & Uri.EscapeDataString(Word) & "&matchtype=exact" & """")
        Dim sr As New System.IO.StreamReader(req.GetResponse.GetResponseStream)

        TextBox3.Text = sr.ReadToEnd()
        sr.Close()

        Dim TD() As String
        Dim DNm As String
        Dim DefNum() As String
        Dim EG() As String
        Dim Def() As String

        ' Element 0 of a Split is the text before the first marker, so index 1 is the text after
        ' it. A page without the marker gives a one-element array, and DefNum(1) then raises the
        ' error that leads to err1.
        DefNum = Split(TextBox3.Text, "font-weight: bold;'>")
        DNm = DefNum(1)

        Def = Split(DNm, "</SPAN>")


        TD = Split(TextBox3.Text, "<span class=""fieldValue"" STYLE=""font-weight: normal;"">")
        Dim TD2 As String

        TD2 = TD(1)
        ' Cutting at the first "</span>" and keeping element 0 leaves only the span's own content.
        EG = Split(TD2, "</span>")

        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.BoldIt("" & AsChatText(Word) & ":") & " " & Rennelin.Color1("" & AsChatText(EG(0)) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")


        ' Without this exit, the success path would fall through into err1 and post an error line
        ' after the answer.
        Exit Sub
err1:

        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Error:") & " " & Rennelin.BoldIt("Invalid Word") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

    End Sub
#End Region

#Region "Multidefinitions"
    ''' <summary>
    ''' Posts the numbered sense DefNum of Word. DefNum is a string but is used as an array index
    ''' below, so VB converts it implicitly. A non-numeric value, or a number the page does not
    ''' have, ends in err1 and posts Invalid Word.
    ''' </summary>
    Sub MultiDef(ByVal Word As String, ByVal DefNum As String)

        On Error GoTo err1


        Dim req As System.Net.WebRequest = System.Net.HttpWebRequest.Create("http://www.wordsmyth.net/live/home.php?script=search&matchent=" & Uri.EscapeDataString(Word) & "&matchtype=exact" & """")
        Dim sr As New System.IO.StreamReader(req.GetResponse.GetResponseStream)

        TextBox3.Text = sr.ReadToEnd()
        sr.Close()

        Dim TD() As String
        Dim DNm() As String
        Dim EG() As String


        ' The marker includes the number and its period, for example "font-weight: bold;'>3.". If
        ' that sense is absent, DNm has only element 0 and DNm(1) sends control to err1.
        DNm = Split(TextBox3.Text, "font-weight: bold;'>" & DefNum & ".")

        Dim Def() As String
        Def = Split(DNm(1), "</SPAN>")

        TD = Split(TextBox3.Text, "<span class=""fieldValue"" STYLE=""font-weight: normal;"">")

        ' TD(0) is the page before the first span, so TD(n) is the nth fieldValue span. A DefNum
        ' of "1" therefore posts the same text as Definitionz.
        EG = Split(TD(DefNum), "</span>")

        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.BoldIt("#" & AsChatText(DefNum) & ":") & " " & Rennelin.Color1("" & AsChatText(EG(0)) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

        Exit Sub

err1:
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Error:") & " " & Rennelin.BoldIt("Invalid Word") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")


    End Sub
#End Region

#Region "Names"
    ''' <summary>
    ''' Reads three table cells from the first match of each width marker and posts them as gender,
    ''' origin and meaning. The width-62 cell becomes Sex, the width-224 cell becomes Origin, and
    ''' the width-180 cell becomes Meaning, whatever the variable names suggest. Any missing marker
    ''' or failed request goes to err1.
    ''' </summary>
    Sub Namez(ByVal Name As String)

        On Error GoTo err1

        Dim req As System.Net.WebRequest = System.Net.HttpWebRequest.Create("http://123-baby-names.com/search.php?sort=2&origin=&p=" & Uri.EscapeDataString(Name) & "&submit=submitted" & """")
        Dim sr As New System.IO.StreamReader(req.GetResponse.GetResponseStream)

        TextBox4.Text = sr.ReadToEnd()
        sr.Close()

        Dim Originz As String
        Dim OriginzA() As String
        Dim Origin as String
        Dim OriginA() As String
        Dim Sex As String
        Dim Meaningz As String
        Dim Meaningz2() As String
        Dim Meaning As String


        Dim Genz() As String
        Dim Only() As String
        Dim MeanA() As String

        OriginzA = Split(TextBox4.Text, "left:15px;"" width=""62"">")
        Originz = OriginzA(1)

        OriginA = Split(Originz, "</td>")

        MeanA = Split(TextBox4.Text, "width=""224"" style=""padding-left:0px;"">")
        Meaningz = MeanA(1)

        Meaningz2 = Split(Meaningz, "</td>")
        Genz = Split(TextBox4.Text, "style=""padding-left:0px;"" width=""180"">")
        Only = Split(Genz(1), "</td>")
        Sex = OriginA(0)
        ' The two-image pattern must be replaced before the single-image ones. Otherwise a name
        ' with both images would come out as "MaleFemale" instead of "Both".
        Sex = Replace(Sex, "<img src=""images/male.gif""><img src=""images/female.gif"">", "Both")
        Sex = Replace(Sex, "<img src=""images/male.gif"">", "Male")
        Sex = Replace(Sex, "<img src=""images/female.gif"">", "Female")
        ' Trim() with no arguments removes tabs and line feeds as well as spaces, so a cell
        ' holding only layout white space already counts as empty here, before those characters
        ' are stripped below.
        If Sex.Trim() = "" Then Sex = "N/A"
        Sex = Replace(Sex, Chr(9), "")
        Sex = Replace(Sex, Chr(10), "")

        Origin = Meaningz2(0)
        ' An empty cell on the page holds only "&nbsp;", so it is reported as N/A.
        Origin = Replace(Origin, "&nbsp;", "N/A")
        Origin = Replace(Origin, Chr(9), "")
        Origin = Replace(Origin, Chr(10), "")

        Meaning = Only(0)

        ' Checked like Sex: a cell made only of white space is reported as N/A.
        If Meaning.Trim() = "" Then Meaning = "N/A"
        Meaning = Replace(Meaning, Chr(9), "")
        Meaning = Replace(Meaning, Chr(10), "")



        ' Only the three fetched values are encoded; the labels are fixed text wrapped by BoldIt.
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.BoldIt("Gender:") & "" & Rennelin.Color1("" & AsChatText(Sex) & "") & " " & Rennelin.BoldIt("Origin:") & "" & Rennelin.Color1("" & AsChatText(Origin) & "") & " " & Rennelin.BoldIt("Meaning:") & "" & Rennelin.Color1("" & AsChatText(Meaning) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")


        Exit Sub
err1:


        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Error:") & " " & Rennelin.BoldIt("Name Not Recognized") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

    End Sub

#End Region

#Region "Last Name"
    ''' <summary>
    ''' Posts how common a last name is among men and among women. Unlike the other lookups it has
    ''' no On Error handler, so a failed request or a missing marker raises an exception to whoever
    ''' called it.
    ''' </summary>
    Sub NameStats(ByVal Name As String)

        Dim req As System.Net.WebRequest = System.Net.HttpWebRequest.Create("http://namestatistics.com/search.php?name=" & Uri.EscapeDataString(Name) & "")
        Dim sr As New System.IO.StreamReader(req.GetResponse.GetResponseStream)
        TextBox4.Text = sr.ReadToEnd()
        sr.Close()

        Dim name1 As String
        ' The page and the name are both lowercased, so a name typed in any case matches. The
        ' lowercase markers below, such as " us men", depend on this as well.
        name1 = LCase(TextBox4.Text)
        Dim name2 As String
        name2 = LCase(Name)


        Dim TD() As String

        ' TD(1) is the text after the first "<name> is " and is read as the men's part; TD(2)
        ' follows the second occurrence and is read as the women's part.
        TD = Split(name1, name2 & " is ")
        Dim TD1() As String
        Dim TDF() As String
        Dim TD2() As String
        Dim TD1A() As String
        Dim TD1F() As String
        Dim TDF2() As String

        Dim FemaleN As String
        Dim MaleN As String
        Dim Rank As String
        Dim Rank2 As String

        Dim One As Boolean
        Dim Two As Boolean

        ' Like "a very*" is true when that part starts with "a very". The name is then reported as
        ' Rare with a count of 0.
        One = TD(1) Like "a very*"
        If One = True Then
            Rank = "Rare"
            MaleN = "0"

        Else
            ' For a part such as "the #12 most common ... around 5,000 us men</b>!", the rank
            ' comes out as "12" and the count as "5,000".
            TD1 = Split(TD(1), "</b>!")
            TDF = Split(TD1(0), "the #")
            TD2 = Split(TDF(1), " most common")
            TD1A = Split(TD1(0), "around ")
            TD1F = Split(TD1A(1), " us men")
            ' The <b> tags are added after AsChatText, so they stay markup while the number inside
            ' them is encoded.
            Rank = "#<b>" & AsChatText(TD2(0)) & "</b>"
            MaleN = AsChatText(TD1F(0))

        End If


        Two = TD(2) Like "a very*"
        If Two = True Then
            Rank2 = "Rare"
            FemaleN = "0"
        Else
            ' The women's part is cut at the first "!" instead of "</b>!", and its count ends at "
            ' us females" rather than " us men".
            TDF2 = Split(TD(2), "!")
            Dim TDF2A() As String
            TDF2A = Split(TDF2(0), "the #")
            Dim TDF2A1() As String
            TDF2A1 = Split(TDF2A(1), " most common")
            Dim F2a() As String
            F2a = Split(TDF2(0), "around ")
            Dim F2aF() As String
            F2aF = Split(F2a(1), " us females")
            Rank2 = "#<b>" & AsChatText(TDF2A1(0)) & "</b>"
            FemaleN = AsChatText(F2aF(0))
        End If

        ' MaleN, FemaleN, Rank and Rank2 are already encoded or fixed text, so they are joined in
        ' as they are.
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Rank:") & " " & Rennelin.BoldIt("(" & MaleN & " Males)") & " " & Rennelin.Color1("" & Rank & "") & " " & Rennelin.BoldIt("(" & FemaleN & " Females)") & " " & Rennelin.Color1("" & Rank2 & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")


    End Sub
#End Region
#End Region

#Region "Misc"
    ''' <summary>
    ''' Passes each line seen by the CS1 chat scanner to HandleChat.
    ''' </summary>
    Private Sub CS1_ChatScan(ByVal sender As Object, ByVal e As Axfscan.__K_Scan_ChatScanEvent) Handles CS1.ChatScan
        HandleChat(e.screenName, e.what_Said)
    End Sub

    ''' <summary>
    ''' Compares lowercase text against the trigger plus a command word and runs the matching player
    ''' action. Text that matches no Case does nothing. Any exception from a command is shown in a
    ''' message box, so one failing command does not end chat handling.
    ''' </summary>
    Sub HandleChat(ByVal screenName As String, ByVal text As String)
        If Rennelin.IsUserScreenName(screenName) = False Then Exit Sub 'Check to see if who sent the messege is a user screenname
        Dim LowerText As String = text.ToLower
        ' This reply is checked before the trigger, so it works whatever the trigger is. The text
        ' then continues to the trigger check like any other line.
        If LowerText = "test" Then
            Rennelin.Chatsend("working dawg")
        End If
        ' The media player's commands stand alone after the trigger, as "n" or "vol?" when no
        ' trigger is set.
        If Not LowerText.StartsWith(trig.ToLower) Then Exit Sub
        Try
            ' The play-mode numbers are 0 None, 1 Continuous, 2 Shuffle, 3 Reverse, 4 Repeat and 5
            ' Shuffle Favorites. The menu handlers below assign the same numbers to pmode.
            Select Case LowerText.Substring(trig.Length)
                Case "r" : random()
                Case "p" : PlaySelected()
                Case "n" : Nxt()
                Case "b" : Bck()
                Case "rfav" : rndfav()
                Case "info" : info()
                ' "plast" is rebuilt as a new chat event with the text trigger & "plast 1" and
                ' handed to the CS2 handler, so it behaves like "plast 1" seen by that scanner.
                Case "plast" : CS2_ChatScan(CS2, New Axfscan.__K_Scan_ChatScanEvent(screenName, trig & "plast 1"))
                Case "shuf" : SetPlayMode(2, "Shuffle")
                Case "rep" : SetPlayMode(4, "Repeat")
                Case "cont" : SetPlayMode(1, "Continuous")
                Case "rev" : SetPlayMode(3, "Reverse")
                Case "shuffav" : SetPlayMode(5, "Shuffle Favorites")
                Case "none" : SetPlayMode(0, "None")
                Case "stop" : Stp() : MediaSay("Stopped:", Song)
                Case "pause" : Pause() : MediaSay("Paused:", Song)
                Case "resume" : Resme() : MediaSay("Resumed:", Song)
                Case "del" : DeleteTrack()
                Case "ref" : ReloadMedia() : MediaSay("Media Reloaded:", Format(PL.Items.Count, "#,##0"))
                Case "vol?" : MediaSay("Volume:", mp.settings.volume & "%")
                Case "pos?" : MediaSay("Position:", Rennelin.ConvertTime(mp.Ctlcontrols.currentPosition))
                Case "len?" : MediaSay("Length:", Rennelin.ConvertTime(mp.Ctlcontrols.currentItem.duration))
                Case "size?" : MediaSay("Size:", Rennelin.FileSize1(mp.URL))
                Case "media?" : MediaSay("Media:", Format(PL.Items.Count, "#,##0"))
                Case "times?" : MediaSay("Played:", PlayTimes.Read("Play Times", Song, "0") & " Times")
                Case "pt?" : MediaSay("Total Played:", Format(TPlayed, "#,##0"))
                Case "brate?" : MediaSay("Bitrate:", Format(mp.network.bitRate, "#,###") & "Bps")
                Case "type?" : MediaSay("Type:", Path.GetExtension(mp.URL))
                Case "path?" : MediaSay("Path:", Dir)
                ' The If guards against an empty list; otherwise it reports the item added last.
                Case "last?" : MediaSay("Last Played:", If(Last.Items.Count = 0, "None", Last.Items(Last.Items.Count - 1)))
                Case "id3?" : MediaSay("Artist:", id3artist.Text, "Title:", id3title.Text, "Album:", id3album.Text, "Year:", id3year.Text, "Track:", id3track.Text, "Genre:", id3genre.Text, "Comment:", id3comments.Text)
                Case "mp?" : MostPlayed(1)
                Case "top 5?" : MostPlayed(5)
                Case "addfav" : AddFavorite()
                Case "xfav" : RemoveFavorite()
                Case "favs" : SayFavorites()
                ' A favorite counts as current when the playing file's name without folder or
                ' extension is in LstFav, so "C:\x\song.mp3" is looked up as "song".
                Case "fav?" : MediaSay("Favorite:", If(LstFav.Items.Contains(Path.GetFileNameWithoutExtension(mp.URL)), "Yes", "No"))
                Case "favs?" : MediaSay("Favorites:", LstFav.Items.Count)
                Case "cpath" : Clipboard.SetText(mp.URL) : MediaSay("Copied:", mp.URL)
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub LoadPlayLists()
        ' Clearing first keeps a reload from adding the directory entries a second time. The
        ' playlist box and its paths are emptied as well, so they stay paired.
        MyDirectorys.Clear()
        ' MyDirectorys is refilled from Directories.lst in the program's startup folder.
        Rennelin.LoadAryLst(MyDirectorys, Application.StartupPath & "\Directories.lst")
        PL.Items.Clear()
        Dirs.Items.Clear()
    End Sub
#End Region

#Region "Updates"
    ''' <summary>
    ''' Removes the &lt;currentversion&gt; tags from the fetched page and compares the remaining
    ''' text with Ver. It posts to chat when the versions are equal or when Ver is ahead. When the
    ''' fetched version is greater, it also asks whether to download and, on Yes, shows Updater and
    ''' calls getupdates. Any other text on the page stays in version and makes the equality test
    ''' fail.
    ''' </summary>
    Sub CheckUpdates()
        Dim req As System.Net.WebRequest = System.Net.HttpWebRequest.Create("http://updates.example")
        Dim sr As New System.IO.StreamReader(req.GetResponse.GetResponseStream)
        TextBox5.Text = sr.ReadToEnd()
        sr.Close()
        Dim version As String = Replace(TextBox5.Text, "<currentversion>", "")
        version = Replace(version, "</currentversion>", "")
        If Ver = version Then
            Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.BoldIt("No Updates") & " " & Rennelin.Color1("Available For") & " " & Rennelin.BoldIt("Audio Blast 2") & "")

        ElseIf version > Ver Then
            Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.BoldIt("Audio Blast 2") & " " & Rennelin.Color1("Update Available At") & " " & Rennelin.BoldIt("Quarebex-Inc.example<") & "")
            Dim Answer As MsgBoxResult = MsgBox("Update Available, Would You Like To Download The Update Now?", MsgBoxStyle.YesNo + MsgBoxStyle.SystemModal, Nothing)
            If Answer = vbYes Then
                Updater.Show()
                Updater.getupdates()
            End If
        ElseIf Ver > version Then
            Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.BoldIt("Tell Rennelin") & " " & Rennelin.Color1("To Update The") & "  " & Rennelin.BoldIt("Server") & "")

        End If
    End Sub
#Region "load setuptext"
    ''' <summary>
    ''' Runs the same check as CheckUpdates but reports through a tray balloon and message boxes
    ''' rather than chat. Nothing is shown when Ver is ahead of the fetched version.
    ''' </summary>
    Sub checkloadupdate()
        Dim req As System.Net.WebRequest = System.Net.HttpWebRequest.Create("http://updates.example")
        Dim sr As New System.IO.StreamReader(req.GetResponse.GetResponseStream)
        TextBox5.Text = sr.ReadToEnd()
        sr.Close()
        Dim version As String = Replace(TextBox5.Text, "<currentversion>", "")
        version = Replace(version, "</currentversion>", "")
        If Ver = version Then
            NotifyIcon1.ShowBalloonTip(1, "Audio Blast 2", "No Updates Available.", ToolTipIcon.Info)

        ElseIf version > Ver Then
            Dim Answer As MsgBoxResult = MsgBox("Update Available, Would You Like To Download The Update Now?", MsgBoxStyle.YesNo + MsgBoxStyle.SystemModal, Nothing)
            If Answer = vbYes Then
                Updater.Show()
                Updater.getupdates()
            ElseIf Answer = vbNo Then
                MsgBox("Update Available At Quarebex-Inc.example", MsgBoxStyle.SystemModal)
            End If
        ElseIf Ver > version Then

        End If
    End Sub
#End Region
    ''' <summary>
    ''' Runs the same check again, called from the Update menu item, and reports every outcome in a
    ''' message box.
    ''' </summary>
    Sub CheckUpdateMenu()
        Dim req As System.Net.WebRequest = System.Net.HttpWebRequest.Create("http://updates.example")
        Dim sr As New System.IO.StreamReader(req.GetResponse.GetResponseStream)
        TextBox5.Text = sr.ReadToEnd()
        sr.Close()
        Dim version As String = Replace(TextBox5.Text, "<currentversion>", "")
        version = Replace(version, "</currentversion>", "")
        If Ver = version Then
            MsgBox("No Updates Available.", MsgBoxStyle.SystemModal)

        ElseIf version > Ver Then
            Dim Answer As MsgBoxResult = MsgBox("Update Available, Would You Like To Download The Update Now?", MsgBoxStyle.YesNo + MsgBoxStyle.SystemModal, Nothing)
            If Answer = vbYes Then
                Updater.Show()
                Updater.getupdates()
            ElseIf Answer = vbNo Then
                MsgBox("Update Available At Quarebex-Inc.example", MsgBoxStyle.SystemModal)
            End If
        ElseIf Ver > version Then
            MsgBox("Server Has Not Been Updated Yet. Try Again Later", MsgBoxStyle.OkOnly)

        End If
    End Sub
#End Region


#Region "Exit"
    ''' <summary>
    ''' Counts this unload, saves it with the run-time counters, announces the unload number and
    ''' user in chat, then exits.
    ''' </summary>
    Sub ExitApp()
        ' uload1 is a string, and Val reads an empty one (no unload saved yet) as 0, so "4"
        ' becomes "5" and "" becomes "1".
        uload1 = CStr(Val(uload1) + 1)
        Config.Save("Settings", "UnLoads", uload1)
        Timez.Save("Run Times", "Weeks", CStr(Weekz1))
        Timez.Save("Run Times", "Days", CStr(Dayz1))
        Timez.Save("Run Times", "Hours", CStr(Hourz1))
        Timez.Save("Run Times", "Minutes", CStr(Minz1))
        If uload1 = "" Then
            uload1 = "1"
            Config.Save("Settings", "UnLoads", uload1)
        End If

        ' The user name is read back from the Settings section so the announcement shows the
        ' stored value.
        usr = Config.Read("Settings", "user", "")

        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Audio Blast") & " " & Rennelin.BoldIt("2") & " <font color=#" & sc & ">• " & Rennelin.Color1("Unload") & " <u>" & Rennelin.BoldIt("#" & uload1 & "") & "</u> <font color=#" & sc & ">• " & Rennelin.Color1("For") & " <u>" & Rennelin.BoldIt("" & usr & "") & "</u> <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
        ' This comes last so that the settings are saved and the chat line is sent before the
        ' application's forms close.
        Application.Exit()
    End Sub
#End Region

#Region "Load Prefs to View List"
    ''' <summary>
    ''' Fills the preferences form from saved lists and settings, announces it in chat, then shows
    ''' it. On Error Resume Next skips any failing step and carries on, so the form still opens if,
    ''' for example, Screennames.lst cannot be loaded.
    ''' </summary>
    Sub LoadPrefs()
        On Error Resume Next
        Rennelin.LoadList(Prefs.ListBox1, Application.StartupPath & "\Screennames.lst")

        ' Balloon decides which of CheckBox2 and CheckBox3 is checked.
        If Balloon = True Then
            Prefs.CheckBox2.Checked = True
        End If
        If Balloon = False Then
            Prefs.CheckBox3.Checked = True
        End If

        If CheckForLoadUpdate = True Then
            Prefs.CheckBox4.Checked = True
        End If
        Prefs.TextBox4.Text = Config.Read("Settings", "myspace", "")
        Prefs.TextBox3.Text = Config.Read("Settings", "MSN", "")
        Prefs.TextBox1.Text = Config.Read("Settings", "WeatherGas", "")
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Viewing:") & " " & Rennelin.BoldIt("Preferences") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

        Rennelin.Wait(200)
        Prefs.Show()
    End Sub
#End Region

#Region "Form Events VS Codes"

    Private Sub PL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PL.SelectedIndexChanged

    End Sub

    Private Sub Iface_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Iface.Click

    End Sub

    Private Sub RmTmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuAOL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAOL.Click

    End Sub

    Private Sub Styles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Styles.SelectedIndexChanged

    End Sub

    Private Sub Dirs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dirs.SelectedIndexChanged

    End Sub

    Public Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    ''' <summary>
    ''' A new Form6 is created on each click, so repeated clicks open separate windows.
    ''' </summary>
    Private Sub Mnucmds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnucmds.Click

        Dim Fm As New Form6
        Fm.Show()
    End Sub

    ''' <summary>
    ''' The menu items only set pmode and enable PmdTmr; applying the mode is left to that timer's
    ''' Tick handler.
    ''' </summary>
    Private Sub ShuffleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShuffleToolStripMenuItem.Click
        pmode = 2
        PmdTmr.Enabled = True
    End Sub

    Private Sub ContinuousToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContinuousToolStripMenuItem.Click
        pmode = 1
        PmdTmr.Enabled = True
    End Sub

    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateToolStripMenuItem.Click
        CheckUpdateMenu()
    End Sub

    Private Sub RepeatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepeatToolStripMenuItem.Click
        pmode = 4
        PmdTmr.Enabled = True
    End Sub

    Private Sub ReverseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReverseToolStripMenuItem.Click
        pmode = 3
        PmdTmr.Enabled = True
    End Sub

    Private Sub NoneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoneToolStripMenuItem.Click
        pmode = 0
        PmdTmr.Enabled = True
    End Sub

    ''' <summary>
    ''' All four lists are loaded before the form is shown. The fourth tab (index 3) is then
    ''' selected.
    ''' </summary>
    Private Sub ScreennamesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScreennamesToolStripMenuItem.Click
        Rennelin.LoadLvw(Form7.ListView1, Application.StartupPath & "\Ops.lst", "@")
        Rennelin.LoadLvw(Form7.ListView2, Application.StartupPath & "\Immuned.lst", "@")
        Rennelin.LoadList(Form7.ListBox1, Application.StartupPath & "\BanWords.lst")
        Rennelin.LoadList(Form7.ListBox2, Application.StartupPath & "\Screennames.lst")
        Form7.Show()
        Form7.TabControl1.SelectedIndex = 3
    End Sub

    Private Sub ChatsendEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChatsendEditorToolStripMenuItem.Click
        Form3.Show()
    End Sub

    Private Sub EnabledToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnabledToolStripMenuItem.Click
        wesend = False
    End Sub

    ''' <summary>
    ''' Picks a random favorite, finds the first playlist entry equal to it, and plays that entry.
    ''' If no entry matches, nothing plays.
    ''' </summary>
    Private Sub RandomFavoriteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RandomFavoriteToolStripMenuItem.Click
        If LstFav.Items.Count = 0 Then
            MsgBox("No Favorites Are Saved", MsgBoxStyle.OkOnly, Nothing)
        Else


            LstFav.SelectedIndex = Rennelin.RandomNumber(LstFav.Items.Count - 1, True)
            For i As Integer = 0 To PL.Items.Count - 1
                ' Exit Sub stops at the first matching entry, so a favorite listed twice in PL
                ' always plays its earlier copy.
                If PL.Items.Item(i) = LstFav.Items(LstFav.SelectedIndex) Then PL.SelectedIndex = i : PlaySelected() : Exit Sub
            Next
        End If
    End Sub

#End Region
End Class
