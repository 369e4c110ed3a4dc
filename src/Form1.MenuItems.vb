' Handles Form1's menu and tray-icon events. Most handlers either set a form-level flag and store
' it through Config.Save, or fill a secondary form's lists from .lst files in the application
' folder and then show that form. Favourites are kept in LstFav and written back to Favorites.lst
' after every add or remove, so the file matches the list. Exit stores the unload count and
' run-time counters, posts a chat line, records uptime, then ends the application. A timer keeps
' Console1's progress bar in step with the media player's position.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Management
Imports Microsoft.Win32
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub AddFavoriteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFavoriteToolStripMenuItem.Click
        ' w has no type, so it is Object, and the comparison with Song below is late-bound.
        Dim a As String, w
        ' Dirs and PL are parallel lists: the row picked in PL gives the full path at the same
        ' index in Dirs. With nothing selected (-1) there is nothing to add.
        If PL.SelectedIndex < 0 Then Exit Sub
        a = Dirs.Items(PL.SelectedIndex)
        ' A favourite is kept by file name alone, so "C:\Music\Song.mp3" becomes "Song". Two files
        ' with the same name in different folders therefore count as one favourite.
        Song = Path.GetFileNameWithoutExtension(a)
        For Each w In LstFav.Items
            ' Only a favourite of the same name blocks the new one, so "Song Remix" can join "Song".
            If Song = w Then
                MsgBox("Error:   Favorite Already Added")
                Exit Sub
            End If
        Next
        LstFav.Items.Add(Song)
        ' Count is read after the Add, so it gives the new item's 1-based position: a third
        ' favourite shows "#3".
        MsgBox("Favorite Song Added : #" & LstFav.Items.Count & "")
        ' Saving after each change keeps Favorites.lst in step with LstFav.
        Rennelin.SaveList(Application.StartupPath & "\Favorites.lst", LstFav)
    End Sub

    Private Sub RemoveFavoriteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveFavoriteToolStripMenuItem.Click
        If LstFav.SelectedIndex < 0 Then Exit Sub
        ' SelectedIndex is read for the message before RemoveAt, because removing the item changes
        ' the selection. The +1 gives the 1-based number the user sees.
        MsgBox("Removed Favorite #" & LstFav.SelectedIndex + 1 & "")
        LstFav.Items.RemoveAt(LstFav.SelectedIndex)
        Rennelin.SaveList(Application.StartupPath & "\Favorites.lst", LstFav)
    End Sub
#Region "Return"
    Private Sub EnabledToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnabledToolStripMenuItem4.Click
        ' The setting is written only when the state actually changes, so repeated clicks do not
        ' rewrite the config. The value is stored as the text "True" or "False".
        If Balloon = False Then
            Balloon = True
            Config.Save("Settings", "Balloon Tip", "True")
        End If
    End Sub

    Private Sub DisabledToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisabledToolStripMenuItem4.Click
        If Balloon = True Then
            Balloon = False
            Config.Save("Settings", "Balloon Tip", "False")
        End If
    End Sub

    Private Sub CommandConsoleToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandConsoleToolStripMenuItem.Click
        Console1.Show()
    End Sub

    Private Sub ApplicationsManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplicationsManagerToolStripMenuItem.Click
        ' The list files are loaded again each time this menu is used. This handler and the two
        ' other Form12 handlers differ only in the tab they select after Show: 0, 1 or 2.
        Rennelin.LoadLvw(Form12.ListView1, Application.StartupPath & "\apps.lst", "|")
        Rennelin.LoadLvw(Form12.ListView2, Application.StartupPath & "\dirs.lst", "|")
        Rennelin.LoadList(Form12.ListBox1, Application.StartupPath & "\Directories.lst")
        Form12.Show()
        ' The tab is chosen after Show, so the form always opens on the page this menu asks for,
        ' whatever tab was open before.
        Form12.TabControl1.SelectedIndex = 0
    End Sub

    Private Sub FolderManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderManagerToolStripMenuItem.Click
        Rennelin.LoadLvw(Form12.ListView1, Application.StartupPath & "\apps.lst", "|")
        Rennelin.LoadLvw(Form12.ListView2, Application.StartupPath & "\dirs.lst", "|")
        Rennelin.LoadList(Form12.ListBox1, Application.StartupPath & "\Directories.lst")
        Form12.Show()
        Form12.TabControl1.SelectedIndex = 1
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Val returns 0 for an empty or non-numeric count, so a first exit stores 1 and a stored
        ' "4" becomes 5.
        uload1 = Val(uload1) + 1
        Config.Save("Settings", "UnLoads", uload1)
        Timez.Save("Run Times", "Weeks", Weekz1)
        Timez.Save("Run Times", "Days", Dayz1)
        Timez.Save("Run Times", "Hours", Hourz1)
        Timez.Save("Run Times", "Minutes", Minz1)
        If uload1 = "" Then
            uload1 = "1"
            Config.Save("Settings", "UnLoads", uload1)
        End If
        ' The user name is read fresh from the config. ProperCase turns "dj blast" into "Dj Blast"
        ' for the message.
        usr = Config.Read("Settings", "user", "")
        ' The message opens with closing tags that end any underline, bold, italic or strike left
        ' open. Each doubled quote puts a literal quote around a face attribute.
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " <font face=""" & f1 & """><font color=#" & c1 & ">Audio Blast <font color=#" & c2 & "><b>2</b> <font color=#" & sc & ">• <font face=""" & f2 & """><font color=#" & c2 & ">Unload <b><u>#" & uload1 & "</b></u> <font color=#" & sc & ">• <font face=""" & f1 & """><font color=#" & c1 & ">For <b><font color=#" & c2 & "><u>" & StrConv(usr, VbStrConv.ProperCase) & "</b></u> <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

        ' Uptime is recorded before Application.Exit, which closes the forms and ends the message
        ' loop. Environment.TickCount counts milliseconds since system start as an Int32 and wraps
        ' after about 24.9 days.
        Rennelin.RecordUptime(Environment.TickCount)
        Application.Exit()
    End Sub

    Private Sub HideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolStripMenuItem.Click
        Hide()
    End Sub

    Private Sub ShowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowToolStripMenuItem.Click
        Show()
    End Sub

    Private Sub DisabledToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisabledToolStripMenuItem.Click
        wesend = True
    End Sub
#End Region

    Private Sub OpsImmunedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpsImmunedToolStripMenuItem.Click
        ' The ops and immuned lists are split on "@", not the "|" used by the Form12 files.
        Rennelin.LoadLvw(Form7.ListView1, Application.StartupPath & "\Ops.lst", "@")
        Rennelin.LoadLvw(Form7.ListView2, Application.StartupPath & "\Immuned.lst", "@")
        Form7.Show()
    End Sub

    Private Sub DirectoriesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirectoriesToolStripMenuItem.Click
        Rennelin.LoadLvw(Form12.ListView1, Application.StartupPath & "\apps.lst", "|")
        Rennelin.LoadLvw(Form12.ListView2, Application.StartupPath & "\dirs.lst", "|")
        Rennelin.LoadList(Form12.ListBox1, Application.StartupPath & "\Directories.lst")
        Form12.Show()
        Form12.TabControl1.SelectedIndex = 2
    End Sub

    Private Sub EnabledToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnabledToolStripMenuItem3.Click
        wesend = True
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " <font face=""" & f1 & """><font color=#" & c1 & "><b>Chat Commands</b> <font color=#" & c2 & ">Are Now <font color=#" & c1 & "><b>Enabled</b>")
    End Sub

    Private Sub DisabledToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisabledToolStripMenuItem3.Click
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " <font face=""" & f1 & """><font color=#" & c1 & "><b>Chat Commands</b> <font color=#" & c2 & ">Are Now <font color=#" & c1 & "><b>Disabled</b>")
        wesend = False
    End Sub

    Private Sub RandomSongToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RandomSongToolStripMenuItem.Click
        Call random()
    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button = MouseButtons.Right Then
            ' The context menu is attached only on a right click, and it is assigned again on each
            ' one.
            NotifyIcon1.ContextMenuStrip = ContextMenuStrip1
        End If
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Show()
    End Sub

    Private Sub NotifyIcon1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseMove
    End Sub

    Private Sub WthrTmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WthrTmr.Tick

    End Sub

    Private Sub SilentToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SilentToolStripMenuItem1.Click
        ' With On Error Resume Next, a failing statement is skipped and the next one runs, so
        ' Prefs is still shown if Screennames.lst cannot be loaded.
        On Error Resume Next
        Rennelin.LoadList(Prefs.ListBox1, Application.StartupPath & "\Screennames.lst")
        ' These checks only ever set boxes to Checked and never clear them. A box checked on an
        ' earlier showing of Prefs stays checked.
        If Form1.Balloon = True Then
            Prefs.CheckBox2.Checked = True
        End If
        If Form1.Balloon = False Then
            Prefs.CheckBox3.Checked = True
        End If
        If Form1.CheckForLoadUpdate = True Then
            Prefs.CheckBox4.Checked = True
        End If
        Prefs.TextBox4.Text = Config.Read("Settings", "myspace", "")
        Prefs.TextBox3.Text = Config.Read("Settings", "MSN", "")
        Prefs.TextBox1.Text = Config.Read("Settings", "WeatherGas", "")
        Prefs.Show()
    End Sub

    Private Sub EnabledToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnabledToolStripMenuItem5.Click
        censor = True
        Config.Save("Settings", "Censor", "True")
    End Sub

    Private Sub DisabledToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisabledToolStripMenuItem5.Click
        censor = False
        Config.Save("Settings", "Censor", "False")
    End Sub

    ''' <summary>
    ''' Timer handler that mirrors playback progress in Console1's progress bar.
    ''' </summary>
    Private Sub CnslPrgs_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CnslPrgs.Tick
        ' With no media loaded there is nothing to show. Maximum is set before Value, and Value is
        ' kept at or below it, since a Value above Maximum throws ArgumentOutOfRangeException.
        ' Duration and position are seconds as Double, and CInt rounds to even, so 215.5 becomes 216.
        If mp.currentMedia Is Nothing Then Exit Sub
        Console1.ProgressBar1.Maximum = CInt(mp.currentMedia.duration)
        Console1.ProgressBar1.Value = Math.Min(CInt(mp.Ctlcontrols.currentPosition), Console1.ProgressBar1.Maximum)
    End Sub

    ''' <summary>The command console's screen-name list, from sns.</summary>
    Sub ConsoleAddSn()
        ' The list is cleared first so that repeated calls do not add the same names twice. Names
        ' are added in the order sns returns them.
        Console1.ListBox1.Items.Clear()
        For Each s As String In sns
            Console1.ListBox1.Items.Add(s)
        Next
    End Sub


End Class
