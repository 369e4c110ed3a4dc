Imports System.IO
Imports System.Reflection

''' <summary>
''' Runs the tests: prepares the program's folder (this output folder) and the America Online
''' stand-in, then calls each [Fact] in the order written, on this one UI thread, and ends with the
''' line "N passed, N failed". A dialog the program opens is answered by DialogAnswer, so no test
''' waits on a person.
''' </summary>
Public Module Runner
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Music As String = Path.Combine(Folder, "music")
    Public Const User As String = "Test User"
    ''' <summary>How the next message box the program shows is answered.</summary>
    Public DialogAnswer As DialogResult = DialogResult.OK
    ''' <summary>The captions of the message boxes answered, newest last.</summary>
    Public ReadOnly Dialogs As New List(Of String)
    Private WithEvents DialogTimer As New Timer With {.Interval = 100}

    <STAThread()> _
    Public Function Main(ByVal args() As String) As Integer
        Prepare()
        DialogTimer.Start()
        Dim passed, failed As Integer
        Dim tests As New List(Of MethodInfo)
        For Each t As Type In GetType(Runner).Assembly.GetTypes()
            For Each m As MethodInfo In t.GetMethods()
                If m.GetCustomAttributes(GetType(FactAttribute), False).Length > 0 AndAlso (args.Length = 0 OrElse Array.Exists(args, Function(a) (m.DeclaringType.Name & "." & m.Name).Contains(a))) Then tests.Add(m)
            Next
        Next
        ' StartTests first (it starts the program), then the classes in name order, each one's
        ' methods as written.
        Dim key As Func(Of MethodInfo, String) = Function(m) If(m.DeclaringType.Name = "StartTests", "", m.DeclaringType.Name)
        tests.Sort(Function(a, b) If(a.DeclaringType Is b.DeclaringType, a.MetadataToken.CompareTo(b.MetadataToken), String.CompareOrdinal(key(a), key(b))))
        For Each m As MethodInfo In tests
            Dim name As String = m.DeclaringType.Name & "." & m.Name
            Try
                m.Invoke(If(m.IsStatic, Nothing, Activator.CreateInstance(m.DeclaringType)), Nothing)
                passed += 1
                Console.WriteLine("PASS " & name)
            Catch ex As TargetInvocationException
                failed += 1
                Console.WriteLine("FAIL " & name & ": " & ex.InnerException.ToString())
            End Try
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Return If(failed = 0 AndAlso passed > 0, 0, 1)
    End Function

    Private Sub DialogTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles DialogTimer.Tick
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If f.Modal AndAlso f.GetType().Name = "MessageBoxForm" Then
                Dialogs.Add(f.Text)
                f.DialogResult = DialogAnswer
                DialogAnswer = DialogResult.OK
            End If
        Next
    End Sub

    ''' <summary>A first start's folder: the shipped settings, a music folder, the user's screen name and handle.</summary>
    Private Sub Prepare()
        Environment.SetEnvironmentVariable("AOL_STANDIN", Path.Combine(Folder, "aol"))
        For Each f As String In Directory.GetFiles(Folder, "*.lst").Concat(Directory.GetFiles(Folder, "*.ini"))
            File.Delete(f)
        Next
        For Each f As String In Directory.GetFiles(Path.Combine(Folder, "shipped"))
            File.Copy(f, Path.Combine(Folder, Path.GetFileName(f)))
        Next
        If Directory.Exists(Music) Then Directory.Delete(Music, True)
        Directory.CreateDirectory(Music)
        Media.Mp3(Path.Combine(Music, "Artist One - First Song.mp3"), 3, Media.Tag("First Song", "Artist One", "Best Of", "2007", "a comment", 3, 17))
        Media.Mp3(Path.Combine(Music, "Second Song.mp3"), 3, Nothing)
        File.WriteAllText(Path.Combine(Folder, "Directories.lst"), Music & vbLf)
        File.WriteAllText(Path.Combine(Folder, "Screennames.lst"), User & vbLf)
        Form1.Config.Save("Settings", "user", "Tester")
        Dim aol As String = Path.Combine(Folder, "aol")
        If Directory.Exists(aol) Then Directory.Delete(aol, True)
        Directory.CreateDirectory(aol)
        File.WriteAllText(Path.Combine(aol, "signon.txt"), User & vbLf)
        File.WriteAllText(Path.Combine(aol, "room.txt"), "Town Square - Lobby 42" & vbLf & User & vbLf & User & vbLf & "Bob Smith" & vbLf & "Ann" & vbLf)
        File.WriteAllText(Path.Combine(aol, "chat.txt"), "")
    End Sub
End Module
