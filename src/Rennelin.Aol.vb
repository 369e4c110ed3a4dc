Imports System.Text.RegularExpressions
Imports AolStandin

''' <summary>
''' The members that drive America Online: what the user says in the chat room, the windows'
''' captions, rooms, keywords, mail and the browser.
''' </summary>
Partial Public Module Rennelin
    Private ReadOnly EliteLetters As New Dictionary(Of Char, String) From {{"a"c, "4"}, {"e"c, "3"}, {"i"c, "!"}, {"l"c, "1"}, {"o"c, "0"}, {"s"c, "$"}, {"t"c, "7"}}

    ''' <summary>The chat line as the case and elite settings shape it, the tags left as they are.</summary>
    Private Function ShapeText(ByVal Text As String) As String
        Return Regex.Replace(Text, "(?<=^|>)[^<]+", Function(m As Match) ShapePart(m.Value))
    End Function

    Private Function ShapePart(ByVal Part As String) As String
        If Form1.lcase1 Then Part = Part.ToLower
        If Form1.pcase1 Then Part = StrConv(Part, VbStrConv.ProperCase)
        If Form1.elite Then
            Dim sb As New System.Text.StringBuilder
            For Each ch As Char In Part
                If EliteLetters.ContainsKey(Char.ToLower(ch)) Then sb.Append(EliteLetters(Char.ToLower(ch))) Else sb.Append(ch)
            Next
            Part = sb.ToString
        End If
        Return Part
    End Function

    ''' <summary>Says the text in the chat room as the signed-on screen name.</summary>
    Public Sub Chatsend(ByVal Text As String)
        Aol.Say(Aol.SignedOn(), ShapeText(Text))
    End Sub

    ''' <summary>The chat room's window.</summary>
    Public Function FindChat() As String
        Return "chat"
    End Function

    ''' <summary>A window's caption.</summary>
    Public Function GetText(ByVal Window As String) As String
        Return Aol.Caption(Window)
    End Function

    ''' <summary>Ejects that person from the room: the name ejected, "" when nobody.</summary>
    Public Function EjectUser(ByVal Name As String) As String
        Return Aol.Eject(Name)
    End Function

    Public Sub Keywordz(ByVal Keyword As String)
        Aol.Record("keyword " & Keyword)
    End Sub

    Public Sub PrivateRoom(ByVal Name As String)
        Keywordz("aol://2719:2-2-" & Name)
    End Sub

    ''' <summary>A buddy chat / AIM room.</summary>
    Public Sub PrivateRoom1(ByVal Name As String)
        Keywordz("aol://9293:" & Name)
    End Sub

    Public Sub FriendsRoom(ByVal Name As String)
        Keywordz("aol://2719:61-2-" & Name)
    End Sub

    Public Sub MemTownSquare(ByVal Name As String)
        Keywordz("aol://2719:21-2-" & Name)
    End Sub

    Public Sub IllegalPr(ByVal Name As String)
        Keywordz("aol://2719:4-2-" & Name)
    End Sub

    ''' <summary>AOL's format-screen-name for the signed-on name.</summary>
    Public Sub formatsn(ByVal Name As String)
        Aol.Record("format screen name " & Aol.SignedOn() & " as " & Name)
    End Sub

    ''' <summary>Opens a new mail to that name.</summary>
    Public Sub WriteMail(ByVal Name As String)
        Aol.Record("write mail to " & Name)
    End Sub

    ''' <summary>Opens the address in AOL's browser.</summary>
    Public Sub AolUrl(ByVal Url As String)
        Aol.Record("browse " & Url)
    End Sub

    Public Sub Myspace(ByVal Id As String)
        AolUrl("www.myspace.com/" & Id)
    End Sub

    Public Sub www(ByVal Site As String)
        AolUrl("http://www." & Site)
    End Sub

    Public Sub google(ByVal Words As String)
        AolUrl("http://www.google.com/search?q=" & Uri.EscapeDataString(Words))
    End Sub

    Public Sub AOLChangeCaption(ByVal Text As String)
        Aol.SetCaption("aol", Text)
    End Sub

    Public Sub PeopleCaption(ByVal Text As String)
        Aol.SetCaption("people", Text)
    End Sub

    ''' <summary>The caption of the Windows Start button.</summary>
    Public Sub Startcap(ByVal Text As String)
        Aol.SetCaption("start", Text)
    End Sub

    ''' <summary>Signs the screen name off America Online.</summary>
    Public Sub SignOff()
        Aol.Record("sign off")
    End Sub

    ''' <summary>Clears the chat window (for the user only).</summary>
    Public Sub ClearChat()
        Aol.ClearChat()
    End Sub

    ''' <summary>Opens a mailbox: "new", "sent" or "old".</summary>
    Public Sub OpenMail(ByVal Box As String)
        Aol.Record("open " & Box & " mail")
    End Sub

    ''' <summary>Hides or shows AOL's welcome screen.</summary>
    Public Sub WelcomeScreen(ByVal Visible As Boolean)
        Aol.Record(If(Visible, "show", "hide") & " welcome screen")
    End Sub

    ''' <summary>When the screen name signed on.</summary>
    Public Function SignOnTime() As Date
        Return Aol.SignOnTime()
    End Function

    ''' <summary>The America Online client's version.</summary>
    Public Function AolVersion() As String
        Return Aol.Version()
    End Function
End Module
