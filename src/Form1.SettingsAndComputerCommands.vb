Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Chatscan 5"

    ''' <summary>A switch as the answers name it.</summary>
    Private Shared Function OnOff(ByVal Value As Boolean) As String
        ' Turns a flag into the word the chat answers use, so every on/off reply reads the same.
        If Value Then Return "On"
        Return "Off"
    End Function

    ''' <summary>Days, hours and minutes as the answers show a span of time.</summary>
    Private Shared Function Dhm(ByVal Days As Integer, ByVal Hours As Integer, ByVal Minutes As Integer) As String
        ' Labels are always plural; for example, 1, 2 and 3 give "1 Days, 2 Hours, 3 Minutes".
        Return Days & " Days, " & Hours & " Hours, " & Minutes & " Minutes"
    End Function

    ''' <summary>The label and value of one computer command, Nothing for another line.</summary>
    Private Function ComputerLine(ByVal Cmd As String) As String()
        ' Returns a two-item array of label then value. Any command it does not know gives
        ' Nothing, which the Case Else in CS5_ChatScan uses to stay silent, while "sys" joins the
        ' pairs into one list.
        Select Case Cmd
            Case "ram?"
                ' Byte counts are divided by 1048576 to get megabytes and rounded by "#,##0"; for
                ' example, 8589934592 bytes shows as "8,192 MB".
                Return New String() {"Memory:", Format(My.Computer.Info.AvailablePhysicalMemory / 1048576, "#,##0") & " MB Free Of " & Format(My.Computer.Info.TotalPhysicalMemory / 1048576, "#,##0") & " MB"}
            Case "video?"
                Return New String() {"Video Card:", vc}
            Case "sound?"
                Return New String() {"Sound Card:", scard}
            Case "cpu?"
                Return New String() {"Processor:", proc1}
            Case "res?"
                Return New String() {"Resolution:", Screen.PrimaryScreen.Bounds.Width & "x" & Screen.PrimaryScreen.Bounds.Height}
            Case "cname?"
                Return New String() {"Computer Name:", My.Computer.Name}
            Case "os?"
                Return New String() {"Operating System:", My.Computer.Info.OSFullName & " " & My.Computer.Info.OSVersion}
            Case "ut"
                Return New String() {"Uptime:", Dhm(dayz, hourz, minz)}
            Case "recut"
                ' RecordUptime runs before the Config reads, so the record shown is read after
                ' that call. Val turns a missing key's empty string into 0.
                Rennelin.RecordUptime(Environment.TickCount)
                Return New String() {"Record Uptime:", Dhm(Val(Config.Read("Uptime", "Days", "")), Val(Config.Read("Uptime", "Hours", "")), Val(Config.Read("Uptime", "Minutes", "")))}
            Case "boot?"
                ' Boot time is Now minus the current uptime fields. Seconds are set to zero, so
                ' the result is only exact to the minute.
                Return New String() {"Last Boot:", Now.Subtract(New TimeSpan(dayz, hourz, minz, 0)).ToString("g")}
        End Select
        Return Nothing
    End Function

    ''' <summary>Text appearance, room owner and computer commands without arguments.</summary>
    Private Sub CS5_ChatScan(ByVal sender As Object, ByVal e As Axfscan.__K_Scan_ChatScanEvent) Handles CS5.ChatScan
        ' Only the user's own screen name gets past this check. The text is lowercased, so
        ' commands and the trigger match without regard to case.
        If Rennelin.IsUserScreenName(e.screenName) = False Then Exit Sub
        Dim LowerText As String = e.what_Said.ToLower
        If Not LowerText.StartsWith(trig.ToLower) Then Exit Sub
        ' Cmd is the text after the trigger; for example, with trigger "!" the line "!RAM?" gives
        ' "ram?".
        Dim Cmd As String = LowerText.Substring(Len(trig))

        Select Case Cmd

#Region "Text Appearance"
            Case "asc none"
                Config.Save("Settings", "Ascii", "")
                ' Reads the value back after saving it, so the field matches what is stored.
                asc = Config.Read("Settings", "Ascii")
                MediaSay("Front Ascii:", "Removed")
            Case "eac none"
                Config.Save("Settings", "EAscii", "")
                eac = Config.Read("Settings", "EAscii")
                MediaSay("Back Ascii:", "Removed")
            Case "style?"
                MediaSay("Style:", stylez)
            Case "styles?"
                MediaSay("Styles Saved:", Styles.Items.Count)
            Case "rstyle"
                If Styles.Items.Count = 0 Then
                    MediaSay("Error:", "No Styles Saved")
                Else
                    ' Loads it as "ls" does with one match, even when its name is part of another's.
                    sty.Clear() : sty.Add(Styles.Items(Rennelin.RandomNumber(Styles.Items.Count - 1, True)))
                    ' Sends a made-up "s 1" line to CS2's handler under the same screen name. The
                    ' load runs with sty holding only the picked style.
                    CS2_ChatScan(sender, New Axfscan.__K_Scan_ChatScanEvent(e.screenName, trig & "s 1"))
                End If
            Case "c1?"
                MediaSay("Color 1:", c1)
            Case "c2?"
                MediaSay("Color 2:", c2)
            Case "f1?"
                MediaSay("Font 1:", f1)
            Case "f2"
                MediaSay("Font 2:", f2)
            Case "cedit"
                ChatsendEditorToolStripMenuItem_Click(Nothing, Nothing)
                MediaSay("Viewing:", "Chatsend Editor")
            Case "pcase", "lcase"
                ' Proper and lower case exclude each other. Either command sets both flags and
                ' saves both keys, and the answer always says "On".
                pcase1 = (Cmd = "pcase")
                lcase1 = Not pcase1
                Csends.Save("Settings", "Proper Case", pcase1)
                Csends.Save("Settings", "Lower Case", lcase1)
                MediaSay(If(pcase1, "Proper Case:", "Lower Case:"), "On")
            Case "elite on", "elite off"
                elite = (Cmd = "elite on")
                Csends.Save("Settings", "Elite", elite)
                MediaSay("Elite:", OnOff(elite))
#End Region

#Region "Room Owner"
            Case "auto"
                ' Each use flips the flag. Auto ban, greeter and limiter are toggled in memory
                ' only and are not saved here.
                aban = Not aban
                MediaSay("Auto Ban:", OnOff(aban))
            Case "rgreet"
                rgreet = Not rgreet
                MediaSay("Room Greeter:", OnOff(rgreet))
            Case "limit"
                limit = Not limit
                ' Switching the limiter on also starts CS4's scan; switching it off leaves CS4 as
                ' it is.
                If limit Then CS4.ScanON()
                MediaSay("Room Limiter:", OnOff(limit))
            Case "ops?"
                OpsImmunedToolStripMenuItem_Click(Nothing, Nothing)
                MediaSay("Viewing:", "Operators")
            Case "stats?"
                ' CS3 already answers an operator's own "stats?" in the user's room.
                If e.what_Said = "stats?" AndAlso RoomCtl.RoomControl.RoomOwner() AndAlso ListView1.Items.Cast(Of ListViewItem).Any(Function(l) Ltrim(l.Text) = Ltrim(e.screenName)) Then Exit Sub
                ' Each count is read by screen name and defaults to "0" when missing. The line
                ' opens in the af and ac font and closes in the ef and ec font.
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & BoldIt("" & e.screenName & ":") & " " & Color1("Ejects:") & " " & BoldIt(Estats.Read("Ejects", e.screenName, "0")) & " " & Color1("Kicks:") & " " & BoldIt(Kstats.Read("Kicks", e.screenName, "0")) & " " & Color1("Allows:") & " " & BoldIt(Astats.Read("Allows", e.screenName, "0")) & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Case "cim"
                ListView2.Items.Clear()
                ' Saving the now empty list writes it to the file, so the clear is kept.
                SaveLvw(Application.StartupPath & "\Immuned.lst", ListView2, "@")
                MediaSay("Immuned List:", "Cleared")
            Case "cop"
                ListView1.Items.Clear()
                SaveLvw(Application.StartupPath & "\Ops.lst", ListView1, "@")
                MediaSay("Operators List:", "Cleared")
#End Region

#Region "Computer Info"
            Case "sys", "cinfo"
                Dim all As New List(Of String)
                ' Ten commands in fixed order, each adding a label and a value, so MediaSay gets
                ' twenty strings. Since "recut" is among them, "sys" also calls RecordUptime.
                For Each c As String In New String() {"os?", "cpu?", "ram?", "video?", "sound?", "res?", "cname?", "ut", "recut", "boot?"}
                    all.AddRange(ComputerLine(c))
                Next
                MediaSay(all.ToArray())
            Case Else
                ' Any other command is tried as a computer query. An unknown one gets Nothing back
                ' and no answer.
                Dim line() As String = ComputerLine(Cmd)
                If line IsNot Nothing Then MediaSay(line(0), line(1))
#End Region

        End Select
    End Sub

#End Region

End Class
