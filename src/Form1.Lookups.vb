' Handles chat lookup commands. Each routine gathers data, such as room entries, drive sizes or a
' downloaded web page, and reports it as one or two formatted lines through Rennelin.Chatsend,
' wrapped in the same font prefix and suffix built from af, ac, asc and ef, ec, eac. writeMail1
' and Profile both split the comma list returned by RoomControl.AddRoom(False) and act on the
' first entry that contains the given text. The drive routines read sizes through a
' Scripting.FileSystemObject and turn them into percentages with Rennelin.GetPercent. The weather
' and gas routines load HTML into TextBox1 or TextBox2 and cut fields out by splitting on fixed
' markers.
Option Strict Off
Option Explicit On
Imports AxWMPLib.AxWindowsMediaPlayer
Imports System.IO
Imports System
Imports System.Windows.Forms
Imports System.Media
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports System.Collections
Imports System.Management
Imports System.Diagnostics
Imports System.ComponentModel
Imports RoomCtl
Imports Audio_Blast_2.DriveInfo
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the first room entry containing user and hands it to Rennelin.WriteMail. If nothing
    ''' matches, the same "User Not Found" line is sent as on an error.
    ''' </summary>
    Private Sub writeMail1(ByVal user As String)
        On Error GoTo err
        Dim ul As New ArrayList()
        ' The loop stops one short of the upper bound, so the text after the last comma is never
        ' added. For example, "a,b,c," splits into four items with upper bound 3, and only a, b
        ' and c are kept.
        Dim findings() As String = Split(RoomControl.AddRoom(False), ",")
        For i As Integer = 0 To findings.GetUpperBound(0) - 1
            ul.Add(findings(i))
        Next
        ' The first matching entry wins because both Select branches exit. Later entries are never
        ' examined.
        For Each item As String In ul
            Dim Matched As New ArrayList()
            ' The room entry and user are both lowercased, so the match ignores case.
            If InStr(Rennelin.Ltrim(item.ToLower), user.ToLower) Then
                Matched.Add(item)
                ' Matched is rebuilt for every entry, so Matched(0) is always the entry that just
                ' matched.
                Select Case ul.Count
                    Case 0
                        Rennelin.Chatsend("error: user not found")
                        Exit Sub
                    Case Else
                        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Opening Blank Email For:") & " " & Rennelin.BoldIt("" & Matched(0) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        Rennelin.WriteMail(Matched(0))
                        Exit Sub
                End Select
            End If
        Next
' This label is reached in two ways: by an error jump, or by the loop ending without a match. Both
' paths send the same message.
err:    Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Error:") & " " & Rennelin.BoldIt("User Not Found") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
    End Sub
    ''' <summary>
    ''' Writes each process's handle and total processor time to debug output. Reading Handle can
    ''' raise Win32Exception when access is denied. The Try sits inside the loop, so that process is
    ''' reported in a message box and the rest are still listed.
    ''' </summary>
    Private Sub CpuUsage()
        Dim a As Process
        For Each a In Process.GetProcesses
            Try
                Debug.WriteLine(a.Handle.ToString & " - " & a.TotalProcessorTime.ToString)
            Catch err As Win32Exception
                MsgBox(err.ToString)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Drive is a bare letter, so "C" is looked up as "C:\". A drive that is not ready falls
    ''' through to the err label, which means it is reported as invalid just like an unknown letter.
    ''' </summary>
    Private Sub FreeDrive(ByVal Drive As String)
        On Error GoTo err
        Dim fs As Scripting.FileSystemObject
        Dim d As Scripting.Drive
        Dim used As Double
        Dim a, b As String
        fs = New Scripting.FileSystemObject
        d = fs.GetDrive(Drive & ":\")
        If d.IsReady Then
            ' The used figure comes from FreeSpace, while the free figure and percentage below use
            ' AvailableSpace. The two values can differ when disk quotas apply.
            used = CDbl(d.TotalSize) - CDbl(d.FreeSpace)
            ' Both sizes pass through CDrive.ConvertFreeBytesWithoutUnit before GetPercent, so the
            ' ratio is taken in one common unit. Only the free percentage a is sent; b is computed
            ' but not included in this message.
            a = Rennelin.GetPercent(CDrive.ConvertFreeBytesWithoutUnit(d.AvailableSpace), CDrive.ConvertFreeBytesWithoutUnit(d.TotalSize), 100)
            b = Rennelin.GetPercent(CDrive.ConvertFreeBytesWithoutUnit(used), CDrive.ConvertFreeBytesWithoutUnit(d.TotalSize), 100)
            Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Drive") & " " & Rennelin.BoldIt("" & Drive & ":\") & " " & Rennelin.Color1("Has") & " " & Rennelin.BoldIt("" & CDrive.ConvertFreeBytes(d.AvailableSpace) & "") & " " & Rennelin.Color1("Of") & " " & Rennelin.BoldIt("" & CDrive.ConvertFreeBytes(d.TotalSize) & "") & " " & Rennelin.Color1("Free") & " " & Rennelin.BoldIt("(" & a & "%)") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Exit Sub
        End If
err:    Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Error:") & " " & Rennelin.BoldIt("<u>" & Drive & ":\</u> Is An Invalid Drive") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
    End Sub
    ''' <summary>
    ''' Like FreeDrive, but reports capacity, used space with percentage b, and free space with
    ''' percentage a. The Free part is colored with c1 and c2 instead of Color1 and BoldIt.
    ''' </summary>
    Private Sub DriveStats(ByVal Drive As String)
        On Error GoTo Err
        Dim fs As Scripting.FileSystemObject
        Dim d As Scripting.Drive
        Dim used As Double
        Dim a, b As String
        fs = New Scripting.FileSystemObject
        d = fs.GetDrive(Drive & ":\")
        If d.IsReady Then
            used = CDbl(d.TotalSize) - CDbl(d.FreeSpace)
            a = Rennelin.GetPercent(CDrive.ConvertFreeBytesWithoutUnit(d.AvailableSpace), CDrive.ConvertFreeBytesWithoutUnit(d.TotalSize), 100)
            b = Rennelin.GetPercent(CDrive.ConvertFreeBytesWithoutUnit(used), CDrive.ConvertFreeBytesWithoutUnit(d.TotalSize), 100)
            Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Capacity:") & " " & Rennelin.BoldIt("" & CDrive.ConvertFreeBytes(d.TotalSize) & "") & " " & Rennelin.Color1("Used:") & " " & Rennelin.BoldIt("" & CDrive.ConvertFreeBytes(used) & " (" & b & "%)") & " <font color=#" & c1 & ">Free: <font color=#" & c2 & "><b>" & CDrive.ConvertFreeBytes(d.AvailableSpace) & " (" & a & "%)</b> <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
            Exit Sub
        End If
Err:    Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Error:") & " " & Rennelin.BoldIt("<u>" & Drive & ":\</u> Is An Invalid Drive") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
    End Sub
    ''' <summary>
    ''' Follows the same matching steps as writeMail1, but opens the matched entry's profile page
    ''' through Rennelin.AolUrl. The entry text is appended unchanged to the query string.
    ''' </summary>
    Private Sub Profile(ByVal user As String)
        On Error GoTo err
        Dim ul As New ArrayList()
        Dim findings() As String = Split(RoomControl.AddRoom(False), ",")
        For i As Integer = 0 To findings.GetUpperBound(0) - 1
            ul.Add(findings(i))
        Next
        For Each item As String In ul
            Dim Matched As New ArrayList()
            If InStr(Rennelin.Ltrim(item.ToLower), user.ToLower) Then
                Matched.Add(item)
                Select Case ul.Count
                    Case 0
                        Rennelin.Chatsend("error: user not found")
                        Exit Sub
                    Case Else
                        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Viewing Profile For:") & " " & Rennelin.BoldIt("" & Matched(0) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
                        Rennelin.AolUrl("http://memberdirectory.aol.com/aolus/profile?urlman=sn%3D" & Matched(0))
                        Exit Sub
                End Select
            End If
        Next
err:    Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Error:") & " " & Rennelin.BoldIt("User Not Found") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
    End Sub
    ''' <summary>
    ''' Downloads a fixed page and puts the whole response text into TextBox1.
    ''' </summary>
    Private Sub HTTP()
        Dim r As WebRequest = WebRequest.Create("http://www.google.com")
        Dim s As StreamReader = New StreamReader(r.GetResponse.GetResponseStream)
        TextBox1.Text = s.ReadToEnd()
        s.Close()
    End Sub
    ''' <summary>
    ''' Uses the same parsing as Weather. Under Resume Next, a failing statement is skipped and the
    ''' next one runs, so no error message is ever sent. When a marker is missing, indexing element
    ''' 1 fails, and later lines that index the unset arrays fail as well, including the chat sends.
    ''' </summary>
    Private Sub DefaultWeather(ByVal zipcode As String)
        On Error Resume Next
        Dim r As WebRequest = WebRequest.Create("http://www.weather.com/weather/local/" & zipcode & "?lswe=" & zipcode & "&lwsa=WeatherLocalUndeclared""")
        Dim s As StreamReader = New StreamReader(r.GetResponse.GetResponseStream)
        TextBox1.Text = s.ReadToEnd()
        s.Close()
        ' Each pair of splits takes the text after the first marker and up to the next end marker.
        ' For example, "<B CLASS=obsTempTextA>72&deg;" gives "72".
        Dim TempParts() As String = Split(TextBox1.Text, "<B CLASS=obsTempTextA>")
        ' Everything after the first marker, up to the first "&", is the temperature.
        Dim Temperature() As String = Split(TempParts(1), "&")
        Dim PlaceParts() As String = Split(TextBox1.Text, "Right Now for</B><BR>")
        Dim Place() As String = Split(PlaceParts(1), "<BR>")
        Dim ConditionParts() As String = Split(TextBox1.Text, "=><BR><B CLASS=obsTextA>")
        Dim Condition() As String = Split(ConditionParts(1), "</B>")
        ' Humidity takes four splits. For example, Humidity:</td><td CLASS="obsTextA">55%</td>
        ' first cuts after the label, then cuts at "%" to get <td CLASS="obsTextA">55, then cuts
        ' after TextA"> to get 55, and finally cuts before </td>, which leaves 55.
        Dim HumidityParts() As String = Split(TextBox1.Text, "Humidity:</td>")
        Dim HumidityCell() As String = Split(HumidityParts(1), "%")
        Dim HumidityTextParts() As String = Split(HumidityCell(0), "TextA"">")
        Dim Humidity() As String = Split(HumidityTextParts(1), "</td>")
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Location:") & " " & Rennelin.BoldIt("" & Place(0) & "") & " " & Rennelin.Color1("Temperature:") & " " & Rennelin.BoldIt("" & Temperature(0) & "°F") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
        ' Pauses 400 ms through Rennelin.Wait between the two chat lines.
        Rennelin.Wait(400)
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Condition:") & " " & Rennelin.BoldIt("" & Condition(0) & "") & " " & Rennelin.Color1("Humidity:") & " " & Rennelin.BoldIt("" & Humidity(0) & "%") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
    End Sub
    ''' <summary>
    ''' Any failure, whether in the download or because a marker is absent so that element 1 does
    ''' not exist, jumps to err and is reported as an invalid zipcode.
    ''' </summary>
    Private Sub Weather(ByVal zipcode As String)
        On Error GoTo err
        Dim r As WebRequest = WebRequest.Create("http://www.weather.com/weather/local/" & zipcode & "?lswe=" & zipcode & "&lwsa=WeatherLocalUndeclared""")
        Dim s As StreamReader = New StreamReader(r.GetResponse.GetResponseStream)
        TextBox1.Text = s.ReadToEnd()
        s.Close()
        Dim TempParts() As String = Split(TextBox1.Text, "<B CLASS=obsTempTextA>")
        Dim Temperature() As String = Split(TempParts(1), "&")
        Dim PlaceParts() As String = Split(TextBox1.Text, "Right Now for</B><BR>")
        Dim Place() As String = Split(PlaceParts(1), "<BR>")
        Dim ConditionParts() As String = Split(TextBox1.Text, "=><BR><B CLASS=obsTextA>")
        Dim Condition() As String = Split(ConditionParts(1), "</B>")
        Dim HumidityParts() As String = Split(TextBox1.Text, "Humidity:</td>")
        Dim HumidityCell() As String = Split(HumidityParts(1), "%")
        Dim HumidityTextParts() As String = Split(HumidityCell(0), "TextA"">")
        Dim Humidity() As String = Split(HumidityTextParts(1), "</td>")
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Location:") & " " & Rennelin.BoldIt("" & Place(0) & "") & " " & Rennelin.Color1("Temperature:") & " " & Rennelin.BoldIt("" & Temperature(0) & "°F") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
        Rennelin.Wait(400)
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Condition:") & " " & Rennelin.BoldIt("" & Condition(0) & "") & " " & Rennelin.Color1("Humidity:") & " " & Rennelin.BoldIt("" & Humidity(0) & "%") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
        Exit Sub
err:    Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Error:") & " " & Rennelin.BoldIt("Invalid Zipcode") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
    End Sub
    ''' <summary>
    ''' Pulls the first station listing from the gas price page into TextBox2. Any failure is
    ''' reported as an invalid zipcode.
    ''' </summary>
    Sub GasPrices(ByVal zipcode As String)

        On Error GoTo err
        Dim r As WebRequest = WebRequest.Create("http://autos.msn.com/everyday/GasStations.aspx?m=1&l=1&zip=" & zipcode & "")
        Dim s As StreamReader = New StreamReader(r.GetResponse.GetResponseStream)
        TextBox2.Text = s.ReadToEnd()
        s.Close()
        ' point(1) is the station name. point(2) is the text of the next span with the same class,
        ' which is used as the price.
        Dim point() As String = Split(TextBox2.Text, "text-subheadBold"">")
        Dim stationname() As String = Split(point(1), "</span>")
        ' The first captionPlain span becomes pic, which is shown after "On". The second becomes
        ' loc, which gives the city.
        Dim point2() As String = Split(TextBox2.Text, "text-captionPlain"">")
        Dim pic() As String = Split(point2(1), "</span>")
        Dim loc() As String = Split(point2(2), "</span>")
        Dim point6() As String = Split(point(2), "</span>")
        ' The city drops the last 5 characters of loc(0); for example, a 12-character text keeps
        ' its first 7. A text shorter than 5 characters gives Strings.Left a negative length,
        ' which raises and jumps to err.
        Dim city As String = Strings.Left(loc(0), Len(loc(0)) - 5)
        ' The price drops only its final character.
        Dim price As String = Strings.Left(point6(0), Len(point6(0)) - 1)
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Cheapest Gas In") & " " & Rennelin.BoldIt("" & city & "") & " " & Rennelin.Color1("Is") & " " & Rennelin.BoldIt("" & price & " (Unleaded)") & " " & Rennelin.Color1("At") & " " & Rennelin.BoldIt("" & stationname(0) & "") & " " & Rennelin.Color1("On") & " " & Rennelin.BoldIt("" & pic(0) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
        Exit Sub
err:    Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Error:") & " " & Rennelin.BoldIt("Invalid Zipcode") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
    End Sub
    ''' <summary>
    ''' Does the same as GasPrices, but Resume Next skips failing statements. A value that fails to
    ''' compute stays Nothing and is sent as empty text. A failed index into a split array makes the
    ''' final Chatsend fail instead, so nothing is sent.
    ''' </summary>
    Sub DefaultGasPrices(ByVal zipcode As String)
        On Error Resume Next
        Dim r As WebRequest = WebRequest.Create("http://autos.msn.com/everyday/GasStations.aspx?m=1&l=1&zip=" & zipcode & "")
        Dim s As StreamReader = New StreamReader(r.GetResponse.GetResponseStream)
        TextBox2.Text = s.ReadToEnd()
        s.Close()
        Dim point() As String = Split(TextBox2.Text, "text-subheadBold"">")
        Dim stationname() As String = Split(point(1), "</span>")
        Dim point2() As String = Split(TextBox2.Text, "text-captionPlain"">")
        Dim pic() As String = Split(point2(1), "</span>")
        Dim loc() As String = Split(point2(2), "</span>")
        Dim point6() As String = Split(point(2), "</span>")
        Dim city As String = Strings.Left(loc(0), Len(loc(0)) - 5)
        Dim price As String = Strings.Left(point6(0), Len(point6(0)) - 1)
        Rennelin.Chatsend("</u></b></i></s><font face=""" & af & """><font color=#" & ac & ">" & asc & " " & Rennelin.Color1("Cheapest Gas In") & " " & Rennelin.BoldIt("" & city & "") & " " & Rennelin.Color1("Is") & " " & Rennelin.BoldIt("" & price & " (Unleaded)") & " " & Rennelin.Color1("At") & " " & Rennelin.BoldIt("" & stationname(0) & "") & " " & Rennelin.Color1("On") & " " & Rennelin.BoldIt("" & pic(0) & "") & " <font face=""" & ef & """><font color=#" & ec & ">" & eac & "")
    End Sub

End Class
