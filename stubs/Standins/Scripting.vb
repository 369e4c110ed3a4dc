' Stand-in for the Scripting runtime's FileSystemObject and Drive (a Windows COM library). A drive
' letter stands for a folder of this machine, set by the environment variable SCRIPTING_DRIVES
' (for example "C=/;D=/tmp"; the default is "C=/"), and its sizes are those of the file system
' that holds that folder.
Namespace Scripting
    Public Class FileSystemObject
        ''' <summary>The drive of a spec such as "C:\"; a letter with no folder throws.</summary>
        Public Function GetDrive(ByVal DriveSpec As String) As Drive
            Dim map As String = Environment.GetEnvironmentVariable("SCRIPTING_DRIVES")
            If String.IsNullOrEmpty(map) Then map = "C=/"
            For Each pair As String In map.Split(";"c)
                Dim kv() As String = pair.Split(New Char() {"="c}, 2)
                If kv.Length = 2 AndAlso DriveSpec.Length > 0 AndAlso kv(0).Trim().ToUpperInvariant() = DriveSpec.Substring(0, 1).ToUpperInvariant() Then
                    Return New Drive(MountOf(System.IO.Path.GetFullPath(kv(1).Trim())))
                End If
            Next
            Throw New System.IO.DriveNotFoundException("Drive not found: " & DriveSpec)
        End Function

        ''' <summary>The mounted file system that holds the folder.</summary>
        Private Shared Function MountOf(ByVal folder As String) As System.IO.DriveInfo
            Dim best As System.IO.DriveInfo = Nothing
            Dim bestRoot As String = ""
            For Each d As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
                Dim root As String = d.RootDirectory.FullName.TrimEnd("/"c) & "/"
                If (folder.TrimEnd("/"c) & "/").StartsWith(root) AndAlso root.Length > bestRoot.Length Then
                    best = d
                    bestRoot = root
                End If
            Next
            If best Is Nothing Then Throw New System.IO.DriveNotFoundException("Drive not found: " & folder)
            Return best
        End Function
    End Class

    Public Class Drive
        Private ReadOnly Info As System.IO.DriveInfo

        Public Sub New(ByVal info As System.IO.DriveInfo)
            Me.Info = info
        End Sub

        Public ReadOnly Property IsReady As Boolean
            Get
                Return Info.IsReady
            End Get
        End Property

        Public ReadOnly Property TotalSize As Object
            Get
                Return CDbl(Info.TotalSize)
            End Get
        End Property

        Public ReadOnly Property FreeSpace As Object
            Get
                Return CDbl(Info.TotalFreeSpace)
            End Get
        End Property

        Public ReadOnly Property AvailableSpace As Object
            Get
                Return CDbl(Info.AvailableFreeSpace)
            End Get
        End Property
    End Class
End Namespace
