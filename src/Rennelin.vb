Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' The program's shared helpers: chat text styling, time and size text, list files and screen
''' names. The members that drive America Online are in Rennelin.Aol.vb.
''' </summary>
Partial Public Module Rennelin
    Private ReadOnly Random1 As New Random

    ''' <summary>The Win32 memory-status structure.</summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure MEMORYSTATUS
        Public dwLength As Integer
        Public dwMemoryLoad As Integer
        Public dwTotalPhys As Integer
        Public dwAvailPhys As Integer
        Public dwTotalPageFile As Integer
        Public dwAvailPageFile As Integer
        Public dwTotalVirtual As Integer
        Public dwAvailVirtual As Integer
    End Structure

    ''' <summary>Text in the style's first font and colour.</summary>
    Public Function Color1(ByVal Text As String) As String
        Return "<font face=""" & Form1.f1 & """><font color=#" & Form1.c1 & ">" & Text
    End Function

    ''' <summary>Text in bold, in the style's second colour.</summary>
    Public Function BoldIt(ByVal Text As String) As String
        Return "<font color=#" & Form1.c2 & "><b>" & Text & "</b>"
    End Function

    Private ReadOnly ProfaneWords() As String = {"damn", "hell", "shit", "fuck", "bitch", "ass", "bastard", "crap", "dick", "piss"}

    ''' <summary>The text with each profane word, as a whole word in any case, masked by asterisks.</summary>
    Public Function Profanity(ByVal Text As String) As String
        For Each w As String In ProfaneWords
            Text = System.Text.RegularExpressions.Regex.Replace(Text, "\b" & w & "\b", New String("*"c, w.Length), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Next
        Return Text
    End Function

    ''' <summary>Play time as m:ss, or h:mm:ss from an hour.</summary>
    Public Function ConvertTime(ByVal Seconds As Double) As String
        Dim t As TimeSpan = TimeSpan.FromSeconds(Math.Floor(Seconds))
        If t.TotalHours >= 1 Then Return Int(t.TotalHours) & ":" & t.Minutes.ToString("00") & ":" & t.Seconds.ToString("00")
        Return t.Minutes & ":" & t.Seconds.ToString("00")
    End Function

    ''' <summary>The file's size in MB.</summary>
    Public Function FileSize1(ByVal FilePath As String) As String
        Return DriveInfo.CDrive.ConvertFreeBytesToMB(New FileInfo(FilePath).Length)
    End Function

    ''' <summary>A random whole number from 0 to Max inclusive.</summary>
    Public Function RandomNumber(ByVal Max As Integer, ByVal Inclusive As Boolean) As Integer
        Return Random1.Next(0, If(Inclusive, Max + 1, Max))
    End Function

    ''' <summary>Part of Total as a whole-number percentage of Scale, as text.</summary>
    Public Function GetPercent(ByVal Part As Double, ByVal Total As Double, ByVal Scale As Integer) As String
        If Total = 0 Then Return "0"
        Return CStr(CInt(Part / Total * Scale))
    End Function

    ''' <summary>Waits while the window keeps handling its events.</summary>
    Public Sub Wait(ByVal Milliseconds As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < Milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>The name with every space taken out, case kept.</summary>
    Public Function Ltrim(ByVal Name As String) As String
        Return Replace(Name, " ", "")
    End Function

    ''' <summary>The text before the first marker.</summary>
    Public Function GetLeftOf(ByVal Text As String, ByVal Marker As String) As String
        Dim i As Integer = InStr(Text, Marker)
        If i = 0 Then Return Text
        Return Strings.Left(Text, i - 1)
    End Function

    Private Function ReadLines(ByVal FilePath As String) As String()
        If Not File.Exists(FilePath) Then Return New String() {}
        Return File.ReadAllLines(FilePath)
    End Function

    Public Sub LoadList(ByVal List As ListBox, ByVal FilePath As String)
        List.Items.Clear()
        For Each l As String In ReadLines(FilePath)
            If l <> "" Then List.Items.Add(l)
        Next
    End Sub

    Public Sub SaveList(ByVal FilePath As String, ByVal List As ListBox)
        Dim lines As New List(Of String)
        For Each item As Object In List.Items
            lines.Add(CStr(item))
        Next
        File.WriteAllLines(FilePath, lines.ToArray())
    End Sub

    Public Sub LoadAryLst(ByVal List As ArrayList, ByVal FilePath As String)
        List.Clear()
        For Each l As String In ReadLines(FilePath)
            If l <> "" Then List.Add(l)
        Next
    End Sub

    Public Sub SaveAryList(ByVal FilePath As String, ByVal List As ArrayList)
        Dim lines As New List(Of String)
        For Each item As Object In List
            lines.Add(CStr(item))
        Next
        File.WriteAllLines(FilePath, lines.ToArray())
    End Sub

    ''' <summary>One ListViewItem a line, its columns joined by the separator.</summary>
    Public Sub LoadLvw(ByVal View As ListView, ByVal FilePath As String, ByVal Separator As String)
        View.Items.Clear()
        For Each l As String In ReadLines(FilePath)
            If l = "" Then Continue For
            Dim cols() As String = Split(l, Separator)
            Dim lvi As New ListViewItem(cols(0))
            For i As Integer = 1 To cols.GetUpperBound(0)
                lvi.SubItems.Add(cols(i))
            Next
            View.Items.Add(lvi)
        Next
    End Sub

    Public Sub SaveLvw(ByVal FilePath As String, ByVal View As ListView, ByVal Separator As String)
        Dim lines As New List(Of String)
        For Each lvi As ListViewItem In View.Items
            Dim cols As New List(Of String)
            For Each s As ListViewItem.ListViewSubItem In lvi.SubItems
                cols.Add(s.Text)
            Next
            lines.Add(Join(cols.ToArray(), Separator))
        Next
        File.WriteAllLines(FilePath, lines.ToArray())
    End Sub

    ''' <summary>Takes the selected entry, if any, off a ListView or a ListBox.</summary>
    Public Sub RemoveSelected(ByVal List As Control)
        If TypeOf List Is ListView Then
            Dim v As ListView = List
            If v.SelectedItems.Count > 0 Then v.SelectedItems(0).Remove()
        Else
            Dim b As ListBox = List
            If b.SelectedIndex >= 0 Then b.Items.RemoveAt(b.SelectedIndex)
        End If
    End Sub

    ''' <summary>Drops repeated items, keeping the first of each.</summary>
    Public Sub KillDupes(ByVal List As ListBox)
        For i As Integer = List.Items.Count - 1 To 0 Step -1
            If List.Items.IndexOf(List.Items(i)) < i Then List.Items.RemoveAt(i)
        Next
    End Sub

    ''' <summary>The name as the lists keep a screen name: surrounding spaces trimmed.</summary>
    Public Function FixScreenName(ByVal Name As String) As String
        Return Trim(Name)
    End Function

    ''' <summary>True when the name, without spaces and case, is one of the user's screen names.</summary>
    Public Function IsUserScreenName(ByVal Name As String) As Boolean
        For Each sn As String In Form1.sns
            If Ltrim(sn).ToLower = Ltrim(Name).ToLower Then Return True
        Next
        Return False
    End Function

    ''' <summary>Windows' uptime (milliseconds) as days, hours and minutes in Config.ini's [Uptime].</summary>
    Public Sub SaveUT(ByVal Ticks As Integer)
        Dim t As TimeSpan = TimeSpan.FromMilliseconds(Ticks)
        Form1.Config.Save("Uptime", "Days", t.Days)
        Form1.Config.Save("Uptime", "Hours", t.Hours)
        Form1.Config.Save("Uptime", "Minutes", t.Minutes)
    End Sub

    ''' <summary>Keeps the longest uptime seen in Config.ini's [Uptime].</summary>
    Public Sub RecordUptime(ByVal Ticks As Integer)
        Dim c As INI = Form1.Config
        Dim stored As Double = Val(c.Read("Uptime", "Days", "")) * 1440 + Val(c.Read("Uptime", "Hours", "")) * 60 + Val(c.Read("Uptime", "Minutes", ""))
        If Int(Ticks / 60000) > stored Then SaveUT(Ticks)
    End Sub
End Module
