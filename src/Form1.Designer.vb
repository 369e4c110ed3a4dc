Imports System.Management
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileSystem
Imports System.Drawing.Imaging
Imports System.Threading
Imports System.Text

Partial Public Class Form1 : Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Dirs = New System.Windows.Forms.ListBox
        Me.PL = New System.Windows.Forms.ListBox
        Me.PmdTmr = New System.Windows.Forms.Timer(Me.components)
        Me.IdleTmr = New System.Windows.Forms.Timer(Me.components)
        Me.intvl = New System.Windows.Forms.TextBox
        Me.rnd = New System.Windows.Forms.ListBox
        Me.postmr = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.Iface = New System.Windows.Forms.PictureBox
        Me.btnBack = New System.Windows.Forms.PictureBox
        Me.btnPlay = New System.Windows.Forms.PictureBox
        Me.btnStop = New System.Windows.Forms.PictureBox
        Me.btnNext = New System.Windows.Forms.PictureBox
        Me.btnPause = New System.Windows.Forms.PictureBox
        Me.btnMenu = New System.Windows.Forms.PictureBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Mnucmds = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAOL = New System.Windows.Forms.ToolStripMenuItem
        Me.ScreennamesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChatsendEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SilentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnabledToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisabledToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RoomOwnerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpsImmunedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoBanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnabledToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DisabledToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RoomLimiterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnabledToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.DisabledToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ChatCommandsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnabledToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.DisabledToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.Mp3PlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlayModesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShuffleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RepeatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContinuousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReverseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Id3V1TagEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DirectoriesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RandomFavoriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddFavoriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveFavoriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RandomSongToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GeneralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BalloonTipsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnabledToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.DisabledToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.CommandConsoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SilentToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ApplicationsManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FolderManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IfaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProfanityCensorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnabledToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.DisabledToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMin = New System.Windows.Forms.PictureBox
        Me.btnX = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImgTmr = New System.Windows.Forms.Timer(Me.components)
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.BanWords = New System.Windows.Forms.ListBox
        Me.Styles = New System.Windows.Forms.ListBox
        Me.id3artist = New System.Windows.Forms.Label
        Me.id3title = New System.Windows.Forms.Label
        Me.id3album = New System.Windows.Forms.Label
        Me.id3track = New System.Windows.Forms.Label
        Me.id3genre = New System.Windows.Forms.Label
        Me.id3year = New System.Windows.Forms.Label
        Me.id3comments = New System.Windows.Forms.Label
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ErrorTmr = New System.Windows.Forms.Timer(Me.components)
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Sayings = New System.Windows.Forms.ListBox
        Me.ListView4 = New System.Windows.Forms.ListView
        Me.LstDir = New System.Windows.Forms.ListBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.RunTime = New System.Windows.Forms.Timer(Me.components)
        Me.mp = New AxWMPLib.AxWindowsMediaPlayer
        Me.LstFav = New System.Windows.Forms.ListBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.WthrTmr = New System.Windows.Forms.Timer(Me.components)
        Me.GasTmr = New System.Windows.Forms.Timer(Me.components)
        Me.Last = New System.Windows.Forms.ListBox
        Me.UTtmr = New System.Windows.Forms.Timer(Me.components)
        Me.CnslPrgs = New System.Windows.Forms.Timer(Me.components)
        Me.CS1 = New Axfscan.AxK_Scan
        Me.CS2 = New Axfscan.AxK_Scan
        Me.CS3 = New Axfscan.AxK_Scan
        Me.CS4 = New Axfscan.AxK_Scan
        Me.CS5 = New Axfscan.AxK_Scan
        Me.CS6 = New Axfscan.AxK_Scan
        Me.CS7 = New Axfscan.AxK_Scan
        Me.Scroll1 = New System.Windows.Forms.ListBox
        CType(Me.Iface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPause, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.btnMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CS3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CS4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CS5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CS6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CS7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Dirs
        '
        Me.Dirs.Location = New System.Drawing.Point(148, 196)
        Me.Dirs.Name = "Dirs"
        Me.Dirs.Size = New System.Drawing.Size(84, 17)
        Me.Dirs.TabIndex = 0
        Me.Dirs.Visible = False
        '
        'PL
        '
        Me.PL.BackColor = System.Drawing.Color.Black
        Me.PL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PL.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PL.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.PL.Location = New System.Drawing.Point(15, 40)
        Me.PL.Name = "PL"
        Me.PL.Size = New System.Drawing.Size(248, 52)
        Me.PL.TabIndex = 1
        '
        'PmdTmr
        '
        '
        'IdleTmr
        '
        Me.IdleTmr.Interval = 60000
        '
        'intvl
        '
        Me.intvl.Location = New System.Drawing.Point(148, 236)
        Me.intvl.Name = "intvl"
        Me.intvl.Size = New System.Drawing.Size(84, 21)
        Me.intvl.TabIndex = 7
        Me.intvl.Visible = False
        '
        'rnd
        '
        Me.rnd.Location = New System.Drawing.Point(148, 216)
        Me.rnd.Name = "rnd"
        Me.rnd.Size = New System.Drawing.Size(84, 17)
        Me.rnd.TabIndex = 8
        Me.rnd.Visible = False
        '
        'postmr
        '
        Me.postmr.Interval = 1000
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(57, 439)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 20)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'Iface
        '
        Me.Iface.Image = CType(resources.GetObject("Iface.Image"), System.Drawing.Image)
        Me.Iface.Location = New System.Drawing.Point(0, 0)
        Me.Iface.Name = "Iface"
        Me.Iface.Size = New System.Drawing.Size(280, 127)
        Me.Iface.TabIndex = 10
        Me.Iface.TabStop = False
        '
        'btnBack
        '
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBack.Image = CType(resources.GetObject("btnBack.Image"), System.Drawing.Image)
        Me.btnBack.Location = New System.Drawing.Point(12, 100)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.TabIndex = 11
        Me.btnBack.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnBack, "Back")
        '
        'btnPlay
        '
        Me.btnPlay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlay.Image = CType(resources.GetObject("btnPlay.Image"), System.Drawing.Image)
        Me.btnPlay.Location = New System.Drawing.Point(80, 100)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Size = New System.Drawing.Size(52, 20)
        Me.btnPlay.TabIndex = 12
        Me.btnPlay.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnPlay, "Play")
        '
        'btnStop
        '
        Me.btnStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStop.Image = CType(resources.GetObject("btnStop.Image"), System.Drawing.Image)
        Me.btnStop.Location = New System.Drawing.Point(148, 100)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(52, 20)
        Me.btnStop.TabIndex = 13
        Me.btnStop.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnStop, "Stop")
        '
        'btnNext
        '
        Me.btnNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.Location = New System.Drawing.Point(216, 100)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.TabIndex = 14
        Me.btnNext.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnNext, "Next")
        '
        'btnPause
        '
        Me.btnPause.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPause.Image = CType(resources.GetObject("btnPause.Image"), System.Drawing.Image)
        Me.btnPause.Location = New System.Drawing.Point(80, 100)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(52, 20)
        Me.btnPause.TabIndex = 15
        Me.btnPause.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnPause, "Pause")
        Me.btnPause.Visible = False
        '
        'btnMenu
        '
        Me.btnMenu.BackColor = System.Drawing.Color.Black
        Me.btnMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMenu.Location = New System.Drawing.Point(200, 12)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Size = New System.Drawing.Size(20, 17)
        Me.btnMenu.TabIndex = 16
        Me.btnMenu.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnMenu, "Menu")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnucmds, Me.mnuAOL, Me.Mp3PlayerToolStripMenuItem, Me.GeneralToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(172, 114)
        '
        'Mnucmds
        '
        Me.Mnucmds.Name = "Mnucmds"
        Me.Mnucmds.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.Mnucmds.Size = New System.Drawing.Size(171, 22)
        Me.Mnucmds.Text = "Commands"
        '
        'mnuAOL
        '
        Me.mnuAOL.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ScreennamesToolStripMenuItem, Me.ChatsendEditorToolStripMenuItem, Me.SilentToolStripMenuItem, Me.RoomOwnerToolStripMenuItem, Me.ChatCommandsToolStripMenuItem})
        Me.mnuAOL.Name = "mnuAOL"
        Me.mnuAOL.Size = New System.Drawing.Size(171, 22)
        Me.mnuAOL.Text = "America Online"
        '
        'ScreennamesToolStripMenuItem
        '
        Me.ScreennamesToolStripMenuItem.Name = "ScreennamesToolStripMenuItem"
        Me.ScreennamesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.ScreennamesToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ScreennamesToolStripMenuItem.Text = "Screenname Editor"
        '
        'ChatsendEditorToolStripMenuItem
        '
        Me.ChatsendEditorToolStripMenuItem.Name = "ChatsendEditorToolStripMenuItem"
        Me.ChatsendEditorToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.ChatsendEditorToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ChatsendEditorToolStripMenuItem.Text = "Chatsend Editor"
        '
        'SilentToolStripMenuItem
        '
        Me.SilentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnabledToolStripMenuItem, Me.DisabledToolStripMenuItem})
        Me.SilentToolStripMenuItem.Name = "SilentToolStripMenuItem"
        Me.SilentToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.SilentToolStripMenuItem.Text = "Silent"
        '
        'EnabledToolStripMenuItem
        '
        Me.EnabledToolStripMenuItem.Name = "EnabledToolStripMenuItem"
        Me.EnabledToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.EnabledToolStripMenuItem.Text = "Enabled"
        '
        'DisabledToolStripMenuItem
        '
        Me.DisabledToolStripMenuItem.Name = "DisabledToolStripMenuItem"
        Me.DisabledToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.DisabledToolStripMenuItem.Text = "Disabled"
        '
        'RoomOwnerToolStripMenuItem
        '
        Me.RoomOwnerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpsImmunedToolStripMenuItem, Me.AutoBanToolStripMenuItem, Me.RoomLimiterToolStripMenuItem})
        Me.RoomOwnerToolStripMenuItem.Name = "RoomOwnerToolStripMenuItem"
        Me.RoomOwnerToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.RoomOwnerToolStripMenuItem.Text = "Room Owner"
        '
        'OpsImmunedToolStripMenuItem
        '
        Me.OpsImmunedToolStripMenuItem.Name = "OpsImmunedToolStripMenuItem"
        Me.OpsImmunedToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpsImmunedToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.OpsImmunedToolStripMenuItem.Text = "Operators/Immuned"
        '
        'AutoBanToolStripMenuItem
        '
        Me.AutoBanToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnabledToolStripMenuItem1, Me.DisabledToolStripMenuItem1})
        Me.AutoBanToolStripMenuItem.Name = "AutoBanToolStripMenuItem"
        Me.AutoBanToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.AutoBanToolStripMenuItem.Text = "AutoBan"
        '
        'EnabledToolStripMenuItem1
        '
        Me.EnabledToolStripMenuItem1.Name = "EnabledToolStripMenuItem1"
        Me.EnabledToolStripMenuItem1.Size = New System.Drawing.Size(123, 22)
        Me.EnabledToolStripMenuItem1.Text = "Enabled"
        '
        'DisabledToolStripMenuItem1
        '
        Me.DisabledToolStripMenuItem1.Name = "DisabledToolStripMenuItem1"
        Me.DisabledToolStripMenuItem1.Size = New System.Drawing.Size(123, 22)
        Me.DisabledToolStripMenuItem1.Text = "Disabled"
        '
        'RoomLimiterToolStripMenuItem
        '
        Me.RoomLimiterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnabledToolStripMenuItem2, Me.DisabledToolStripMenuItem2})
        Me.RoomLimiterToolStripMenuItem.Name = "RoomLimiterToolStripMenuItem"
        Me.RoomLimiterToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.RoomLimiterToolStripMenuItem.Text = "Room Limiter"
        '
        'EnabledToolStripMenuItem2
        '
        Me.EnabledToolStripMenuItem2.Name = "EnabledToolStripMenuItem2"
        Me.EnabledToolStripMenuItem2.Size = New System.Drawing.Size(123, 22)
        Me.EnabledToolStripMenuItem2.Text = "Enabled"
        '
        'DisabledToolStripMenuItem2
        '
        Me.DisabledToolStripMenuItem2.Name = "DisabledToolStripMenuItem2"
        Me.DisabledToolStripMenuItem2.Size = New System.Drawing.Size(123, 22)
        Me.DisabledToolStripMenuItem2.Text = "Disabled"
        '
        'ChatCommandsToolStripMenuItem
        '
        Me.ChatCommandsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnabledToolStripMenuItem3, Me.DisabledToolStripMenuItem3})
        Me.ChatCommandsToolStripMenuItem.Name = "ChatCommandsToolStripMenuItem"
        Me.ChatCommandsToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ChatCommandsToolStripMenuItem.Text = "Chat Commands"
        '
        'EnabledToolStripMenuItem3
        '
        Me.EnabledToolStripMenuItem3.Name = "EnabledToolStripMenuItem3"
        Me.EnabledToolStripMenuItem3.Size = New System.Drawing.Size(123, 22)
        Me.EnabledToolStripMenuItem3.Text = "Enabled"
        '
        'DisabledToolStripMenuItem3
        '
        Me.DisabledToolStripMenuItem3.Name = "DisabledToolStripMenuItem3"
        Me.DisabledToolStripMenuItem3.Size = New System.Drawing.Size(123, 22)
        Me.DisabledToolStripMenuItem3.Text = "Disabled"
        '
        'Mp3PlayerToolStripMenuItem
        '
        Me.Mp3PlayerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlayModesToolStripMenuItem, Me.Id3V1TagEditorToolStripMenuItem, Me.DirectoriesToolStripMenuItem, Me.FavoritesToolStripMenuItem, Me.RandomSongToolStripMenuItem})
        Me.Mp3PlayerToolStripMenuItem.Name = "Mp3PlayerToolStripMenuItem"
        Me.Mp3PlayerToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.Mp3PlayerToolStripMenuItem.Text = "Mp3 Player"
        '
        'PlayModesToolStripMenuItem
        '
        Me.PlayModesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShuffleToolStripMenuItem, Me.RepeatToolStripMenuItem, Me.ContinuousToolStripMenuItem, Me.ReverseToolStripMenuItem, Me.NoneToolStripMenuItem})
        Me.PlayModesToolStripMenuItem.Name = "PlayModesToolStripMenuItem"
        Me.PlayModesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.PlayModesToolStripMenuItem.Text = "Play Modes"
        '
        'ShuffleToolStripMenuItem
        '
        Me.ShuffleToolStripMenuItem.Name = "ShuffleToolStripMenuItem"
        Me.ShuffleToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ShuffleToolStripMenuItem.Text = "Shuffle"
        '
        'RepeatToolStripMenuItem
        '
        Me.RepeatToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.RepeatToolStripMenuItem.Name = "RepeatToolStripMenuItem"
        Me.RepeatToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.RepeatToolStripMenuItem.Text = "Repeat"
        '
        'ContinuousToolStripMenuItem
        '
        Me.ContinuousToolStripMenuItem.Name = "ContinuousToolStripMenuItem"
        Me.ContinuousToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ContinuousToolStripMenuItem.Text = "Continuous"
        '
        'ReverseToolStripMenuItem
        '
        Me.ReverseToolStripMenuItem.Name = "ReverseToolStripMenuItem"
        Me.ReverseToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ReverseToolStripMenuItem.Text = "Reverse"
        '
        'NoneToolStripMenuItem
        '
        Me.NoneToolStripMenuItem.Name = "NoneToolStripMenuItem"
        Me.NoneToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.NoneToolStripMenuItem.Text = "None"
        '
        'Id3V1TagEditorToolStripMenuItem
        '
        Me.Id3V1TagEditorToolStripMenuItem.Name = "Id3V1TagEditorToolStripMenuItem"
        Me.Id3V1TagEditorToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.Id3V1TagEditorToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.Id3V1TagEditorToolStripMenuItem.Text = "Id3V1 Tag Editor"
        '
        'DirectoriesToolStripMenuItem
        '
        Me.DirectoriesToolStripMenuItem.Name = "DirectoriesToolStripMenuItem"
        Me.DirectoriesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DirectoriesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.DirectoriesToolStripMenuItem.Text = "Directories"
        '
        'FavoritesToolStripMenuItem
        '
        Me.FavoritesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RandomFavoriteToolStripMenuItem, Me.AddFavoriteToolStripMenuItem, Me.RemoveFavoriteToolStripMenuItem})
        Me.FavoritesToolStripMenuItem.Name = "FavoritesToolStripMenuItem"
        Me.FavoritesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.FavoritesToolStripMenuItem.Text = "Favorites"
        '
        'RandomFavoriteToolStripMenuItem
        '
        Me.RandomFavoriteToolStripMenuItem.Name = "RandomFavoriteToolStripMenuItem"
        Me.RandomFavoriteToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.RandomFavoriteToolStripMenuItem.Text = "Random Favorite"
        '
        'AddFavoriteToolStripMenuItem
        '
        Me.AddFavoriteToolStripMenuItem.Name = "AddFavoriteToolStripMenuItem"
        Me.AddFavoriteToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.AddFavoriteToolStripMenuItem.Text = "Add Favorite"
        '
        'RemoveFavoriteToolStripMenuItem
        '
        Me.RemoveFavoriteToolStripMenuItem.Name = "RemoveFavoriteToolStripMenuItem"
        Me.RemoveFavoriteToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.RemoveFavoriteToolStripMenuItem.Text = "Remove Favorite"
        '
        'RandomSongToolStripMenuItem
        '
        Me.RandomSongToolStripMenuItem.Name = "RandomSongToolStripMenuItem"
        Me.RandomSongToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.RandomSongToolStripMenuItem.Text = "Random Song"
        '
        'GeneralToolStripMenuItem
        '
        Me.GeneralToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BalloonTipsToolStripMenuItem, Me.CommandConsoleToolStripMenuItem, Me.SilentToolStripMenuItem1, Me.ApplicationsManagerToolStripMenuItem, Me.FolderManagerToolStripMenuItem, Me.IfaceToolStripMenuItem, Me.UpdateToolStripMenuItem, Me.ProfanityCensorToolStripMenuItem})
        Me.GeneralToolStripMenuItem.Name = "GeneralToolStripMenuItem"
        Me.GeneralToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.GeneralToolStripMenuItem.Text = "General"
        '
        'BalloonTipsToolStripMenuItem
        '
        Me.BalloonTipsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnabledToolStripMenuItem4, Me.DisabledToolStripMenuItem4})
        Me.BalloonTipsToolStripMenuItem.Name = "BalloonTipsToolStripMenuItem"
        Me.BalloonTipsToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.BalloonTipsToolStripMenuItem.Text = "Balloon Tips"
        '
        'EnabledToolStripMenuItem4
        '
        Me.EnabledToolStripMenuItem4.Name = "EnabledToolStripMenuItem4"
        Me.EnabledToolStripMenuItem4.Size = New System.Drawing.Size(123, 22)
        Me.EnabledToolStripMenuItem4.Text = "Enabled"
        '
        'DisabledToolStripMenuItem4
        '
        Me.DisabledToolStripMenuItem4.Name = "DisabledToolStripMenuItem4"
        Me.DisabledToolStripMenuItem4.Size = New System.Drawing.Size(123, 22)
        Me.DisabledToolStripMenuItem4.Text = "Disabled"
        '
        'CommandConsoleToolStripMenuItem
        '
        Me.CommandConsoleToolStripMenuItem.Name = "CommandConsoleToolStripMenuItem"
        Me.CommandConsoleToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.CommandConsoleToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.CommandConsoleToolStripMenuItem.Text = "Command Console"
        '
        'SilentToolStripMenuItem1
        '
        Me.SilentToolStripMenuItem1.Name = "SilentToolStripMenuItem1"
        Me.SilentToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.SilentToolStripMenuItem1.Size = New System.Drawing.Size(223, 22)
        Me.SilentToolStripMenuItem1.Text = "Preferences"
        '
        'ApplicationsManagerToolStripMenuItem
        '
        Me.ApplicationsManagerToolStripMenuItem.Name = "ApplicationsManagerToolStripMenuItem"
        Me.ApplicationsManagerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.ApplicationsManagerToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.ApplicationsManagerToolStripMenuItem.Text = "Applications Manager"
        '
        'FolderManagerToolStripMenuItem
        '
        Me.FolderManagerToolStripMenuItem.Name = "FolderManagerToolStripMenuItem"
        Me.FolderManagerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FolderManagerToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.FolderManagerToolStripMenuItem.Text = "Folder Manager"
        '
        'IfaceToolStripMenuItem
        '
        Me.IfaceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HideToolStripMenuItem, Me.ShowToolStripMenuItem})
        Me.IfaceToolStripMenuItem.Name = "IfaceToolStripMenuItem"
        Me.IfaceToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.IfaceToolStripMenuItem.Text = "Iface"
        '
        'HideToolStripMenuItem
        '
        Me.HideToolStripMenuItem.Name = "HideToolStripMenuItem"
        Me.HideToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.HideToolStripMenuItem.Text = "Hide"
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.Name = "ShowToolStripMenuItem"
        Me.ShowToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.ShowToolStripMenuItem.Text = "Show"
        '
        'UpdateToolStripMenuItem
        '
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        Me.UpdateToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.UpdateToolStripMenuItem.Text = "Update"
        '
        'ProfanityCensorToolStripMenuItem
        '
        Me.ProfanityCensorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnabledToolStripMenuItem5, Me.DisabledToolStripMenuItem5})
        Me.ProfanityCensorToolStripMenuItem.Name = "ProfanityCensorToolStripMenuItem"
        Me.ProfanityCensorToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.ProfanityCensorToolStripMenuItem.Text = "Profanity Censor"
        '
        'EnabledToolStripMenuItem5
        '
        Me.EnabledToolStripMenuItem5.Name = "EnabledToolStripMenuItem5"
        Me.EnabledToolStripMenuItem5.Size = New System.Drawing.Size(123, 22)
        Me.EnabledToolStripMenuItem5.Text = "Enabled"
        '
        'DisabledToolStripMenuItem5
        '
        Me.DisabledToolStripMenuItem5.Name = "DisabledToolStripMenuItem5"
        Me.DisabledToolStripMenuItem5.Size = New System.Drawing.Size(123, 22)
        Me.DisabledToolStripMenuItem5.Text = "Disabled"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'btnMin
        '
        Me.btnMin.BackColor = System.Drawing.Color.Black
        Me.btnMin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMin.Location = New System.Drawing.Point(224, 12)
        Me.btnMin.Name = "btnMin"
        Me.btnMin.Size = New System.Drawing.Size(20, 17)
        Me.btnMin.TabIndex = 17
        Me.btnMin.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnMin, "Hide")
        '
        'btnX
        '
        Me.btnX.BackColor = System.Drawing.Color.Black
        Me.btnX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnX.Location = New System.Drawing.Point(248, 12)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(20, 17)
        Me.btnX.TabIndex = 18
        Me.btnX.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnX, "Exit")
        '
        'ImgTmr
        '
        Me.ImgTmr.Enabled = True
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.Location = New System.Drawing.Point(148, 419)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(121, 48)
        Me.ListView1.TabIndex = 19
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.Visible = False
        '
        'ListView2
        '
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListView2.Location = New System.Drawing.Point(150, 290)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(114, 54)
        Me.ListView2.TabIndex = 22
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.Visible = False
        '
        'BanWords
        '
        Me.BanWords.FormattingEnabled = True
        Me.BanWords.Location = New System.Drawing.Point(123, 439)
        Me.BanWords.Name = "BanWords"
        Me.BanWords.Size = New System.Drawing.Size(75, 30)
        Me.BanWords.TabIndex = 26
        '
        'Styles
        '
        Me.Styles.FormattingEnabled = True
        Me.Styles.Location = New System.Drawing.Point(203, 355)
        Me.Styles.Name = "Styles"
        Me.Styles.Size = New System.Drawing.Size(60, 30)
        Me.Styles.TabIndex = 27
        Me.Styles.Visible = False
        '
        'id3artist
        '
        Me.id3artist.AutoSize = True
        Me.id3artist.Location = New System.Drawing.Point(243, 240)
        Me.id3artist.Name = "id3artist"
        Me.id3artist.Size = New System.Drawing.Size(38, 13)
        Me.id3artist.TabIndex = 31
        Me.id3artist.Text = "Label1"
        Me.id3artist.Visible = False
        '
        'id3title
        '
        Me.id3title.AutoSize = True
        Me.id3title.Location = New System.Drawing.Point(231, 188)
        Me.id3title.Name = "id3title"
        Me.id3title.Size = New System.Drawing.Size(38, 13)
        Me.id3title.TabIndex = 32
        Me.id3title.Text = "Label1"
        Me.id3title.Visible = False
        '
        'id3album
        '
        Me.id3album.AutoSize = True
        Me.id3album.Location = New System.Drawing.Point(227, 268)
        Me.id3album.Name = "id3album"
        Me.id3album.Size = New System.Drawing.Size(38, 13)
        Me.id3album.TabIndex = 33
        Me.id3album.Text = "Label1"
        Me.id3album.Visible = False
        '
        'id3track
        '
        Me.id3track.AutoSize = True
        Me.id3track.Location = New System.Drawing.Point(179, 130)
        Me.id3track.Name = "id3track"
        Me.id3track.Size = New System.Drawing.Size(38, 13)
        Me.id3track.TabIndex = 34
        Me.id3track.Text = "Label1"
        Me.id3track.Visible = False
        '
        'id3genre
        '
        Me.id3genre.AutoSize = True
        Me.id3genre.Location = New System.Drawing.Point(222, 276)
        Me.id3genre.Name = "id3genre"
        Me.id3genre.Size = New System.Drawing.Size(38, 13)
        Me.id3genre.TabIndex = 35
        Me.id3genre.Text = "Label1"
        Me.id3genre.Visible = False
        '
        'id3year
        '
        Me.id3year.AutoSize = True
        Me.id3year.Location = New System.Drawing.Point(241, 225)
        Me.id3year.Name = "id3year"
        Me.id3year.Size = New System.Drawing.Size(38, 13)
        Me.id3year.TabIndex = 36
        Me.id3year.Text = "Label1"
        Me.id3year.Visible = False
        '
        'id3comments
        '
        Me.id3comments.AutoSize = True
        Me.id3comments.Location = New System.Drawing.Point(200, 148)
        Me.id3comments.Name = "id3comments"
        Me.id3comments.Size = New System.Drawing.Size(38, 13)
        Me.id3comments.TabIndex = 37
        Me.id3comments.Text = "Label1"
        Me.id3comments.Visible = False
        '
        'ListView3
        '
        Me.ListView3.Location = New System.Drawing.Point(204, 410)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(45, 41)
        Me.ListView3.TabIndex = 38
        Me.ListView3.UseCompatibleStateImageBehavior = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(169, 267)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(47, 17)
        Me.ListBox1.TabIndex = 39
        '
        'ErrorTmr
        '
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(229, 183)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(39, 30)
        Me.ListBox2.TabIndex = 40
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(241, 259)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(27, 17)
        Me.ListBox3.TabIndex = 41
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(16, 430)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(98, 21)
        Me.TextBox1.TabIndex = 43
        '
        'Sayings
        '
        Me.Sayings.FormattingEnabled = True
        Me.Sayings.Items.AddRange(New Object() {resources.GetString("Sayings.Items"), resources.GetString("Sayings.Items1"), resources.GetString("Sayings.Items2")})
        Me.Sayings.Location = New System.Drawing.Point(225, 146)
        Me.Sayings.Name = "Sayings"
        Me.Sayings.Size = New System.Drawing.Size(34, 30)
        Me.Sayings.TabIndex = 45
        '
        'ListView4
        '
        Me.ListView4.Location = New System.Drawing.Point(211, 387)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Size = New System.Drawing.Size(35, 23)
        Me.ListView4.TabIndex = 46
        Me.ListView4.UseCompatibleStateImageBehavior = False
        '
        'LstDir
        '
        Me.LstDir.FormattingEnabled = True
        Me.LstDir.Location = New System.Drawing.Point(120, 410)
        Me.LstDir.Name = "LstDir"
        Me.LstDir.Size = New System.Drawing.Size(72, 43)
        Me.LstDir.TabIndex = 47
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(43, 465)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(21, 21)
        Me.TextBox2.TabIndex = 52
        '
        'RunTime
        '
        Me.RunTime.Enabled = True
        Me.RunTime.Interval = 60000
        '
        'mp
        '
        Me.mp.Enabled = True
        Me.mp.Location = New System.Drawing.Point(0, 148)
        Me.mp.Name = "mp"
        Me.mp.OcxState = CType(resources.GetObject("mp.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mp.Size = New System.Drawing.Size(228, 32)
        Me.mp.TabIndex = 2
        '
        'LstFav
        '
        Me.LstFav.FormattingEnabled = True
        Me.LstFav.Location = New System.Drawing.Point(52, 374)
        Me.LstFav.Name = "LstFav"
        Me.LstFav.Size = New System.Drawing.Size(180, 43)
        Me.LstFav.TabIndex = 58
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(261, 396)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(19, 21)
        Me.TextBox3.TabIndex = 59
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(120, 301)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(22, 21)
        Me.TextBox4.TabIndex = 61
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Tag = "Audio Blast 2"
        Me.NotifyIcon1.Text = "Audio Blast 2"
        Me.NotifyIcon1.Visible = True
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(252, 392)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(15, 21)
        Me.TextBox5.TabIndex = 62
        '
        'WthrTmr
        '
        Me.WthrTmr.Interval = 60000
        '
        'GasTmr
        '
        Me.GasTmr.Interval = 60000
        '
        'Last
        '
        Me.Last.FormattingEnabled = True
        Me.Last.Location = New System.Drawing.Point(98, 263)
        Me.Last.Name = "Last"
        Me.Last.Size = New System.Drawing.Size(113, 56)
        Me.Last.TabIndex = 69
        '
        'UTtmr
        '
        Me.UTtmr.Enabled = True
        Me.UTtmr.Interval = 1000
        '
        'CnslPrgs
        '
        '
        'CS1
        '
        Me.CS1.Enabled = True
        Me.CS1.Location = New System.Drawing.Point(0, 181)
        Me.CS1.Name = "CS1"
        Me.CS1.OcxState = CType(resources.GetObject("CS1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CS1.Size = New System.Drawing.Size(88, 32)
        Me.CS1.TabIndex = 70
        '
        'CS2
        '
        Me.CS2.Enabled = True
        Me.CS2.Location = New System.Drawing.Point(0, 216)
        Me.CS2.Name = "CS2"
        Me.CS2.OcxState = CType(resources.GetObject("CS2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CS2.Size = New System.Drawing.Size(88, 32)
        Me.CS2.TabIndex = 71
        '
        'CS3
        '
        Me.CS3.Enabled = True
        Me.CS3.Location = New System.Drawing.Point(4, 249)
        Me.CS3.Name = "CS3"
        Me.CS3.OcxState = CType(resources.GetObject("CS3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CS3.Size = New System.Drawing.Size(88, 32)
        Me.CS3.TabIndex = 72
        '
        'CS4
        '
        Me.CS4.Enabled = True
        Me.CS4.Location = New System.Drawing.Point(0, 276)
        Me.CS4.Name = "CS4"
        Me.CS4.OcxState = CType(resources.GetObject("CS4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CS4.Size = New System.Drawing.Size(88, 32)
        Me.CS4.TabIndex = 73
        '
        'CS5
        '
        Me.CS5.Enabled = True
        Me.CS5.Location = New System.Drawing.Point(12, 312)
        Me.CS5.Name = "CS5"
        Me.CS5.OcxState = CType(resources.GetObject("CS5.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CS5.Size = New System.Drawing.Size(88, 32)
        Me.CS5.TabIndex = 74
        '
        'CS6
        '
        Me.CS6.Enabled = True
        Me.CS6.Location = New System.Drawing.Point(4, 350)
        Me.CS6.Name = "CS6"
        Me.CS6.OcxState = CType(resources.GetObject("CS6.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CS6.Size = New System.Drawing.Size(88, 32)
        Me.CS6.TabIndex = 75
        '
        'CS7
        '
        Me.CS7.Enabled = True
        Me.CS7.Location = New System.Drawing.Point(16, 387)
        Me.CS7.Name = "CS7"
        Me.CS7.OcxState = CType(resources.GetObject("CS7.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CS7.Size = New System.Drawing.Size(88, 32)
        Me.CS7.TabIndex = 76
        '
        'Scroll1
        '
        Me.Scroll1.FormattingEnabled = True
        Me.Scroll1.Location = New System.Drawing.Point(239, 231)
        Me.Scroll1.Name = "Scroll1"
        Me.Scroll1.Size = New System.Drawing.Size(25, 17)
        Me.Scroll1.TabIndex = 77
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(272, 444)
        Me.Controls.Add(Me.Scroll1)
        Me.Controls.Add(Me.CS7)
        Me.Controls.Add(Me.CS6)
        Me.Controls.Add(Me.CS5)
        Me.Controls.Add(Me.CS4)
        Me.Controls.Add(Me.CS3)
        Me.Controls.Add(Me.CS2)
        Me.Controls.Add(Me.CS1)
        Me.Controls.Add(Me.Last)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.LstDir)
        Me.Controls.Add(Me.ListView4)
        Me.Controls.Add(Me.LstFav)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Sayings)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ListView3)
        Me.Controls.Add(Me.id3comments)
        Me.Controls.Add(Me.id3year)
        Me.Controls.Add(Me.id3genre)
        Me.Controls.Add(Me.id3track)
        Me.Controls.Add(Me.id3album)
        Me.Controls.Add(Me.id3title)
        Me.Controls.Add(Me.id3artist)
        Me.Controls.Add(Me.Styles)
        Me.Controls.Add(Me.BanWords)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.btnX)
        Me.Controls.Add(Me.btnMin)
        Me.Controls.Add(Me.btnMenu)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnPlay)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.PL)
        Me.Controls.Add(Me.rnd)
        Me.Controls.Add(Me.Iface)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.intvl)
        Me.Controls.Add(Me.Dirs)
        Me.Controls.Add(Me.mp)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Opacity = 0.8
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Audio Blast 2"
        Me.TopMost = True
        CType(Me.Iface, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.btnMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CS3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CS4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CS5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CS6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CS7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
