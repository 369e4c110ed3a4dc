Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Player Buttons"
    ''' <summary>
    ''' A paused track is resumed where it stopped; otherwise the selected track is played, and
    ''' PlaySelected shows its own message when nothing is selected.
    ''' </summary>
    Private Sub btnPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlay.Click
        If mp.playState = WMPLib.WMPPlayState.wmppsPaused Then
            Resme()
        Else
            PlaySelected()
        End If
    End Sub

    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click
        Pause()
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Stp()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Nxt()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Bck()
    End Sub

    ''' <summary>A click opens the menu under the button; a right click leaves it where MouseDown opened it.</summary>
    Private Sub btnMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenu.Click
        If TypeOf e Is MouseEventArgs AndAlso CType(e, MouseEventArgs).Button = MouseButtons.Right Then Exit Sub
        ContextMenuStrip1.Show(btnMenu, New Point(0, btnMenu.Height))
    End Sub

    ''' <summary>A right-button press opens the menu at the pointer, as the tray icon's right click does.</summary>
    Private Sub btnMenu_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMenu.MouseDown
        If e.Button = MouseButtons.Right Then ContextMenuStrip1.Show(btnMenu, e.Location)
    End Sub

    ''' <summary>The tray icon's double click and Iface > Show bring the window back.</summary>
    Private Sub btnMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMin.Click
        Hide()
    End Sub

    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        ExitApp()
    End Sub
#End Region

#Region "Button Marks"
    ''' <summary>
    ''' These three buttons are black boxes with no image; each draws its mark in the playlist's
    ''' text colour.
    ''' </summary>
    Private Sub btnMenu_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnMenu.Paint
        Using pn As New Pen(PL.ForeColor, 2)
            For y As Integer = 4 To 12 Step 4
                e.Graphics.DrawLine(pn, 5, y, 15, y)
            Next
        End Using
    End Sub

    Private Sub btnMin_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnMin.Paint
        Using pn As New Pen(PL.ForeColor, 2)
            e.Graphics.DrawLine(pn, 5, 12, 15, 12)
        End Using
    End Sub

    Private Sub btnX_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnX.Paint
        Using pn As New Pen(PL.ForeColor, 2)
            e.Graphics.DrawLine(pn, 5, 3, 15, 13)
            e.Graphics.DrawLine(pn, 5, 13, 15, 3)
        End Using
    End Sub
#End Region

#Region "Window Drag"
    ''' <summary>The window has no border, so dragging the face moves it; p is where the face was taken.</summary>
    Private Sub Iface_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Iface.MouseDown
        If e.Button = MouseButtons.Left Then p = e.Location
    End Sub

    Private Sub Iface_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Iface.MouseMove
        If e.Button = MouseButtons.Left Then Location = New Point(Left + e.X - p.X, Top + e.Y - p.Y)
    End Sub
#End Region

#Region "Timers"
    ''' <summary>Each second while a track plays: keeps pos1 and len1 at the playing track's position and length.</summary>
    Private Sub postmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles postmr.Tick
        pos1 = ConvertTime(mp.Ctlcontrols.currentPosition)
        len1 = ConvertTime(mp.currentMedia.duration)
    End Sub

    ''' <summary>
    ''' When a track reaches its end (not a stop by the user), goes on by the play mode: 1
    ''' continuous, 2 shuffle, 3 reverse, 4 repeat, 5 favourites shuffle, 0 none. It stops
    ''' the player first, as the player does itself after the end, so each end is acted on once.
    ''' </summary>
    Private Sub PmdTmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PmdTmr.Tick
        If mp.playState <> WMPLib.WMPPlayState.wmppsMediaEnded Then Exit Sub
        mp.Ctlcontrols.stop()
        Select Case pmode
            Case 1 : Nxt()
            Case 2 : random()
            Case 3 : Bck()
            Case 4 : rpt()
            Case 5 : rndfav()
        End Select
    End Sub

    ''' <summary>Pause takes Play's place while a track plays.</summary>
    Private Sub ImgTmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImgTmr.Tick
        Dim playing As Boolean = mp.playState = WMPLib.WMPPlayState.wmppsPlaying
        btnPause.Visible = playing
        btnPlay.Visible = Not playing
    End Sub

    ''' <summary>Each minute of the idler: every IdleInterval minutes the reason and the minutes idle go to the room.</summary>
    Private Sub IdleTmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IdleTmr.Tick
        mins += 1
        If IdleInterval > 0 AndAlso mins Mod IdleInterval = 0 AndAlso isend Then
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Idle:") & " " & BoldIt("" & IdleReason & "") & " " & Color1("Minutes:") & " " & BoldIt("" & mins & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
        End If
    End Sub

    ''' <summary>Each minute: the program's run time, which Form1_Load reads and the exits save.</summary>
    Private Sub RunTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunTime.Tick
        Minz1 += 1
        If Minz1 < 60 Then Exit Sub
        Minz1 = 0 : Hourz1 += 1
        If Hourz1 < 24 Then Exit Sub
        Hourz1 = 0 : Dayz1 += 1
        If Dayz1 < 7 Then Exit Sub
        Dayz1 = 0 : Weekz1 += 1
    End Sub

    ''' <summary>Each second: Windows' uptime; TickCount is milliseconds since Windows started.</summary>
    Private Sub UTtmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UTtmr.Tick
        Dim t As TimeSpan = TimeSpan.FromMilliseconds(Environment.TickCount)
        minz = t.Minutes : hourz = t.Hours : dayz = t.Days
        countz = dayz & " Days, " & hourz & " Hours, " & minz & " Minutes"
    End Sub
#End Region

End Class
