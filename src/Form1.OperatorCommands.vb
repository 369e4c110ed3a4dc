Imports RoomCtl.RoomControl
Imports System.DateTime
Imports System.Net.Sockets
Imports System.Windows.Forms.Timer

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "ChatScan Event"
    ''' <summary>
    ''' Each chat line comes through here and is tested against the commands in turn. Operator
    ''' commands need RoomOwner() and a sender listed in ListView1, the operators list whose second
    ''' column holds the level and which is saved to Ops.lst. ListView2 holds immune names and is
    ''' saved to Immuned.lst. A branch that finishes with Exit Sub skips every later check,
    ''' including the entry greeting and the ban-word eject. A branch that falls through lets the
    ''' same line reach the later tests.
    ''' </summary>
    Private Sub CS3_ChatScan(ByVal sender As System.Object, ByVal e As Axfscan.__K_Scan_ChatScanEvent) Handles CS3.ChatScan
        ' Only op?, stats?, e, kick, allow, deop and op sit inside this block. The imm and umm
        ' commands test RoomOwner() on their own further down.
        If RoomOwner() Then
            If e.what_Said = "op?" Then
                For Each lvi As ListViewItem In ListView1.Items
                    ' Ltrim on both sides lets a leading space in a stored name still match the
                    ' sender. A sender listed in more than one row gets one reply per row.
                    If Ltrim(e.screenName) = Ltrim(lvi.Text) Then
                        ' The level shown is the second column of the matching operator row.
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " <font face=""" & f1 & """><font color=#" & c1 & "><b>" & StrConv(e.screenName, VbStrConv.ProperCase) & "</b> <font color=#" & c2 & ">You Are A Level <font face=""" & f1 & """><font color=#" & c1 & "><b>" & lvi.SubItems(1).Text & "</b> <font color=#" & c2 & ">Operator <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    End If
                Next
            ElseIf e.what_Said = "stats?" Then
                For Each lvi As ListViewItem In ListView1.Items
                    If Ltrim(e.screenName) = Ltrim(lvi.Text) Then
                        ' Each counter starts as "0" when the stats file has no entry yet for this
                        ' operator, so the reply never shows a blank.
                        ejects = Estats.Read("Ejects", e.screenName, "")
                        If ejects = "" Then
                            ejects = "0"
                        Else
                            ejects = Estats.Read("Ejects", e.screenName, "")
                        End If
                        allows = Astats.Read("Allows", e.screenName, "")
                        If allows = "" Then
                            allows = "0"
                        Else
                            allows = Astats.Read("Allows", e.screenName, "")
                        End If
                        kicks = Kstats.Read("Kicks", e.screenName, "")
                        If kicks = "" Then
                            kicks = "0"
                        Else
                            kicks = Kstats.Read("Kicks", e.screenName, "")
                        End If
                        ' Gives one line with the sender's eject, kick and allow totals. These are
                        ' the same counters that the e, kick and allow branches raise.
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & BoldIt("" & e.screenName & ":") & " " & Color1("Ejects:") & " " & BoldIt("" & ejects & "") & " " & Color1("Kicks:") & " " & BoldIt("" & kicks & "") & " " & Color1("Allows:") & " " & BoldIt("" & allows & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    End If
                Next
            ElseIf e.what_Said Like "e *" Then
                ' Drops the "e " prefix so that only the target name is left in what_Said.
                e.what_Said = e.what_Said.Substring(2)
                For Each lvi As ListViewItem In ListView1.Items
                    If Ltrim(e.screenName) = Ltrim(lvi.Text) Then
                        For Each prot As ListViewItem In ListView1.Items
                            ' The test asks whether the target appears anywhere inside an
                            ' operator's name, so "ann" is blocked by an operator named "joanne".
                            ' The sender is always in this list, so an empty target always stops
                            ' here. InStr returns 1 for an empty search string.
                            If InStr(Ltrim(prot.Text), e.what_Said) Then
                                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Operator Protection") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                Exit Sub
                            End If
                        Next
                        ' Names in sns are checked the same way with both sides lowercased, so a
                        ' differently cased target still matches.
                        For Each opprot As String In sns
                            If InStr(Ltrim(opprot.ToLower), e.what_Said.ToLower) Then
                                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Override Protection") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                Exit Sub
                            End If
                        Next
                        ' The immune names are searched without Ltrim, unlike the operator names
                        ' above.
                        For Each lvi2 As ListViewItem In ListView2.Items
                            If InStr(lvi2.Text, e.what_Said) Then
                                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Immunity Protection") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                Exit Sub
                            End If
                        Next
                        ' CS3.eject returns either the text "not found" or the name it acted on,
                        ' and that value decides which reply is sent.
                        Dim ejected As String = CS3.eject(e.what_Said)
                        ' wesend only mutes the chat reply. The eject itself and the stats update
                        ' below still happen when it is False.
                        If wesend Then
                            If ejected = "not found" Then
                                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Unable To Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                            Else
                                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Ejected:") & " " & BoldIt("" & ejected & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                            End If
                        End If
                        ' The counter rises even when the target was not found, so it counts eject
                        ' commands issued rather than people removed.
                        ejects = Estats.Read("Ejects", e.screenName, "")
                        If ejects = "" Then ejects = "0"
                        ' The stored text is converted for the addition, so "3" + 1 gives 4, which
                        ' is then kept as the string "4".
                        ejects = ejects + 1
                        Estats.Save("Ejects", e.screenName, ejects)
                        ' Ending here stops the line from reaching the imm, greeting and ban-word
                        ' checks. A sender who is not an operator instead falls through with
                        ' what_Said already shortened.
                        Exit Sub
                    End If
                Next
            End If
            ' This is a separate If rather than part of the ElseIf chain above, so it is tested
            ' even after one of those branches ran without exiting.
            If e.what_Said Like "kick *" Then
                Try
                    ' Drops "kick " and leaves only the target name.
                    e.what_Said = e.what_Said.Substring(5)
                    For Each lvi As ListViewItem In ListView1.Items
                        If Ltrim(e.screenName) = Ltrim(lvi.Text) Then
                            ' Operators are checked first, then immune names, then sns. That is a
                            ' different order from the eject branch, but any match ends the
                            ' command the same way.
                            For Each prot As ListViewItem In ListView1.Items
                                If InStr(Ltrim(prot.Text), e.what_Said) Then
                                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Operator Protection") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                    Exit Sub
                                End If
                            Next
                            For Each lvi2 As ListViewItem In ListView2.Items
                                If InStr(Ltrim(lvi2.Text), e.what_Said) Then
                                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Immunity Protection") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                    Exit Sub
                                End If
                            Next
                            For Each opprot As String In sns
                                If InStr(Ltrim(opprot.ToLower), e.what_Said.ToLower) Then
                                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Override Protection") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                    Exit Sub
                                End If
                            Next
                            ' A kick is an eject followed by an allow, so the target is removed
                            ' but may come back in.
                            Dim kicked As String = CS3.eject(e.what_Said)
                            ' The short wait separates the eject from the allow so the two are not
                            ' sent back to back.
                            Wait(200)
                            CS3.allow(e.what_Said)
                            If wesend Then
                                If kicked = "not found" Then
                                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Unable To Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                Else
                                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Kicked:") & " " & BoldIt("" & kicked & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                End If
                            End If
                            kicks = Kstats.Read("Kicks", e.screenName, "")
                            If kicks = "" Then kicks = "0"
                            kicks = kicks + 1
                            Kstats.Save("Kicks", e.screenName, kicks)
                            Exit Sub
                        End If
                    Next
                Catch ex As Exception
                    ' Errors from the kick branch are shown in a local message box, not in the
                    ' chat.
                    MsgBox(ex.ToString)
                End Try
            ElseIf e.what_Said Like "allow *" Then
                ' Drops "allow " and leaves only the target name. No protection lists are checked
                ' for an allow.
                e.what_Said = e.what_Said.Substring(6)
                For Each lvi As ListViewItem In ListView1.Items
                    If Ltrim(e.screenName) = Ltrim(lvi.Text) Then
                        ' There is no Exit Sub after an allow, so a sender listed in several rows
                        ' allows the target once per row. The line then goes on to the later
                        ' checks.
                        Dim allowed As String = CS3.allow(e.what_Said)
                        If wesend Then
                            If allowed = "not found" Then
                                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Unable To Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                            Else
                                Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Allowed:") & " " & BoldIt("" & allowed & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                            End If
                        End If
                        ' The allow count rises for every matching operator row, even when the
                        ' result was "not found".
                        allows = Astats.Read("Allows", e.screenName, "")
                        If allows = "" Then allows = "0"
                        allows = allows + 1
                        Astats.Save("Allows", e.screenName, allows)
                    End If
                Next
            ElseIf e.what_Said Like "deop *" Then
                Try
                    ' Drops "deop " and leaves only the target name.
                    e.what_Said = e.what_Said.Substring(5)
                    For Each lvi As ListViewItem In ListView1.Items
                        ' Here the sender is matched by lowercasing both names, where the earlier
                        ' branches used Ltrim. Only level 1 operators get past the next test.
                        If e.screenName.ToLower = lvi.Text.ToLower Then
                            Dim Level As String = lvi.SubItems(1).Text
                            If Level = "1" Then
                                ' Only the first part is used, so anything after ", " is ignored.
                                ' "deop Amy Lee, 2" becomes "amy lee".
                                Dim opdets() As String = Split(e.what_Said.ToLower, ", ")
                                Dim RoomNames As New ArrayList
                                Dim RoomList() As String = Split(AddRoom(False), ",")
                                ' The loop stops one short of the upper bound, so the last piece
                                ' of the split is left out. For "amy,bob," that piece is empty,
                                ' leaving amy and bob.
                                For i = 0 To RoomList.GetUpperBound(0) - 1
                                    RoomNames.Add(RoomList(i))
                                Next
                                For Each il As ListViewItem In ListView1.Items
                                    ' Spaces are removed and the text is lowercased before the
                                    ' substring test, so "amylee" matches an operator stored as
                                    ' "Amy Lee".
                                    If InStr(Replace(il.Text.ToLower, " ", ""), Replace(opdets(0), " ", "")) Then
                                        ' A level 1 match only sends an error and the loop goes
                                        ' on. A level 2 match is removed, the list is saved, and
                                        ' the command ends. Other levels are left untouched.
                                        If il.SubItems(1).Text = "1" Then
                                            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Cannot Remove Level 1 Operator") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                        ElseIf il.SubItems(1).Text = "2" Then
                                            ListView1.Items.Remove(il)
                                            SaveLvw(Application.StartupPath & "\Ops.lst", ListView1, "@")
                                            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Removed Operator:") & " " & BoldIt("" & il.Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                            Exit Sub
                                        End If
                                    End If
                                Next
                                ' When no operator matched, a room name containing the target gets
                                ' the "not an operator" reply. When nothing matches at all,
                                ' nothing is said.
                                For Each il2 As String In RoomNames
                                    If InStr(Replace(il2.ToLower, " ", ""), Replace(opdets(0), " ", "")) Then
                                        Dim lviz As New ListViewItem(il2)
                                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & BoldIt("" & lviz.Text & ":") & " " & Color1("Is Not An Operator") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                        Exit Sub
                                    End If
                                Next
                            End If
                        End If
                    Next
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            ElseIf e.what_Said Like "op *, *" Then
                ' "op?" was already taken by the ElseIf chain above. Here the line must hold ", "
                ' after "op ", so the split below always yields at least two parts.
                e.what_Said = e.what_Said.Substring(3)
                For Each lvi As ListViewItem In ListView1.Items
                    If e.screenName.ToLower = lvi.Text.ToLower Then
                        Dim Level As String = lvi.SubItems(1).Text
                        If Level = "1" Then
                            ' "op Amy Lee, 2" becomes "amy lee, 2" and splits into "amy lee" and
                            ' "2".
                            Dim opdets() As String = Split(e.what_Said.ToLower, ", ")
                            Dim RoomNames As New ArrayList
                            Dim RoomList() As String = Split(AddRoom(False), ",")
                            For i = 0 To RoomList.GetUpperBound(0) - 1
                                ' Room names pass through FixScreenName here, so the stored
                                ' operator is the form it returns. The deop branch keeps the raw
                                ' names.
                                RoomNames.Add(FixScreenName(RoomList(i)))
                            Next
                            ' A partial match on an existing operator counts as already added. The
                            ' list is saved again unchanged.
                            For Each il As ListViewItem In ListView1.Items
                                If InStr(Replace(il.Text.ToLower, " ", ""), Replace(opdets(0), " ", "")) Then
                                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Operator Already Exists:") & " " & BoldIt("" & il.Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                    SaveLvw(Application.StartupPath & "\Ops.lst", ListView1, "@")
                                    Exit Sub
                                End If
                            Next
                            For Each il2 As String In RoomNames
                                If InStr(Replace(il2.ToLower, " ", ""), Replace(opdets(0), " ", "")) Then
                                    Dim lviz As New ListViewItem(il2)
                                    ' Only level "2" is stored. Any other requested level is
                                    ' refused but still ends the command.
                                    If opdets(1) = "2" Then
                                        lviz.SubItems.Add(opdets(1))
                                        ListView1.Items.Add(lviz)
                                        SaveLvw(Application.StartupPath & "\Ops.lst", ListView1, "@")
                                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Operator Added:") & " " & BoldIt("" & lviz.Text & "") & " " & Color1("Level:") & " " & BoldIt("" & opdets(1) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                    Else
                                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Error:") & " " & BoldIt("Only Level 2 Operators Can Be Added") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                    End If
                                    Exit Sub
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        End If

        ' This is tested for every line. The "imm " prefix is removed before RoomOwner() is
        ' checked.
        If e.what_Said Like "imm *" Then
            e.what_Said = e.what_Said.Substring(4)
            If RoomOwner() Then
                For Each lvi As ListViewItem In ListView1.Items
                    If e.screenName.ToLower = lvi.Text.ToLower Then
                        Dim Level = lvi.SubItems(1).Text
                        ' Only level 1 operators can grant immunity.
                        If Level = "1" Then
                            Dim RoomNames As New ArrayList
                            Dim RoomList() As String = Split(AddRoom(False), ",")
                            For i = 0 To RoomList.GetUpperBound(0) - 1
                                RoomNames.Add(FixScreenName(RoomList(i)))
                            Next
                            ' A substring match on an existing immune name, ignoring case and
                            ' spaces, counts as already immune.
                            For Each il As ListViewItem In ListView2.Items
                                If InStr(Replace(il.Text.ToLower, " ", ""), Replace(e.what_Said.ToLower, " ", "")) Then
                                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Already Immuned:") & " " & BoldIt("" & il.Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                    Exit Sub
                                End If
                            Next
                            For Each il2 As String In RoomNames
                                If InStr(Replace(il2.ToLower, " ", ""), Replace(e.what_Said.ToLower, " ", "")) Then
                                    Dim lviz As New ListViewItem(il2)
                                    ' The second column is the fixed text "immune". The list is
                                    ' saved straight away, so Immuned.lst follows every grant.
                                    lviz.SubItems.Add("immune")
                                    ListView2.Items.Add(lviz)
                                    SaveLvw(Application.StartupPath & "\Immuned.lst", ListView2, "@")
                                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Immunity Granted:") & " " & BoldIt("" & lviz.Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                    Exit Sub
                                End If
                            Next
                            ' This is reached only when neither list had a match. There is no Exit
                            ' Sub, so the line goes on to the later checks.
                            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Cannot Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        End If
                    End If
                Next
            End If
        End If
        If e.what_Said Like "umm *" Then
            ' Drops "umm " and leaves the name whose immunity is to be removed.
            e.what_Said = e.what_Said.Substring(4)
            If RoomOwner() Then
                For Each lvi As ListViewItem In ListView1.Items
                    If e.screenName.ToLower = lvi.Text.ToLower Then
                        Dim Level = lvi.SubItems(1).Text
                        If Level = "1" Then
                            Dim RoomNames As New ArrayList
                            Dim RoomList() As String = Split(AddRoom(False), ",")
                            For i = 0 To RoomList.GetUpperBound(0) - 1
                                RoomNames.Add(RoomList(i))
                            Next
                            ' The first immune name that contains the target, ignoring case and
                            ' spaces, is removed and the list is saved.
                            For Each il As ListViewItem In ListView2.Items
                                If InStr(Replace(il.Text.ToLower, " ", ""), Replace(e.what_Said.ToLower, " ", "")) Then
                                    ListView2.Items.Remove(il)
                                    SaveLvw(Application.StartupPath & "\Immuned.lst", ListView2, "@")
                                    Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Immunity Removed:") & " " & BoldIt("" & il.Text & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                                    Exit Sub
                                End If
                            Next
                            ' Sent only when no immune name contained the target.
                            Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Cannot Find:") & " " & BoldIt("" & e.what_Said & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        End If
                    End If
                Next
            End If
        End If

        ' Entry notices arrive as chat lines from OnlineHost, and the entrant's name is taken from
        ' the notice text.
        If e.screenName = "OnlineHost" AndAlso e.what_Said Like "* has entered the room." Then
            Dim entered As String = Replace(e.what_Said, " has entered the room.", "")
            Dim room As String = GetText(FindChat)
            ' InStr gives the 1-based position of the first hyphen, and the +1 skips both the
            ' hyphen and the space after it. "Chat - Lobby" has its hyphen at 6, and Substring(7)
            ' gives "Lobby".
            If InStr(room, " - ") Then room = room.Substring(InStr(room, "-") + 1)
            For Each lvi As ListViewItem In ListView1.Items
                ' Here the whole name must match once it is lowercased and its spaces removed. A
                ' partial name is not enough.
                If Replace(lvi.Text.ToLower, " ", "") = Replace(entered.ToLower, " ", "") Then
                    If rgreet Then Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Wb") & " " & BoldIt("" & entered & "") & " " & Color1("You're A Level") & " " & BoldIt("" & lvi.SubItems(1).Text & "") & " " & Color1("Operator") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                    ' An entering operator ends handling whether or not rgreet is on, so the
                    ' ban-word check below never runs for that line.
                    Exit Sub
                End If
            Next
            ' Any other entrant gets the general welcome with the room name cut from the chat
            ' window title.
            If rgreet Then Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & BoldIt("" & entered & "") & " " & Color1("Welcome To") & " " & BoldIt("" & room & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
        End If

        ' Each ban word is compared with the whole line, so the word must be all that was said.
        ' aban switches this check off entirely.
        For Each s As String In BanWords.Items
            If aban = True Then
                If e.what_Said = s Then
                    ' Operators and immune names are exempt. These tests need an exact, unlowered
                    ' match on the screen name.
                    For Each l As ListViewItem In ListView1.Items
                        If e.screenName = l.Text Then
                            Exit Sub
                        End If
                    Next
                    For Each l2 As ListViewItem In ListView2.Items
                        If e.screenName = l2.Text Then
                            Exit Sub
                        End If
                    Next
                    ' An empty result gives no announcement, and the remaining ban words are still
                    ' tried.
                    Dim eje As String = EjectUser(e.screenName)
                    Dim ejs As String = eje.ToLower
                    If ejs <> "" Then
                        Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Color1("Ejected:") & " " & BoldIt("" & eje & "") & "  <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        Exit Sub
                    End If
                End If
            End If
        Next

    End Sub
#End Region

End Class
