' Declares the main window's fields: the controls and timers its designer code creates, plus the
' settings, counters and lists the rest of the class works on. Several INI files beside the
' executable are opened as fields, and many settings are read from them once, in field
' initializers, so those values reflect the files as they stood when the type or instance was
' first set up. Shared fields are initialized in declaration order on first use of the type, which
' finishes before any instance field that reads them. Instance initializers run inside New, before
' InitializeComponent creates the controls.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Threading

Imports fscan
Imports System
Imports System.IO
Imports System.Diagnostics
Imports System.Management




Imports Scripting

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Released in Dispose, which checks it for Nothing first, so it may stay unassigned without
    ''' causing an error there.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each control field is declared WithEvents, so handler methods with Handles clauses are wired
    ''' up whenever the field is assigned, and reassigning a field unhooks the old instance's
    ''' handlers.
    ''' </summary>
    Friend WithEvents Dirs As System.Windows.Forms.ListBox
    Friend WithEvents PL As System.Windows.Forms.ListBox
    Friend WithEvents mp As AxWMPLib.AxWindowsMediaPlayer
    ''' <summary>
    ''' Each WithEvents timer raises its Tick handlers on the UI thread, so those handlers can touch
    ''' the controls directly.
    ''' </summary>
    Friend WithEvents PmdTmr As System.Windows.Forms.Timer
    Friend WithEvents IdleTmr As System.Windows.Forms.Timer
    Friend WithEvents intvl As System.Windows.Forms.TextBox
    Friend WithEvents rnd As System.Windows.Forms.ListBox
    Friend WithEvents postmr As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Iface As System.Windows.Forms.PictureBox
    Friend WithEvents btnBack As System.Windows.Forms.PictureBox
    Friend WithEvents btnPlay As System.Windows.Forms.PictureBox
    Friend WithEvents btnStop As System.Windows.Forms.PictureBox
    Friend WithEvents btnNext As System.Windows.Forms.PictureBox
    Friend WithEvents btnPause As System.Windows.Forms.PictureBox
    Friend WithEvents btnMenu As System.Windows.Forms.PictureBox
    Friend WithEvents btnMin As System.Windows.Forms.PictureBox
    Friend WithEvents btnX As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BanWords As System.Windows.Forms.ListBox
    Friend WithEvents Styles As System.Windows.Forms.ListBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Mnucmds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAOL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScreennamesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChatsendEditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mp3PlayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayModesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShuffleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepeatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContinuousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReverseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents id3artist As System.Windows.Forms.Label
    Friend WithEvents id3title As System.Windows.Forms.Label
    Friend WithEvents id3album As System.Windows.Forms.Label
    Friend WithEvents id3track As System.Windows.Forms.Label
    Friend WithEvents id3genre As System.Windows.Forms.Label
    Friend WithEvents id3year As System.Windows.Forms.Label
    Friend WithEvents id3comments As System.Windows.Forms.Label
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ErrorTmr As System.Windows.Forms.Timer
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents SilentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnabledToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisabledToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RoomOwnerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpsImmunedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Id3V1TagEditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoBanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnabledToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisabledToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RoomLimiterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnabledToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisabledToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sayings As System.Windows.Forms.ListBox
    Friend WithEvents ListView4 As System.Windows.Forms.ListView
    Friend WithEvents LstDir As System.Windows.Forms.ListBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents RunTime As System.Windows.Forms.Timer
    Friend WithEvents DirectoriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LstFav As System.Windows.Forms.ListBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ChatCommandsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnabledToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisabledToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents FavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RandomFavoriteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddFavoriteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveFavoriteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BalloonTipsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnabledToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisabledToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommandConsoleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SilentToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApplicationsManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IfaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RandomSongToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents WthrTmr As System.Windows.Forms.Timer
    Friend WithEvents GasTmr As System.Windows.Forms.Timer
    Friend WithEvents UpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProfanityCensorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnabledToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisabledToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Last As System.Windows.Forms.ListBox
    Friend WithEvents UTtmr As System.Windows.Forms.Timer
    Friend WithEvents CnslPrgs As System.Windows.Forms.Timer
    ''' <summary>
    ''' Seven separate instances of the same ActiveX control; each has its own WithEvents field, so
    ''' each one's events reach only the handlers that name that field.
    ''' </summary>
    Friend WithEvents CS1 As Axfscan.AxK_Scan
    Friend WithEvents CS2 As Axfscan.AxK_Scan
    Friend WithEvents CS3 As Axfscan.AxK_Scan
    Friend WithEvents CS4 As Axfscan.AxK_Scan
    Friend WithEvents CS5 As Axfscan.AxK_Scan
    Friend WithEvents CS6 As Axfscan.AxK_Scan
    Friend WithEvents CS7 As Axfscan.AxK_Scan
    Friend WithEvents Scroll1 As System.Windows.Forms.ListBox
    Friend WithEvents ImgTmr As System.Windows.Forms.Timer

    ''' <summary>
    ''' MyBase.New runs first, then every instance field initializer below (INI opens, settings
    ''' reads, the sound card and CPU lookups), and only then InitializeComponent, so none of those
    ''' initializers can use a control.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Standard disposal pattern: the component container is released only when called with
    ''' disposing True, never on the finalizer path, and the base class is always disposed last.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Shared, so every Form1 instance uses the same INI objects; each path is built from the
    ''' folder holding the executable, not the current directory.
    ''' </summary>
    Public Shared Timez As New INI(Application.StartupPath & "\Timez.ini")
    Public Shared Csends As New INI(Application.StartupPath & "\Csend.ini")
    Public Shared Defaultz As New INI(Application.StartupPath & "\Default.ini")
    Public Shared Config As New INI(Application.StartupPath & "\Config.ini")
    ''' <summary>
    ''' Depends on Config above: shared initializers run in textual order, so placing this line
    ''' before Config's declaration would call Read on Nothing and throw when the type first
    ''' initializes.
    ''' </summary>
    Public Shared CheckBT As String = Config.Read("Settings", "Balloon Tip", "")
    Public Shared trig As String = Config.Read("Settings", "Trigger", "")
    ''' <summary>
    ''' Val takes the leading numeric part and returns 0 for an empty or non-numeric value, so a
    ''' missing key gives 0; CInt then rounds half to even, e.g. "2.5" becomes 2 and "3.5" becomes
    ''' 4.
    ''' </summary>
    Public Shared TPlayed As Integer = CInt(Val(Timez.Read("Total", "Total", "")))
    Dim Dir As String
    Dim Song As String
    ''' <summary>
    ''' The playlist indexes found unplayable since the last track that played. The retries stop
    ''' once every entry (every favourite in mode 5) is among them.
    ''' </summary>
    Dim Unplayables As New List(Of Integer)
    Dim Title As String
    Dim Artist, Album, Track As String
    ''' <summary>
    ''' With As New on a Dim that names two variables, each variable gets its own PerformanceCounter
    ''' instance.
    ''' </summary>
    Dim oPerf, oPerf1 As New PerformanceCounter
    ''' <summary>
    ''' Unlike the shared INI fields above, these belong to each form instance and are created when
    ''' that instance is constructed.
    ''' </summary>
    Dim Custom As New INI(Application.StartupPath & "\Custom.ini")
    Dim Estats As New INI(Application.StartupPath & "\Estats.ini")
    Dim Astats As New INI(Application.StartupPath & "\Astats.ini")
    Dim Kstats As New INI(Application.StartupPath & "\Kstats.ini")
    Dim PlayTimes As New INI(Application.StartupPath & "\PlayTimes.ini")
    Dim Folder, dir1 As String
    ''' <summary>
    ''' An instance initializer can safely read the shared Config here because shared initialization
    ''' has already completed before any instance is built.
    ''' </summary>
    Dim usr As String = Config.Read("Settings", "user", "")
    Dim sn As String = Config.Read("Settings", "Screename", "")
    ''' <summary>
    ''' Shared strings start as Nothing until code assigns them, and the values are seen by every
    ''' Form1 instance.
    ''' </summary>
    Public Shared c1, c2, sc, f1, f2, sf, af As String
    Public Shared censor As Boolean
    Public Shared pcase1, lcase1, elite As Boolean
    Public pmode1 As String
    Public Shared ac As String
    Public Shared CheckForLoadUpdate As Boolean
    Public Shared asc, ef, ec, eac As String
    Public Shared zcode As String
    Public Ver As String = "2.6.5.1"
    Public Shared rlimit As String
    ''' <summary>
    ''' Read once at construction; a later change to Config.ini does not update this field or the
    ''' UnLoads value below.
    ''' </summary>
    Dim load1 As String = Config.Read("Settings", "Loads", "")
    Dim uload1 As String = Config.Read("Settings", "UnLoads", "")
    Dim Memory As New clsMemory
    ''' <summary>
    ''' These shared integers start at 0 and are common to all instances, so a change to pmode or
    ''' curpos is seen by every Form1.
    ''' </summary>
    Public Shared curpos, pmode, IdleInterval, int2, mins, int3, int4 As Integer
    Dim int, IdleReason, len1, pos1, time As String
    Dim ptimes As String = PlayTimes.Read("Play Times", "IO.Path.GetFileNameWithoutExtension", "")
    ''' <summary>
    ''' All six counters come from the same Estats file, read once as the instance is built, so
    ''' writes made to the file afterwards are not reflected in these strings.
    ''' </summary>
    Dim ejects As String = Estats.Read("Ejects", "e.screenname", "")
    Dim kicks As String = Estats.Read("Kicks", "e.screenname", "")
    Dim allows As String = Estats.Read("Allows", "e.screenname", "")
    Dim ejects1 As String = Estats.Read("Ejects", "rc.user", "")
    Dim kicks1 As String = Estats.Read("Kicks", "rc.user", "")
    Dim allows1 As String = Estats.Read("Allows", "rc.user", "")

    ''' <summary>
    ''' Shared counters that start at 0; they are separate from the instance fields minz, hourz and
    ''' dayz declared further down, so updating one set leaves the other unchanged.
    ''' </summary>
    Public Shared Minz1, Hourz1, Dayz1 As Integer
    Public Shared minz2, hourz2, dayz2, countz2 As Integer
    Public Shared Balloon As Boolean
    Public Shared Weekz1 As Integer
    Public objSysInfo As New clsSystemInf
    Public objMemInfo As New Rennelin.MEMORYSTATUS
    Dim p As Point
    ''' <summary>
    ''' GetSoundCard and CPU are called once per form instance during construction, before
    ''' InitializeComponent, and their results are kept here rather than queried again.
    ''' </summary>
    Dim scard As String = GetSoundCard()
    Dim proc1 As String = CPU()
    ''' <summary>
    ''' Boolean fields start False, so each of these flags is off until some code sets it.
    ''' </summary>
    Dim rgreet, limit As Boolean
    Public Shared CWrite As Boolean
    Dim sendit As Boolean
    Dim aban As Boolean
    Dim fmat As String
    ''' <summary>
    ''' Starts as Nothing; code reading tag fields from it must assign it first.
    ''' </summary>
    Public ID3 As ID3v11Tag
    Public ps1 As Integer
    Public vc As String
    ''' <summary>
    ''' Unlike the other INI fields, this one is not created here and stays Nothing until assigned,
    ''' so any read through it before then throws.
    ''' </summary>
    Public Style As INI
    ''' <summary>
    ''' Shared list, so its contents persist across all form instances; ArrayList stores untyped
    ''' objects, so readers must cast each item back to its type.
    ''' </summary>
    Public Shared sns As New ArrayList
    Public sty As New ArrayList
    Public appz As New ArrayList
    Public Shared stylez As String
    ''' <summary>
    ''' These command strings all start as Nothing until assigned, so any comparison that uses them
    ''' must allow for that.
    ''' </summary>
    Public custplay As String
    Public custrand As String
    Public custnxt As String
    Public custbck As String
    Public custrpt As String
    Public custstop As String
    Public custpse As String
    Public custrsm As String
    Public custinfo As String
    Public custign As String
    Public custunign As String
    Public custidle As String
    ''' <summary>
    ''' Shared flags, False until set, and common to every form instance.
    ''' </summary>
    Public Shared wesend As Boolean
    Public Shared CheckWeatherGas As Boolean
    Public isend As Boolean
    Public minz, hourz, dayz As Integer
    Public countz As String
    Public HTMLFile As String
    ''' <summary>
    ''' Shared lists created on first use of the type; entries added by one instance are visible to
    ''' every other.
    ''' </summary>
    Public Shared MyDirectorys As New ArrayList
    Public Shared Admin As New ArrayList

End Class
