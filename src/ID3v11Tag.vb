Imports System.IO
Imports System.Text

''' <summary>
''' A file's ID3v1.1 tag: the last 128 bytes, starting "TAG". A file without one gives empty fields.
''' </summary>
Public Class ID3v11Tag
    Public Title As String = ""
    Public Artist As String = ""
    Public Album As String = ""
    Public Year As String = ""
    Public Comment As String = ""
    Public Track As Byte
    Public Genre As Byte

    Public Sub New(ByVal FilePath As String)
        Dim tag(127) As Byte
        Using fs As New FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            If fs.Length < 128 Then Return
            fs.Seek(-128, SeekOrigin.End)
            fs.Read(tag, 0, 128)
        End Using
        If Encoding.ASCII.GetString(tag, 0, 3) <> "TAG" Then Return
        Title = Field(tag, 3, 30)
        Artist = Field(tag, 33, 30)
        Album = Field(tag, 63, 30)
        Year = Field(tag, 93, 4)
        ' ID3v1.1 keeps the track in byte 126 when byte 125 is 0; otherwise the comment has all 30.
        If tag(125) = 0 Then
            Comment = Field(tag, 97, 28)
            Track = tag(126)
        Else
            Comment = Field(tag, 97, 30)
        End If
        Genre = tag(127)
    End Sub

    Private Shared Function Field(ByVal Tag() As Byte, ByVal Start As Integer, ByVal Length As Integer) As String
        Return Encoding.GetEncoding("ISO-8859-1").GetString(Tag, Start, Length).TrimEnd(ChrW(0), " "c)
    End Function
End Class
