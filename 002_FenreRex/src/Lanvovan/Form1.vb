' Holds the fields of one partial form class: objects for printing, a drawing path, sound
' playback, audio CD access and volume, a file system watcher, two position flags, and the
' controls of many panels. The panels cover file transfer, scanning, sound transfer, a jukebox,
' setup, lyric entry, watcher alerts and lyric selection, along with timers and two database
' connections. The file declares state only and contains no methods. Option Strict Off allows late
' binding and implicit narrowing conversions, so type errors in code using these fields may appear
' only at run time.
Option Strict Off
Option Explicit On
Imports System
Imports System.AppDomain
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.IO
Imports System.ComponentModel


Namespace Lanvovan
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region "Variables"
    ''' <summary>
    ''' WithEvents lets methods bind to this document's events with Handles clauses. The New
    ''' initializer runs during construction, so the object exists before any handler fires.
    ''' </summary>
    Dim WithEvents pdoc As New PrintDocument
    ''' <summary>
    ''' Has no initializer, so it is Nothing until code assigns a path. Any use before that
    ''' assignment throws a NullReferenceException.
    ''' </summary>
    Dim mousePath As GraphicsPath
    ''' <summary>
    ''' Public, so code outside the form can reach this player directly. As a WithEvents field, it
    ''' is created with the form, and its events can bind through Handles clauses.
    ''' </summary>
    Public WithEvents SoundPlayer As New SoundPlayer
    ''' <summary>
    ''' Field initializers run as part of the form's constructor, so an exception thrown while
    ''' creating this library object makes creating the form itself fail.
    ''' </summary>
    Dim audioCD As New csAudioCDLibraryPro.csAudioCDLibraryPro
    ''' <summary>
    ''' Has no New, so it stays Nothing until assigned, unlike the eagerly created objects above it.
    ''' </summary>
    Dim Mvol As volume
    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to it and its events must be
    ''' wired with AddHandler. Watcher sets SynchronizingObject to the form, so the handlers run on
    ''' the form's thread.
    ''' </summary>
    Private MyWatcher As New FileSystemWatcher
    ''' <summary>
    ''' Neither flag has an initializer, so both start as False when the form is created.
    ''' </summary>
    Private bIgnorePosition As Boolean
    Private bIgnorePosition2 As Boolean

#End Region

    ''' <summary>
    ''' Each control field from here on is Friend, so code anywhere in the assembly can reach it.
    ''' Each is WithEvents, so handlers bind with Handles. Assigning a new control to one of these
    ''' fields unhooks those handlers from the old control and hooks them to the new one.
    ''' </summary>
    Friend WithEvents Panel_Transfer As System.Windows.Forms.Panel
    Friend WithEvents TBX_Directory As System.Windows.Forms.TextBox
    Friend WithEvents BT_BrowseDir As System.Windows.Forms.Button
    Friend WithEvents TBX_CreateCategory As System.Windows.Forms.TextBox
    Friend WithEvents CBX_SelectCategory As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Overwrite As System.Windows.Forms.CheckBox
    Friend WithEvents CB_AutoRename As System.Windows.Forms.CheckBox
    Friend WithEvents PB_SelectedImage As System.Windows.Forms.PictureBox
    Friend WithEvents LB_Files As System.Windows.Forms.ListBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents BT_Transfer As System.Windows.Forms.Button
    Friend WithEvents BT_SelectAll As System.Windows.Forms.Button
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' The fields from this panel to the Button2 field name the controls grouped under the scanner
    ''' heading.
    ''' </summary>
    Friend WithEvents Panel_Scanner As System.Windows.Forms.Panel
    Friend WithEvents TBX_ScannerFileName As System.Windows.Forms.TextBox
    Friend WithEvents CMB_ScannerCategory As System.Windows.Forms.ComboBox
    Friend WithEvents LB_ScannerDriver As System.Windows.Forms.ListBox
    Friend WithEvents PB_ScannedPicture As System.Windows.Forms.PictureBox
    Friend WithEvents BT_Scann As System.Windows.Forms.Button
    Friend WithEvents BT_ViewFull As System.Windows.Forms.Button
    Friend WithEvents CBX_ScannerAutoRename As System.Windows.Forms.CheckBox
    Friend WithEvents BT_ScanPictures As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' The fields from this panel to PB_SoundTransfer repeat the transfer group's pattern of
    ''' directory box, browse, select-all, overwrite and rename options, and a progress bar, here
    ''' for sound files.
    ''' </summary>
    Friend WithEvents Panel_Sound As System.Windows.Forms.Panel
    Friend WithEvents BT_SoundTransfer As System.Windows.Forms.Button
    Friend WithEvents LB_Sounds As System.Windows.Forms.ListBox
    Friend WithEvents BT_BrowseSound As System.Windows.Forms.Button
    Friend WithEvents BT_SoundsSelectAll As System.Windows.Forms.Button
    Friend WithEvents TBX_SoundDirectory As System.Windows.Forms.TextBox
    Friend WithEvents CB_SoundOverwriteFiles As System.Windows.Forms.CheckBox
    Friend WithEvents CB_SoundRenameFiles As System.Windows.Forms.CheckBox
    Friend WithEvents PB_SoundTransfer As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Stays Nothing until assigned, so any code that disposes it must check for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents PB_JBPrevious As System.Windows.Forms.PictureBox
    Friend WithEvents PB_JBNext As System.Windows.Forms.PictureBox
    Friend WithEvents PB_JBFirstSong As System.Windows.Forms.PictureBox
    Friend WithEvents PB_JBLastSong As System.Windows.Forms.PictureBox
    Friend WithEvents PB_JBPlayMode As System.Windows.Forms.PictureBox
    Friend WithEvents PB_JBStop As System.Windows.Forms.PictureBox
    Friend WithEvents PB_JBPause As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_JukeBox As System.Windows.Forms.Panel
    Friend WithEvents PB_JBPlay As System.Windows.Forms.PictureBox
    Friend WithEvents PB_JBVolume As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the form's thread, so its handlers can update controls
    ''' directly without Invoke. The same holds for Timer_Photo, Timer_Watcher and Timer_MCI.
    ''' </summary>
    Friend WithEvents Timer_Delay As System.Windows.Forms.Timer
    Friend WithEvents PB_ExitButton As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_IO As System.Windows.Forms.Panel
    Friend WithEvents PB_IOOnOff As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_Child As System.Windows.Forms.Panel
    Friend WithEvents PB_Alpha As System.Windows.Forms.PictureBox
    Friend WithEvents Timer_Photo As System.Windows.Forms.Timer
    Friend WithEvents LB_PhotoCounter As System.Windows.Forms.Label
    Friend WithEvents LB_ShowLyric As System.Windows.Forms.Label
    Friend WithEvents Panel_Setup As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NUD_PhotoDisplayTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LB_LyricsFontColor As System.Windows.Forms.Label
    Friend WithEvents CMB_Fonts As System.Windows.Forms.ComboBox
    Friend WithEvents CB_LyricsFloating As System.Windows.Forms.CheckBox
    Friend WithEvents CB_ShowPhotoCounter As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CMB_AnimationCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LB_FileCount As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CB_PhotographAnimation As System.Windows.Forms.CheckBox
    Friend WithEvents CB_LyricsAnimation As System.Windows.Forms.CheckBox
    Friend WithEvents CB_MediaPlayer As System.Windows.Forms.CheckBox
    Friend WithEvents CB_PlayRecordedVoice As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The picker's Value is a DateTime. Reading it gives the date and time the control currently
    ''' holds.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel_AddLyric As System.Windows.Forms.Panel
    Friend WithEvents PB_AddRecordButton As System.Windows.Forms.PictureBox
    Friend WithEvents PB_RecordButton As System.Windows.Forms.PictureBox
    Friend WithEvents PB_PauseButton As System.Windows.Forms.PictureBox
    Friend WithEvents PB_StopButton As System.Windows.Forms.PictureBox
    Friend WithEvents TBX_Lyric As System.Windows.Forms.TextBox
    Friend WithEvents CMB_PoetName As System.Windows.Forms.ComboBox
    Friend WithEvents TBX_LyricTitle As System.Windows.Forms.TextBox
    Friend WithEvents PB_APlayButton As System.Windows.Forms.PictureBox
    Friend WithEvents PB_AboutButton As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_ZoomedLyric As System.Windows.Forms.Panel
    ''' <summary>
    ''' A single ToolTip component can supply tip text for any number of controls through
    ''' SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LB_ShownLyricTitle As System.Windows.Forms.Label
    Friend WithEvents LB_ETime As System.Windows.Forms.Label
    Friend WithEvents CB_ShowPicAll As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A legacy ContextMenu owns the three MenuItem fields below it. Each item raises its own Click
    ''' event.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents CB_MagnifyPhotos As System.Windows.Forms.CheckBox
    Friend WithEvents PB_Magnifier As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' ShowDialog blocks until the user closes the dialog, and SelectedPath holds the choice only
    ''' after an OK result.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents CB_Watcher As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' The seven checkboxes that follow are named after file types, plus one for all types. Their
    ''' relationship to the watcher is set by whatever code reads them.
    ''' </summary>
    Friend WithEvents GB_WatcherSetup As System.Windows.Forms.GroupBox
    Friend WithEvents CB_FT_All As System.Windows.Forms.CheckBox
    Friend WithEvents CB_FT_exe As System.Windows.Forms.CheckBox
    Friend WithEvents CB_FT_dll As System.Windows.Forms.CheckBox
    Friend WithEvents CB_FT_ocx As System.Windows.Forms.CheckBox
    Friend WithEvents CB_FT_vba As System.Windows.Forms.CheckBox
    Friend WithEvents CB_FT_txt As System.Windows.Forms.CheckBox
    Friend WithEvents CB_FT_com As System.Windows.Forms.CheckBox
    Friend WithEvents BT_OSPath As System.Windows.Forms.Button
    ''' <summary>
    ''' The field name is used as it stands, with its spelling, so any Handles clauses and
    ''' references must match it exactly.
    ''' </summary>
    Friend WithEvents PB_Wacther As System.Windows.Forms.PictureBox
    Friend WithEvents LB_AlertTime As System.Windows.Forms.Label
    Friend WithEvents Panel_Alert As System.Windows.Forms.Panel
    Friend WithEvents LB_AlertFileName As System.Windows.Forms.Label
    Friend WithEvents LB_AlertChange As System.Windows.Forms.Label
    Friend WithEvents Timer_Watcher As System.Windows.Forms.Timer
    Friend WithEvents BT_Alerts As System.Windows.Forms.Button
    Friend WithEvents LB_AlertFullPath As System.Windows.Forms.Label
    Friend WithEvents LB_AlertCount As System.Windows.Forms.Label
    Friend WithEvents CB_KeepOnTop As System.Windows.Forms.CheckBox
    Friend WithEvents Timer_MCI As System.Windows.Forms.Timer
    ''' <summary>
    ''' These are two independent connection/command pairs. A command runs against whichever
    ''' connection its Connection property holds, and that connection must be open before the
    ''' command executes.
    ''' </summary>
    Friend WithEvents OleDbConnection1 As System.Data.OleDb.OleDbConnection
    Friend WithEvents OleDbCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbConnection2 As System.Data.OleDb.OleDbConnection
    Friend WithEvents OleDbCommand2 As System.Data.OleDb.OleDbCommand
    ''' <summary>
    ''' The fields from this panel to the end name the controls for choosing a poet and a lyric
    ''' title. The title list box sits inside GB_LyricTitles.
    ''' </summary>
    Friend WithEvents Panel_ModSelect As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CB_SelectPoet As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GB_LyricTitles As System.Windows.Forms.GroupBox
    Friend WithEvents LB_LyricTitles As System.Windows.Forms.ListBox
    Friend WithEvents PB_Lyrics As System.Windows.Forms.PictureBox

End Class
End Namespace
