' Stand-in for the fscan chat-scanner control (Axfscan.AxK_Scan), which reads America Online's chat
' room. This one reads the America Online stand-in's chat.txt (see Aol.vb): after ScanON, each line
' added to it raises ChatScan on the UI thread, and eject/allow/ignore/unignore act through the
' stand-in.
Imports System.IO
Imports System.Text
Imports AolStandin

Namespace Axfscan
    Public Delegate Sub __K_Scan_ChatScanEventHandler(ByVal sender As Object, ByVal e As __K_Scan_ChatScanEvent)

    Public Class __K_Scan_ChatScanEvent
        Public screenName As String
        Public what_Said As String

        Public Sub New(ByVal screenName As String, ByVal what_Said As String)
            Me.screenName = screenName
            Me.what_Said = what_Said
        End Sub
    End Class

    Public Class AxK_Scan
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event ChatScan As __K_Scan_ChatScanEventHandler
        ''' <summary>
        ''' Only stored here, and nothing reads it, whereas an AxHost wrapper applies its OcxState
        ''' to the ActiveX control it creates.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Private WithEvents Poll As New Timer With {.Interval = 200}
        Private Offset As Long
        Private Busy As Boolean
        Private ReadOnly Pending As New Queue(Of String)

        ''' <summary>
        ''' Empty here, as is EndInit, unlike an AxHost-based wrapper, whose initialization steps
        ''' take part in creating the hosted ActiveX control.
        ''' </summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>Starts reading the chat room from its end.</summary>
        Public Sub ScanON()
            Dim p As String = Aol.FilePath("chat.txt")
            Offset = If(File.Exists(p), New FileInfo(p).Length, 0)
            Poll.Start()
        End Sub

        Private Sub ReadNew()
            Dim p As String = Aol.FilePath("chat.txt")
            If Not File.Exists(p) Then Return
            Using fs As New FileStream(p, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
                If fs.Length < Offset Then Offset = 0
                fs.Position = Offset
                Dim data(CInt(fs.Length - Offset) - 1) As Byte
                Dim n As Integer = fs.Read(data, 0, data.Length)
                Dim last As Integer = Array.LastIndexOf(data, CByte(10), n - 1)
                If n = 0 OrElse last < 0 Then Return
                Offset += last + 1
                For Each l As String In Encoding.UTF8.GetString(data, 0, last).Split(ChrW(10))
                    Pending.Enqueue(l.TrimEnd(ChrW(13)))
                Next
            End Using
        End Sub

        Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
            ' A handler that pumps messages (a play waiting for the player) must not see its own
            ' scanner raise again: the lines wait in Pending until it returns.
            If Busy Then Return
            Busy = True
            Try
                ReadNew()
                While Pending.Count > 0
                    Dim l As String = Pending.Dequeue()
                    Dim i As Integer = l.IndexOf(": ")
                    If i > 0 AndAlso Not Aol.IsIgnored(l.Substring(0, i)) Then
                        RaiseEvent ChatScan(Me, New __K_Scan_ChatScanEvent(l.Substring(0, i), l.Substring(i + 2)))
                    End If
                End While
            Finally
                Busy = False
            End Try
        End Sub

        Public Function eject(ByVal part As String) As String
            Dim who As String = Aol.Find(part, Aol.People())
            If who = "" Then Return "not found"
            Return Aol.Eject(who)
        End Function

        Public Function allow(ByVal part As String) As String
            Dim who As String = Aol.Find(part, Aol.EjectedNames())
            If who = "" Then Return "not found"
            Aol.Allow(who)
            Return who
        End Function

        Public Function ignore(ByVal part As String) As String
            Dim who As String = Aol.Find(part, Aol.People())
            If who = "" Then Return "not found"
            Aol.Ignore(who)
            Return who
        End Function

        Public Function unignore(ByVal part As String) As String
            Dim who As String = Aol.Find(part, Aol.People())
            If who = "" Then Return "not found"
            Aol.Unignore(who)
            Return who
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Poll.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
