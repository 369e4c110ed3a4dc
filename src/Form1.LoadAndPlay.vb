' Builds a playlist from saved music folders, plays the selected entry through the Windows Media
' Player control and announces each track to chat. Form1_Load drives startup: it loads the saved
' folder list, asks for a folder on first run, and scans each one through LoadDirectories and
' MediaSearch. MediaSearch fills PL with display names and Dirs with full paths at matching
' positions. PlaySelected reads the path at PL's selected index from Dirs, waits with DoEvents
' until PlaybackWaitOver, and on failure records the index through EveryEntryUnplayable and moves
' on according to pmode. Pause and Resme share ps1 to restore the playback position.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports WMPLib '--- Class Assembly For Win Media Player Controll "Windows Media Player"
Imports System.Threading
Imports System.Management
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Backing field for GlobalForm; it is replaced whenever it is Nothing or has been disposed.
    ''' </summary>
    Private Shared m_GlobalForm As Form1
    ''' <summary>
    ''' The getter creates a new Form1 when the stored one is missing or disposed, so callers never
    ''' get a disposed form, though the new form carries none of the old one's state. The setter
    ''' lets an existing instance be registered instead.
    ''' </summary>
    Public Shared Property GlobalForm() As Form1
        Get
            If m_GlobalForm Is Nothing OrElse m_GlobalForm.IsDisposed Then
                m_GlobalForm = New Form1
            End If
            Return m_GlobalForm
        End Get
        Set(ByVal value As Form1)
            m_GlobalForm = value
        End Set
    End Property
    ''' <summary>
    ''' Calls MediaSearch on Pth and on every folder down to five levels below it; deeper folders
    ''' are not searched. Within each branch the deepest folders are searched before their parents,
    ''' so files in a subfolder are listed ahead of files in its parent. Any exception, such as
    ''' access denied on one folder, shows a message and ends the whole walk, so the remaining
    ''' folders are skipped.
    ''' </summary>
    Public Sub LoadDirectories(ByVal Pth As String)
        Try
            MediaSearch(Pth)
            ' UBound of an empty array is -1, so each loop body is skipped when a folder has no
            ' subfolders.
            Dim SubDirs As String() = Directory.GetDirectories(Pth)
            For i As Integer = 0 To UBound(SubDirs)
                Dim subsubs As String() = Directory.GetDirectories(SubDirs(i))
                For ii As Integer = 0 To UBound(subsubs)
                    Dim subsubsubs As String() = Directory.GetDirectories(subsubs(ii))
                    For iii As Integer = 0 To UBound(subsubsubs)
                        Dim subsubsubsubs As String() = Directory.GetDirectories(subsubsubs(iii))
                        For x As Integer = 0 To UBound(subsubsubsubs)
                            Dim subsubsubsubsubs As String() = Directory.GetDirectories(subsubsubsubs(x))
                            For z As Integer = 0 To UBound(subsubsubsubsubs)
                                MediaSearch(subsubsubsubsubs(z))
                            Next z
                            MediaSearch(subsubsubsubs(x))
                        Next x
                        MediaSearch(subsubsubs(iii))
                    Next iii
                    MediaSearch(subsubs(ii))
                Next ii
                MediaSearch(SubDirs(i))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Searches one folder, not its subfolders, for five extensions in turn: mp3, wav, wma, mid,
    ''' then m4a. Each match adds its name without extension to PL and its full path to Dirs in the
    ''' same step. This keeps the two lists index-aligned, which PlaySelected relies on. An
    ''' exception stops the search of the remaining extensions for that folder.
    ''' </summary>
    Public Sub MediaSearch(ByVal Path As String)
        Try
            Dim Files As String()
            Dim Pth, Flnme, Extsn As String
            Dim n As Integer
            Files = Directory.GetFiles(Path, "*.mp3")
            For n = 0 To Files.GetUpperBound(0)
                Pth = System.IO.Path.GetDirectoryName(Files(n))
                Flnme = System.IO.Path.GetFileNameWithoutExtension(Files(n))
                Extsn = System.IO.Path.GetExtension(Files(n))
                PL.Items.Add(Flnme)
                ' The path is rebuilt from its parts. For "C:\Music\a.mp3", Pth is "C:\Music",
                ' Flnme is "a" and Extsn is ".mp3", which joins back to "C:\Music\a.mp3".
                Dirs.Items.Add(Pth & "\" & Flnme & Extsn)
            Next
            Files = Directory.GetFiles(Path, "*.wav")
            For n = 0 To Files.GetUpperBound(0)
                Pth = System.IO.Path.GetDirectoryName(Files(n))
                Flnme = System.IO.Path.GetFileNameWithoutExtension(Files(n))
                Extsn = System.IO.Path.GetExtension(Files(n))
                PL.Items.Add(Flnme)
                Dirs.Items.Add(Pth & "\" & Flnme & Extsn)
            Next n
            Files = Directory.GetFiles(Path, "*.wma")
            For n = 0 To Files.GetUpperBound(0)
                Pth = System.IO.Path.GetDirectoryName(Files(n))
                Flnme = System.IO.Path.GetFileNameWithoutExtension(Files(n))
                Extsn = System.IO.Path.GetExtension(Files(n))
                PL.Items.Add(Flnme)
                Dirs.Items.Add(Pth & "\" & Flnme & Extsn)
            Next n
            Files = Directory.GetFiles(Path, "*.mid")
            For n = 0 To Files.GetUpperBound(0)
                Pth = System.IO.Path.GetDirectoryName(Files(n))
                Flnme = System.IO.Path.GetFileNameWithoutExtension(Files(n))
                Extsn = System.IO.Path.GetExtension(Files(n))
                PL.Items.Add(Flnme)
                Dirs.Items.Add(Pth & "\" & Flnme & Extsn)
            Next n
            Files = Directory.GetFiles(Path, "*.m4a")
            For n = 0 To Files.GetUpperBound(0)
                Pth = System.IO.Path.GetDirectoryName(Files(n))
                Flnme = System.IO.Path.GetFileNameWithoutExtension(Files(n))
                Extsn = System.IO.Path.GetExtension(Files(n))
                PL.Items.Add(Flnme)
                Dirs.Items.Add(Pth & "\" & Flnme & Extsn)
            Next n
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '------------- SEARCHING & LOADING DIRECTORIES TO PLAYLIST -------------
        If Microsoft.VisualBasic.UBound(Diagnostics.Process.GetProcessesByName( _
    Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
            ' GetProcessesByName includes the current process, so UBound above 0 means a second
            ' process with this name is running. After the message, End terminates the
            ' application.
            MsgBox("Audio Blast 2 Is Already Running.")
            End
        End If
        ' From here on, a failing statement is skipped and the next one runs, so a missing list
        ' file or a bad setting does not stop the load. For example, CBool("") throws, the
        ' assignment is skipped, and the flag keeps its previous value.
        On Error Resume Next
        ' User painting with double buffering, plus a repaint on every resize, is applied before
        ' DrawRegion shapes the window.
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        UpdateStyles()
        DrawRegion()
        ' The number of saved folders decides the first-run path, and only a count of 0 prompts
        ' for a folder. If the dialog is cancelled, nothing is saved or loaded, and the prompt
        ' appears again on the next start.
        LoadAryLst(MyDirectorys, Application.StartupPath & "\Directories.lst")
        Folder = MyDirectorys.Count
        Select Case Folder
            Case 0
                MsgBox("This Must Be Your First Time Running Audio Blast 2, First things first, it will ask you to selected a folder for your music directory, Next it will ask for your screenname, And finally it will ask you for your username. ENJOY")
                Dim fbd As New FolderBrowserDialog
                With fbd
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Folder = .SelectedPath
                        MyDirectorys.Add(Folder)
                        SaveAryList(Application.StartupPath & "\Directories.lst", MyDirectorys)
                    End If
                End With
        End Select
        ' Saved folders are scanned in their saved order, and each one appends to PL and Dirs.
        For Each Dir As String In MyDirectorys
            LoadDirectories(Dir)
        Next
        CS1.ScanON() : CS2.ScanON() : CS3.ScanON() : CS5.ScanON() : CS6.ScanON()
        '-------------LOADING CHECKBOXES-------------
        lcase1 = CBool(Csends.Read("Settings", "Lower Case", ""))
        pcase1 = CBool(Csends.Read("Settings", "Proper Case", ""))
        elite = CBool(Csends.Read("Settings", "Elite", ""))
        CheckBT = Config.Read("Settings", "Balloon Tip", "")
        Balloon = CBool(CheckBT)
        censor = CBool(Config.Read("Settings", "Censor", ""))
        '-------------LOADING LISTS-------------
        LoadLvw(ListView1, Application.StartupPath & "\Ops.lst", "@")
        Dim note1 As New Notes
        LoadList(note1.ListBox1, Application.StartupPath & "\notes.lst")
        LoadLvw(ListView2, Application.StartupPath & "\Immuned.lst", "@")
        LoadList(ListBox1, Application.StartupPath & "\Screennames.lst")
        LoadList(BanWords, Application.StartupPath & "\BanWords.lst")
        LoadList(Styles, Application.StartupPath & "\Styles.lst")
        LoadList(LstFav, Application.StartupPath & "\Favorites.lst")
        '-------------Checking For Screennames List-------------
        LoadAryLst(sns, Application.StartupPath & "\Screennames.lst")
        If sns.Count = 0 Then
            Dim SN As String = InputBox("Enter Your Screenname....")
            sns.Add(FixScreenName(SN))
            SaveAryList(Application.StartupPath & "\Screennames.lst", sns)
        End If
        '-------------LOADING STYLE-------------
        stylez = Config.Read("settings", "style", "")
        Style = New INI(Application.StartupPath & "\" & stylez & ".ini")
        c1 = Style.Read("Chatsends", "Color 1", "")
        c2 = Style.Read("Chatsends", "Color 2", "")
        sc = Style.Read("Chatsends", "Sep Color", "")
        f1 = Style.Read("Chatsends", "Font 1", "")
        f2 = Style.Read("Chatsends", "Font 2", "")
        sf = Style.Read("Chatsends", "Sep Font", "")
        af = Style.Read("Chatsends", "Ascii Font", "")
        ac = Style.Read("Chatsends", "Ascii Color", "")
        asc = Style.Read("Chatsends", "Ascii", "")
        ef = Style.Read("Chatsends", "EAscii Font", "")
        ec = Style.Read("Chatsends", "EAscii Color", "")
        eac = Style.Read("Chatsends", "EAscii", "")
        '-------------LOADING RUNNING TIMES-------------
        Weekz1 = CInt(Val(Timez.Read("Run Times", "Weeks", "")))
        Dayz1 = CInt(Val(Timez.Read("Run Times", "Days", "")))
        Hourz1 = CInt(Val(Timez.Read("Run Times", "Hours", "")))
        Minz1 = CInt(Val(Timez.Read("Run Times", "Minutes", "")))
        sty.Clear()
        ' The load counter is incremented and saved on every start. Val of an empty value is 0, so
        ' the first start records 1.
        load1 = Val(load1) + 1
        Config.Save("Settings", "Loads", load1)
        wesend = True
        CWrite = True
        isend = True
        aban = False
        limit = False
        Admin.Add("chatadmin1")
        Admin.Add("chatadmin2")
        Admin.Add("chatadmin3")
        Admin.Add("chatadmin4")
        Admin.Add("chatadmin5")
        ' The uptime baseline is saved only when none exists, so later starts keep the original
        ' value.
        If Config.Read("Uptime", "Minutes", "") = "" Then
            SaveUT(Environment.TickCount)
        End If
        If load1 = "" Then
            load1 = "1"
            Config.Save("Settings", "Loads", load1)
        End If
        ' A handle is requested only when none is stored. It is read again before the welcome
        ' messages are sent.
        Dim User As String = Config.Read("Settings", "user", "")
        If User = "" Then
            Dim USN As String = InputBox("Enter Your Handle...")
            Config.Save("Settings", "user", USN)
        End If
        ' The "#,###" format groups thousands, so 1234 items show as "1,234", while an empty
        ' library gives an empty string.
        Dim Medialibrary As String = Format((PL.Items.Count), "#,###")
        vc = GetVideoCard()
        CheckForLoadUpdate = CBool(Config.Read("Settings", "Check Update", ""))
        If CheckForLoadUpdate = True Then
            checkloadupdate()
        End If
        ConsoleAddSn()
        ErrorTmr.Enabled = True
        User = Config.Read("Settings", "user", "")
        pmode1 = Config.Read("Settings", "PlayMode", "")
        ' With Resume Next in effect, a missing or non-numeric play mode leaves pmode at its
        ' previous value.
        pmode = CInt(pmode1)
        PmdTmr.Enabled = True
        mp.settings.volume = 100
        ' Two startup lines are posted: one announces the load, and one reports the user, the
        ' library size and the load count, each wrapped in the style's fonts and colours.
        Chatsend("    </u></b></i></s><font face=" & Chr(34) & af & Chr(34) & "><font color=#" & ac & ">" & asc & " " & Color1("Audio Blast") & " " & _
                  BoldIt("2") & " <font color=#" & sc & ">• " & BoldIt("By Rennelin") & " <font color=#" & sc & ">• " & Color1("Loaded") & " <font face=" & Chr(34) & ef & Chr(34) & "><font color=#" & ec & ">" & eac & "")
        Chatsend("</u></b></i></s><font face=" & Chr(34) & af & Chr(34) & "><font color=#" & ac & ">" & asc & " " & Color1("User:") & "" & BoldIt("" & User & "") & " " & _
        "<font color=#" & sc & ">• " & Color1("Media:") & " " & BoldIt("" & Medialibrary & "") & " <font color=#" & sc & ">• " & _
        Color1("Loads: #") & "" & BoldIt("" & load1 & "") & " <font face=" & Chr(34) & ef & Chr(34) & "><font color=#" & ec & ">" & eac & "")
        If Balloon = True Then NotifyIcon1.ShowBalloonTip(1, "Audio Blast 2", "Welcome " & User & ".", ToolTipIcon.Info)
    End Sub
    Private Sub PL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PL.DoubleClick
        PlaySelected()
    End Sub
    ''' <summary>
    ''' Pause only acts when the player is playing. It stores the current position in ps1 so Resme
    ''' can seek back to it, and it stops the position timer. CnslPrgs is disabled in every case.
    ''' </summary>
    Private Sub Pause()
        Try
            If mp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                ps1 = mp.Ctlcontrols.currentPosition
                mp.Ctlcontrols.pause()
                postmr.Enabled = False
            End If
        Catch ex As Exception
        End Try
        CnslPrgs.Enabled = False
    End Sub
    ''' <summary>
    ''' Playback starts, then seeks to the position saved by Pause. Errors from the player are
    ''' swallowed so the timers are still re-enabled.
    ''' </summary>
    Private Sub Resme()
        Try
            mp.Ctlcontrols.play()
            mp.Ctlcontrols.currentPosition = ps1
            postmr.Enabled = True
        Catch ex As Exception
        End Try
        CnslPrgs.Enabled = True
    End Sub
    Public Sub Stp()
        postmr.Enabled = False
        mp.Ctlcontrols.stop()
    End Sub
    ''' <summary>
    ''' True once the wait after play is over: playback has passed one second, the player has
    ''' queued an error, or playback stopped, paused or ended first.
    ''' </summary>
    Private Function PlaybackWaitOver() As Boolean
        ' Or, not OrElse, is used, so every player property is read on each check. Position is
        ' measured in seconds.
        Return mp.Ctlcontrols.currentPosition > 1 Or mp.Error.errorCount <> 0 Or mp.playState = WMPLib.WMPPlayState.wmppsStopped Or mp.playState = WMPLib.WMPPlayState.wmppsPaused Or mp.playState = WMPLib.WMPPlayState.wmppsMediaEnded
    End Function
    ''' <summary>
    ''' Notes the selected entry as unplayable. True, with the list emptied, once every entry
    ''' (every favourite in mode 5) has failed, so the retries stop.
    ''' </summary>
    Private Function EveryEntryUnplayable() As Boolean
        ' Unplayables holds PL indices, and duplicates are not added, so its count measures
        ' distinct failed entries. Example with 3 entries: after indices 0 and 2 fail the count is
        ' 2, which is less than 3, so the result is False; once index 1 also fails the count
        ' reaches 3, the list is cleared, and the result is True.
        If Not Unplayables.Contains(PL.SelectedIndex) Then Unplayables.Add(PL.SelectedIndex)
        If Unplayables.Count < If(pmode = 5, LstFav.Items.Count, PL.Items.Count) Then Return False
        Unplayables.Clear()
        Return True
    End Function
    ''' <summary>
    ''' Plays the entry selected in PL, then posts the expanded chat template. Both reading the path
    ''' and building the message happen inside one Try, so any failure shows only the exception
    ''' message.
    ''' </summary>
    Public Sub PlaySelected()
        Try
            ' Dirs is read at PL's index because MediaSearch adds to both lists together. With no
            ' selection, SelectedIndex is -1 and the lookup throws into the Catch.
            Dim SongPath As String = Dirs.Items.Item(PL.SelectedIndex)
            Song = Path.GetFileNameWithoutExtension(SongPath)
            Dir = Path.GetDirectoryName(SongPath)
            ' The history list receives the name before censoring, while the rest of the method
            ' uses the censored name.
            Last.Items.Add(Song)
            If censor = True Then Song = Profanity(Song)
            ' The name is split on " - " to fill the template fields. For example, "Artist - 03 -
            ' Title" gives three parts, used as artist, track and title.
            Dim SongParts() As String = Split(Song, " - ")
            mp.URL = SongPath
            mp.Ctlcontrols.play()
            ' DoEvents keeps the window responsive while waiting. The loop waits until playback
            ' passes one second, the player reports an error, or playback stops, pauses or ends
            ' first, so other UI events can run during the wait.
            Do
                Application.DoEvents()
            Loop Until PlaybackWaitOver()
            ' On a player error, the failure is reported and the error queue is cleared so a stale
            ' error cannot end the next wait at once. The next entry then depends on the mode: 0,
            ' 2 or 4 picks a random entry, 1 goes to the next, 3 goes back, and 5 picks a random
            ' favourite. Any other mode continues as if playback had succeeded.
            If mp.Error.errorCount <> 0 Then
                Chatsend("" & Color1("Unplayable Media:") & " " & BoldIt("" & Song & "") & "")
                mp.Error.clearErrorQueue()
                If EveryEntryUnplayable() Then Exit Sub
                If pmode = 0 Or pmode = 2 Or pmode = 4 Then
                    Call random()
                    Exit Sub
                ElseIf pmode = 1 Then
                    Call Nxt()
                    Exit Sub
                ElseIf pmode = 5 Then
                    rndfav()
                    Exit Sub
                ElseIf pmode = 3 Then
                    Call Bck()
                    Exit Sub
                End If
            End If
            ' A successful play resets the failure record, so only consecutive failures count
            ' toward giving up.
            Unplayables.Clear()
            ID3 = New ID3v11Tag(SongPath)
            id3artist.Text = ID3.Artist
            id3title.Text = ID3.Title
            id3album.Text = ID3.Album
            id3track.Text = ID3.Track
            id3genre.Text = ID3.Genre.ToString.Trim
            id3year.Text = ID3.Year
            id3comments.Text = ID3.Comment
            postmr.Enabled = True
            ' Play counts are stored per song name, after censoring. A missing entry reads as 0,
            ' so the first play stores 1.
            ptimes = PlayTimes.Read("Play Times", Song, "")
            ptimes = Val(ptimes) + 1
            PlayTimes.Save("play times", Song, ptimes)
            ' The style's play template uses brace placeholders. Each one is replaced with HTML
            ' tags, style values or track details before the text is sent.
            Dim sends As String = Style.Read("chatsends", "play", "")
            Dim num1 As String = Format((PL.SelectedIndex + 1), "#,###")
            Dim ftpth As String = FileSize1(mp.URL)
            sends = Replace(sends, "{b}", "<b>")
            sends = Replace(sends, "{/b}", "</b>")
            sends = Replace(sends, "{u}", "<u>")
            sends = Replace(sends, "{/u}", "</u>")
            sends = Replace(sends, "{i}", "<i>")
            sends = Replace(sends, "{/i}", "</i>")
            sends = Replace(sends, "{s}", "<s>")
            sends = Replace(sends, "{/s}", "</s>")
            sends = Replace(sends, "{num}", "" & num1 & "")
            sends = Replace(sends, "{path}", "" & Dir & "")
            sends = Replace(sends, "{f1}", "<font face=" & Chr(34) & f1 & Chr(34) & ">")
            sends = Replace(sends, "{f2}", "<font face=" & Chr(34) & f2 & Chr(34) & ">")
            sends = Replace(sends, "{c1}", "<font color=#" & c1 & ">")
            sends = Replace(sends, "{c2}", "<font color=#" & c2 & ">")
            sends = Replace(sends, "{af}", "<font face=" & Chr(34) & af & Chr(34) & ">")
            sends = Replace(sends, "{ac}", "<font color=#" & ac & ">")
            sends = Replace(sends, "{len}", "" & ConvertTime(mp.Ctlcontrols.currentItem.duration) & "")
            sends = Replace(sends, "{size}", "" & ftpth & "")
            sends = Replace(sends, "{asc}", "" & asc & "")
            sends = Replace(sends, "{mode}", "Playing")
            sends = Replace(sends, "{times}", "" & ptimes & "")
            sends = Replace(sends, "{brate}", "" & Format((mp.network.bitRate), "#,###") & "Bps")
            sends = Replace(sends, "{type}", "" & Path.GetExtension(SongPath) & "")
            sends = Replace(sends, "{path}", "" & SongPath & "")
            sends = Replace(sends, "{song}", "" & Song & "")
            ' The upper bound is the part count minus one. Four parts, as in "A - Album - 05 - T",
            ' fill artist, album, track and title in that order. Five or more parts use the whole
            ' song name as the title and N/A for the other fields.
            Select Case SongParts.GetUpperBound(0)
                Case 0
                    sends = Replace(sends, "{title}", SongParts(0))
                    sends = Replace(sends, "{artist}", "N/A")
                    sends = Replace(sends, "{album}", "N/A")
                    sends = Replace(sends, "{track}", "N/A")
                Case 1
                    sends = Replace(sends, "{artist}", SongParts(0))
                    sends = Replace(sends, "{title}", SongParts(1))
                    sends = Replace(sends, "{album}", "N/A")
                    sends = Replace(sends, "{track}", "N/A")
                Case 2
                    sends = Replace(sends, "{artist}", SongParts(0))
                    sends = Replace(sends, "{track}", SongParts(1))
                    sends = Replace(sends, "{title}", SongParts(2))
                    sends = Replace(sends, "{album}", "N/A")
                Case 3
                    sends = Replace(sends, "{artist}", SongParts(0))
                    sends = Replace(sends, "{album}", SongParts(1))
                    sends = Replace(sends, "{track}", SongParts(2))
                    sends = Replace(sends, "{title}", SongParts(3))
                Case Else
                    sends = Replace(sends, "{artist}", "N/A")
                    sends = Replace(sends, "{album}", "N/A")
                    sends = Replace(sends, "{track}", "N/A")
                    sends = Replace(sends, "{title}", Song)
            End Select
            Chatsend("</b></i></u></s>" & sends & "")
            If Balloon = True Then NotifyIcon1.ShowBalloonTip(1, "Playing", "" & Song & "", ToolTipIcon.Info)
            clsMemory.Flush()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This line is reached after success, after a caught exception, or after an error in an
        ' unlisted mode. The error paths that call Exit Sub skip it.
        CnslPrgs.Enabled = True
    End Sub
End Class
