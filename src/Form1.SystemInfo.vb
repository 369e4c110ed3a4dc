Imports System.Management

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Name of the first WMI object of a class. These run while Form1 is constructed, so a
    ''' failure gives "N/A" instead of an exception.
    ''' </summary>
    Private Shared Function WmiName(ByVal WmiClass As String) As String
        Try
            Using searcher As New ManagementObjectSearcher("SELECT Name FROM " & WmiClass)
                For Each mo As ManagementObject In searcher.Get()
                    Return CStr(mo("Name"))
                Next
            End Using
        Catch ex As Exception
        End Try
        Return "N/A"
    End Function

    Private Function GetSoundCard() As String
        Return WmiName("Win32_SoundDevice")
    End Function

    Private Function CPU() As String
        Return WmiName("Win32_Processor")
    End Function

    Private Function GetVideoCard() As String
        Return WmiName("Win32_VideoController")
    End Function

    ''' <summary>Shows only the player face, so the working controls below it are never seen.</summary>
    Private Sub DrawRegion()
        Me.Region = New Region(Iface.Bounds)
    End Sub

End Class
