Imports Axfscan
Imports scripting
Imports Microsoft.Win32
Imports System.Management
Imports System.Security.Cryptography
Imports System.Security
Imports System.Text
Imports AxWMPLib
Imports System.IO
Imports WMPLib
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Chatscan"

    ''' <summary>
    ''' Runs for each chat line the scanner reports and treats qualifying lines as commands. The
    ''' body is a series of separate If chains: inside one chain the first matching pattern wins,
    ''' but a line that passes one chain is still tested by the later chains unless a branch leaves
    ''' with Exit Sub. Most patterns start with the current trig text, while allow, e, kick, op,
    ''' deop, imm, umm and bw are matched bare. Because trig is spliced into Like patterns, any ?,
    ''' *, # or [ in it acts as a wildcard, not a literal character.
    ''' </summary>
    Private Sub CS2_ChatScan(ByVal sender As Object, ByVal e As Axfscan.__K_Scan_ChatScanEvent) Handles CS2.ChatScan
        ' Lines from a sender that Rennelin.IsUserScreenName rejects are dropped here, before any
        ' pattern is tested, so none of the commands below can be run from such a sender.
        If Rennelin.IsUserScreenName(e.screenName) = False Then Exit Sub
        ' Each If chain below cuts e.what_Said down to its argument, so each later chain is given
        ' back the text as said, lest an argument such as "e ann" be taken as a command.
        Dim said As String = e.what_Said

#Region "Matcher"

        ' The space after the letter is part of the pattern, so ".p love" matches while ".pfav 2",
        ' ".plast 3" and ".pr x" do not and fall through to their own branches. A bare ".p " does
        ' match and leaves an empty argument.
        If e.what_Said Like "" & trig & "p *" Then
            Try
                Dim ArTmp As New ArrayList
                Dim frm As New Form5

                ' The cut skips the trigger, the command letter and the space: with trig "." and
                ' ".p love", Len(trig) + 2 is 3 and Substring(3) leaves "love". Every branch below
                ' uses the same arithmetic, with the command's own length plus one for the space.
                e.what_Said = e.what_Said.Substring(Len(trig) + 2)

                For Each sr As String In PL.Items
                    ' Matching is a case-insensitive substring test: InStr returns a 1-based
                    ' position or 0, and any nonzero value counts as True. An empty argument
                    ' matches every playlist entry, because InStr returns 1 for an empty search
                    ' string.
                    If InStr(sr.ToLower, e.what_Said.ToLower) Then ArTmp.Add(sr)
                Next

                ' Exactly one hit plays at once. The loop can find that entry in PL because ArTmp
                ' holds the playlist strings themselves, and Exit Sub then ends the whole handler,
                ' so the Flush below and every later chain are skipped.
                If ArTmp.Count = 1 Then
                    For i As Integer = 0 To PL.Items.Count - 1
                        If PL.Items(i) = ArTmp(0) Then
                            PL.SelectedIndex = i
                            PlaySelected()
                            Exit Sub
                        End If
                    Next

                ElseIf ArTmp.Count > 1 Then
                    ' Several hits go onto a new Form5 list for picking by hand, while the chat
                    ' gets only a summary line, not the titles.
                    frm.Show()

                    For Each sr As String In ArTmp
                        frm.ListBox1.Items.Add(sr)
                    Next

                    ' Format with "#,###" adds group separators, so 1234 entries read "1,234". The
                    ' summary shows hits over total, such as "3/1,234", followed by the percentage
                    ' that GetPercent returns for those two counts.
                    Dim CountFirst As String = Format(PL.Items.Count, "#,###")
                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & BoldIt("" & ArTmp.Count & "/" & CountFirst & "") & " " & Color1("Matches Found For") & " " & BoldIt("" & e.what_Said & "") & " <font color=#" & c2 & ">(<b>" & GetPercent(ArTmp.Count, PL.Items.Count, 100) & "%</b>)  <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

                Else
                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("No Matches Found For:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

                End If

                ' Reached only after the several-hits and no-hit paths, since the single-hit path
                ' has already left the Sub.
                clsMemory.Flush()
            Catch ex As Exception
                ' Any exception in this branch is shown in a message box on the local machine, and
                ' the handler then carries on with the later chains.
                MsgBox(ex.ToString)
            End Try

#End Region

#Region "Favorite"

        ElseIf e.what_Said Like "" & trig & "pfav *" Then
            ' The Like test has already checked that a space follows "pfav", so Len(trig) + 5
            ' skips the trigger, the four letters and the space.
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)

            ' The number is a 1-based position in LstFav as it is filled at that moment.
            If Not IsNumeric(e.what_Said) Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Numbers") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Else
                ' Once IsNumeric has passed, the string is compared numerically with the count:
                ' with 10 favourites, "0" and "11" are refused here, and the Exit Sub also stops
                ' all later chains.
                If e.what_Said > LstFav.Items.Count Or e.what_Said < 1 Then
                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Index Not Found") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    Exit Sub
                End If

                ' The 1-based request becomes a 0-based index, so "3" selects LstFav item 2. The
                ' loop then plays the first PL entry whose text equals that favourite; if none
                ' equals it, nothing plays.
                LstFav.SelectedIndex = e.what_Said - 1
                For i As Integer = 0 To PL.Items.Count - 1
                    If PL.Items(i) = LstFav.Items(LstFav.SelectedIndex) Then
                        PL.SelectedIndex = i
                        PlaySelected()
                        Exit For
                    End If
                Next
            End If

#End Region

#Region "MySpace"

        ElseIf e.what_Said Like "" & trig & "write *" Then
            ' The whole remainder, spaces included, goes to writeMail1 as one string.
            e.what_Said = e.what_Said.Substring(Len(trig) + 6)
            writeMail1(e.what_Said)

        ElseIf e.what_Said Like "" & trig & "myspace *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 8)
            ' The address is announced in chat before Rennelin.Myspace is called with the same
            ' text.
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Viewing Myspace:") & " " & BoldIt("www.myspace.com/" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Rennelin.Myspace(e.what_Said)

#End Region

#Region "GasPrices"

        ElseIf e.what_Said Like "" & trig & "gas *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)
            ' The zip check has two steps: IsNumeric rejects letters, then the length test rejects
            ' numeric text of any other length. "1234" and "123456" both fail, "02134" passes, and
            ' both failures send the same error.
            If Not IsNumeric(e.what_Said) Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Valid 5 Digit Zipcodes Only") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            ElseIf Not Len(e.what_Said) = 5 Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Valid 5 Digit Zipcodes Only") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Else
                ' The announcement goes out first, and Rennelin.Wait(400) is called before
                ' GasPrices runs with the five-character text.
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Gathering Lowest Gas Prices For...") & " " & BoldIt("" & e.what_Said & "...") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                Rennelin.Wait(400)
                GasPrices(e.what_Said)
            End If

#End Region

#Region "NameSearch"

        ElseIf e.what_Said Like "" & trig & "name *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)
            ' Only wholly numeric arguments are refused. Any other text, including a mix of
            ' letters and digits, goes to Namez.
            If IsNumeric(e.what_Said) Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Real Names") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Else
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Gathering Name Information For") & " " & BoldIt("" & e.what_Said & "...") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                Rennelin.Wait(400)
                Namez(e.what_Said)
            End If


#End Region

#Region "Namestats"

        ElseIf e.what_Said Like "" & trig & "rank *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)
            ' Same guard as the name command, feeding NameStats instead.
            If IsNumeric(e.what_Said) Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Real Names") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Else
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Gathering Name Statistics For...") & " " & BoldIt("" & e.what_Said & "...") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                Rennelin.Wait(400)
                NameStats(e.what_Said)
            End If

#End Region

#Region "Color1"

        ElseIf e.what_Said Like "" & trig & "c1 *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            ' Each style setting is written to the Settings section and then read back, so the
            ' field holds what Config returns, not the typed text. Later replies pick up the new
            ' value at once because they are built from these fields on every send.
            Config.Save("Settings", "Color 1", e.what_Said)
            c1 = Config.Read("Settings", "Color 1")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Color 1:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "Color2"

        ElseIf e.what_Said Like "" & trig & "c2 *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            Config.Save("Settings", "Color 2", e.what_Said)
            c2 = Config.Read("Settings", "Color 2")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Color 2:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "usermessage"

        ElseIf e.what_Said Like "" & trig & "user *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)
            ' Unlike the other settings, this value is only written to Config; no field is
            ' refreshed here.
            Config.Save("Settings", "user", e.what_Said)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("New User Set:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "RoomLimit"


        ElseIf e.what_Said Like "" & trig & "rlimit *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 7)
            Config.Save("Settings", "Room Limit", e.what_Said)
            ' rlimit receives the stored text as read back, with no numeric check on what was
            ' typed.
            rlimit = Config.Read("Settings", "Room Limit")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Room Limit Set:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "SepColor"

        ElseIf e.what_Said Like "" & trig & "sc *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            ' The separator color follows the same save-then-read pattern as the two main colors.
            Config.Save("Settings", "Sep Color", e.what_Said)
            sc = Config.Read("Settings", "Sep Color")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Seperator Color:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "Font1"

        ElseIf e.what_Said Like "" & trig & "f1 *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            Config.Save("Settings", "Font 1", e.what_Said)
            ' Fonts follow the same save-then-read pattern as colors, so the next reply built from
            ' f1 uses the new face.
            f1 = Config.Read("Settings", "Font 1")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Font 1:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "Font2"

        ElseIf e.what_Said Like "" & trig & "f2 *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            Config.Save("Settings", "Font 2", e.what_Said)
            f2 = Config.Read("Settings", "Font 2")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Font 2:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "Weather"

        ElseIf e.what_Said Like "" & trig & "weather *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 8)
            ' Same two-step zip check as the gas command.
            If Not IsNumeric(e.what_Said) Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Valid 5 Digit Zipcodes Only") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            ElseIf Not Len(e.what_Said) = 5 Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Valid 5 Digit Zipcodes Only") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Else
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Gathering Weather Information For") & " " & BoldIt("" & e.what_Said & "...") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                ' Unlike the gas command, no wait is called between the announcement and the
                ' lookup.
                Weather(e.what_Said)
            End If

#End Region

#Region "LastX"

        ElseIf e.what_Said Like "" & trig & "plast *" Then
            ' plast N replays the Nth most recent entry in Last, counting the newest as 1.
            e.what_Said = e.what_Said.Substring(Len(trig) + 6)
            ' The tests run in order: an empty history is reported before the argument is looked
            ' at, and the 1 to 5 range is checked before the history length.
            If Last.Items.Count = 0 Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & BoldIt("No") & " " & Color1("Songs Have Been Played") & "")
            ElseIf Not IsNumeric(e.what_Said) Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Numbers Only") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            ElseIf e.what_Said > 5 Or e.what_Said < 1 Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Numbers 1-5 Only") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            ElseIf Last.Items.Count < e.what_Said Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Not Enough Songs Have Been Played") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Else
                ' With 7 entries, "plast 1" selects index 6, the newest, and "plast 3" selects
                ' index 4. The first PL entry whose text equals that selection is then played; if
                ' none equals it, nothing plays.
                Last.SelectedIndex = Last.Items.Count - e.what_Said
                For i As Integer = 0 To PL.Items.Count - 1
                    If PL.Items(i) = Last.Items(Last.SelectedIndex) Then
                        PL.SelectedIndex = i
                        PlaySelected()
                        Exit For
                    End If
                Next
            End If

#End Region

#Region "LastSearch"

        ElseIf e.what_Said Like "" & trig & "last *?" Then
            ' The trailing ? in the pattern is a one-character wildcard, not a literal question
            ' mark, so ".last 2" matches as well as ".last 2?". The cut skips the trigger, "last"
            ' and the space.
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)
            ' The argument is replaced by what Rennelin.GetLeftOf returns for it and "?", and the
            ' checks below work on that text.
            Dim lastNumber As String = Rennelin.GetLeftOf(e.what_Said, "?")
            e.what_Said = lastNumber
            ' gotolast is one more than the request, so this command counts back from the entry
            ' before the newest. Val gives 0 for non-numeric text, which the IsNumeric test below
            ' refuses anyway.
            Dim gotolast As String = Val(e.what_Said) + 1

            If Last.Items.Count = 0 Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & BoldIt("No") & " " & Color1("Songs Have Been Played") & "")
            ElseIf Not IsNumeric(e.what_Said) Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Numbers Only") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            ElseIf e.what_Said > 5 Or e.what_Said < 1 Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Numbers 1-5 Only") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            ElseIf Last.Items.Count < gotolast Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Not Enough Songs Have Been Played") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Else
                ' Unlike plast, this only reports the earlier title; nothing is played.
                Last.SelectedIndex = Last.Items.Count - gotolast
                ' The digit is swapped for an ordinal word for the message. The five tests run one
                ' after another, and each value can match at most one of them.
                If e.what_Said = "1" Then
                    e.what_Said = "First"
                End If
                If e.what_Said = "2" Then
                    e.what_Said = "Second"
                End If
                If e.what_Said = "3" Then
                    e.what_Said = "Third"
                End If
                If e.what_Said = "4" Then
                    e.what_Said = "Fourth"
                End If
                If e.what_Said = "5" Then
                    e.what_Said = "Fifth"
                End If

                ' SelectedItem is read after the selection set above, so it is the entry the index
                ' arithmetic chose.
                Dim backlast As String = Last.SelectedItem
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & BoldIt("" & e.what_Said & "") & " " & Color1("Previous Song:") & " " & BoldIt("" & backlast & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            End If

#End Region

#Region "Ascii Font"

        ElseIf e.what_Said Like "" & trig & "af *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            Config.Save("Settings", "Ascii Font", e.what_Said)
            ' af is reassigned before the confirmation is built, so the confirmation already
            ' appears in the new front font. The same holds for ac, asc, ef, ec and eac below,
            ' which wrap every reply.
            af = Config.Read("Settings", "Ascii Font")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Front Ascii Font:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "Ascii Color"

        ElseIf e.what_Said Like "" & trig & "ac *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            Config.Save("Settings", "Ascii Color", e.what_Said)
            ' The front color lands in the font tag of this very confirmation.
            ac = Config.Read("Settings", "Ascii Color")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Front Ascii Color:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "Ascii"

        ElseIf e.what_Said Like "" & trig & "ascii *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 6)
            Config.Save("Settings", "Ascii", e.what_Said)
            ' The front text is what precedes every reply, including this confirmation.
            asc = Config.Read("Settings", "Ascii")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Front Ascii:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "EndAsciiFont"

        ElseIf e.what_Said Like "" & trig & "ef *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            Config.Save("Settings", "EAscii Font", e.what_Said)
            ef = Config.Read("Settings", "EAscii Font")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Rear Ascii Font:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "EndAsciiColor"

        ElseIf e.what_Said Like "" & trig & "ec *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            Config.Save("Settings", "EAscii Color", e.what_Said)
            ec = Config.Read("Settings", "EAscii Color")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Rear Ascii Color:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "EndAscii"

        ElseIf e.what_Said Like "" & trig & "eascii *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 7)
            Config.Save("Settings", "EAscii", e.what_Said)
            ' The rear text closes every reply, including this confirmation.
            eac = Config.Read("Settings", "EAscii")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Rear Ascii:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "SepFont"

        ElseIf e.what_Said Like "" & trig & "sf *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            ' The separator font follows the same save-then-read pattern.
            Config.Save("Settings", "Sep Font", e.what_Said)
            sf = Config.Read("Settings", "Sep Font")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Seperator Font:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "Stats"

        ElseIf e.what_Said Like "" & trig & "stats *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 6)
            ' ListBox2 is rebuilt from the first column of ListView1 each time this command runs,
            ' so the lookup sees the operator list as it stands now.
            ListBox2.Items.Clear()
            For Each stats As ListViewItem In ListView1.Items
                ListBox2.Items.Add(stats.SubItems(0).Text)
            Next

            Dim ArTmp As New ArrayList
            For Each sr As String In ListBox2.Items
                If InStr(sr.ToLower, e.what_Said.ToLower) Then ArTmp.Add(sr)
            Next

            ' Only the zero-match and one-match cases send anything; when several operators match,
            ' no message is sent.
            If ArTmp.Count = 0 Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Operator Not Found") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

            ElseIf ArTmp.Count = 1 Then
                ' The loop finds the single match's position in ListBox2 and selects it, because
                ' the three stats reads below use SelectedItem as their key.
                For i As Integer = 0 To ListBox2.Items.Count - 1
                    If ListBox2.Items(i) = ArTmp(0) Then
                        ListBox2.SelectedIndex = i

                        Dim ejects As String
                        ejects = Estats.Read("Ejects", ListBox2.SelectedItem)
                        ' An empty read is shown as "0"; otherwise the stored text is shown.
                        ' Allows and kicks below are handled the same way.
                        If ejects = "" Then
                            ejects = "0"
                        Else
                            ejects = Estats.Read("Ejects", ListBox2.SelectedItem)
                        End If

                        Dim allows As String
                        allows = Astats.Read("Allows", ListBox2.SelectedItem)
                        If allows = "" Then
                            allows = "0"
                        Else
                            allows = Astats.Read("Allows", ListBox2.SelectedItem)
                        End If

                        Dim kicks As String
                        kicks = Kstats.Read("Kicks", ListBox2.SelectedItem)
                        If kicks = "" Then
                            kicks = "0"
                        Else
                            kicks = Kstats.Read("Kicks", ListBox2.SelectedItem)
                        End If

                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & BoldIt("" & ListBox2.SelectedItem & ":") & " " & Color1("Ejects:") & " " & BoldIt("" & ejects & "") & " " & Color1("Kicks:") & " " & BoldIt("" & kicks & "") & " " & Color1("Allows:") & " " & BoldIt("" & allows & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        ' Exit Sub ends the handler after the report, so later chains are not
                        ' tested for this line.
                        Exit Sub
                    End If
                Next
            End If

#End Region

#Region "ignore"

        ElseIf e.what_Said Like "" & trig & "x *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 2)
            ' CS1.ignore is called whatever the state of wesend; that flag only decides whether
            ' the result is echoed to chat. A return of "not found" signals failure, and any other
            ' return is shown as the name that was ignored.
            Dim ignoree As String = CS1.ignore(e.what_Said)
            If wesend = True Then
                If ignoree = "not found" Then
                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Unable To Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                Else
                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Ignored:") & " " & BoldIt("" & ignoree & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                End If
            End If

#End Region

#Region "unignore"

        ElseIf e.what_Said Like "" & trig & "unx *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)
            ' Same contract as ignore, through CS1.unignore.
            Dim unignoree As String = CS1.unignore(e.what_Said)
            If wesend = True Then
                If unignoree = "not found" Then
                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Unable To Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                Else
                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Unignored:") & " " & BoldIt("" & unignoree & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                End If
            End If

#End Region

#Region "load"

        ElseIf e.what_Said Like "" & trig & "load *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)
            ' Each request reloads ListView3 from apps.lst in the startup folder, splitting lines
            ' on "|": column 0 is the display name and column 1 the path that is launched.
            Rennelin.LoadLvw(ListView3, Application.StartupPath & "\apps.lst", "|")
            For Each apps As ListViewItem In ListView3.Items
                ' The typed text is matched case-insensitively against the path column, not the
                ' name, and the first hit is passed to Process.Start.
                If InStr(apps.SubItems(1).Text.ToLower, e.what_Said.ToLower) Then
                    System.Diagnostics.Process.Start(apps.SubItems(1).Text)
                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Loading....") & " " & BoldIt("" & apps.SubItems(0).Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    ' On a hit the handler ends here, so ListView3 keeps its loaded rows; only the
                    ' not-found path reaches the Clear below.
                    Exit Sub
                End If
            Next
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Application Not Found:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            clsMemory.Flush()
            ListView3.Items.Clear()

#End Region

#Region "dir"

        ElseIf e.what_Said Like "" & trig & "dir *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)
            ' Same flow as load, reading dirs.lst into ListView4 and handing the matched folder
            ' path to Process.Start.
            Rennelin.LoadLvw(ListView4, Application.StartupPath & "\dirs.lst", "|")
            For Each dirItem As ListViewItem In ListView4.Items
                If InStr(dirItem.SubItems(1).Text.ToLower, e.what_Said.ToLower) Then
                    System.Diagnostics.Process.Start(dirItem.SubItems(1).Text)
                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Opening Folder...") & " " & BoldIt("" & dirItem.SubItems(0).Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    Exit Sub
                End If
            Next
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Folder Not Found:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            clsMemory.Flush()
            ListView4.Items.Clear()

#End Region

#Region "allow"

        ElseIf e.what_Said Like "allow *" Then
            ' "allow " is six characters long, so Substring(6) leaves the name. Nothing happens at
            ' all unless RoomCtl.RoomControl.RoomOwner is True.
            e.what_Said = e.what_Said.Substring(6)
            If RoomCtl.RoomControl.RoomOwner = True Then
                Dim allowed As String = CS1.allow(e.what_Said)
                If wesend = True Then
                    If allowed = "not found" Then
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Unable To Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    Else
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Allowed:") & " " & BoldIt("" & allowed & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    End If
                End If

                ' The count is kept per sender, e.screenName, not per person allowed. Val turns an
                ' empty or non-numeric stored value into 0, so the first allow stores 1.
                allows = Astats.Read("Allows", e.screenName)
                allows = Val(allows) + 1
                Astats.Save("Allows", e.screenName, allows)
            End If

        End If
        e.what_Said = said

#End Region

#Region "Renaming"

        ' ren renames the file behind the selected playlist entry. PL needs a selection, because
        ' its index picks the full path out of Dirs at the same position.
        If e.what_Said Like "" & trig & "ren *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)

            Dim SongPath As String = Dirs.Items(PL.SelectedIndex)
            Song = Path.GetFileNameWithoutExtension(SongPath)
            Dir = Path.GetDirectoryName(SongPath)

            ' The old name is split on " - ": one part leaves Song as it is, two give Artist and
            ' Title, three put Album between them, and four put Track after Artist. With five or
            ' more parts no Case matches and those fields keep earlier values.
            Dim SongParts() As String = Split(Song, " - ")
            ' The play count is read under the old name and copied into ptimess, so it survives
            ' the RemoveKey below and can be stored again under the new name.
            ptimes = PlayTimes.Read("Play Times", Song)
            Dim ptimess As String
            ptimess = ptimes

            Select Case SongParts.GetUpperBound(0)
                Case 0
                    Song = Path.GetFileNameWithoutExtension(SongPath)
                Case 1
                    Artist = SongParts(0)
                    Title = SongParts(1)

                Case 2
                    Artist = SongParts(0)
                    Album = SongParts(1)
                    Title = SongParts(2)

                Case 3
                    Artist = SongParts(0)
                    Track = SongParts(1)
                    Album = SongParts(2)
                    Title = SongParts(3)

            End Select

            ' The selection is remembered here because PL is cleared below and loses it.
            Dim OldIndex As String = PL.SelectedIndex
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Renamed:") & " " & BoldIt("" & Song & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            ' Rename moves the file within its own folder to the typed name plus the original
            ' extension: "C:\Music\old.mp3" with "new" becomes "C:\Music\new.mp3". The "Renamed:"
            ' line above has already gone out before this call runs.
            Rename(SongPath, "" & Dir & "\" & e.what_Said & IO.Path.GetExtension(SongPath))
            PlayTimes.RemoveKey("Play Times", Song)
            Dim NewName As String = e.what_Said
            ' Both lists are emptied together before LoadDirectories refills them from each folder
            ' in MyDirectorys.
            PL.Items.Clear()
            Dirs.Items.Clear()
            For Each folder As String In MyDirectorys
                LoadDirectories(folder)
            Next
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("To:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            ' The old index is restored first as a fallback. The loop below then moves the
            ' selection to any entry equal to the new name, and with duplicates the last one wins.
            PL.SelectedIndex = OldIndex
            clsMemory.Flush()
            ' The count copied earlier is saved under the typed name, completing the move of the
            ' key from the old name.
            PlayTimes.Save("Play Times", e.what_Said, ptimess)

            For i As Integer = 0 To PL.Items.Count - 1
                If PL.Items(i) = NewName Then
                    PL.SelectedIndex = i
                End If
            Next

#End Region

#Region "Idler"

        ElseIf e.what_Said Like "" & trig & "idle *, *" Then
            ' The pattern requires ", ", so Split yields at least two parts: ".idle lunch, 10"
            ' gives reason "lunch" and interval "10". Any further ", " pieces after the second are
            ' not used.
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)
            Dim IdleParts() As String = Split(e.what_Said, ", ")
            IdleReason = IdleParts(0)
            IdleInterval = IdleParts(1)
            ' mins goes back to 0 before IdleTmr is enabled, on every idle command.
            mins = 0
            Me.IdleTmr.Enabled = True
            ' This confirmation is gated by isend, a different flag from the wesend used by ignore
            ' and the room commands.
            If isend = True Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Idler Started:") & " " & BoldIt("" & IdleParts(0) & "") & " " & Color1("Interval:") & " " & BoldIt("" & IdleParts(1) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            End If

#End Region

#Region "Count"

        ElseIf e.what_Said Like "" & trig & "count *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 6)

            ' Same matching as the p command, but the result is only reported; nothing is played
            ' or listed.
            Dim Matches As New ArrayList
            For Each sr As String In PL.Items
                If InStr(sr.ToLower, e.what_Said.ToLower) Then Matches.Add(sr)
            Next
            Dim pct As String
            pct = GetPercent(Matches.Count, PL.Items.Count, 100)

            ' The total is formatted as in the p branch; under "#,###" a count of 0 formats as
            ' empty text.
            Dim CountGotOne As String = Format(PL.Items.Count, "#,###")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & BoldIt("" & Matches.Count & "/" & CountGotOne & "") & " " & Color1("Matches Found For") & " " & BoldIt(e.what_Said & " (" & pct & "" & "%)") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & " ")

#End Region

#Region "Randome"

        ElseIf e.what_Said Like "" & trig & "r *" Then
            Try
                e.what_Said = e.what_Said.Substring(Len(trig) + 2)
                ' Each entry is lowercased but the typed text is used as given, so an argument
                ' with capitals finds nothing. Matches collect in rnd, a list control that lives
                ' across calls.
                For Each sr As String In PL.Items
                    If InStr(sr.ToLower, e.what_Said) Then rnd.Items.Add(sr)
                Next
                If rnd.Items.Count = 0 Then
                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("No Matches Found For:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                Else
                    ' One match is picked at the index RandomNumber returns and looked up in PL by
                    ' text; rnd is cleared only after that entry is found and played.
                    rnd.SelectedIndex = RandomNumber(rnd.Items.Count - 1, True)
                    For i As Integer = 0 To PL.Items.Count - 1
                        If PL.Items(i) = rnd.Items(rnd.SelectedIndex) Then
                            PL.SelectedIndex = i
                            PlaySelected()
                            rnd.Items.Clear()
                            Exit For
                        End If
                    Next
                End If

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
#End Region

#Region "KeyW"

        ElseIf e.what_Said Like "" & trig & "kw *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            ' The keyword is announced first, then passed to Rennelin.Keywordz.
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Aol Keyword:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Rennelin.Keywordz(e.what_Said)


#End Region

#Region "CapShart"

        ElseIf e.what_Said Like "" & trig & "scap *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)
            ' For the three caption commands the Rennelin call runs before the confirmation is
            ' sent.
            Rennelin.Startcap(e.what_Said)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Start Button Caption Changed:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "CapAol"

        ElseIf e.what_Said Like "" & trig & "acap *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)
            Rennelin.AOLChangeCaption(e.what_Said)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Aol Caption Changed:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "CapRoom"

        ElseIf e.what_Said Like "" & trig & "pcap *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)
            Rennelin.PeopleCaption(e.what_Said)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("People Here Caption Changed:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "AprivateRm"

        ElseIf e.what_Said Like "" & trig & "pr *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            ' The room commands pr, mts, ipr, bc and fr each announce the room name first and then
            ' call their Rennelin routine with the same text.
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Private Room:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Rennelin.PrivateRoom(e.what_Said)

#End Region

#Region "Town"

        ElseIf e.what_Said Like "" & trig & "mts *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Town Square Room:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Rennelin.MemTownSquare(e.what_Said)

#End Region

#Region "Illegal Private"

        ElseIf e.what_Said Like "" & trig & "ipr *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Illegal Private Room:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Rennelin.IllegalPr(e.what_Said)


#End Region

#Region "B1"

        ElseIf e.what_Said Like "" & trig & "bc *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Buddy Chat/Aim Room:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Rennelin.PrivateRoom1(e.what_Said)


#End Region

#Region "Friends Room"

        ElseIf e.what_Said Like "" & trig & "fr *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Friends Room:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Rennelin.FriendsRoom(e.what_Said)

#End Region

#Region "volume"

        ElseIf e.what_Said Like "" & trig & "vol *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)
            ' The tests run in order: non-numeric text is refused, anything above 100 is refused,
            ' anything below 1 (0, negatives, 0.5) is treated as mute and sets 0, and 1 to 100
            ' goes straight to the player's volume.
            If Not IsNumeric(e.what_Said) Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Numbers 1-100 Only") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            ElseIf e.what_Said > 100 Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Use Numbers 1-100 Only") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            ElseIf (e.what_Said < 1) Then
                mp.settings.volume = 0
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Volume Set:") & " " & BoldIt("Mute") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Else
                mp.settings.volume = e.what_Said
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Volume Set:") & " " & BoldIt("" & e.what_Said & "%") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            End If

#End Region

#Region "notes"

        ElseIf e.what_Said Like "" & trig & "sn *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            Dim ns As String = e.what_Said
            ' A new Notes form serves only as a buffer through its ListBox1: notes.lst is loaded
            ' into it, the new note appended and the list saved back. The form itself is not shown
            ' here.
            Dim n As New Notes
            LoadList(n.ListBox1, Application.StartupPath & "\notes.lst")
            n.ListBox1.Items.Add(ns)
            ' The reported number is the count after the append, which is the new note's 1-based
            ' position: with 4 saved notes the reply says "Note #5". The reply is sent before the
            ' save below.
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Note #") & "" & BoldIt("" & n.ListBox1.Items.Count & ":") & " " & Color1("Added") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            SaveList(Application.StartupPath & "\notes.lst", n.ListBox1)

        End If
        e.what_Said = said

#End Region

#Region "Ejects"

        ' Any qualifying line that starts with "e " triggers an eject, so ordinary chat beginning
        ' that way is taken as this command. Substring(2) drops the "e ".
        If e.what_Said Like "e *" Then
            e.what_Said = e.what_Said.Substring(2)
            If RoomCtl.RoomControl.RoomOwner = True Then
                ' The name passes through FixScreenName before CS1.eject; the kick command below
                ' passes the name unchanged.
                Dim ejected As String = CS1.eject(FixScreenName(e.what_Said))
                If wesend = True Then
                    If ejected = "not found" Then
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Unable To Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    Else
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Ejected:") & " " & BoldIt("" & ejected & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    End If
                End If

                ' As with allows, the count is per sender, and Val makes the first eject store 1.
                ' The Exit Sub then stops kick and every later chain, so the restore below only
                ' runs when no eject took place.
                ejects = Estats.Read("Ejects", e.screenName)
                ejects = Val(ejects) + 1
                Estats.Save("Ejects", e.screenName, ejects)
                Exit Sub
            End If
        End If
        e.what_Said = said

        If e.what_Said Like "kick *" Then
            ' "kick " is five characters long, so Substring(5) leaves the name.
            e.what_Said = e.what_Said.Substring(5)
            If RoomCtl.RoomControl.RoomOwner = True Then
                ' A kick is an eject, then Wait(200), then an allow of the same name, so the
                ' person can come back in. The allow's return value is not checked, and the reply
                ' reports only the eject result.
                Dim kicked As String = CS1.eject(e.what_Said)
                Wait(200)
                CS1.allow(e.what_Said)
                If wesend = True Then
                    If kicked = "not found" Then
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Unable To Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    Else
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Kicked:") & " " & BoldIt("" & kicked & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    End If
                End If

                kicks = Kstats.Read("Kicks", e.screenName)
                kicks = Val(kicks) + 1
                Kstats.Save("Kicks", e.screenName, kicks)
            End If
        End If
        e.what_Said = said

#End Region

#Region "profile"

        If e.what_Said Like "" & trig & "pro *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)
            ' The rest of the line goes to Profile unchanged.
            Profile(e.what_Said)

#End Region

#Region "Operators"

        ElseIf e.what_Said Like "op *, *" Then
            e.what_Said = e.what_Said.Substring(3)
            If RoomCtl.RoomControl.RoomOwner = True Then
                ' The pattern guarantees ", ", so opdets has at least two parts: "op Some One, 2"
                ' gives name "some one" and level "2". The whole text is lowercased before the
                ' split.
                Dim opdets() As String = Split(e.what_Said.ToLower, ", ")
                Dim RoomNames As New ArrayList
                ' The result of RoomCtl.RoomControl.AddRoom(False) is split on commas. The loop
                ' stops at GetUpperBound - 1, so the piece after the last comma is not taken, and
                ' each piece kept goes through FixScreenName.
                Dim RoomList() As String = Split(RoomCtl.RoomControl.AddRoom(False), ",")
                For i As Integer = 0 To RoomList.GetUpperBound(0) - 1
                    RoomNames.Add(FixScreenName(RoomList(i)))
                Next

                For Each op As ListViewItem In ListView1.Items
                    ' Names are compared lowercased with every space removed, as a substring test,
                    ' so "bob" counts as already present when an operator "Big Bob 2" exists.
                    If InStr(Replace((op.Text).ToLower, " ", ""), Replace(opdets(0), " ", "")) Then
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Operator Already Exists:") & " " & BoldIt("" & op.Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        Exit Sub
                    End If
                Next

                ' Only names found in the room list can be added. The first name containing the
                ' typed text is used, and Exit Sub follows whether or not the level was accepted.
                For Each cop As String In RoomNames
                    If InStr(Replace((cop).ToLower, " ", ""), Replace(opdets(0), " ", "")) Then
                        ' OrElse keeps the numeric comparison from running on non-numeric text;
                        ' the level must be numeric and not above 2.
                        If Not IsNumeric(opdets(1)) OrElse opdets(1) > 2 Then
                            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Level 1 Or 2 Only") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        Else
                            Dim lvi As New ListViewItem(cop)
                            lvi.SubItems.Add(opdets(1))
                            ListView1.Items.Add(lvi)
                            ' Ops.lst is rewritten from the whole of ListView1, with "@" between
                            ' columns; the new row holds the room list's spelling of the name and
                            ' the level.
                            SaveLvw(Application.StartupPath & "\Ops.lst", ListView1, "@")
                            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Operator Added:") & " " & BoldIt("" & lvi.Text & "") & " " & Color1("Level:") & " " & BoldIt("" & opdets(1) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        End If
                        Exit Sub
                    End If
                Next

                ' Reached only when neither an operator nor a room name matched; the reply echoes
                ' the whole "name, level" text.
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Cannot Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                clsMemory.Flush()
            End If

        ElseIf e.what_Said Like "deop *" Then
            e.what_Said = e.what_Said.Substring(5)
            If RoomCtl.RoomControl.RoomOwner = True Then
                ' Only the part before any ", " is used as the name.
                Dim opdets() As String = Split(e.what_Said.ToLower, ", ")
                Dim RoomNames As New ArrayList
                Dim RoomList() As String = Split(RoomCtl.RoomControl.AddRoom(False), ",")
                For i As Integer = 0 To RoomList.GetUpperBound(0) - 1
                    RoomNames.Add(RoomList(i))
                Next

                For Each op As ListViewItem In ListView1.Items
                    If InStr(Replace((op.Text).ToLower, " ", ""), Replace(opdets(0), " ", "")) Then
                        ' Exit Sub right after Remove means the For Each never advances over the
                        ' changed collection.
                        ListView1.Items.Remove(op)
                        SaveLvw(Application.StartupPath & "\Ops.lst", ListView1, "@")
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Removed Operator:") & " " & BoldIt("" & op.Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        Exit Sub
                    End If
                Next

                ' This second search only serves to report that someone in the room is not an
                ' operator; when the name matches neither list, no message is sent.
                For Each cop As String In RoomNames
                    If InStr(Replace((cop).ToLower, " ", ""), Replace(opdets(0), " ", "")) Then
                        Dim lvi As New ListViewItem(cop)
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Operator Doesnt Exist:") & " " & BoldIt("" & lvi.Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        Exit Sub
                    End If
                Next
            End If

#End Region

#Region "immuned"

        ElseIf e.what_Said Like "imm *" Then
            ' "imm " is four characters long, so Substring(4) leaves the name.
            e.what_Said = e.what_Said.Substring(4)
            If RoomCtl.RoomControl.RoomOwner = True Then
                Dim RoomNames As New ArrayList
                Dim RoomList() As String = Split(RoomCtl.RoomControl.AddRoom(False), ",")
                For i As Integer = 0 To RoomList.GetUpperBound(0) - 1
                    RoomNames.Add(FixScreenName(RoomList(i)))
                Next

                ' The same space-stripped, lowercased substring test as op, run against the
                ' immunity list in ListView2.
                For Each ops As ListViewItem In ListView2.Items
                    If InStr(Replace((ops.Text).ToLower, " ", ""), Replace(e.what_Said.ToLower, " ", "")) Then
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Already Immuned:") & " " & BoldIt("" & ops.Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        Exit Sub
                    End If
                Next

                For Each cop As String In RoomNames
                    If InStr(Replace((cop).ToLower, " ", ""), Replace(e.what_Said.ToLower, " ", "")) Then
                        Dim lvi As New ListViewItem(cop)
                        lvi.SubItems.Add("immune")
                        ListView2.Items.Add(lvi)
                        ' Immuned.lst is rewritten from ListView2, each row holding the name and
                        ' the text "immune".
                        SaveLvw(Application.StartupPath & "\Immuned.lst", ListView2, "@")
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Immunity Granted:") & " " & BoldIt("" & lvi.Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        Exit Sub
                    End If
                Next

                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Cannot Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            End If

        ElseIf e.what_Said Like "umm *" Then
            e.what_Said = e.what_Said.Substring(4)
            If RoomCtl.RoomControl.RoomOwner = True Then
                Dim RoomNames As New ArrayList
                Dim RoomList() As String = Split(RoomCtl.RoomControl.AddRoom(False), ",")
                For i As Integer = 0 To RoomList.GetUpperBound(0) - 1
                    RoomNames.Add(RoomList(i))
                Next

                ' Removal mirrors deop, with the same Exit Sub right after Remove.
                For Each ops As ListViewItem In ListView2.Items
                    If InStr(Replace((ops.Text).ToLower, " ", ""), Replace(e.what_Said.ToLower, " ", "")) Then
                        ListView2.Items.Remove(ops)
                        SaveLvw(Application.StartupPath & "\Immuned.lst", ListView2, "@")
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("No Longer Immuned:") & " " & BoldIt("" & ops.Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        Exit Sub
                    End If
                Next

                ' Reached only when no immunity entry matched.
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Cannot Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            End If

#End Region

#Region "Driver"

        ElseIf e.what_Said Like "" & trig & "free *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)
            ' free and drive hand the remainder to FreeDrive and DriveStats without checks.
            FreeDrive(e.what_Said)

        ElseIf e.what_Said Like "" & trig & "drive *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 6)
            DriveStats(e.what_Said)

        ElseIf e.what_Said Like "" & trig & "url *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Visiting Website:") & " " & BoldIt("http://www." & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Rennelin.www(e.what_Said)

        ElseIf e.what_Said Like "" & trig & "google *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 7)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Google Search:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Rennelin.google(e.what_Said)

#End Region

#Region "Math"

        ElseIf e.what_Said Like "" & trig & "add * + *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)
            ' The text after "add " is split on "+": "12 + 30" gives "12 " and " 30". Assigning to
            ' Integer converts the text and drops the spaces, and a decimal part is rounded, so
            ' "2.5" becomes 2. Non-numeric parts throw, and this chain has no Try.
            Dim parts() As String = Split(e.what_Said, "+")
            Dim one As Integer = parts(0)
            Dim two As Integer = parts(1)
            Dim three As Integer = one + two
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("" & one & " + " & two & " =") & " " & BoldIt("" & three & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

        ElseIf e.what_Said Like "" & trig & "subtract * - *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 9)
            ' A minus sign on the first number leaves an empty first part that cannot convert to
            ' Integer: "-5 - 3" splits into "", "5 " and " 3".
            Dim parts() As String = Split(e.what_Said, "-")
            Dim one As Integer = parts(0)
            Dim two As Integer = parts(1)
            Dim three As Integer = one - two
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("" & one & " - " & two & " =") & " " & BoldIt("" & three & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

        ElseIf e.what_Said Like "" & trig & "multiply * x *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 9)
            ' The split is on the letter x, so "6 x 7" gives parts "6 " and " 7" and the reply "6
            ' x 7 = 42".
            Dim parts() As String = Split(e.what_Said, "x")
            Dim one As Integer = parts(0)
            Dim two As Integer = parts(1)
            Dim three As Integer = one * two
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("" & one & " x " & two & " =") & " " & BoldIt("" & three & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

        ElseIf e.what_Said Like "" & trig & "divide * / *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 7)
            Dim parts() As String = Split(e.what_Said, "/")
            Dim one As Integer = parts(0)
            Dim two As Integer = parts(1)
            ' The / operator on two Integers yields a Double, so "7 / 2" gives 3.5, and a zero
            ' divisor gives infinity or NaN instead of an exception.
            Dim three As Double = one / two
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("" & one & " / " & two & " =") & " " & BoldIt("" & three & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "Banwords"

        ElseIf e.what_Said Like "bw *" Then
            e.what_Said = e.what_Said.Substring(3)
            ' Bare "bw " adds a ban word, and the whole list is written to BanWords.lst after each
            ' addition.
            BanWords.Items.Add(e.what_Said)
            SaveList(Application.StartupPath & "\BanWords.lst", BanWords)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Ban Word Added:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "Format"

        ElseIf e.what_Said Like "" & trig & "format *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 7)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Formatting Screennname:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Rennelin.formatsn(e.what_Said)

#End Region

#Region "Ff"

        ElseIf e.what_Said Like "" & trig & "ff *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            ' currentPosition is a Double, so adding the string converts it numerically: at 30
            ' seconds, ".ff 10" moves to 40. Non-numeric text throws.
            mp.Ctlcontrols.currentPosition = mp.Ctlcontrols.currentPosition + e.what_Said
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Fast Forward:") & " " & BoldIt("" & e.what_Said & "") & " " & Color1("Seconds") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "Rw"

        ElseIf e.what_Said Like "" & trig & "rw *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            ' Rewind subtracts the same way: at 30 seconds, ".rw 10" moves to 20.
            mp.Ctlcontrols.currentPosition = mp.Ctlcontrols.currentPosition - e.what_Said
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Rewind:") & " " & BoldIt("" & e.what_Said & "") & " " & Color1("Seconds") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "SaveS"

        ElseIf e.what_Said Like "" & trig & "ss *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 3)
            ' A style is a separate INI file in the startup folder named after the argument, so
            ' ".ss night" writes "night.ini". The chatsend texts are read from Custom and the
            ' formatting from Config's Settings, and all are copied into the new file's Chatsends
            ' section.
            Style = New INI(Application.StartupPath & "\" & e.what_Said & ".ini")

            Dim kcust As String
            kcust = Custom.Read(" chatsends", "random")
            Dim knext As String
            knext = Custom.Read(" chatsends", "next")
            Dim kback As String
            kback = Custom.Read(" chatsends", "back")
            Dim kpause As String
            kpause = Custom.Read(" chatsends", "pause")
            Dim kstop As String
            kstop = Custom.Read(" chatsends", "stop")
            Dim kresume As String
            kresume = Custom.Read(" chatsends", "resume")
            Dim kplay As String
            kplay = Custom.Read(" chatsends", "play")
            Dim kinfo As String
            kinfo = Custom.Read(" chatsends", "info")
            Dim krepeat As String
            krepeat = Custom.Read(" chatsends", "repeat")
            Dim kignore As String
            kignore = Custom.Read(" chatsends", "ignore")
            Dim kunignore As String
            kunignore = Custom.Read(" chatsends", "unignore")
            Dim kidle As String
            kidle = Custom.Read(" chatsends", "idle")

            Dim kcolor1 As String
            kcolor1 = Config.Read("Settings", "Color 1")
            Dim kcolor2 As String
            kcolor2 = Config.Read("Settings", "Color 2")
            Dim ksepcolor As String
            ksepcolor = Config.Read("Settings", "Sep Color")
            Dim kfont1 As String
            kfont1 = Config.Read("Settings", "Font 1")
            Dim kfont2 As String
            kfont2 = Config.Read("Settings", "Font 2")
            Dim ksepfont As String
            ksepfont = Config.Read("Settings", "Sep Font")
            Dim kaf As String
            kaf = Config.Read("Settings", "Ascii Font")
            Dim kac As String
            kac = Config.Read("Settings", "Ascii Color")
            Dim kasci As String
            kasci = Config.Read("Settings", "Ascii")
            Dim kef As String
            kef = Config.Read("Settings", "EAscii Font")
            Dim kec As String
            kec = Config.Read("Settings", "EAscii Color")
            Dim keasci As String
            keasci = Config.Read("Settings", "EAscii")

            Style.Save("Chatsends", "Random", kcust)
            Style.Save("Chatsends", "Next", knext)
            Style.Save("Chatsends", "Back", kback)
            Style.Save("Chatsends", "Pause", kpause)
            Style.Save("Chatsends", "Stop", kstop)
            Style.Save("Chatsends", "Resume", kresume)
            Style.Save("Chatsends", "Play", kplay)
            Style.Save("Chatsends", "Info", kinfo)
            Style.Save("Chatsends", "Repeat", krepeat)
            Style.Save("Chatsends", "Ignore", kignore)
            Style.Save("Chatsends", "Unignore", kunignore)
            Style.Save("Chatsends", "Idle", kidle)

            Style.Save("Chatsends", "Color 1", kcolor1)
            Style.Save("Chatsends", "Color 2", kcolor2)
            Style.Save("Chatsends", "Sep Color", ksepcolor)
            Style.Save("Chatsends", "Font 1", kfont1)
            Style.Save("Chatsends", "Font 2", kfont2)
            Style.Save("Chatsends", "Sep Font", ksepfont)
            Style.Save("Chatsends", "Ascii Font", kaf)
            Style.Save("Chatsends", "Ascii Color", kac)
            Style.Save("Chatsends", "Ascii", kasci)
            Style.Save("Chatsends", "EAscii Font", kef)
            Style.Save("Chatsends", "EAscii Color", kec)
            Style.Save("Chatsends", "EAscii", keasci)

            ' The new style becomes the current one in Config, is added to Styles, KillDupes runs
            ' on that list, and the list is saved to Styles.lst.
            stylez = e.what_Said
            Config.Save("settings", "style", stylez)
            Styles.Items.Add(e.what_Said)
            KillDupes(Styles)
            SaveList(Application.StartupPath & "\Styles.lst", Styles)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Style Saved:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

#End Region

#Region "loadstyle"

        ElseIf e.what_Said Like "" & trig & "ls *" Then
            Try
                e.what_Said = e.what_Said.Substring(Len(trig) + 3)
                ' sty is a shared list that links this command to the s command: it is cleared,
                ' then filled with each style name containing the typed text.
                sty.Clear()
                For Each styleName As String In Styles.Items
                    ' Style names are lowercased here, but the typed text is not.
                    If InStr(Rennelin.Ltrim(styleName.ToLower), e.what_Said) Then sty.Add(styleName)
                Next
                Select Case sty.Count
                    Case Is = 0
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Style Not Found:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

                    Case Is = 1
                        ' With exactly one match, every format and chatsend field is loaded from
                        ' that style's INI at once, the style is recorded in Config, and sty is
                        ' cleared.
                        Style = New INI(Application.StartupPath & "\" & sty(0) & ".ini")
                        c1 = Style.Read("Chatsends", "Color 1")
                        c2 = Style.Read("Chatsends", "Color 2")
                        sc = Style.Read("Chatsends", "Sep Color")
                        f1 = Style.Read("Chatsends", "Font 1")
                        f2 = Style.Read("Chatsends", "Font 2")
                        sf = Style.Read("Chatsends", "Sep Font")
                        af = Style.Read("Chatsends", "Ascii Font")
                        ac = Style.Read("Chatsends", "Ascii Color")
                        asc = Style.Read("Chatsends", "Ascii")
                        ef = Style.Read("Chatsends", "EAscii Font")
                        ec = Style.Read("Chatsends", "EAscii Color")
                        eac = Style.Read("Chatsends", "EAscii")
                        custrand = Style.Read("chatsends", "random")
                        custnxt = Style.Read("chatsends", "next")
                        custbck = Style.Read("chatsends", "back")
                        custpse = Style.Read("chatsends", "pause")
                        custstop = Style.Read("chatsends", "stop")
                        custrsm = Style.Read("chatsends", "resume")
                        custplay = Style.Read("chatsends", "play")
                        custinfo = Style.Read("chatsends", "info")
                        custrpt = Style.Read("chatsends", "repeat")
                        custign = Style.Read("chatsends", "ignore")
                        custunign = Style.Read("chatsends", "unignore")
                        custidle = Style.Read("chatsends", "idle")
                        stylez = sty(0)
                        Config.Save("settings", "style", stylez)
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Style Loaded:") & " " & BoldIt("" & sty(0) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        sty.Clear()

                    Case Else
                        ' With several matches, each one is listed with a 1-based number, and
                        ' Wait(700) is called before every line. sty is left filled so a following
                        ' s command can choose by number.
                        For i As Integer = 0 To sty.Count - 1
                            Wait(700)
                            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Type") & " " & BoldIt("<u>" & trig & "S " & i + 1 & "</u>:") & " " & Color1("For") & " " & BoldIt("<u>" & sty(i) & "</u>") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        Next
                End Select
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

#End Region

#Region "LoadNote"

        ElseIf e.what_Said Like "" & trig & "rn *" Then
            Try
                Dim noteList As New ArrayList
                ' ListBox3 is loaded from notes.lst before each search.
                LoadList(ListBox3, Application.StartupPath & "\notes.lst")
                e.what_Said = e.what_Said.Substring(Len(trig) + 3)
                noteList.Clear()
                For Each note As String In ListBox3.Items
                    If InStr(Rennelin.Ltrim(note.ToLower), e.what_Said.ToLower) Then noteList.Add(note)
                Next
                If noteList.Count = 0 Then
                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("No Matches Found For:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                Else
                    ' Numbers in the reply count matches, not positions in notes.lst: if notes 2
                    ' and 7 match, they are shown as #1 and #2.
                    For i As Integer = 0 To noteList.Count - 1
                        Wait(700)
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("#") & "" & BoldIt("<u>" & i + 1 & "</u>: " & noteList(i) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    Next
                End If
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

#End Region

#Region "style"

        ElseIf e.what_Said Like "" & trig & "s *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 2)
            ' OrElse keeps CInt from running on non-numeric text. The number must lie between 1
            ' and sty.Count, so once sty has been cleared, or when no ls listing came first, every
            ' number is refused.
            If Not IsNumeric(e.what_Said) OrElse CInt(e.what_Said) > sty.Count OrElse CInt(e.what_Said) < 1 Then
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Invalid Style Integer") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Else
                ' The 1-based choice picks sty(n - 1): after a listing of three styles, ".s 2"
                ' loads sty(1). Fields are loaded as in the single-match ls case, and clearing sty
                ' afterwards means one listing serves one choice.
                Style = New INI(Application.StartupPath & "\" & sty(e.what_Said - 1) & ".ini")
                c1 = Style.Read("Chatsends", "Color 1")
                c2 = Style.Read("Chatsends", "Color 2")
                sc = Style.Read("Chatsends", "Sep Color")
                f1 = Style.Read("Chatsends", "Font 1")
                f2 = Style.Read("Chatsends", "Font 2")
                sf = Style.Read("Chatsends", "Sep Font")
                af = Style.Read("Chatsends", "Ascii Font")
                ac = Style.Read("Chatsends", "Ascii Color")
                asc = Style.Read("Chatsends", "Ascii")
                ef = Style.Read("Chatsends", "EAscii Font")
                ec = Style.Read("Chatsends", "EAscii Color")
                eac = Style.Read("Chatsends", "EAscii")
                custrand = Style.Read("chatsends", "random")
                custnxt = Style.Read("chatsends", "next")
                custbck = Style.Read("chatsends", "back")
                custpse = Style.Read("chatsends", "pause")
                custstop = Style.Read("chatsends", "stop")
                custrsm = Style.Read("chatsends", "resume")
                custplay = Style.Read("chatsends", "play")
                custinfo = Style.Read("chatsends", "info")
                custrpt = Style.Read("chatsends", "repeat")
                custign = Style.Read("chatsends", "ignore")
                custunign = Style.Read("chatsends", "unignore")
                custidle = Style.Read("chatsends", "idle")
                stylez = sty(e.what_Said - 1)
                Config.Save("settings", "style", stylez)
                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Style Loaded:") & " " & BoldIt("" & sty(e.what_Said - 1) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                sty.Clear()
            End If

        End If
        e.what_Said = said

#End Region

        ' The two-part form is tested first, because the plain "def *" pattern would also match
        ' ".def word, 2" and take "word, 2" as the word.
        If e.what_Said Like "" & trig & "def *, *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)
            Dim def() As String = Split(e.what_Said, ", ")
            ' ".def run, 3" asks MultiDef for definition 3 of "run", with def(1) passed as text.
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & BoldIt("Getting") & " " & Color1("Definition <b>#" & def(1) & "</b> For") & "  " & BoldIt("" & def(0) & "") & "")
            MultiDef(def(0), def(1))

        ElseIf e.what_Said Like "" & trig & "def *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 4)
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Getting Definition For") & " " & BoldIt("" & e.what_Said & "") & "")
            ' Without a number, MultiDef is asked for the first definition.
            MultiDef(e.what_Said, 1)

        End If
        e.what_Said = said

        ' This chain is tested last, so every earlier chain on this same line used the old
        ' trigger; from the next line on, all trig patterns use the value read back from Config.
        If e.what_Said Like "" & trig & "trig *" Then
            e.what_Said = e.what_Said.Substring(Len(trig) + 5)
            Config.Save("Settings", "Trigger", e.what_Said)
            trig = Config.Read("Settings", "Trigger")
            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("New Trigger:") & " " & BoldIt("Saved") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")

        End If
    End Sub

#End Region

End Class
