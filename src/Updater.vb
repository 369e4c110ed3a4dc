Imports System.ComponentModel
Imports System.Net

''' <summary>
''' Downloads the program's new version from the update server into the program's folder, showing
''' its progress in ProgressBar1 and Label1, and says there when it is done or that it failed.
''' </summary>
Public Class Updater
    Private WithEvents Client As WebClient
    ''' <summary>
    ''' The running program's own file is in use: Windows refuses to write it, and writing over it
    ''' in place under Mono breaks the loaded program. The new version is kept beside it instead.
    ''' </summary>
    Private ReadOnly UpdateFile As String = Application.StartupPath & "\AudioBlast2 Update.exe"

    Public Sub getupdates()
        ProgressBar1.Value = 0
        Label1.Text = "Downloading Update..."
        Client = New WebClient
        Client.DownloadFileAsync(New Uri("http://updates.example/AudioBlast2.exe"), UpdateFile)
    End Sub

    Private Sub Client_DownloadProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs) Handles Client.DownloadProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
        Label1.Text = "Downloading Update... " & Format(e.BytesReceived / 1024, "#,##0") & " KB (" & e.ProgressPercentage & "%)"
    End Sub

    Private Sub Client_DownloadFileCompleted(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs) Handles Client.DownloadFileCompleted
        If e.Error Is Nothing Then
            ProgressBar1.Value = ProgressBar1.Maximum
            Label1.Text = "Update Downloaded: " & IO.Path.GetFileName(UpdateFile) & " (" & FileSize1(UpdateFile) & ")"
        Else
            ' What was written of it is no program, so it is not kept.
            ProgressBar1.Value = 0
            If IO.File.Exists(UpdateFile) Then IO.File.Delete(UpdateFile)
            Label1.Text = "Download Failed: " & e.Error.Message
        End If
        Client.Dispose()
    End Sub

End Class
