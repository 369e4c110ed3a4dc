' Stand-in for the America Online client (a host program that cannot be had here).
' The client is a folder of plain text files that a person or a test reads and edits: the folder
' named by the environment variable AOL_STANDIN, or aol\ beside the program.
'   signon.txt   the screen name signed on (one line)
'   room.txt     line 1 the chat window's caption, line 2 the room owner, then the people here
'   chat.txt     the chat room, one message a line, "ScreenName: text"
'   actions.txt  one line for each other thing the client was asked to do
Imports System.IO

Namespace AolStandin
    Public Class Aol
        Private Shared ReadOnly Ejected As New List(Of String)
        Private Shared ReadOnly Ignored As New List(Of String)
        Private Shared ReadOnly Captions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Shared Function Folder() As String
            Dim f As String = Environment.GetEnvironmentVariable("AOL_STANDIN")
            If String.IsNullOrEmpty(f) Then f = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "aol")
            Directory.CreateDirectory(f)
            Return f
        End Function

        Public Shared Function FilePath(ByVal name As String) As String
            Return Path.Combine(Folder(), name)
        End Function

        Private Shared Function Lines(ByVal name As String) As List(Of String)
            Dim p As String = FilePath(name)
            If Not File.Exists(p) Then Return New List(Of String)
            Return New List(Of String)(File.ReadAllLines(p))
        End Function

        Private Shared Function Line(ByVal name As String, ByVal index As Integer) As String
            Dim l As List(Of String) = Lines(name)
            If index < l.Count Then Return l(index).Trim()
            Return ""
        End Function

        ''' <summary>A screen name as AOL compares them: without spaces and case.</summary>
        Public Shared Function Normal(ByVal name As String) As String
            Return name.Replace(" ", "").ToLowerInvariant()
        End Function

        Public Shared Function SignedOn() As String
            Return Line("signon.txt", 0)
        End Function

        ''' <summary>When the screen name signed on: the time signon.txt was written.</summary>
        Public Shared Function SignOnTime() As DateTime
            Return File.GetLastWriteTime(FilePath("signon.txt"))
        End Function

        Public Shared Function Version() As String
            Return "Stand-in " & GetType(Aol).Assembly.GetName().Version.ToString()
        End Function

        Public Shared Function RoomCaption() As String
            Return Line("room.txt", 0)
        End Function

        Public Shared Function RoomOwner() As String
            Return Line("room.txt", 1)
        End Function

        Public Shared Function People() As List(Of String)
            Dim l As List(Of String) = Lines("room.txt")
            Dim here As New List(Of String)
            For i As Integer = 2 To l.Count - 1
                If l(i).Trim() <> "" Then here.Add(l(i).Trim())
            Next
            Return here
        End Function

        ''' <summary>Says the text in the chat room as that screen name.</summary>
        Public Shared Sub Say(ByVal screenName As String, ByVal text As String)
            File.AppendAllText(FilePath("chat.txt"), screenName & ": " & text.Replace(vbCr, " ").Replace(vbLf, " ") & vbLf)
        End Sub

        ''' <summary>Records one thing the client was asked to do.</summary>
        Public Shared Sub Record(ByVal action As String)
            File.AppendAllText(FilePath("actions.txt"), action & vbLf)
        End Sub

        ''' <summary>Clears the chat window: the chat room's file is emptied.</summary>
        Public Shared Sub ClearChat()
            File.WriteAllText(FilePath("chat.txt"), "")
            Record("clear chat")
        End Sub

        Public Shared Sub SetCaption(ByVal window As String, ByVal text As String)
            Captions(window) = text
            Record("caption " & window & ": " & text)
        End Sub

        ''' <summary>The caption of a window: "chat" is the chat room's, others as last set.</summary>
        Public Shared Function Caption(ByVal window As String) As String
            If window = "chat" Then Return RoomCaption()
            If Captions.ContainsKey(window) Then Return Captions(window)
            Return ""
        End Function

        ''' <summary>The first name whose form without spaces and case contains the part, or "".</summary>
        Public Shared Function Find(ByVal part As String, ByVal names As List(Of String)) As String
            Dim p As String = Normal(part)
            If p = "" Then Return ""
            For Each n As String In names
                If Normal(n).Contains(p) Then Return n
            Next
            Return ""
        End Function

        ''' <summary>Ejects that person from the room: returns the name ejected, "" when nobody.</summary>
        Public Shared Function Eject(ByVal name As String) As String
            Dim l As List(Of String) = Lines("room.txt")
            For i As Integer = 2 To l.Count - 1
                If l(i).Trim() <> "" AndAlso Normal(l(i)) = Normal(name) Then
                    Dim who As String = l(i).Trim()
                    l.RemoveAt(i)
                    File.WriteAllLines(FilePath("room.txt"), l.ToArray())
                    Ejected.Add(who)
                    Record("eject " & who)
                    Return who
                End If
            Next
            Return ""
        End Function

        Public Shared Function EjectedNames() As List(Of String)
            Return New List(Of String)(Ejected)
        End Function

        Public Shared Sub Allow(ByVal name As String)
            Ejected.Remove(name)
            Record("allow " & name)
        End Sub

        Public Shared Sub Ignore(ByVal name As String)
            If Not IsIgnored(name) Then Ignored.Add(Normal(name))
            Record("ignore " & name)
        End Sub

        Public Shared Sub Unignore(ByVal name As String)
            Ignored.Remove(Normal(name))
            Record("unignore " & name)
        End Sub

        Public Shared Function IsIgnored(ByVal name As String) As Boolean
            Return Ignored.Contains(Normal(name))
        End Function
    End Class
End Namespace
