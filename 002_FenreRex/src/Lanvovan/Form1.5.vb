Imports System.Threading
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Data
Imports System.Data.OleDb
Namespace Lanvovan
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("A")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("B")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("C")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("D")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("E")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("F")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("G")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("H")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("I")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("J")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("K")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("L")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("M")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("N")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("O")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("P")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Q")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("R")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("S")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("T")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("U")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("V")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("W")
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Y")
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Z")
        Me.PB_AddLibrary = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_JukeBox = New System.Windows.Forms.Panel()
        Me.PB_JBStop = New System.Windows.Forms.PictureBox()
        Me.LB_PlayingMode = New System.Windows.Forms.Label()
        Me.LB_PlayMode = New System.Windows.Forms.Label()
        Me.LB_TrackNo = New System.Windows.Forms.Label()
        Me.LB_SongName = New System.Windows.Forms.Label()
        Me.LB_MasterVolume = New System.Windows.Forms.Label()
        Me.LB_ElapsedTime = New System.Windows.Forms.Label()
        Me.LB_TrackPosition = New System.Windows.Forms.Label()
        Me.LB_Position = New System.Windows.Forms.Label()
        Me.LB_TrackLength = New System.Windows.Forms.Label()
        Me.LB_PlayingSongTitle = New System.Windows.Forms.Label()
        Me.LB_SwitchMode = New System.Windows.Forms.Label()
        Me.PB_JBCDLib = New System.Windows.Forms.PictureBox()
        Me.LB_TrackNumber = New System.Windows.Forms.Label()
        Me.PB_JBCdList = New System.Windows.Forms.PictureBox()
        Me.PB_JBCdEject = New System.Windows.Forms.PictureBox()
        Me.PB_JBVolume = New System.Windows.Forms.PictureBox()
        Me.PB_JBPlay = New System.Windows.Forms.PictureBox()
        Me.PB_JBPause = New System.Windows.Forms.PictureBox()
        Me.PB_JBOnOff = New System.Windows.Forms.PictureBox()
        Me.PB_JBPlayMode = New System.Windows.Forms.PictureBox()
        Me.PB_JBLastSong = New System.Windows.Forms.PictureBox()
        Me.PB_JBFirstSong = New System.Windows.Forms.PictureBox()
        Me.PB_JBNext = New System.Windows.Forms.PictureBox()
        Me.PB_JBPrevious = New System.Windows.Forms.PictureBox()
        Me.Panel_Tracks = New System.Windows.Forms.Panel()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.PB_TrackPanel = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_CD = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_CDS = New System.Windows.Forms.Timer(Me.components)
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Timer_Lyrics = New System.Windows.Forms.Timer(Me.components)
        Me.PB_NavigationButton = New System.Windows.Forms.PictureBox()
        Me.Panel_Navigation = New System.Windows.Forms.Panel()
        Me.PB_AboutButton = New System.Windows.Forms.PictureBox()
        Me.PB_ExitButton = New System.Windows.Forms.PictureBox()
        Me.PB_NavOnOff = New System.Windows.Forms.PictureBox()
        Me.PB_NextButton = New System.Windows.Forms.PictureBox()
        Me.PB_PreviousButton = New System.Windows.Forms.PictureBox()
        Me.PB_SetupButton = New System.Windows.Forms.PictureBox()
        Me.PB_PlayButton = New System.Windows.Forms.PictureBox()
        Me.PB_PrintButton = New System.Windows.Forms.PictureBox()
        Me.PB_ModifyButon = New System.Windows.Forms.PictureBox()
        Me.PB_DeleteButton = New System.Windows.Forms.PictureBox()
        Me.PB_AddButton = New System.Windows.Forms.PictureBox()
        Me.Panel_Background = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PB_Lyrics = New System.Windows.Forms.PictureBox()
        Me.PB_Wacther = New System.Windows.Forms.PictureBox()
        Me.LB_ETime = New System.Windows.Forms.Label()
        Me.LB_ShownLyricTitle = New System.Windows.Forms.Label()
        Me.Panel_ZoomedLyric = New System.Windows.Forms.Panel()
        Me.LB_ShowLyric = New System.Windows.Forms.Label()
        Me.LB_PhotoCounter = New System.Windows.Forms.Label()
        Me.Panel_Child = New System.Windows.Forms.Panel()
        Me.PB_Magnifier = New System.Windows.Forms.PictureBox()
        Me.PB_Alpha = New System.Windows.Forms.PictureBox()
        Me.PB_Background = New System.Windows.Forms.PictureBox()
        Me.Timer_Delay = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_IO = New System.Windows.Forms.Panel()
        Me.Panel_Sound = New System.Windows.Forms.Panel()
        Me.PB_SoundTransfer = New System.Windows.Forms.ProgressBar()
        Me.BT_SoundsSelectAll = New System.Windows.Forms.Button()
        Me.TBX_SoundDirectory = New System.Windows.Forms.TextBox()
        Me.CB_SoundOverwriteFiles = New System.Windows.Forms.CheckBox()
        Me.CB_SoundRenameFiles = New System.Windows.Forms.CheckBox()
        Me.BT_SoundTransfer = New System.Windows.Forms.Button()
        Me.LB_Sounds = New System.Windows.Forms.ListBox()
        Me.BT_BrowseSound = New System.Windows.Forms.Button()
        Me.Panel_Scanner = New System.Windows.Forms.Panel()
        Me.CBX_ScannerAutoRename = New System.Windows.Forms.CheckBox()
        Me.BT_Scann = New System.Windows.Forms.Button()
        Me.BT_ViewFull = New System.Windows.Forms.Button()
        Me.LB_ScannerDriver = New System.Windows.Forms.ListBox()
        Me.PB_ScannedPicture = New System.Windows.Forms.PictureBox()
        Me.TBX_ScannerFileName = New System.Windows.Forms.TextBox()
        Me.CMB_ScannerCategory = New System.Windows.Forms.ComboBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Panel_Transfer = New System.Windows.Forms.Panel()
        Me.BT_SelectAll = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.BT_Transfer = New System.Windows.Forms.Button()
        Me.TBX_CreateCategory = New System.Windows.Forms.TextBox()
        Me.CBX_SelectCategory = New System.Windows.Forms.ComboBox()
        Me.CB_Overwrite = New System.Windows.Forms.CheckBox()
        Me.CB_AutoRename = New System.Windows.Forms.CheckBox()
        Me.PB_SelectedImage = New System.Windows.Forms.PictureBox()
        Me.LB_Files = New System.Windows.Forms.ListBox()
        Me.TBX_Directory = New System.Windows.Forms.TextBox()
        Me.BT_BrowseDir = New System.Windows.Forms.Button()
        Me.Panel_ModSelect = New System.Windows.Forms.Panel()
        Me.GB_LyricTitles = New System.Windows.Forms.GroupBox()
        Me.LB_LyricTitles = New System.Windows.Forms.ListBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CB_SelectPoet = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel_Alert = New System.Windows.Forms.Panel()
        Me.LB_AlertCount = New System.Windows.Forms.Label()
        Me.LB_AlertFullPath = New System.Windows.Forms.Label()
        Me.BT_Alerts = New System.Windows.Forms.Button()
        Me.LB_AlertChange = New System.Windows.Forms.Label()
        Me.LB_AlertFileName = New System.Windows.Forms.Label()
        Me.LB_AlertTime = New System.Windows.Forms.Label()
        Me.Panel_Setup = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BT_ScanPictures = New System.Windows.Forms.Button()
        Me.GB_WatcherSetup = New System.Windows.Forms.GroupBox()
        Me.CB_FT_com = New System.Windows.Forms.CheckBox()
        Me.CB_FT_txt = New System.Windows.Forms.CheckBox()
        Me.CB_FT_vba = New System.Windows.Forms.CheckBox()
        Me.CB_FT_ocx = New System.Windows.Forms.CheckBox()
        Me.CB_FT_dll = New System.Windows.Forms.CheckBox()
        Me.CB_FT_exe = New System.Windows.Forms.CheckBox()
        Me.CB_FT_All = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CB_KeepOnTop = New System.Windows.Forms.CheckBox()
        Me.CB_Watcher = New System.Windows.Forms.CheckBox()
        Me.CB_PlayRecordedVoice = New System.Windows.Forms.CheckBox()
        Me.CB_MagnifyPhotos = New System.Windows.Forms.CheckBox()
        Me.CB_ShowPicAll = New System.Windows.Forms.CheckBox()
        Me.CB_MediaPlayer = New System.Windows.Forms.CheckBox()
        Me.CB_LyricsAnimation = New System.Windows.Forms.CheckBox()
        Me.CB_PhotographAnimation = New System.Windows.Forms.CheckBox()
        Me.LB_FileCount = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CMB_AnimationCategory = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CB_ShowPhotoCounter = New System.Windows.Forms.CheckBox()
        Me.CB_LyricsFloating = New System.Windows.Forms.CheckBox()
        Me.CMB_Fonts = New System.Windows.Forms.ComboBox()
        Me.LB_LyricsFontColor = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NUD_LyricsDisplayTime = New System.Windows.Forms.NumericUpDown()
        Me.NUD_PhotoDisplayTime = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BT_OSPath = New System.Windows.Forms.Button()
        Me.PB_IOOnOff = New System.Windows.Forms.PictureBox()
        Me.Panel_AddLyric = New System.Windows.Forms.Panel()
        Me.PB_APlayButton = New System.Windows.Forms.PictureBox()
        Me.TBX_LyricTitle = New System.Windows.Forms.TextBox()
        Me.PB_StopButton = New System.Windows.Forms.PictureBox()
        Me.PB_PauseButton = New System.Windows.Forms.PictureBox()
        Me.PB_RecordButton = New System.Windows.Forms.PictureBox()
        Me.PB_AddRecordButton = New System.Windows.Forms.PictureBox()
        Me.TBX_Lyric = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.CMB_PoetName = New System.Windows.Forms.ComboBox()
        Me.Timer_Photo = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Timer_Watcher = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_MCI = New System.Windows.Forms.Timer(Me.components)
        Me.OleDbConnection1 = New System.Data.OleDb.OleDbConnection()
        Me.OleDbCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbConnection2 = New System.Data.OleDb.OleDbConnection()
        Me.OleDbCommand2 = New System.Data.OleDb.OleDbCommand()
        CType(Me.PB_AddLibrary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_JukeBox.SuspendLayout()
        CType(Me.PB_JBStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBCDLib, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBCdList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBCdEject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBPause, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBOnOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBPlayMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBLastSong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBFirstSong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_JBPrevious, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Tracks.SuspendLayout()
        CType(Me.PB_TrackPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_NavigationButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Navigation.SuspendLayout()
        CType(Me.PB_AboutButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_ExitButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_NavOnOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_NextButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_PreviousButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_SetupButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_PlayButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_PrintButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_ModifyButon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_DeleteButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_AddButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Background.SuspendLayout()
        CType(Me.PB_Lyrics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Wacther, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_ZoomedLyric.SuspendLayout()
        Me.Panel_Child.SuspendLayout()
        CType(Me.PB_Magnifier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Alpha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Background, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_IO.SuspendLayout()
        Me.Panel_Sound.SuspendLayout()
        Me.Panel_Scanner.SuspendLayout()
        CType(Me.PB_ScannedPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Transfer.SuspendLayout()
        CType(Me.PB_SelectedImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_ModSelect.SuspendLayout()
        Me.GB_LyricTitles.SuspendLayout()
        Me.Panel_Alert.SuspendLayout()
        Me.Panel_Setup.SuspendLayout()
        Me.GB_WatcherSetup.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NUD_LyricsDisplayTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_PhotoDisplayTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_IOOnOff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_AddLyric.SuspendLayout()
        CType(Me.PB_APlayButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_StopButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_PauseButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_RecordButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_AddRecordButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PB_AddLibrary
        '
        Me.PB_AddLibrary.Enabled = False
        Me.PB_AddLibrary.Image = CType(resources.GetObject("PB_AddLibrary.Image"), System.Drawing.Image)
        Me.PB_AddLibrary.Location = New System.Drawing.Point(278, 496)
        Me.PB_AddLibrary.Name = "PB_AddLibrary"
        Me.PB_AddLibrary.Size = New System.Drawing.Size(25, 24)
        Me.PB_AddLibrary.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_AddLibrary.TabIndex = 80
        Me.PB_AddLibrary.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label2.Location = New System.Drawing.Point(80, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(289, 352)
        Me.Label2.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.Label2, "Click to enlarge or right click change color")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.ReadOnlyChecked = True
        '
        'TreeView1
        '
        Me.TreeView1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView1.ForeColor = System.Drawing.Color.SaddleBrown
        Me.TreeView1.Location = New System.Drawing.Point(284, 376)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = ""
        TreeNode1.Text = "A"
        TreeNode2.Name = ""
        TreeNode2.Text = "B"
        TreeNode3.Name = ""
        TreeNode3.Text = "C"
        TreeNode4.Name = ""
        TreeNode4.Text = "D"
        TreeNode5.Name = ""
        TreeNode5.Text = "E"
        TreeNode6.Name = ""
        TreeNode6.Text = "F"
        TreeNode7.Name = ""
        TreeNode7.Text = "G"
        TreeNode8.Name = ""
        TreeNode8.Text = "H"
        TreeNode9.Name = ""
        TreeNode9.Text = "I"
        TreeNode10.Name = ""
        TreeNode10.Text = "J"
        TreeNode11.Name = ""
        TreeNode11.Text = "K"
        TreeNode12.Name = ""
        TreeNode12.Text = "L"
        TreeNode13.Name = ""
        TreeNode13.Text = "M"
        TreeNode14.Name = ""
        TreeNode14.Text = "N"
        TreeNode15.Name = ""
        TreeNode15.Text = "O"
        TreeNode16.Name = ""
        TreeNode16.Text = "P"
        TreeNode17.Name = ""
        TreeNode17.Text = "Q"
        TreeNode18.Name = ""
        TreeNode18.Text = "R"
        TreeNode19.Name = ""
        TreeNode19.Text = "S"
        TreeNode20.Name = ""
        TreeNode20.Text = "T"
        TreeNode21.Name = ""
        TreeNode21.Text = "U"
        TreeNode22.Name = ""
        TreeNode22.Text = "V"
        TreeNode23.Name = ""
        TreeNode23.Text = "W"
        TreeNode24.Name = ""
        TreeNode24.Text = "Y"
        TreeNode25.Name = ""
        TreeNode25.Text = "Z"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10, TreeNode11, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode18, TreeNode19, TreeNode20, TreeNode21, TreeNode22, TreeNode23, TreeNode24, TreeNode25})
        Me.TreeView1.Size = New System.Drawing.Size(75, 75)
        Me.TreeView1.Sorted = True
        Me.TreeView1.TabIndex = 51
        Me.TreeView1.Visible = False
        '
        'Timer4
        '
        Me.Timer4.Interval = 1000
        '
        'Panel_JukeBox
        '
        Me.Panel_JukeBox.BackColor = System.Drawing.Color.White
        Me.Panel_JukeBox.BackgroundImage = CType(resources.GetObject("Panel_JukeBox.BackgroundImage"), System.Drawing.Image)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBStop)
        Me.Panel_JukeBox.Controls.Add(Me.LB_PlayingMode)
        Me.Panel_JukeBox.Controls.Add(Me.LB_PlayMode)
        Me.Panel_JukeBox.Controls.Add(Me.PB_AddLibrary)
        Me.Panel_JukeBox.Controls.Add(Me.LB_TrackNo)
        Me.Panel_JukeBox.Controls.Add(Me.LB_SongName)
        Me.Panel_JukeBox.Controls.Add(Me.LB_MasterVolume)
        Me.Panel_JukeBox.Controls.Add(Me.LB_ElapsedTime)
        Me.Panel_JukeBox.Controls.Add(Me.LB_TrackPosition)
        Me.Panel_JukeBox.Controls.Add(Me.LB_Position)
        Me.Panel_JukeBox.Controls.Add(Me.LB_TrackLength)
        Me.Panel_JukeBox.Controls.Add(Me.LB_PlayingSongTitle)
        Me.Panel_JukeBox.Controls.Add(Me.LB_SwitchMode)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBCDLib)
        Me.Panel_JukeBox.Controls.Add(Me.LB_TrackNumber)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBCdList)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBCdEject)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBVolume)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBPlay)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBPause)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBOnOff)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBPlayMode)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBLastSong)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBFirstSong)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBNext)
        Me.Panel_JukeBox.Controls.Add(Me.PB_JBPrevious)
        Me.Panel_JukeBox.Location = New System.Drawing.Point(437, 64)
        Me.Panel_JukeBox.Name = "Panel_JukeBox"
        Me.Panel_JukeBox.Size = New System.Drawing.Size(435, 565)
        Me.Panel_JukeBox.TabIndex = 66
        Me.Panel_JukeBox.Visible = False
        '
        'PB_JBStop
        '
        Me.PB_JBStop.BackColor = System.Drawing.Color.White
        Me.PB_JBStop.Enabled = False
        Me.PB_JBStop.Image = CType(resources.GetObject("PB_JBStop.Image"), System.Drawing.Image)
        Me.PB_JBStop.Location = New System.Drawing.Point(175, 469)
        Me.PB_JBStop.Name = "PB_JBStop"
        Me.PB_JBStop.Size = New System.Drawing.Size(17, 18)
        Me.PB_JBStop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBStop.TabIndex = 6
        Me.PB_JBStop.TabStop = False
        '
        'LB_PlayingMode
        '
        Me.LB_PlayingMode.BackColor = System.Drawing.Color.Transparent
        Me.LB_PlayingMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_PlayingMode.ForeColor = System.Drawing.Color.Black
        Me.LB_PlayingMode.Location = New System.Drawing.Point(128, 304)
        Me.LB_PlayingMode.Name = "LB_PlayingMode"
        Me.LB_PlayingMode.Size = New System.Drawing.Size(64, 16)
        Me.LB_PlayingMode.TabIndex = 82
        Me.LB_PlayingMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LB_PlayingMode.Visible = False
        '
        'LB_PlayMode
        '
        Me.LB_PlayMode.BackColor = System.Drawing.Color.Transparent
        Me.LB_PlayMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_PlayMode.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_PlayMode.Location = New System.Drawing.Point(64, 304)
        Me.LB_PlayMode.Name = "LB_PlayMode"
        Me.LB_PlayMode.Size = New System.Drawing.Size(56, 16)
        Me.LB_PlayMode.TabIndex = 81
        Me.LB_PlayMode.Text = "Play Mode:"
        Me.LB_PlayMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LB_PlayMode.Visible = False
        '
        'LB_TrackNo
        '
        Me.LB_TrackNo.BackColor = System.Drawing.Color.Transparent
        Me.LB_TrackNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_TrackNo.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_TrackNo.Location = New System.Drawing.Point(64, 320)
        Me.LB_TrackNo.Name = "LB_TrackNo"
        Me.LB_TrackNo.Size = New System.Drawing.Size(48, 16)
        Me.LB_TrackNo.TabIndex = 78
        Me.LB_TrackNo.Text = "Track no:"
        Me.LB_TrackNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LB_TrackNo.Visible = False
        '
        'LB_SongName
        '
        Me.LB_SongName.BackColor = System.Drawing.Color.Transparent
        Me.LB_SongName.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_SongName.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_SongName.Location = New System.Drawing.Point(64, 336)
        Me.LB_SongName.Name = "LB_SongName"
        Me.LB_SongName.Size = New System.Drawing.Size(56, 16)
        Me.LB_SongName.TabIndex = 77
        Me.LB_SongName.Text = "Song name:"
        Me.LB_SongName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LB_SongName.Visible = False
        '
        'LB_MasterVolume
        '
        Me.LB_MasterVolume.BackColor = System.Drawing.Color.Transparent
        Me.LB_MasterVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_MasterVolume.ForeColor = System.Drawing.Color.Gold
        Me.LB_MasterVolume.Location = New System.Drawing.Point(240, 496)
        Me.LB_MasterVolume.Name = "LB_MasterVolume"
        Me.LB_MasterVolume.Size = New System.Drawing.Size(24, 16)
        Me.LB_MasterVolume.TabIndex = 75
        Me.LB_MasterVolume.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LB_MasterVolume.Visible = False
        '
        'LB_ElapsedTime
        '
        Me.LB_ElapsedTime.BackColor = System.Drawing.Color.Transparent
        Me.LB_ElapsedTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_ElapsedTime.ForeColor = System.Drawing.Color.Black
        Me.LB_ElapsedTime.Location = New System.Drawing.Point(128, 368)
        Me.LB_ElapsedTime.Name = "LB_ElapsedTime"
        Me.LB_ElapsedTime.Size = New System.Drawing.Size(48, 16)
        Me.LB_ElapsedTime.TabIndex = 76
        Me.LB_ElapsedTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LB_ElapsedTime.Visible = False
        '
        'LB_TrackPosition
        '
        Me.LB_TrackPosition.BackColor = System.Drawing.Color.Transparent
        Me.LB_TrackPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_TrackPosition.ForeColor = System.Drawing.Color.Black
        Me.LB_TrackPosition.Location = New System.Drawing.Point(128, 352)
        Me.LB_TrackPosition.Name = "LB_TrackPosition"
        Me.LB_TrackPosition.Size = New System.Drawing.Size(48, 16)
        Me.LB_TrackPosition.TabIndex = 75
        Me.LB_TrackPosition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LB_TrackPosition.Visible = False
        '
        'LB_Position
        '
        Me.LB_Position.BackColor = System.Drawing.Color.Transparent
        Me.LB_Position.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_Position.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_Position.Location = New System.Drawing.Point(64, 368)
        Me.LB_Position.Name = "LB_Position"
        Me.LB_Position.Size = New System.Drawing.Size(64, 16)
        Me.LB_Position.TabIndex = 73
        Me.LB_Position.Text = "Position time:"
        Me.LB_Position.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LB_Position.Visible = False
        '
        'LB_TrackLength
        '
        Me.LB_TrackLength.BackColor = System.Drawing.Color.Transparent
        Me.LB_TrackLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_TrackLength.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_TrackLength.Location = New System.Drawing.Point(64, 352)
        Me.LB_TrackLength.Name = "LB_TrackLength"
        Me.LB_TrackLength.Size = New System.Drawing.Size(64, 16)
        Me.LB_TrackLength.TabIndex = 72
        Me.LB_TrackLength.Text = "Track length:"
        Me.LB_TrackLength.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LB_TrackLength.Visible = False
        '
        'LB_PlayingSongTitle
        '
        Me.LB_PlayingSongTitle.BackColor = System.Drawing.Color.Transparent
        Me.LB_PlayingSongTitle.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_PlayingSongTitle.ForeColor = System.Drawing.Color.Black
        Me.LB_PlayingSongTitle.Location = New System.Drawing.Point(128, 336)
        Me.LB_PlayingSongTitle.Name = "LB_PlayingSongTitle"
        Me.LB_PlayingSongTitle.Size = New System.Drawing.Size(256, 16)
        Me.LB_PlayingSongTitle.TabIndex = 13
        Me.LB_PlayingSongTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LB_PlayingSongTitle.Visible = False
        '
        'LB_SwitchMode
        '
        Me.LB_SwitchMode.BackColor = System.Drawing.Color.Transparent
        Me.LB_SwitchMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_SwitchMode.ForeColor = System.Drawing.Color.Gold
        Me.LB_SwitchMode.Location = New System.Drawing.Point(160, 488)
        Me.LB_SwitchMode.Name = "LB_SwitchMode"
        Me.LB_SwitchMode.Size = New System.Drawing.Size(32, 16)
        Me.LB_SwitchMode.TabIndex = 70
        Me.LB_SwitchMode.Text = "Library"
        Me.LB_SwitchMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PB_JBCDLib
        '
        Me.PB_JBCDLib.BackColor = System.Drawing.Color.White
        Me.PB_JBCDLib.Image = CType(resources.GetObject("PB_JBCDLib.Image"), System.Drawing.Image)
        Me.PB_JBCDLib.Location = New System.Drawing.Point(136, 496)
        Me.PB_JBCDLib.Name = "PB_JBCDLib"
        Me.PB_JBCDLib.Size = New System.Drawing.Size(22, 22)
        Me.PB_JBCDLib.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBCDLib.TabIndex = 69
        Me.PB_JBCDLib.TabStop = False
        '
        'LB_TrackNumber
        '
        Me.LB_TrackNumber.BackColor = System.Drawing.Color.Transparent
        Me.LB_TrackNumber.ForeColor = System.Drawing.Color.Black
        Me.LB_TrackNumber.Location = New System.Drawing.Point(128, 320)
        Me.LB_TrackNumber.Name = "LB_TrackNumber"
        Me.LB_TrackNumber.Size = New System.Drawing.Size(56, 16)
        Me.LB_TrackNumber.TabIndex = 68
        Me.LB_TrackNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LB_TrackNumber.Visible = False
        '
        'PB_JBCdList
        '
        Me.PB_JBCdList.BackColor = System.Drawing.Color.White
        Me.PB_JBCdList.Image = CType(resources.GetObject("PB_JBCdList.Image"), System.Drawing.Image)
        Me.PB_JBCdList.Location = New System.Drawing.Point(185, 395)
        Me.PB_JBCdList.Name = "PB_JBCdList"
        Me.PB_JBCdList.Size = New System.Drawing.Size(63, 62)
        Me.PB_JBCdList.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBCdList.TabIndex = 67
        Me.PB_JBCdList.TabStop = False
        Me.PB_JBCdList.Visible = False
        '
        'PB_JBCdEject
        '
        Me.PB_JBCdEject.BackColor = System.Drawing.Color.White
        Me.PB_JBCdEject.Image = CType(resources.GetObject("PB_JBCdEject.Image"), System.Drawing.Image)
        Me.PB_JBCdEject.Location = New System.Drawing.Point(192, 527)
        Me.PB_JBCdEject.Name = "PB_JBCdEject"
        Me.PB_JBCdEject.Size = New System.Drawing.Size(57, 21)
        Me.PB_JBCdEject.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBCdEject.TabIndex = 14
        Me.PB_JBCdEject.TabStop = False
        Me.PB_JBCdEject.Visible = False
        '
        'PB_JBVolume
        '
        Me.PB_JBVolume.BackColor = System.Drawing.Color.White
        Me.PB_JBVolume.Image = CType(resources.GetObject("PB_JBVolume.Image"), System.Drawing.Image)
        Me.PB_JBVolume.Location = New System.Drawing.Point(161, 511)
        Me.PB_JBVolume.Name = "PB_JBVolume"
        Me.PB_JBVolume.Size = New System.Drawing.Size(111, 16)
        Me.PB_JBVolume.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBVolume.TabIndex = 9
        Me.PB_JBVolume.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_JBVolume, "Keep pressed left mouse buttton and move to left or right")
        '
        'PB_JBPlay
        '
        Me.PB_JBPlay.BackColor = System.Drawing.Color.White
        Me.PB_JBPlay.Enabled = False
        Me.PB_JBPlay.Image = CType(resources.GetObject("PB_JBPlay.Image"), System.Drawing.Image)
        Me.PB_JBPlay.Location = New System.Drawing.Point(249, 468)
        Me.PB_JBPlay.Name = "PB_JBPlay"
        Me.PB_JBPlay.Size = New System.Drawing.Size(11, 13)
        Me.PB_JBPlay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBPlay.TabIndex = 8
        Me.PB_JBPlay.TabStop = False
        '
        'PB_JBPause
        '
        Me.PB_JBPause.BackColor = System.Drawing.Color.White
        Me.PB_JBPause.Enabled = False
        Me.PB_JBPause.Image = CType(resources.GetObject("PB_JBPause.Image"), System.Drawing.Image)
        Me.PB_JBPause.Location = New System.Drawing.Point(216, 474)
        Me.PB_JBPause.Name = "PB_JBPause"
        Me.PB_JBPause.Size = New System.Drawing.Size(11, 17)
        Me.PB_JBPause.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBPause.TabIndex = 7
        Me.PB_JBPause.TabStop = False
        '
        'PB_JBOnOff
        '
        Me.PB_JBOnOff.BackColor = System.Drawing.Color.White
        Me.PB_JBOnOff.Image = CType(resources.GetObject("PB_JBOnOff.Image"), System.Drawing.Image)
        Me.PB_JBOnOff.Location = New System.Drawing.Point(271, 454)
        Me.PB_JBOnOff.Name = "PB_JBOnOff"
        Me.PB_JBOnOff.Size = New System.Drawing.Size(74, 41)
        Me.PB_JBOnOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBOnOff.TabIndex = 5
        Me.PB_JBOnOff.TabStop = False
        '
        'PB_JBPlayMode
        '
        Me.PB_JBPlayMode.BackColor = System.Drawing.Color.White
        Me.PB_JBPlayMode.Image = CType(resources.GetObject("PB_JBPlayMode.Image"), System.Drawing.Image)
        Me.PB_JBPlayMode.Location = New System.Drawing.Point(93, 454)
        Me.PB_JBPlayMode.Name = "PB_JBPlayMode"
        Me.PB_JBPlayMode.Size = New System.Drawing.Size(76, 40)
        Me.PB_JBPlayMode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBPlayMode.TabIndex = 4
        Me.PB_JBPlayMode.TabStop = False
        '
        'PB_JBLastSong
        '
        Me.PB_JBLastSong.BackColor = System.Drawing.Color.White
        Me.PB_JBLastSong.Image = CType(resources.GetObject("PB_JBLastSong.Image"), System.Drawing.Image)
        Me.PB_JBLastSong.Location = New System.Drawing.Point(288, 428)
        Me.PB_JBLastSong.Name = "PB_JBLastSong"
        Me.PB_JBLastSong.Size = New System.Drawing.Size(82, 19)
        Me.PB_JBLastSong.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBLastSong.TabIndex = 3
        Me.PB_JBLastSong.TabStop = False
        '
        'PB_JBFirstSong
        '
        Me.PB_JBFirstSong.BackColor = System.Drawing.Color.White
        Me.PB_JBFirstSong.Image = CType(resources.GetObject("PB_JBFirstSong.Image"), System.Drawing.Image)
        Me.PB_JBFirstSong.Location = New System.Drawing.Point(63, 429)
        Me.PB_JBFirstSong.Name = "PB_JBFirstSong"
        Me.PB_JBFirstSong.Size = New System.Drawing.Size(83, 20)
        Me.PB_JBFirstSong.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBFirstSong.TabIndex = 2
        Me.PB_JBFirstSong.TabStop = False
        '
        'PB_JBNext
        '
        Me.PB_JBNext.BackColor = System.Drawing.Color.White
        Me.PB_JBNext.Image = CType(resources.GetObject("PB_JBNext.Image"), System.Drawing.Image)
        Me.PB_JBNext.Location = New System.Drawing.Point(296, 399)
        Me.PB_JBNext.Name = "PB_JBNext"
        Me.PB_JBNext.Size = New System.Drawing.Size(81, 21)
        Me.PB_JBNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBNext.TabIndex = 1
        Me.PB_JBNext.TabStop = False
        '
        'PB_JBPrevious
        '
        Me.PB_JBPrevious.BackColor = System.Drawing.Color.White
        Me.PB_JBPrevious.Image = CType(resources.GetObject("PB_JBPrevious.Image"), System.Drawing.Image)
        Me.PB_JBPrevious.Location = New System.Drawing.Point(58, 399)
        Me.PB_JBPrevious.Name = "PB_JBPrevious"
        Me.PB_JBPrevious.Size = New System.Drawing.Size(81, 21)
        Me.PB_JBPrevious.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_JBPrevious.TabIndex = 0
        Me.PB_JBPrevious.TabStop = False
        '
        'Panel_Tracks
        '
        Me.Panel_Tracks.BackColor = System.Drawing.Color.White
        Me.Panel_Tracks.Controls.Add(Me.ListView2)
        Me.Panel_Tracks.Controls.Add(Me.PB_TrackPanel)
        Me.Panel_Tracks.Controls.Add(Me.PictureBox1)
        Me.Panel_Tracks.Location = New System.Drawing.Point(256, 576)
        Me.Panel_Tracks.Name = "Panel_Tracks"
        Me.Panel_Tracks.Size = New System.Drawing.Size(424, 224)
        Me.Panel_Tracks.TabIndex = 74
        Me.Panel_Tracks.Visible = False
        '
        'ListView2
        '
        Me.ListView2.BackColor = System.Drawing.Color.Khaki
        Me.ListView2.CheckBoxes = True
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader9})
        Me.ListView2.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView2.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.HoverSelection = True
        Me.ListView2.LabelWrap = False
        Me.ListView2.Location = New System.Drawing.Point(93, 24)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(239, 120)
        Me.ListView2.TabIndex = 71
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        Me.ColumnHeader6.Text = "No"
        Me.ColumnHeader6.Width = 36
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Name = "ColumnHeader7"
        Me.ColumnHeader7.Text = "Song"
        Me.ColumnHeader7.Width = 147
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Name = "ColumnHeader9"
        Me.ColumnHeader9.Text = "PL"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 35
        '
        'PB_TrackPanel
        '
        Me.PB_TrackPanel.Image = CType(resources.GetObject("PB_TrackPanel.Image"), System.Drawing.Image)
        Me.PB_TrackPanel.Location = New System.Drawing.Point(140, 174)
        Me.PB_TrackPanel.Name = "PB_TrackPanel"
        Me.PB_TrackPanel.Size = New System.Drawing.Size(145, 36)
        Me.PB_TrackPanel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_TrackPanel.TabIndex = 73
        Me.PB_TrackPanel.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(424, 224)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 72
        Me.PictureBox1.TabStop = False
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'Timer_CD
        '
        Me.Timer_CD.Interval = 1
        '
        'Timer_CDS
        '
        Me.Timer_CDS.Interval = 5000
        '
        'Timer_Lyrics
        '
        Me.Timer_Lyrics.Interval = 30000
        '
        'PB_NavigationButton
        '
        Me.PB_NavigationButton.Image = CType(resources.GetObject("PB_NavigationButton.Image"), System.Drawing.Image)
        Me.PB_NavigationButton.Location = New System.Drawing.Point(0, 296)
        Me.PB_NavigationButton.Name = "PB_NavigationButton"
        Me.PB_NavigationButton.Size = New System.Drawing.Size(13, 65)
        Me.PB_NavigationButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_NavigationButton.TabIndex = 78
        Me.PB_NavigationButton.TabStop = False
        '
        'Panel_Navigation
        '
        Me.Panel_Navigation.BackColor = System.Drawing.Color.White
        Me.Panel_Navigation.BackgroundImage = CType(resources.GetObject("Panel_Navigation.BackgroundImage"), System.Drawing.Image)
        Me.Panel_Navigation.Controls.Add(Me.PB_AboutButton)
        Me.Panel_Navigation.Controls.Add(Me.PB_ExitButton)
        Me.Panel_Navigation.Controls.Add(Me.PB_NavOnOff)
        Me.Panel_Navigation.Controls.Add(Me.PB_NextButton)
        Me.Panel_Navigation.Controls.Add(Me.PB_PreviousButton)
        Me.Panel_Navigation.Controls.Add(Me.PB_SetupButton)
        Me.Panel_Navigation.Controls.Add(Me.PB_PlayButton)
        Me.Panel_Navigation.Controls.Add(Me.PB_PrintButton)
        Me.Panel_Navigation.Controls.Add(Me.PB_ModifyButon)
        Me.Panel_Navigation.Controls.Add(Me.PB_DeleteButton)
        Me.Panel_Navigation.Controls.Add(Me.PB_AddButton)
        Me.Panel_Navigation.Location = New System.Drawing.Point(-8, 72)
        Me.Panel_Navigation.Name = "Panel_Navigation"
        Me.Panel_Navigation.Size = New System.Drawing.Size(48, 526)
        Me.Panel_Navigation.TabIndex = 79
        Me.Panel_Navigation.Visible = False
        '
        'PB_AboutButton
        '
        Me.PB_AboutButton.Image = CType(resources.GetObject("PB_AboutButton.Image"), System.Drawing.Image)
        Me.PB_AboutButton.Location = New System.Drawing.Point(8, 8)
        Me.PB_AboutButton.Name = "PB_AboutButton"
        Me.PB_AboutButton.Size = New System.Drawing.Size(11, 12)
        Me.PB_AboutButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_AboutButton.TabIndex = 10
        Me.PB_AboutButton.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_AboutButton, "About & Help")
        '
        'PB_ExitButton
        '
        Me.PB_ExitButton.Image = CType(resources.GetObject("PB_ExitButton.Image"), System.Drawing.Image)
        Me.PB_ExitButton.Location = New System.Drawing.Point(-2, 488)
        Me.PB_ExitButton.Name = "PB_ExitButton"
        Me.PB_ExitButton.Size = New System.Drawing.Size(42, 36)
        Me.PB_ExitButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_ExitButton.TabIndex = 9
        Me.PB_ExitButton.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_ExitButton, "End Application")
        '
        'PB_NavOnOff
        '
        Me.PB_NavOnOff.Image = CType(resources.GetObject("PB_NavOnOff.Image"), System.Drawing.Image)
        Me.PB_NavOnOff.Location = New System.Drawing.Point(36, 224)
        Me.PB_NavOnOff.Name = "PB_NavOnOff"
        Me.PB_NavOnOff.Size = New System.Drawing.Size(13, 65)
        Me.PB_NavOnOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_NavOnOff.TabIndex = 8
        Me.PB_NavOnOff.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_NavOnOff, "Open or Close Control Panel")
        '
        'PB_NextButton
        '
        Me.PB_NextButton.Enabled = False
        Me.PB_NextButton.Image = CType(resources.GetObject("PB_NextButton.Image"), System.Drawing.Image)
        Me.PB_NextButton.Location = New System.Drawing.Point(0, 454)
        Me.PB_NextButton.Name = "PB_NextButton"
        Me.PB_NextButton.Size = New System.Drawing.Size(34, 29)
        Me.PB_NextButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_NextButton.TabIndex = 7
        Me.PB_NextButton.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_NextButton, "Next Lyric")
        '
        'PB_PreviousButton
        '
        Me.PB_PreviousButton.Enabled = False
        Me.PB_PreviousButton.Image = CType(resources.GetObject("PB_PreviousButton.Image"), System.Drawing.Image)
        Me.PB_PreviousButton.Location = New System.Drawing.Point(0, 422)
        Me.PB_PreviousButton.Name = "PB_PreviousButton"
        Me.PB_PreviousButton.Size = New System.Drawing.Size(34, 29)
        Me.PB_PreviousButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_PreviousButton.TabIndex = 6
        Me.PB_PreviousButton.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_PreviousButton, "Previous Lyric")
        '
        'PB_SetupButton
        '
        Me.PB_SetupButton.Image = CType(resources.GetObject("PB_SetupButton.Image"), System.Drawing.Image)
        Me.PB_SetupButton.Location = New System.Drawing.Point(0, 358)
        Me.PB_SetupButton.Name = "PB_SetupButton"
        Me.PB_SetupButton.Size = New System.Drawing.Size(34, 62)
        Me.PB_SetupButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_SetupButton.TabIndex = 5
        Me.PB_SetupButton.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_SetupButton, "Setup Panel")
        '
        'PB_PlayButton
        '
        Me.PB_PlayButton.Image = CType(resources.GetObject("PB_PlayButton.Image"), System.Drawing.Image)
        Me.PB_PlayButton.Location = New System.Drawing.Point(0, 292)
        Me.PB_PlayButton.Name = "PB_PlayButton"
        Me.PB_PlayButton.Size = New System.Drawing.Size(34, 62)
        Me.PB_PlayButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_PlayButton.TabIndex = 4
        Me.PB_PlayButton.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_PlayButton, "Play Audio")
        '
        'PB_PrintButton
        '
        Me.PB_PrintButton.Enabled = False
        Me.PB_PrintButton.Image = CType(resources.GetObject("PB_PrintButton.Image"), System.Drawing.Image)
        Me.PB_PrintButton.Location = New System.Drawing.Point(0, 226)
        Me.PB_PrintButton.Name = "PB_PrintButton"
        Me.PB_PrintButton.Size = New System.Drawing.Size(34, 61)
        Me.PB_PrintButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_PrintButton.TabIndex = 3
        Me.PB_PrintButton.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_PrintButton, "Print Lyrics ")
        '
        'PB_ModifyButon
        '
        Me.PB_ModifyButon.Image = CType(resources.GetObject("PB_ModifyButon.Image"), System.Drawing.Image)
        Me.PB_ModifyButon.Location = New System.Drawing.Point(0, 160)
        Me.PB_ModifyButon.Name = "PB_ModifyButon"
        Me.PB_ModifyButon.Size = New System.Drawing.Size(34, 62)
        Me.PB_ModifyButon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_ModifyButon.TabIndex = 2
        Me.PB_ModifyButon.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_ModifyButon, "Modify Lyrics")
        '
        'PB_DeleteButton
        '
        Me.PB_DeleteButton.Image = CType(resources.GetObject("PB_DeleteButton.Image"), System.Drawing.Image)
        Me.PB_DeleteButton.Location = New System.Drawing.Point(0, 94)
        Me.PB_DeleteButton.Name = "PB_DeleteButton"
        Me.PB_DeleteButton.Size = New System.Drawing.Size(34, 62)
        Me.PB_DeleteButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_DeleteButton.TabIndex = 1
        Me.PB_DeleteButton.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_DeleteButton, "Delete Lyrics")
        '
        'PB_AddButton
        '
        Me.PB_AddButton.Image = CType(resources.GetObject("PB_AddButton.Image"), System.Drawing.Image)
        Me.PB_AddButton.Location = New System.Drawing.Point(0, 30)
        Me.PB_AddButton.Name = "PB_AddButton"
        Me.PB_AddButton.Size = New System.Drawing.Size(34, 60)
        Me.PB_AddButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_AddButton.TabIndex = 0
        Me.PB_AddButton.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_AddButton, "Add Lyrics")
        '
        'Panel_Background
        '
        Me.Panel_Background.BackColor = System.Drawing.Color.Gold
        Me.Panel_Background.BackgroundImage = CType(resources.GetObject("Panel_Background.BackgroundImage"), System.Drawing.Image)
        Me.Panel_Background.Controls.Add(Me.Label13)
        Me.Panel_Background.Controls.Add(Me.Label12)
        Me.Panel_Background.Controls.Add(Me.PB_Lyrics)
        Me.Panel_Background.Controls.Add(Me.Panel_Navigation)
        Me.Panel_Background.Controls.Add(Me.PB_Wacther)
        Me.Panel_Background.Controls.Add(Me.LB_ETime)
        Me.Panel_Background.Controls.Add(Me.LB_ShownLyricTitle)
        Me.Panel_Background.Controls.Add(Me.Panel_ZoomedLyric)
        Me.Panel_Background.Controls.Add(Me.LB_PhotoCounter)
        Me.Panel_Background.Controls.Add(Me.PB_NavigationButton)
        Me.Panel_Background.Controls.Add(Me.Panel_Child)
        Me.Panel_Background.Controls.Add(Me.PB_Background)
        Me.Panel_Background.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Background.Name = "Panel_Background"
        Me.Panel_Background.Size = New System.Drawing.Size(944, 691)
        Me.Panel_Background.TabIndex = 80
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.Label13.Location = New System.Drawing.Point(507, 634)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(98, 13)
        Me.Label13.TabIndex = 94
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.Label12.Location = New System.Drawing.Point(438, 631)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 13)
        Me.Label12.TabIndex = 93
        Me.Label12.Text = "Category:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PB_Lyrics
        '
        Me.PB_Lyrics.Image = CType(resources.GetObject("PB_Lyrics.Image"), System.Drawing.Image)
        Me.PB_Lyrics.Location = New System.Drawing.Point(171, 75)
        Me.PB_Lyrics.Name = "PB_Lyrics"
        Me.PB_Lyrics.Size = New System.Drawing.Size(134, 17)
        Me.PB_Lyrics.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_Lyrics.TabIndex = 92
        Me.PB_Lyrics.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_Lyrics, "View Lyrics")
        Me.PB_Lyrics.Visible = False
        '
        'PB_Wacther
        '
        Me.PB_Wacther.Image = CType(resources.GetObject("PB_Wacther.Image"), System.Drawing.Image)
        Me.PB_Wacther.Location = New System.Drawing.Point(0, 0)
        Me.PB_Wacther.Name = "PB_Wacther"
        Me.PB_Wacther.Size = New System.Drawing.Size(93, 79)
        Me.PB_Wacther.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_Wacther.TabIndex = 91
        Me.PB_Wacther.TabStop = False
        Me.PB_Wacther.Visible = False
        '
        'LB_ETime
        '
        Me.LB_ETime.BackColor = System.Drawing.Color.Transparent
        Me.LB_ETime.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_ETime.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_ETime.Location = New System.Drawing.Point(720, 632)
        Me.LB_ETime.Name = "LB_ETime"
        Me.LB_ETime.Size = New System.Drawing.Size(80, 16)
        Me.LB_ETime.TabIndex = 86
        Me.LB_ETime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LB_ShownLyricTitle
        '
        Me.LB_ShownLyricTitle.BackColor = System.Drawing.Color.Transparent
        Me.LB_ShownLyricTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_ShownLyricTitle.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_ShownLyricTitle.Location = New System.Drawing.Point(456, 32)
        Me.LB_ShownLyricTitle.Name = "LB_ShownLyricTitle"
        Me.LB_ShownLyricTitle.Size = New System.Drawing.Size(392, 24)
        Me.LB_ShownLyricTitle.TabIndex = 85
        Me.LB_ShownLyricTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_ZoomedLyric
        '
        Me.Panel_ZoomedLyric.AutoScroll = True
        Me.Panel_ZoomedLyric.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Panel_ZoomedLyric.Controls.Add(Me.LB_ShowLyric)
        Me.Panel_ZoomedLyric.Location = New System.Drawing.Point(48, 80)
        Me.Panel_ZoomedLyric.Name = "Panel_ZoomedLyric"
        Me.Panel_ZoomedLyric.Size = New System.Drawing.Size(384, 540)
        Me.Panel_ZoomedLyric.TabIndex = 14
        Me.Panel_ZoomedLyric.Visible = False
        '
        'LB_ShowLyric
        '
        Me.LB_ShowLyric.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.LB_ShowLyric.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LB_ShowLyric.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_ShowLyric.Location = New System.Drawing.Point(0, 0)
        Me.LB_ShowLyric.Name = "LB_ShowLyric"
        Me.LB_ShowLyric.Size = New System.Drawing.Size(364, 1000)
        Me.LB_ShowLyric.TabIndex = 85
        Me.ToolTip1.SetToolTip(Me.LB_ShowLyric, "Click to close! or Right mouse button for menu")
        '
        'LB_PhotoCounter
        '
        Me.LB_PhotoCounter.BackColor = System.Drawing.Color.Transparent
        Me.LB_PhotoCounter.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_PhotoCounter.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.LB_PhotoCounter.Location = New System.Drawing.Point(616, 632)
        Me.LB_PhotoCounter.Name = "LB_PhotoCounter"
        Me.LB_PhotoCounter.Size = New System.Drawing.Size(80, 16)
        Me.LB_PhotoCounter.TabIndex = 84
        Me.LB_PhotoCounter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Child
        '
        Me.Panel_Child.BackColor = System.Drawing.Color.White
        Me.Panel_Child.BackgroundImage = CType(resources.GetObject("Panel_Child.BackgroundImage"), System.Drawing.Image)
        Me.Panel_Child.Controls.Add(Me.PB_Magnifier)
        Me.Panel_Child.Controls.Add(Me.Label2)
        Me.Panel_Child.Controls.Add(Me.PB_Alpha)
        Me.Panel_Child.Location = New System.Drawing.Point(432, 64)
        Me.Panel_Child.Name = "Panel_Child"
        Me.Panel_Child.Size = New System.Drawing.Size(433, 566)
        Me.Panel_Child.TabIndex = 82
        '
        'PB_Magnifier
        '
        Me.PB_Magnifier.Image = CType(resources.GetObject("PB_Magnifier.Image"), System.Drawing.Image)
        Me.PB_Magnifier.Location = New System.Drawing.Point(216, 520)
        Me.PB_Magnifier.Name = "PB_Magnifier"
        Me.PB_Magnifier.Size = New System.Drawing.Size(20, 20)
        Me.PB_Magnifier.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_Magnifier.TabIndex = 14
        Me.PB_Magnifier.TabStop = False
        Me.PB_Magnifier.Visible = False
        '
        'PB_Alpha
        '
        Me.PB_Alpha.BackColor = System.Drawing.Color.Transparent
        Me.PB_Alpha.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PB_Alpha.Image = CType(resources.GetObject("PB_Alpha.Image"), System.Drawing.Image)
        Me.PB_Alpha.Location = New System.Drawing.Point(0, 0)
        Me.PB_Alpha.Name = "PB_Alpha"
        Me.PB_Alpha.Size = New System.Drawing.Size(433, 566)
        Me.PB_Alpha.TabIndex = 0
        Me.PB_Alpha.TabStop = False
        '
        'PB_Background
        '
        Me.PB_Background.BackColor = System.Drawing.Color.Transparent
        Me.PB_Background.Image = CType(resources.GetObject("PB_Background.Image"), System.Drawing.Image)
        Me.PB_Background.Location = New System.Drawing.Point(0, 0)
        Me.PB_Background.Name = "PB_Background"
        Me.PB_Background.Size = New System.Drawing.Size(432, 688)
        Me.PB_Background.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_Background.TabIndex = 81
        Me.PB_Background.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PB_Background, "Click to minimize!")
        '
        'Timer_Delay
        '
        Me.Timer_Delay.Interval = 2000
        '
        'Panel_IO
        '
        Me.Panel_IO.Controls.Add(Me.Panel_Sound)
        Me.Panel_IO.Controls.Add(Me.Panel_Scanner)
        Me.Panel_IO.Controls.Add(Me.WebBrowser1)
        Me.Panel_IO.Controls.Add(Me.Panel_Transfer)
        Me.Panel_IO.Controls.Add(Me.Panel_ModSelect)
        Me.Panel_IO.Controls.Add(Me.Panel_Alert)
        Me.Panel_IO.Controls.Add(Me.Panel_Setup)
        Me.Panel_IO.Controls.Add(Me.PB_IOOnOff)
        Me.Panel_IO.Controls.Add(Me.Panel_AddLyric)
        Me.Panel_IO.Controls.Add(Me.TreeView1)
        Me.Panel_IO.Location = New System.Drawing.Point(44, 98)
        Me.Panel_IO.Name = "Panel_IO"
        Me.Panel_IO.Size = New System.Drawing.Size(372, 460)
        Me.Panel_IO.TabIndex = 82
        Me.Panel_IO.Visible = False
        '
        'Panel_Sound
        '
        Me.Panel_Sound.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Sound.Controls.Add(Me.PB_SoundTransfer)
        Me.Panel_Sound.Controls.Add(Me.BT_SoundsSelectAll)
        Me.Panel_Sound.Controls.Add(Me.TBX_SoundDirectory)
        Me.Panel_Sound.Controls.Add(Me.CB_SoundOverwriteFiles)
        Me.Panel_Sound.Controls.Add(Me.CB_SoundRenameFiles)
        Me.Panel_Sound.Controls.Add(Me.BT_SoundTransfer)
        Me.Panel_Sound.Controls.Add(Me.LB_Sounds)
        Me.Panel_Sound.Controls.Add(Me.BT_BrowseSound)
        Me.Panel_Sound.Location = New System.Drawing.Point(12, 218)
        Me.Panel_Sound.Name = "Panel_Sound"
        Me.Panel_Sound.Size = New System.Drawing.Size(106, 109)
        Me.Panel_Sound.TabIndex = 95
        Me.Panel_Sound.Visible = False
        '
        'PB_SoundTransfer
        '
        Me.PB_SoundTransfer.ForeColor = System.Drawing.Color.Goldenrod
        Me.PB_SoundTransfer.Location = New System.Drawing.Point(29, 291)
        Me.PB_SoundTransfer.Name = "PB_SoundTransfer"
        Me.PB_SoundTransfer.Size = New System.Drawing.Size(100, 14)
        Me.PB_SoundTransfer.TabIndex = 7
        Me.PB_SoundTransfer.Visible = False
        '
        'BT_SoundsSelectAll
        '
        Me.BT_SoundsSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.BT_SoundsSelectAll.Enabled = False
        Me.BT_SoundsSelectAll.Location = New System.Drawing.Point(134, 286)
        Me.BT_SoundsSelectAll.Name = "BT_SoundsSelectAll"
        Me.BT_SoundsSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.BT_SoundsSelectAll.TabIndex = 6
        Me.BT_SoundsSelectAll.Text = "Select All"
        Me.BT_SoundsSelectAll.UseVisualStyleBackColor = False
        '
        'TBX_SoundDirectory
        '
        Me.TBX_SoundDirectory.Location = New System.Drawing.Point(29, 65)
        Me.TBX_SoundDirectory.Name = "TBX_SoundDirectory"
        Me.TBX_SoundDirectory.Size = New System.Drawing.Size(132, 20)
        Me.TBX_SoundDirectory.TabIndex = 5
        '
        'CB_SoundOverwriteFiles
        '
        Me.CB_SoundOverwriteFiles.AutoSize = True
        Me.CB_SoundOverwriteFiles.Location = New System.Drawing.Point(32, 365)
        Me.CB_SoundOverwriteFiles.Name = "CB_SoundOverwriteFiles"
        Me.CB_SoundOverwriteFiles.Size = New System.Drawing.Size(15, 14)
        Me.CB_SoundOverwriteFiles.TabIndex = 4
        Me.CB_SoundOverwriteFiles.UseVisualStyleBackColor = True
        '
        'CB_SoundRenameFiles
        '
        Me.CB_SoundRenameFiles.AutoSize = True
        Me.CB_SoundRenameFiles.Location = New System.Drawing.Point(32, 339)
        Me.CB_SoundRenameFiles.Name = "CB_SoundRenameFiles"
        Me.CB_SoundRenameFiles.Size = New System.Drawing.Size(15, 14)
        Me.CB_SoundRenameFiles.TabIndex = 3
        Me.CB_SoundRenameFiles.UseVisualStyleBackColor = True
        '
        'BT_SoundTransfer
        '
        Me.BT_SoundTransfer.BackColor = System.Drawing.Color.Transparent
        Me.BT_SoundTransfer.Location = New System.Drawing.Point(228, 333)
        Me.BT_SoundTransfer.Name = "BT_SoundTransfer"
        Me.BT_SoundTransfer.Size = New System.Drawing.Size(112, 52)
        Me.BT_SoundTransfer.TabIndex = 2
        Me.BT_SoundTransfer.Text = "Trasnfer Files"
        Me.BT_SoundTransfer.UseVisualStyleBackColor = False
        '
        'LB_Sounds
        '
        Me.LB_Sounds.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LB_Sounds.FormattingEnabled = True
        Me.LB_Sounds.Location = New System.Drawing.Point(38, 136)
        Me.LB_Sounds.Name = "LB_Sounds"
        Me.LB_Sounds.ScrollAlwaysVisible = True
        Me.LB_Sounds.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.LB_Sounds.Size = New System.Drawing.Size(162, 130)
        Me.LB_Sounds.Sorted = True
        Me.LB_Sounds.TabIndex = 1
        '
        'BT_BrowseSound
        '
        Me.BT_BrowseSound.BackColor = System.Drawing.Color.Transparent
        Me.BT_BrowseSound.Location = New System.Drawing.Point(161, 63)
        Me.BT_BrowseSound.Name = "BT_BrowseSound"
        Me.BT_BrowseSound.Size = New System.Drawing.Size(55, 23)
        Me.BT_BrowseSound.TabIndex = 0
        Me.BT_BrowseSound.Text = "Browse"
        Me.BT_BrowseSound.UseVisualStyleBackColor = False
        '
        'Panel_Scanner
        '
        Me.Panel_Scanner.BackgroundImage = CType(resources.GetObject("Panel_Scanner.BackgroundImage"), System.Drawing.Image)
        Me.Panel_Scanner.Controls.Add(Me.CBX_ScannerAutoRename)
        Me.Panel_Scanner.Controls.Add(Me.BT_Scann)
        Me.Panel_Scanner.Controls.Add(Me.BT_ViewFull)
        Me.Panel_Scanner.Controls.Add(Me.LB_ScannerDriver)
        Me.Panel_Scanner.Controls.Add(Me.PB_ScannedPicture)
        Me.Panel_Scanner.Controls.Add(Me.TBX_ScannerFileName)
        Me.Panel_Scanner.Controls.Add(Me.CMB_ScannerCategory)
        Me.Panel_Scanner.Location = New System.Drawing.Point(7, 13)
        Me.Panel_Scanner.Name = "Panel_Scanner"
        Me.Panel_Scanner.Size = New System.Drawing.Size(88, 73)
        Me.Panel_Scanner.TabIndex = 94
        Me.Panel_Scanner.Visible = False
        '
        'CBX_ScannerAutoRename
        '
        Me.CBX_ScannerAutoRename.AutoSize = True
        Me.CBX_ScannerAutoRename.BackColor = System.Drawing.Color.Transparent
        Me.CBX_ScannerAutoRename.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBX_ScannerAutoRename.ForeColor = System.Drawing.Color.SaddleBrown
        Me.CBX_ScannerAutoRename.Location = New System.Drawing.Point(234, 250)
        Me.CBX_ScannerAutoRename.Name = "CBX_ScannerAutoRename"
        Me.CBX_ScannerAutoRename.Size = New System.Drawing.Size(121, 17)
        Me.CBX_ScannerAutoRename.TabIndex = 6
        Me.CBX_ScannerAutoRename.Text = "Auto rename file"
        Me.CBX_ScannerAutoRename.UseVisualStyleBackColor = False
        '
        'BT_Scann
        '
        Me.BT_Scann.Location = New System.Drawing.Point(117, 394)
        Me.BT_Scann.Name = "BT_Scann"
        Me.BT_Scann.Size = New System.Drawing.Size(114, 28)
        Me.BT_Scann.TabIndex = 5
        Me.BT_Scann.Text = "Scann"
        Me.BT_Scann.UseVisualStyleBackColor = True
        '
        'BT_ViewFull
        '
        Me.BT_ViewFull.Enabled = False
        Me.BT_ViewFull.Location = New System.Drawing.Point(21, 394)
        Me.BT_ViewFull.Name = "BT_ViewFull"
        Me.BT_ViewFull.Size = New System.Drawing.Size(90, 28)
        Me.BT_ViewFull.TabIndex = 4
        Me.BT_ViewFull.Text = "View Picture"
        Me.BT_ViewFull.UseVisualStyleBackColor = True
        '
        'LB_ScannerDriver
        '
        Me.LB_ScannerDriver.FormattingEnabled = True
        Me.LB_ScannerDriver.Location = New System.Drawing.Point(37, 66)
        Me.LB_ScannerDriver.Name = "LB_ScannerDriver"
        Me.LB_ScannerDriver.ScrollAlwaysVisible = True
        Me.LB_ScannerDriver.Size = New System.Drawing.Size(289, 43)
        Me.LB_ScannerDriver.Sorted = True
        Me.LB_ScannerDriver.TabIndex = 3
        '
        'PB_ScannedPicture
        '
        Me.PB_ScannedPicture.Location = New System.Drawing.Point(34, 252)
        Me.PB_ScannedPicture.Name = "PB_ScannedPicture"
        Me.PB_ScannedPicture.Size = New System.Drawing.Size(181, 116)
        Me.PB_ScannedPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_ScannedPicture.TabIndex = 2
        Me.PB_ScannedPicture.TabStop = False
        '
        'TBX_ScannerFileName
        '
        Me.TBX_ScannerFileName.Location = New System.Drawing.Point(138, 194)
        Me.TBX_ScannerFileName.Name = "TBX_ScannerFileName"
        Me.TBX_ScannerFileName.Size = New System.Drawing.Size(196, 20)
        Me.TBX_ScannerFileName.TabIndex = 1
        '
        'CMB_ScannerCategory
        '
        Me.CMB_ScannerCategory.FormattingEnabled = True
        Me.CMB_ScannerCategory.Location = New System.Drawing.Point(138, 151)
        Me.CMB_ScannerCategory.Name = "CMB_ScannerCategory"
        Me.CMB_ScannerCategory.Size = New System.Drawing.Size(196, 21)
        Me.CMB_ScannerCategory.TabIndex = 0
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(212, 250)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(53, 56)
        Me.WebBrowser1.TabIndex = 93
        Me.WebBrowser1.Visible = False
        '
        'Panel_Transfer
        '
        Me.Panel_Transfer.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Transfer.Controls.Add(Me.BT_SelectAll)
        Me.Panel_Transfer.Controls.Add(Me.ProgressBar1)
        Me.Panel_Transfer.Controls.Add(Me.BT_Transfer)
        Me.Panel_Transfer.Controls.Add(Me.TBX_CreateCategory)
        Me.Panel_Transfer.Controls.Add(Me.CBX_SelectCategory)
        Me.Panel_Transfer.Controls.Add(Me.CB_Overwrite)
        Me.Panel_Transfer.Controls.Add(Me.CB_AutoRename)
        Me.Panel_Transfer.Controls.Add(Me.PB_SelectedImage)
        Me.Panel_Transfer.Controls.Add(Me.LB_Files)
        Me.Panel_Transfer.Controls.Add(Me.TBX_Directory)
        Me.Panel_Transfer.Controls.Add(Me.BT_BrowseDir)
        Me.Panel_Transfer.Location = New System.Drawing.Point(212, 77)
        Me.Panel_Transfer.Name = "Panel_Transfer"
        Me.Panel_Transfer.Size = New System.Drawing.Size(63, 64)
        Me.Panel_Transfer.TabIndex = 92
        Me.Panel_Transfer.Visible = False
        '
        'BT_SelectAll
        '
        Me.BT_SelectAll.Enabled = False
        Me.BT_SelectAll.Location = New System.Drawing.Point(32, 286)
        Me.BT_SelectAll.Name = "BT_SelectAll"
        Me.BT_SelectAll.Size = New System.Drawing.Size(65, 23)
        Me.BT_SelectAll.TabIndex = 13
        Me.BT_SelectAll.Text = "Select All"
        Me.BT_SelectAll.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.ProgressBar1.Location = New System.Drawing.Point(25, 396)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(199, 23)
        Me.ProgressBar1.TabIndex = 12
        Me.ProgressBar1.Visible = False
        '
        'BT_Transfer
        '
        Me.BT_Transfer.BackColor = System.Drawing.Color.Transparent
        Me.BT_Transfer.Location = New System.Drawing.Point(234, 396)
        Me.BT_Transfer.Name = "BT_Transfer"
        Me.BT_Transfer.Size = New System.Drawing.Size(108, 39)
        Me.BT_Transfer.TabIndex = 11
        Me.BT_Transfer.Text = "Transfer Files"
        Me.BT_Transfer.UseVisualStyleBackColor = False
        '
        'TBX_CreateCategory
        '
        Me.TBX_CreateCategory.Location = New System.Drawing.Point(234, 352)
        Me.TBX_CreateCategory.Name = "TBX_CreateCategory"
        Me.TBX_CreateCategory.Size = New System.Drawing.Size(112, 20)
        Me.TBX_CreateCategory.TabIndex = 10
        '
        'CBX_SelectCategory
        '
        Me.CBX_SelectCategory.FormattingEnabled = True
        Me.CBX_SelectCategory.Location = New System.Drawing.Point(232, 309)
        Me.CBX_SelectCategory.Name = "CBX_SelectCategory"
        Me.CBX_SelectCategory.Size = New System.Drawing.Size(114, 21)
        Me.CBX_SelectCategory.TabIndex = 9
        Me.CBX_SelectCategory.Text = "Select"
        '
        'CB_Overwrite
        '
        Me.CB_Overwrite.AutoSize = True
        Me.CB_Overwrite.Location = New System.Drawing.Point(32, 364)
        Me.CB_Overwrite.Name = "CB_Overwrite"
        Me.CB_Overwrite.Size = New System.Drawing.Size(15, 14)
        Me.CB_Overwrite.TabIndex = 8
        Me.CB_Overwrite.UseVisualStyleBackColor = True
        '
        'CB_AutoRename
        '
        Me.CB_AutoRename.AutoSize = True
        Me.CB_AutoRename.Location = New System.Drawing.Point(32, 339)
        Me.CB_AutoRename.Name = "CB_AutoRename"
        Me.CB_AutoRename.Size = New System.Drawing.Size(15, 14)
        Me.CB_AutoRename.TabIndex = 7
        Me.CB_AutoRename.UseVisualStyleBackColor = True
        '
        'PB_SelectedImage
        '
        Me.PB_SelectedImage.Location = New System.Drawing.Point(237, 163)
        Me.PB_SelectedImage.Name = "PB_SelectedImage"
        Me.PB_SelectedImage.Size = New System.Drawing.Size(112, 111)
        Me.PB_SelectedImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_SelectedImage.TabIndex = 6
        Me.PB_SelectedImage.TabStop = False
        '
        'LB_Files
        '
        Me.LB_Files.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LB_Files.FormattingEnabled = True
        Me.LB_Files.Location = New System.Drawing.Point(34, 141)
        Me.LB_Files.Name = "LB_Files"
        Me.LB_Files.ScrollAlwaysVisible = True
        Me.LB_Files.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LB_Files.Size = New System.Drawing.Size(172, 130)
        Me.LB_Files.Sorted = True
        Me.LB_Files.TabIndex = 5
        '
        'TBX_Directory
        '
        Me.TBX_Directory.Location = New System.Drawing.Point(25, 65)
        Me.TBX_Directory.Name = "TBX_Directory"
        Me.TBX_Directory.ReadOnly = True
        Me.TBX_Directory.Size = New System.Drawing.Size(134, 20)
        Me.TBX_Directory.TabIndex = 1
        '
        'BT_BrowseDir
        '
        Me.BT_BrowseDir.BackColor = System.Drawing.Color.Transparent
        Me.BT_BrowseDir.Location = New System.Drawing.Point(165, 62)
        Me.BT_BrowseDir.Name = "BT_BrowseDir"
        Me.BT_BrowseDir.Size = New System.Drawing.Size(51, 25)
        Me.BT_BrowseDir.TabIndex = 0
        Me.BT_BrowseDir.Text = "Browse"
        Me.BT_BrowseDir.UseVisualStyleBackColor = False
        '
        'Panel_ModSelect
        '
        Me.Panel_ModSelect.BackColor = System.Drawing.Color.Transparent
        Me.Panel_ModSelect.Controls.Add(Me.GB_LyricTitles)
        Me.Panel_ModSelect.Controls.Add(Me.Label11)
        Me.Panel_ModSelect.Controls.Add(Me.CB_SelectPoet)
        Me.Panel_ModSelect.Controls.Add(Me.Label10)
        Me.Panel_ModSelect.Location = New System.Drawing.Point(284, 78)
        Me.Panel_ModSelect.Name = "Panel_ModSelect"
        Me.Panel_ModSelect.Size = New System.Drawing.Size(76, 77)
        Me.Panel_ModSelect.TabIndex = 91
        Me.Panel_ModSelect.Visible = False
        '
        'GB_LyricTitles
        '
        Me.GB_LyricTitles.Controls.Add(Me.LB_LyricTitles)
        Me.GB_LyricTitles.Enabled = False
        Me.GB_LyricTitles.ForeColor = System.Drawing.Color.SaddleBrown
        Me.GB_LyricTitles.Location = New System.Drawing.Point(8, 75)
        Me.GB_LyricTitles.Name = "GB_LyricTitles"
        Me.GB_LyricTitles.Size = New System.Drawing.Size(328, 216)
        Me.GB_LyricTitles.TabIndex = 3
        Me.GB_LyricTitles.TabStop = False
        Me.GB_LyricTitles.Text = "Select a lyric title"
        '
        'LB_LyricTitles
        '
        Me.LB_LyricTitles.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_LyricTitles.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_LyricTitles.ItemHeight = 16
        Me.LB_LyricTitles.Location = New System.Drawing.Point(7, 24)
        Me.LB_LyricTitles.Name = "LB_LyricTitles"
        Me.LB_LyricTitles.ScrollAlwaysVisible = True
        Me.LB_LyricTitles.Size = New System.Drawing.Size(311, 180)
        Me.LB_LyricTitles.Sorted = True
        Me.LB_LyricTitles.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label11.Location = New System.Drawing.Point(9, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 23)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Poet name"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CB_SelectPoet
        '
        Me.CB_SelectPoet.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.CB_SelectPoet.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_SelectPoet.ForeColor = System.Drawing.Color.SaddleBrown
        Me.CB_SelectPoet.Location = New System.Drawing.Point(90, 40)
        Me.CB_SelectPoet.Name = "CB_SelectPoet"
        Me.CB_SelectPoet.Size = New System.Drawing.Size(247, 24)
        Me.CB_SelectPoet.Sorted = True
        Me.CB_SelectPoet.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(330, 23)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Select a poet name and then select a lyric to edit"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel_Alert
        '
        Me.Panel_Alert.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Alert.Controls.Add(Me.LB_AlertCount)
        Me.Panel_Alert.Controls.Add(Me.LB_AlertFullPath)
        Me.Panel_Alert.Controls.Add(Me.BT_Alerts)
        Me.Panel_Alert.Controls.Add(Me.LB_AlertChange)
        Me.Panel_Alert.Controls.Add(Me.LB_AlertFileName)
        Me.Panel_Alert.Controls.Add(Me.LB_AlertTime)
        Me.Panel_Alert.Location = New System.Drawing.Point(238, 174)
        Me.Panel_Alert.Name = "Panel_Alert"
        Me.Panel_Alert.Size = New System.Drawing.Size(108, 58)
        Me.Panel_Alert.TabIndex = 89
        Me.Panel_Alert.Visible = False
        '
        'LB_AlertCount
        '
        Me.LB_AlertCount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_AlertCount.ForeColor = System.Drawing.Color.Tomato
        Me.LB_AlertCount.Location = New System.Drawing.Point(36, 129)
        Me.LB_AlertCount.Name = "LB_AlertCount"
        Me.LB_AlertCount.Size = New System.Drawing.Size(38, 30)
        Me.LB_AlertCount.TabIndex = 93
        Me.LB_AlertCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LB_AlertFullPath
        '
        Me.LB_AlertFullPath.Location = New System.Drawing.Point(42, 266)
        Me.LB_AlertFullPath.Name = "LB_AlertFullPath"
        Me.LB_AlertFullPath.Size = New System.Drawing.Size(297, 20)
        Me.LB_AlertFullPath.TabIndex = 92
        Me.LB_AlertFullPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BT_Alerts
        '
        Me.BT_Alerts.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BT_Alerts.ForeColor = System.Drawing.Color.White
        Me.BT_Alerts.Location = New System.Drawing.Point(191, 350)
        Me.BT_Alerts.Name = "BT_Alerts"
        Me.BT_Alerts.Size = New System.Drawing.Size(147, 37)
        Me.BT_Alerts.TabIndex = 91
        Me.BT_Alerts.Text = "Alert"
        Me.BT_Alerts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LB_AlertChange
        '
        Me.LB_AlertChange.BackColor = System.Drawing.Color.Transparent
        Me.LB_AlertChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_AlertChange.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_AlertChange.Location = New System.Drawing.Point(121, 296)
        Me.LB_AlertChange.Name = "LB_AlertChange"
        Me.LB_AlertChange.Size = New System.Drawing.Size(217, 26)
        Me.LB_AlertChange.TabIndex = 90
        '
        'LB_AlertFileName
        '
        Me.LB_AlertFileName.BackColor = System.Drawing.Color.Transparent
        Me.LB_AlertFileName.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_AlertFileName.Location = New System.Drawing.Point(41, 238)
        Me.LB_AlertFileName.Name = "LB_AlertFileName"
        Me.LB_AlertFileName.Size = New System.Drawing.Size(296, 18)
        Me.LB_AlertFileName.TabIndex = 89
        Me.LB_AlertFileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LB_AlertTime
        '
        Me.LB_AlertTime.BackColor = System.Drawing.Color.Transparent
        Me.LB_AlertTime.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_AlertTime.Location = New System.Drawing.Point(256, 174)
        Me.LB_AlertTime.Name = "LB_AlertTime"
        Me.LB_AlertTime.Size = New System.Drawing.Size(82, 20)
        Me.LB_AlertTime.TabIndex = 88
        Me.LB_AlertTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Setup
        '
        Me.Panel_Setup.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Setup.Controls.Add(Me.Button2)
        Me.Panel_Setup.Controls.Add(Me.BT_ScanPictures)
        Me.Panel_Setup.Controls.Add(Me.GB_WatcherSetup)
        Me.Panel_Setup.Controls.Add(Me.Button1)
        Me.Panel_Setup.Controls.Add(Me.GroupBox1)
        Me.Panel_Setup.Controls.Add(Me.LB_FileCount)
        Me.Panel_Setup.Controls.Add(Me.Label9)
        Me.Panel_Setup.Controls.Add(Me.CMB_AnimationCategory)
        Me.Panel_Setup.Controls.Add(Me.Label8)
        Me.Panel_Setup.Controls.Add(Me.CB_ShowPhotoCounter)
        Me.Panel_Setup.Controls.Add(Me.CB_LyricsFloating)
        Me.Panel_Setup.Controls.Add(Me.CMB_Fonts)
        Me.Panel_Setup.Controls.Add(Me.LB_LyricsFontColor)
        Me.Panel_Setup.Controls.Add(Me.Label6)
        Me.Panel_Setup.Controls.Add(Me.Label5)
        Me.Panel_Setup.Controls.Add(Me.Label4)
        Me.Panel_Setup.Controls.Add(Me.NUD_LyricsDisplayTime)
        Me.Panel_Setup.Controls.Add(Me.NUD_PhotoDisplayTime)
        Me.Panel_Setup.Controls.Add(Me.Label3)
        Me.Panel_Setup.Controls.Add(Me.Label1)
        Me.Panel_Setup.Controls.Add(Me.Label7)
        Me.Panel_Setup.Controls.Add(Me.BT_OSPath)
        Me.Panel_Setup.Location = New System.Drawing.Point(7, 334)
        Me.Panel_Setup.Name = "Panel_Setup"
        Me.Panel_Setup.Size = New System.Drawing.Size(111, 96)
        Me.Panel_Setup.TabIndex = 83
        Me.Panel_Setup.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(185, 345)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(149, 23)
        Me.Button2.TabIndex = 19
        Me.Button2.Text = "Add Music Files"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BT_ScanPictures
        '
        Me.BT_ScanPictures.Enabled = False
        Me.BT_ScanPictures.Location = New System.Drawing.Point(185, 319)
        Me.BT_ScanPictures.Name = "BT_ScanPictures"
        Me.BT_ScanPictures.Size = New System.Drawing.Size(150, 25)
        Me.BT_ScanPictures.TabIndex = 18
        Me.BT_ScanPictures.Text = "Scann Pictures"
        Me.ToolTip1.SetToolTip(Me.BT_ScanPictures, "Not availbale in this verison!")
        Me.BT_ScanPictures.UseVisualStyleBackColor = True
        Me.BT_ScanPictures.Visible = False
        '
        'GB_WatcherSetup
        '
        Me.GB_WatcherSetup.Controls.Add(Me.CB_FT_com)
        Me.GB_WatcherSetup.Controls.Add(Me.CB_FT_txt)
        Me.GB_WatcherSetup.Controls.Add(Me.CB_FT_vba)
        Me.GB_WatcherSetup.Controls.Add(Me.CB_FT_ocx)
        Me.GB_WatcherSetup.Controls.Add(Me.CB_FT_dll)
        Me.GB_WatcherSetup.Controls.Add(Me.CB_FT_exe)
        Me.GB_WatcherSetup.Controls.Add(Me.CB_FT_All)
        Me.GB_WatcherSetup.ForeColor = System.Drawing.Color.SaddleBrown
        Me.GB_WatcherSetup.Location = New System.Drawing.Point(184, 216)
        Me.GB_WatcherSetup.Name = "GB_WatcherSetup"
        Me.GB_WatcherSetup.Size = New System.Drawing.Size(152, 96)
        Me.GB_WatcherSetup.TabIndex = 17
        Me.GB_WatcherSetup.TabStop = False
        Me.GB_WatcherSetup.Text = "Watcher setup"
        '
        'CB_FT_com
        '
        Me.CB_FT_com.Location = New System.Drawing.Point(96, 64)
        Me.CB_FT_com.Name = "CB_FT_com"
        Me.CB_FT_com.Size = New System.Drawing.Size(48, 24)
        Me.CB_FT_com.TabIndex = 6
        Me.CB_FT_com.Text = "com"
        '
        'CB_FT_txt
        '
        Me.CB_FT_txt.Location = New System.Drawing.Point(56, 64)
        Me.CB_FT_txt.Name = "CB_FT_txt"
        Me.CB_FT_txt.Size = New System.Drawing.Size(48, 24)
        Me.CB_FT_txt.TabIndex = 5
        Me.CB_FT_txt.Text = "txt"
        '
        'CB_FT_vba
        '
        Me.CB_FT_vba.Location = New System.Drawing.Point(8, 64)
        Me.CB_FT_vba.Name = "CB_FT_vba"
        Me.CB_FT_vba.Size = New System.Drawing.Size(48, 24)
        Me.CB_FT_vba.TabIndex = 4
        Me.CB_FT_vba.Text = "vba"
        '
        'CB_FT_ocx
        '
        Me.CB_FT_ocx.Location = New System.Drawing.Point(96, 40)
        Me.CB_FT_ocx.Name = "CB_FT_ocx"
        Me.CB_FT_ocx.Size = New System.Drawing.Size(48, 24)
        Me.CB_FT_ocx.TabIndex = 3
        Me.CB_FT_ocx.Text = "ocx"
        '
        'CB_FT_dll
        '
        Me.CB_FT_dll.Location = New System.Drawing.Point(56, 40)
        Me.CB_FT_dll.Name = "CB_FT_dll"
        Me.CB_FT_dll.Size = New System.Drawing.Size(36, 24)
        Me.CB_FT_dll.TabIndex = 2
        Me.CB_FT_dll.Text = "dll"
        '
        'CB_FT_exe
        '
        Me.CB_FT_exe.Location = New System.Drawing.Point(8, 40)
        Me.CB_FT_exe.Name = "CB_FT_exe"
        Me.CB_FT_exe.Size = New System.Drawing.Size(48, 24)
        Me.CB_FT_exe.TabIndex = 1
        Me.CB_FT_exe.Text = "exe"
        '
        'CB_FT_All
        '
        Me.CB_FT_All.Checked = True
        Me.CB_FT_All.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_FT_All.Location = New System.Drawing.Point(8, 16)
        Me.CB_FT_All.Name = "CB_FT_All"
        Me.CB_FT_All.Size = New System.Drawing.Size(136, 24)
        Me.CB_FT_All.TabIndex = 0
        Me.CB_FT_All.Text = "All type of files"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(184, 371)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(152, 21)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "Add Photographs"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CB_KeepOnTop)
        Me.GroupBox1.Controls.Add(Me.CB_Watcher)
        Me.GroupBox1.Controls.Add(Me.CB_PlayRecordedVoice)
        Me.GroupBox1.Controls.Add(Me.CB_MagnifyPhotos)
        Me.GroupBox1.Controls.Add(Me.CB_ShowPicAll)
        Me.GroupBox1.Controls.Add(Me.CB_MediaPlayer)
        Me.GroupBox1.Controls.Add(Me.CB_LyricsAnimation)
        Me.GroupBox1.Controls.Add(Me.CB_PhotographAnimation)
        Me.GroupBox1.ForeColor = System.Drawing.Color.SaddleBrown
        Me.GroupBox1.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 176)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Check to enable"
        '
        'CB_KeepOnTop
        '
        Me.CB_KeepOnTop.Location = New System.Drawing.Point(8, 152)
        Me.CB_KeepOnTop.Name = "CB_KeepOnTop"
        Me.CB_KeepOnTop.Size = New System.Drawing.Size(152, 16)
        Me.CB_KeepOnTop.TabIndex = 7
        Me.CB_KeepOnTop.Text = "Keep  window on top"
        '
        'CB_Watcher
        '
        Me.CB_Watcher.Checked = True
        Me.CB_Watcher.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_Watcher.Location = New System.Drawing.Point(8, 136)
        Me.CB_Watcher.Name = "CB_Watcher"
        Me.CB_Watcher.Size = New System.Drawing.Size(144, 16)
        Me.CB_Watcher.TabIndex = 6
        Me.CB_Watcher.Text = "Watch my system"
        '
        'CB_PlayRecordedVoice
        '
        Me.CB_PlayRecordedVoice.Location = New System.Drawing.Point(8, 112)
        Me.CB_PlayRecordedVoice.Name = "CB_PlayRecordedVoice"
        Me.CB_PlayRecordedVoice.Size = New System.Drawing.Size(136, 16)
        Me.CB_PlayRecordedVoice.TabIndex = 3
        Me.CB_PlayRecordedVoice.Text = "Play recorded voice"
        '
        'CB_MagnifyPhotos
        '
        Me.CB_MagnifyPhotos.Checked = True
        Me.CB_MagnifyPhotos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_MagnifyPhotos.Location = New System.Drawing.Point(8, 56)
        Me.CB_MagnifyPhotos.Name = "CB_MagnifyPhotos"
        Me.CB_MagnifyPhotos.Size = New System.Drawing.Size(168, 16)
        Me.CB_MagnifyPhotos.TabIndex = 5
        Me.CB_MagnifyPhotos.Text = "Magnify small photographs"
        '
        'CB_ShowPicAll
        '
        Me.CB_ShowPicAll.Checked = True
        Me.CB_ShowPicAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_ShowPicAll.ForeColor = System.Drawing.Color.SaddleBrown
        Me.CB_ShowPicAll.Location = New System.Drawing.Point(8, 96)
        Me.CB_ShowPicAll.Name = "CB_ShowPicAll"
        Me.CB_ShowPicAll.Size = New System.Drawing.Size(152, 16)
        Me.CB_ShowPicAll.TabIndex = 4
        Me.CB_ShowPicAll.Text = "Cycle all categories"
        '
        'CB_MediaPlayer
        '
        Me.CB_MediaPlayer.Location = New System.Drawing.Point(8, 32)
        Me.CB_MediaPlayer.Name = "CB_MediaPlayer"
        Me.CB_MediaPlayer.Size = New System.Drawing.Size(152, 24)
        Me.CB_MediaPlayer.TabIndex = 2
        Me.CB_MediaPlayer.Text = "Media player"
        '
        'CB_LyricsAnimation
        '
        Me.CB_LyricsAnimation.Location = New System.Drawing.Point(8, 72)
        Me.CB_LyricsAnimation.Name = "CB_LyricsAnimation"
        Me.CB_LyricsAnimation.Size = New System.Drawing.Size(112, 16)
        Me.CB_LyricsAnimation.TabIndex = 1
        Me.CB_LyricsAnimation.Text = "Lyrics animation"
        '
        'CB_PhotographAnimation
        '
        Me.CB_PhotographAnimation.Location = New System.Drawing.Point(8, 16)
        Me.CB_PhotographAnimation.Name = "CB_PhotographAnimation"
        Me.CB_PhotographAnimation.Size = New System.Drawing.Size(152, 24)
        Me.CB_PhotographAnimation.TabIndex = 0
        Me.CB_PhotographAnimation.Text = "Photograph animation"
        '
        'LB_FileCount
        '
        Me.LB_FileCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LB_FileCount.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_FileCount.Location = New System.Drawing.Point(160, 152)
        Me.LB_FileCount.Name = "LB_FileCount"
        Me.LB_FileCount.Size = New System.Drawing.Size(80, 24)
        Me.LB_FileCount.TabIndex = 14
        Me.LB_FileCount.Text = "File count"
        Me.LB_FileCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label9.Location = New System.Drawing.Point(72, 152)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 24)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "File count"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CMB_AnimationCategory
        '
        Me.CMB_AnimationCategory.BackColor = System.Drawing.Color.Khaki
        Me.CMB_AnimationCategory.Location = New System.Drawing.Point(160, 128)
        Me.CMB_AnimationCategory.Name = "CMB_AnimationCategory"
        Me.CMB_AnimationCategory.Size = New System.Drawing.Size(168, 21)
        Me.CMB_AnimationCategory.Sorted = True
        Me.CMB_AnimationCategory.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label8.Location = New System.Drawing.Point(8, 128)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 24)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Photo animation category"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CB_ShowPhotoCounter
        '
        Me.CB_ShowPhotoCounter.ForeColor = System.Drawing.Color.SaddleBrown
        Me.CB_ShowPhotoCounter.Location = New System.Drawing.Point(160, 104)
        Me.CB_ShowPhotoCounter.Name = "CB_ShowPhotoCounter"
        Me.CB_ShowPhotoCounter.Size = New System.Drawing.Size(152, 24)
        Me.CB_ShowPhotoCounter.TabIndex = 10
        Me.CB_ShowPhotoCounter.Text = "Show counter for photos"
        '
        'CB_LyricsFloating
        '
        Me.CB_LyricsFloating.ForeColor = System.Drawing.Color.SaddleBrown
        Me.CB_LyricsFloating.Location = New System.Drawing.Point(8, 104)
        Me.CB_LyricsFloating.Name = "CB_LyricsFloating"
        Me.CB_LyricsFloating.Size = New System.Drawing.Size(104, 24)
        Me.CB_LyricsFloating.TabIndex = 9
        Me.CB_LyricsFloating.Text = "Lyrics floating"
        '
        'CMB_Fonts
        '
        Me.CMB_Fonts.BackColor = System.Drawing.Color.Khaki
        Me.CMB_Fonts.Location = New System.Drawing.Point(160, 72)
        Me.CMB_Fonts.Name = "CMB_Fonts"
        Me.CMB_Fonts.Size = New System.Drawing.Size(168, 21)
        Me.CMB_Fonts.TabIndex = 8
        Me.CMB_Fonts.Text = "Select a font"
        '
        'LB_LyricsFontColor
        '
        Me.LB_LyricsFontColor.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.LB_LyricsFontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LB_LyricsFontColor.ForeColor = System.Drawing.Color.SaddleBrown
        Me.LB_LyricsFontColor.Location = New System.Drawing.Point(96, 72)
        Me.LB_LyricsFontColor.Name = "LB_LyricsFontColor"
        Me.LB_LyricsFontColor.Size = New System.Drawing.Size(56, 24)
        Me.LB_LyricsFontColor.TabIndex = 7
        Me.LB_LyricsFontColor.Text = "color"
        Me.LB_LyricsFontColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label6.Location = New System.Drawing.Point(8, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 24)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Font for lyrics"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label5.Location = New System.Drawing.Point(216, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 24)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "in seconds"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label4.Location = New System.Drawing.Point(216, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 24)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "in seconds"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NUD_LyricsDisplayTime
        '
        Me.NUD_LyricsDisplayTime.BackColor = System.Drawing.Color.Khaki
        Me.NUD_LyricsDisplayTime.Location = New System.Drawing.Point(160, 40)
        Me.NUD_LyricsDisplayTime.Maximum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.NUD_LyricsDisplayTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_LyricsDisplayTime.Name = "NUD_LyricsDisplayTime"
        Me.NUD_LyricsDisplayTime.Size = New System.Drawing.Size(48, 20)
        Me.NUD_LyricsDisplayTime.TabIndex = 3
        Me.NUD_LyricsDisplayTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NUD_PhotoDisplayTime
        '
        Me.NUD_PhotoDisplayTime.BackColor = System.Drawing.Color.Khaki
        Me.NUD_PhotoDisplayTime.Location = New System.Drawing.Point(160, 8)
        Me.NUD_PhotoDisplayTime.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.NUD_PhotoDisplayTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_PhotoDisplayTime.Name = "NUD_PhotoDisplayTime"
        Me.NUD_PhotoDisplayTime.Size = New System.Drawing.Size(48, 20)
        Me.NUD_PhotoDisplayTime.TabIndex = 2
        Me.NUD_PhotoDisplayTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label3.Location = New System.Drawing.Point(8, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 24)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Lyrics display time"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Photographs display time"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label7.Location = New System.Drawing.Point(8, 184)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 23)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Watch: directory name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BT_OSPath
        '
        Me.BT_OSPath.BackColor = System.Drawing.Color.Khaki
        Me.BT_OSPath.ForeColor = System.Drawing.Color.SaddleBrown
        Me.BT_OSPath.Location = New System.Drawing.Point(160, 184)
        Me.BT_OSPath.Name = "BT_OSPath"
        Me.BT_OSPath.Size = New System.Drawing.Size(168, 23)
        Me.BT_OSPath.TabIndex = 3
        Me.BT_OSPath.Text = "C:\Windows"
        Me.BT_OSPath.UseVisualStyleBackColor = False
        '
        'PB_IOOnOff
        '
        Me.PB_IOOnOff.Image = CType(resources.GetObject("PB_IOOnOff.Image"), System.Drawing.Image)
        Me.PB_IOOnOff.Location = New System.Drawing.Point(359, 200)
        Me.PB_IOOnOff.Name = "PB_IOOnOff"
        Me.PB_IOOnOff.Size = New System.Drawing.Size(13, 63)
        Me.PB_IOOnOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_IOOnOff.TabIndex = 0
        Me.PB_IOOnOff.TabStop = False
        '
        'Panel_AddLyric
        '
        Me.Panel_AddLyric.BackColor = System.Drawing.Color.Transparent
        Me.Panel_AddLyric.Controls.Add(Me.PB_APlayButton)
        Me.Panel_AddLyric.Controls.Add(Me.TBX_LyricTitle)
        Me.Panel_AddLyric.Controls.Add(Me.PB_StopButton)
        Me.Panel_AddLyric.Controls.Add(Me.PB_PauseButton)
        Me.Panel_AddLyric.Controls.Add(Me.PB_RecordButton)
        Me.Panel_AddLyric.Controls.Add(Me.PB_AddRecordButton)
        Me.Panel_AddLyric.Controls.Add(Me.TBX_Lyric)
        Me.Panel_AddLyric.Controls.Add(Me.DateTimePicker1)
        Me.Panel_AddLyric.Controls.Add(Me.CMB_PoetName)
        Me.Panel_AddLyric.Location = New System.Drawing.Point(277, 250)
        Me.Panel_AddLyric.Name = "Panel_AddLyric"
        Me.Panel_AddLyric.Size = New System.Drawing.Size(69, 59)
        Me.Panel_AddLyric.TabIndex = 87
        Me.Panel_AddLyric.Visible = False
        '
        'PB_APlayButton
        '
        Me.PB_APlayButton.Enabled = False
        Me.PB_APlayButton.Image = CType(resources.GetObject("PB_APlayButton.Image"), System.Drawing.Image)
        Me.PB_APlayButton.Location = New System.Drawing.Point(31, 336)
        Me.PB_APlayButton.Name = "PB_APlayButton"
        Me.PB_APlayButton.Size = New System.Drawing.Size(28, 28)
        Me.PB_APlayButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_APlayButton.TabIndex = 92
        Me.PB_APlayButton.TabStop = False
        '
        'TBX_LyricTitle
        '
        Me.TBX_LyricTitle.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TBX_LyricTitle.ForeColor = System.Drawing.Color.SaddleBrown
        Me.TBX_LyricTitle.Location = New System.Drawing.Point(111, 81)
        Me.TBX_LyricTitle.Name = "TBX_LyricTitle"
        Me.TBX_LyricTitle.Size = New System.Drawing.Size(220, 20)
        Me.TBX_LyricTitle.TabIndex = 91
        '
        'PB_StopButton
        '
        Me.PB_StopButton.Enabled = False
        Me.PB_StopButton.Image = CType(resources.GetObject("PB_StopButton.Image"), System.Drawing.Image)
        Me.PB_StopButton.Location = New System.Drawing.Point(210, 335)
        Me.PB_StopButton.Name = "PB_StopButton"
        Me.PB_StopButton.Size = New System.Drawing.Size(30, 30)
        Me.PB_StopButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_StopButton.TabIndex = 90
        Me.PB_StopButton.TabStop = False
        '
        'PB_PauseButton
        '
        Me.PB_PauseButton.Enabled = False
        Me.PB_PauseButton.Image = CType(resources.GetObject("PB_PauseButton.Image"), System.Drawing.Image)
        Me.PB_PauseButton.Location = New System.Drawing.Point(150, 335)
        Me.PB_PauseButton.Name = "PB_PauseButton"
        Me.PB_PauseButton.Size = New System.Drawing.Size(30, 30)
        Me.PB_PauseButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_PauseButton.TabIndex = 89
        Me.PB_PauseButton.TabStop = False
        '
        'PB_RecordButton
        '
        Me.PB_RecordButton.Image = CType(resources.GetObject("PB_RecordButton.Image"), System.Drawing.Image)
        Me.PB_RecordButton.Location = New System.Drawing.Point(92, 336)
        Me.PB_RecordButton.Name = "PB_RecordButton"
        Me.PB_RecordButton.Size = New System.Drawing.Size(28, 28)
        Me.PB_RecordButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_RecordButton.TabIndex = 88
        Me.PB_RecordButton.TabStop = False
        '
        'PB_AddRecordButton
        '
        Me.PB_AddRecordButton.Image = CType(resources.GetObject("PB_AddRecordButton.Image"), System.Drawing.Image)
        Me.PB_AddRecordButton.Location = New System.Drawing.Point(281, 322)
        Me.PB_AddRecordButton.Name = "PB_AddRecordButton"
        Me.PB_AddRecordButton.Size = New System.Drawing.Size(61, 58)
        Me.PB_AddRecordButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_AddRecordButton.TabIndex = 87
        Me.PB_AddRecordButton.TabStop = False
        '
        'TBX_Lyric
        '
        Me.TBX_Lyric.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TBX_Lyric.ForeColor = System.Drawing.Color.SaddleBrown
        Me.TBX_Lyric.Location = New System.Drawing.Point(17, 105)
        Me.TBX_Lyric.Multiline = True
        Me.TBX_Lyric.Name = "TBX_Lyric"
        Me.TBX_Lyric.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TBX_Lyric.Size = New System.Drawing.Size(314, 191)
        Me.TBX_Lyric.TabIndex = 86
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CalendarForeColor = System.Drawing.Color.SaddleBrown
        Me.DateTimePicker1.CalendarMonthBackground = System.Drawing.Color.PaleGoldenrod
        Me.DateTimePicker1.CalendarTitleForeColor = System.Drawing.Color.PaleGoldenrod
        Me.DateTimePicker1.Location = New System.Drawing.Point(136, 29)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(198, 20)
        Me.DateTimePicker1.TabIndex = 85
        '
        'CMB_PoetName
        '
        Me.CMB_PoetName.AllowDrop = True
        Me.CMB_PoetName.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.CMB_PoetName.ForeColor = System.Drawing.Color.SaddleBrown
        Me.CMB_PoetName.Location = New System.Drawing.Point(136, 5)
        Me.CMB_PoetName.Name = "CMB_PoetName"
        Me.CMB_PoetName.Size = New System.Drawing.Size(198, 21)
        Me.CMB_PoetName.TabIndex = 84
        Me.CMB_PoetName.Text = "Add or select poet name"
        '
        'Timer_Photo
        '
        Me.Timer_Photo.Interval = 5000
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Enlarge view"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "Copy to clipboard"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "Change font color and size"
        '
        'OleDbConnection1
        '
        Me.OleDbConnection1.ConnectionString = resources.GetString("OleDbConnection1.ConnectionString")
        '
        'OleDbCommand1
        '
        Me.OleDbCommand1.Connection = Me.OleDbConnection1
        '
        'OleDbConnection2
        '
        Me.OleDbConnection2.ConnectionString = resources.GetString("OleDbConnection2.ConnectionString")
        '
        'OleDbCommand2
        '
        Me.OleDbCommand2.Connection = Me.OleDbConnection2
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(940, 688)
        Me.Controls.Add(Me.Panel_IO)
        Me.Controls.Add(Me.Panel_Background)
        Me.Controls.Add(Me.Panel_Tracks)
        Me.Controls.Add(Me.Panel_JukeBox)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        CType(Me.PB_AddLibrary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_JukeBox.ResumeLayout(False)
        Me.Panel_JukeBox.PerformLayout()
        CType(Me.PB_JBStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBCDLib, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBCdList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBCdEject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBPause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBOnOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBPlayMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBLastSong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBFirstSong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_JBPrevious, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Tracks.ResumeLayout(False)
        Me.Panel_Tracks.PerformLayout()
        CType(Me.PB_TrackPanel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_NavigationButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Navigation.ResumeLayout(False)
        Me.Panel_Navigation.PerformLayout()
        CType(Me.PB_AboutButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_ExitButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_NavOnOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_NextButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_PreviousButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_SetupButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_PlayButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_PrintButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_ModifyButon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_DeleteButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_AddButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Background.ResumeLayout(False)
        Me.Panel_Background.PerformLayout()
        CType(Me.PB_Lyrics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Wacther, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_ZoomedLyric.ResumeLayout(False)
        Me.Panel_Child.ResumeLayout(False)
        Me.Panel_Child.PerformLayout()
        CType(Me.PB_Magnifier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Alpha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Background, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_IO.ResumeLayout(False)
        Me.Panel_IO.PerformLayout()
        Me.Panel_Sound.ResumeLayout(False)
        Me.Panel_Sound.PerformLayout()
        Me.Panel_Scanner.ResumeLayout(False)
        Me.Panel_Scanner.PerformLayout()
        CType(Me.PB_ScannedPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Transfer.ResumeLayout(False)
        Me.Panel_Transfer.PerformLayout()
        CType(Me.PB_SelectedImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_ModSelect.ResumeLayout(False)
        Me.GB_LyricTitles.ResumeLayout(False)
        Me.Panel_Alert.ResumeLayout(False)
        Me.Panel_Setup.ResumeLayout(False)
        Me.GB_WatcherSetup.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.NUD_LyricsDisplayTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_PhotoDisplayTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_IOOnOff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_AddLyric.ResumeLayout(False)
        Me.Panel_AddLyric.PerformLayout()
        CType(Me.PB_APlayButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_StopButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_PauseButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_RecordButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_AddRecordButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
