Imports System.IO

''' <summary>
''' A Windows INI file: [sections] of key=value lines. Section and key names match without regard
''' to case or surrounding spaces, as the Windows profile functions do, and a change to one key
''' keeps the rest of the file as it was.
''' </summary>
Public Class INI
    Private ReadOnly FilePath As String

    Public Sub New(ByVal FilePath As String)
        Me.FilePath = FilePath
    End Sub

    Private Function Lines() As List(Of String)
        If Not File.Exists(FilePath) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(FilePath))
    End Function

    Private Shared Function SameName(ByVal a As String, ByVal b As String) As Boolean
        Return String.Equals(a.Trim, b.Trim, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared Function SectionOf(ByVal Line As String) As String
        Dim t As String = Line.Trim
        If t.StartsWith("[") AndAlso t.EndsWith("]") Then Return t.Substring(1, t.Length - 2)
        Return Nothing
    End Function

    ''' <summary>The index of the key's line in the section, or -1; Last is the section's last line (-1 when it is missing).</summary>
    Private Function Find(ByVal l As List(Of String), ByVal Section As String, ByVal Key As String, ByRef Last As Integer) As Integer
        Dim inside As Boolean = False
        Last = -1
        For i As Integer = 0 To l.Count - 1
            Dim s As String = SectionOf(l(i))
            If s IsNot Nothing Then
                inside = SameName(s, Section)
                If inside Then Last = i
            ElseIf inside Then
                If l(i).Trim <> "" Then Last = i
                Dim eq As Integer = l(i).IndexOf("="c)
                If eq > 0 AndAlso SameName(l(i).Substring(0, eq), Key) Then Return i
            End If
        Next
        Return -1
    End Function

    Public Function Read(ByVal Section As String, ByVal Key As String, Optional ByVal DefaultValue As String = "") As String
        Dim l As List(Of String) = Lines()
        Dim i As Integer = Find(l, Section, Key, Nothing)
        If i < 0 Then Return DefaultValue
        Return l(i).Substring(l(i).IndexOf("="c) + 1).Trim
    End Function

    ''' <summary>The names of the section's keys, in the file's order.</summary>
    Public Function Keys(ByVal Section As String) As List(Of String)
        Dim k As New List(Of String)
        Dim inside As Boolean = False
        For Each l As String In Lines()
            Dim s As String = SectionOf(l)
            If s IsNot Nothing Then
                inside = SameName(s, Section)
            ElseIf inside AndAlso l.IndexOf("="c) > 0 Then
                k.Add(l.Substring(0, l.IndexOf("="c)).Trim)
            End If
        Next
        Return k
    End Function

    Public Sub Save(ByVal Section As String, ByVal Key As String, ByVal Value As Object)
        Dim l As List(Of String) = Lines()
        Dim last As Integer
        Dim i As Integer = Find(l, Section, Key, last)
        Dim entry As String = Key.Trim & "=" & CStr(Value)
        If i >= 0 Then
            l(i) = entry
        ElseIf last >= 0 Then
            l.Insert(last + 1, entry)
        Else
            l.Add("[" & Section.Trim & "]")
            l.Add(entry)
        End If
        File.WriteAllLines(FilePath, l.ToArray())
    End Sub

    Public Sub RemoveKey(ByVal Section As String, ByVal Key As String)
        Dim l As List(Of String) = Lines()
        Dim i As Integer = Find(l, Section, Key, Nothing)
        If i < 0 Then Return
        l.RemoveAt(i)
        File.WriteAllLines(FilePath, l.ToArray())
    End Sub
End Class
