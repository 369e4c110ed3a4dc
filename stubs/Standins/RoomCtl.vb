' Stand-in for the RoomCtl library, which asks America Online who is in the chat room and whether
' the user owns it. This one asks the America Online stand-in (see Aol.vb).
Imports AolStandin

Namespace RoomCtl
    Public Class RoomControl
        ''' <summary>True when the signed-on screen name owns the room.</summary>
        Public Shared Function RoomOwner() As Boolean
            Return Aol.SignedOn() <> "" AndAlso Aol.Normal(Aol.RoomOwner()) = Aol.Normal(Aol.SignedOn())
        End Function

        ''' <summary>The people here, each followed by a comma; the user only when IncludeUser.</summary>
        Public Shared Function AddRoom(ByVal IncludeUser As Boolean) As String
            Dim list As New System.Text.StringBuilder
            For Each who As String In Aol.People()
                If IncludeUser OrElse Aol.Normal(who) <> Aol.Normal(Aol.SignedOn()) Then list.Append(who & ",")
            Next
            Return list.ToString()
        End Function
    End Class
End Namespace
