<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form6
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.Color.White
        Me.ListBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Items.AddRange(New Object() {"( Media Player )", "r - plays random song", "r * - randoms a song by string", "p - restarts currently selected song", "p * - plays song by string", "n - plays next song in playlist", "b - plays previous song in playlist", "shuf - turns on auto shuffle mode", "rep - turns on repeat mode", "cont - turns on auto forward mode", "rev - turns on auto reverse mode", "shuffav - enables favorite songs shuffle", "none - turns off all playmodes", "stop - stops current song", "pause - pauses current song", "resume - resumes paused song", "ren * - renames current song", "del - deletes current song", "plast - plays last played song", "plast * - plays last played song by number", "last? - scrolls last song played", "last *? - scrolls last song played by number", "ff * - fast fowards through song by seconds", "rw * - rewinds through song by seconds", "count * - counts specified strings in playlist", "vol * - sets mp3 player volume[0-100]", "vol? -  chatsends current volume", "pos? - chatsends song position", "len? - chatsends song length", "size? - chatsends song size in MB", "media? - chatsends total number of songs in playlist", "ref - refreshes current playlist", "times? - chatsends current songs playtimes", "id3? - scrolls currents songs id3v1 tags", "id3 - opens id3v1 tag editor", "mp? - scrolls most played song", "top 5? - scrolls top 5 played songs", "info - chatsends song info", "brate? - chatsends song bitrate", "type? - chatsends song file type", "path? - chatsends song directory path", "pt? - scrolls total songs played", "cpath - copies song path to clipboard", "addfav - adds song to favorite list", "favs - views your favorite songs", "fav? - checks if song playing is a favorite", "rfav - randoms song in favorites list", "pfav * - plays favorite by index #", "favs?  - counts number of favorites", "xfav - removes selected favorite", "( Text Appearance )", "ascii * - changes front ascii", "ac * - changes front ascii color", "af * - changes front ascii font", "asc none - removes front ascii", "eascii * - changes back ascii ", "ef * - changes back ascii font", "ec * - changes back ascii color", "eac none - removes back ascii", "c1  * - changes first color", "c2 * - changes second color", "f1 * - changes chatsend font", "sf * - changes seperator font", "sc * - changes seperator color", "sep * - changes song seperator", "style? - chatsends current style", "styles? - chatsend total number of styles", "ss * - saves style", "ls * - loads style", "rstyle - loads a random style", "s * - if more than one match for style, use this to pick on", "cedit - loads custom chatsend editor", "c1? - scrolls color 1 hex code", "c2? - scrolls color 2 hex code", "f1? - scrolls main font", "f2 - scrolls font 2", "pcase - turns on proper case chatsends", "lcase - turns on lower case chatsends", "elite on - turns elite chatsends on", "elite off - turns elite chatsends off", "chart - opens color chart", "( Room Owner )", "op *, * - adds an operator and level EXAMPLE: Op pos, 1   Op pos, 2", "deop * - removes an operator", "imm * - adds person to immuned list", "umm * - removes person from immuned list", "e * - ejects person", "kick * - kicks and reallows person", "allow * - allows person", "bw * - adds string to ban word list", "auto - enables/disables auto ban", "ops? - opens ops and immuned form", "stats? - scrolls your eject stats", "stats * - scrolls stats of specified operator", "rgreet - enables/disables room greeter", "cim - clears immuned list", "cop - clears ops list", "rlimit * - sets room capacity", "limit - turns room limiter on/off", "antion - enables anti lagger", "antioff - disables anti lagger", "( Computer Info )", "sys - scrolls computer information", "cinfo - scrolls computer information", "ram? - scrolls memory information", "video? - scrolls video card information", "res? - scrolls screen resolution", "sound? - scrolls soundcard information", "cpu? - scrolls processor information", "cname? - scrolls computer name", "os? - scrolls operating system information", "ut - scrolls windows uptime information", "recut - scrolls record window uptime", "free  * - scrolls free space on harddrive", "drive * - scrolls harddrive information", "boot? - scrolls last reboot information", "install? - scrolls windows install information", "( AOL )", "aim? - scrolls current aim", "aims? - scrolls all aims[aim 6.0 only]", "yahoo? - scrolls yahoo screenname", "msn? -  scrolls msn/live messenger login", "myspace? - scrolls myspace url", "signoff - signs off of aol", "format * - formats current screenname", "sn * - saves note", "vn - views notes", "notes? - scrolls number of notes", "rn * - scrolls notes by string", "trig * - sets new command trigger", "trigger none - removes command trigger", "'trig? - scrolls your current trigger", "kw  * - goes to aol keyword", "scap * - changes start button caption", "pcap * - changes people here caption", "acap * - changes aol caption", "pr * - goes to private room", "ipr * - goes to illegal private room", "bc * - goes to buddy / aim chat", "fr * - goes to friends room", "mts * - goes to member created town square", "idle *,* - starts idle with interval EXAMPLE: idle afk, 5", "xidle - stops idle session", "cc - clears aol chatroom[you only]", "nmail - opens new mailbox", "smail - opens sent mailbox", "omail - opens old mailbox", "sedit - screenname list editor", "x * - ignores user", "unx * - unignores user", "hw - hides welcome screen", "sw - shows welcome screen", "dstat - scrolls download information", "ustat - scrolls upload information", "ot - chatsends online time", "aol? - chatsends aol version", "aol - loads aol tools", "write * - opens new email for a screenname", "pro * - views profile of user in room", "ccoms on - turns chat commands on", "ccoms off - turns chat commands off", "censor on - turns profanity censor on", "censor off - turns profanity censor off", "( General )", "time? - scrolls current time", "date? - scrolls current date", "tz? - scrolls your timezone", "coms - opens commands list", "hide - hides program", "show - shows program", "silent - enables/disables silent mode", "isil - turns idler silent on/off", "apps - loads application manager", "dirs - loads diretory manager", "load * - loads application", "dir * - loads directory", "weather * - scrolls weather information by zipcode", "weather - scrolls default weather", "gas * - scrolls lowest gas prices by zipcode", "gas - scrolls default gas", "name - gets information for a name", "url * - opens webbrowser and goes to specified site", "def * - gets definition of a word", "def *, * - gets speficied definition # for a word", "coms? - counts commands", "google * - google searches specified string", "user? - scrolls current user/handle", "user * - sets new user/handle", "add * + * - adds 2 numbers", "subtract * - * - subtracts 2 numbers", "multiply * x * - multiplies 2 numbers", "divide * / * - divides 2 numbers", "holly - scrolls about quaronia", "fscan? - scrolls fscan version", "rt? - scrolls total program runtime", "console - opens up command console", "btips on - turns balloon tips on", "btips off - turns balloon tips off", "update? - checks for program update", "prefs - loads preferences window", "myspace * - visits myspace page by friend id", "xit - closes program"})
        Me.ListBox1.Location = New System.Drawing.Point(12, 7)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(280, 251)
        Me.ListBox1.TabIndex = 0
        '
        'Form6
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(301, 262)
        Me.Controls.Add(Me.ListBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "Form6"
        Me.Opacity = 0.8R
        Me.Text = "Commands"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
End Class
