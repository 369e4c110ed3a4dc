Imports System.IO
Imports System.Text

''' <summary>Test media: MP3 files of silent frames, with an ID3v1.1 tag when one is given.</summary>
Public Module Media
    Public Function Tag(ByVal Title As String, ByVal Artist As String, ByVal Album As String, ByVal Year As String, ByVal Comment As String, ByVal Track As Byte, ByVal Genre As Byte) As Byte()
        Dim t(127) As Byte
        Dim put = Sub(text As String, start As Integer) Encoding.ASCII.GetBytes(text, 0, text.Length, t, start)
        put("TAG", 0) : put(Title, 3) : put(Artist, 33) : put(Album, 63) : put(Year, 93) : put(Comment, 97)
        t(126) = Track
        t(127) = Genre
        Return t
    End Function

    ''' <summary>MPEG-1 layer III at 128 kbps and 44.1 kHz: 417-byte frames of 1152 samples.</summary>
    Public Sub Mp3(ByVal FilePath As String, ByVal Seconds As Double, ByVal Tag() As Byte)
        Using fs As New FileStream(FilePath, FileMode.Create)
            Dim frame(416) As Byte
            frame(0) = &HFF : frame(1) = &HFB : frame(2) = &H90
            For i As Integer = 0 To CInt(Seconds * 44100 / 1152)
                fs.Write(frame, 0, frame.Length)
            Next
            If Tag IsNot Nothing Then fs.Write(Tag, 0, Tag.Length)
        End Using
    End Sub
End Module

''' <summary>The America Online stand-in's chat room, as a person in it sees it.</summary>
Public Module Chat
    Private ReadOnly ChatFile As String = Path.Combine(Runner.Folder, "aol", "chat.txt")
    Private Mark As Integer

    Public Function Lines() As String()
        Using r As New StreamReader(New FileStream(ChatFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return r.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>Says a line in the chat room as that screen name (the user's by default).</summary>
    Public Sub Say(ByVal Text As String, Optional ByVal ScreenName As String = Runner.User)
        Mark = Lines().Length
        File.AppendAllText(ChatFile, ScreenName & ": " & Text & vbLf)
    End Sub

    ''' <summary>Keeps the program running while it waits, for as long as the condition is false.</summary>
    Public Sub Pump(ByVal Seconds As Double, Optional ByVal Done As Func(Of Boolean) = Nothing)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do While sw.Elapsed.TotalSeconds < Seconds
            If Done IsNot Nothing AndAlso Done() Then Return
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>The lines the program has said since the last Say.</summary>
    Public Function Answers() As List(Of String)
        Dim l As New List(Of String)(Lines().Skip(Mark + 1))
        Return l.FindAll(Function(s) s.StartsWith(Runner.User & ": <") OrElse s.StartsWith(Runner.User & ":  "))
    End Function

    ''' <summary>The first line said since the last Say that holds the text; fails after the timeout.</summary>
    Public Function WaitFor(ByVal Text As String, Optional ByVal Seconds As Double = 10) As String
        Dim found As String = Nothing
        Pump(Seconds, Function()
                          found = Answers().Find(Function(s) s.Contains(Text))
                          Return found IsNot Nothing
                      End Function)
        Assert.True(found IsNot Nothing, "No chat line with """ & Text & """ after: " & String.Join(" | ", Answers()))
        Return found
    End Function

    ''' <summary>The line said and its answer holding the text.</summary>
    Public Function Ask(ByVal Text As String, ByVal Answer As String, Optional ByVal Seconds As Double = 10) As String
        Say(Text)
        Return WaitFor(Answer, Seconds)
    End Function
End Module
