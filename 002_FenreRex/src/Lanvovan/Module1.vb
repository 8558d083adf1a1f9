' Holds the application's shared state as public module fields and the startup routine, plus
' helpers that check the environment (mouse, memory, screen resolution, folders, files) and query
' drives through Win32 calls. Main shows the splash form as a dialog and opens the main form only
' when it returns OK; otherwise it ends the process. Screen size is captured once into Wsize and
' Hsize when the module initializes. CheckChangeResolution uses those values both to decide
' whether to switch to 1024x768 and to restore the original mode later. The drive helpers pass
' fixed-size string buffers for the ANSI Win32 functions to write into.
Option Explicit On
Imports system.Drawing.Printing
Imports system.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Namespace Lanvovan
Module Module1

    ''' <summary>
    ''' These bind to the ANSI winmm entry points, so strings are marshalled as ANSI text; a return
    ''' buffer such as lpstrReturnString must already have the length passed beside it.
    ''' </summary>
    Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" _
    (ByVal lpstrCommand As String, _
    ByVal lpstrReturnString As String, _
    ByVal uReturnLength As Integer, _
    ByVal hwndCallback As Integer) As Integer
    ''' <summary>
    ''' The .NET name PlaySound is bound to the sndPlaySoundA entry point, which takes only a sound
    ''' name and flags.
    ''' </summary>
    Declare Function PlaySound Lib "winmm.dll" Alias "sndPlaySoundA" _
       (ByVal lpszSoundName As String, ByVal uFlags As Integer) As Integer
    Declare Function mciGetErrorString Lib "winmm.dll" Alias "mciGetErrorStringA" _
        (ByVal dwError As Long, ByVal lpstrBuffer As String, ByVal uLength As Long) As Long
    Declare Function mciSendCommand Lib "winmm.dll" Alias "mciSendCommandA" _
    (ByVal wDeviceID As Long, ByVal uMessage As Long, _
        ByVal dwParam1 As Long, ByRef dwParam2 As Long) As Long
    Public ShownLyric As String = Nothing
    Public RecordLyric As Integer = 0
    Public DeleteModify As Boolean = False
    Public SoundOnoff As Boolean = True
    Public MainVolumeValue As Long = 0
    Public TunningDone As Boolean = False
    Public TotalPages As Integer = 0
    Public Recording As Boolean = False   'Voice record
    Public Paused As Boolean = False     'Voice record
    Public Playing As Boolean = False    'Voice record
    Public VoiceRecorded As Boolean = False   'Voice record
    Public SetupOpened As Boolean = False      'Voice record
    Public PhotoCnt As Long = 0      'Slide show number of photo
    Public CategoryIndex As Integer = 0
    ''' <summary>
    ''' Built once at module initialization from the startup folder, so it points at
    ''' Database\lyrics.mdb beside the executable whatever the current directory is; CheckDatabase
    ''' tests for the same file.
    ''' </summary>
    Public ConnStr As String = "Provider=Microsoft.jet.OleDB.4.0;Data source=" & Application.StartupPath & "\Database\lyrics.mdb;" & _
    "Jet OLEDB:Database Password=DB_PASSWORD;"
    ''' <summary>
    ''' Read once when the module initializes and never refreshed here, so they keep the resolution
    ''' in effect at startup even after CheckChangeResolution switches modes; case 0 of that
    ''' function restores from them.
    ''' </summary>
    Public Wsize As Integer = Screen.PrimaryScreen.Bounds.Width
    Public Hsize As Integer = Screen.PrimaryScreen.Bounds.Height
    Public SelectedFont As String = Nothing
    Public SelectedCategory As String = Nothing
    Public LinesInLyric As Integer = 0
    Public RecNum As Integer = 0
    Public PathImages As String = Nothing
    Public PathSound As String = Nothing
    Public GetLyric As String = Nothing
    Public LyricsCounter As Integer = 1
    Public GetSelected As String = Nothing
    Public SelectedRec As Integer = 0
    Public TotalPoems As Long = 0
    Public ControlPanel As Boolean = False
    Public ResolutionChanged As Boolean = False
    Public RightButton As Boolean = False
    Public EnlargedView As Boolean = False
    ''' <summary>
    ''' Declared with upper bound 500, so it holds 501 slots, indexes 0 to 500.
    ''' </summary>
    Public WatcherBag(500) As String
    Public WatcherFilter As String = Nothing
    Public WatcherEventCounter As Integer = 0
    Public WatcherActionType As String = Nothing
    Public WatchInfo() As String
    Public FormMouseDown As Boolean = False
    Public SetSelectedTitle As String = Nothing
    Public SelectedFontColor As Color
    Public AniPicture As New PictureBox
    Public MediaDisplayMode As Boolean = False
    Public AutoRename As Boolean = False
    Public ActivationCode As String = Nothing
    Public DirectActivate As Boolean = False
    Public OldPath As String
    Public FullPath As String
    Public GetCursorX As Integer
    Public GetCursorY As Integer
    Public RS As String
    Public CB As Long
    'buradan itibaren Mediaplayer yani muzik calar

    Public JukeBox(1) As String
    Public JB_PlayMode As Byte = 0
    Public JB_OnOff As Boolean = False
    Public JB_BackgroundPLay As Boolean = False
    Public MasterVolume As Long = 50
    Public JB_Stopped As Boolean = False
    Public JB_ModeChanged As Boolean = False
    Public JB_Random As Integer = 0
    Public JB_RandomPlay As Boolean = False
    Public JB_SelectedMFile As String = Nothing
    Public JB_PlayingIndex As Integer = 1
    Public JB_SoundPaused As Boolean = False
    Public JB_ShowListMax As Integer = 11
    Public SndPlaying As Boolean = False
    Public TotalSongsInLibrary As Integer = 0
    Public PlayAllOn As Boolean = False
    Public PauseAni As Boolean = False
    Public JB_Playing As Boolean = False
    Public SelectedTrackCount As Integer = 0
    Public CheckedSong As Integer = 0
    Public Pms As String = "Normal"
    Public LibraryState As Boolean = False
    'Buradan sonrasi CD player 
    Public CDNumberTracks As Long = 0
    Public CDCurrentTrack As Integer = 0
    Public CDWait As String = Nothing
    Public CDNotify As String = Nothing
    Public CDTest As String = Nothing
    Public CDDriveName As String = Nothing
    Public CDMessage As String = Nothing
    Public EjectStatus As Boolean = False
    Public CDShareStatus As Boolean = False
    Public TrackChangeRequest As Integer = 0
    Public SetPlayingFrom As Boolean = False
    Public TracksPos(1) As String
    Public AnySoundIsPlaying As Boolean = False
    Public GetCurrentTrackNo As Integer = 0
    Public TrackName As String
    Public TrackStatus As String
    Public TrackOrder As String
    Public fastForwardSpeed As Long
    Public CDPlaying As Boolean
    Public CDReady As Boolean
    Public CDCurrentTrackLength() As String
    Public min As Integer
    Public sec As Integer
    Public hou As Integer
    Public CDSendCommand As String
    ''' <summary>
    ''' Both forms run modally: ShowDialog blocks until the splash closes, and its result picks the
    ''' path. With OK the main form is sized to 940x688, given the background image and shown
    ''' modally, so Main returns only after it closes. Any other result reaches End, which
    ''' terminates the process at once.
    ''' </summary>
    Public Sub Main()
        Dim frmSplash As New Form2
        Dim frm As New Form1
        Dim x As DialogResult
        x = frmSplash.ShowDialog()
        If x = DialogResult.OK Then
            frm.Size = New Size(940, 688)
            ' Image.FromFile throws if background.jpg is missing, so the images folder must exist
            ' before the main form opens.
            frm.BackgroundImage = Image.FromFile(ImageFile(Application.StartupPath & "\images\background.jpg"))
            frm.ShowDialog()
        Else
            End
        End If

    End Sub
    Function CheckMouse(ByVal MButtons As Byte) As Boolean

        Dim MPresent As Boolean = SystemInformation.MousePresent
        If MPresent = True Then MButtons = CInt(SystemInformation.MouseButtons)
        Return MPresent
    End Function
    ''' <summary>
    ''' Compares the physical memory now free, in bytes, with the requirement. Needing 67108864
    ''' bytes with 52428800 free gives False; equal amounts give True, since only a strictly smaller
    ''' free amount fails.
    ''' </summary>
    Function CheckMem(ByVal GetRequiredMem As Long) As Boolean
        Dim MB As Long = 0
        'REM Get current available memory
        Dim SMS As MEMORYSTATUS
        ' GlobalMemoryStatus fills the structure passed by reference, and dwAvailPhys is then read
        ' as the free physical byte count.
        Call GlobalMemoryStatus(SMS)
        MB = SMS.dwAvailPhys
        If MB < GetRequiredMem Then
            Return False
        Else
            Return True
        End If

    End Function
    Function CheckOS(ByVal ReqOS As Integer) As Boolean
        Dim CurOS As OperatingSystem = New System.OperatingSystem(PlatformID.Win32NT, New Version)
        'REM deneme icin platformu win95 yapiniz....Asagidaki ifade yapmaktadir...
        If CurOS.Platform = PlatformID.Win32NT Or CurOS.Platform = PlatformID.Win32S Or _
        CurOS.Platform = PlatformID.Win32Windows Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' GetState picks the action: 1 switches to 1024x768, 0 restores the startup size, 2 reports on
    ''' small screens, and any other value leaves EnabledRes False. SetResolution ends the process
    ''' on any reported error, so False here means either that no change was attempted or that the
    ''' current mode could not be read.
    ''' </summary>
    Function CheckChangeResolution(ByRef GetState As Byte) As Boolean
        'False ise Loose 
        'true ise set
        Dim EnabledRes As Boolean

        Dim ResWidth As Integer = 1024
        Dim ResHeight As Integer = 768
        Dim ScreenAction As SCR.CResolution
        ScreenAction = New SCR.CResolution
        Select Case GetState


            Case 1 'Set mevcut cozunurlugu gecici olarak degistirir
                ' Switches only when the startup screen is smaller in both dimensions or larger in
                ' both. For 1280x1024 both are larger, so it switches; 1024x768 matches exactly
                ' and 1280x720 is mixed, so neither changes and EnabledRes stays False.
                If (Wsize < ResWidth And Hsize < ResHeight) Or (Wsize > ResWidth And Hsize > ResHeight) Then
                    EnabledRes = ScreenAction.SetResolution(ResWidth, ResHeight)
                    Lanvovan.ResolutionChanged = True
                End If
            Case 0 ' Reset

                ' Restores the mode from Wsize and Hsize, which still hold the size seen at
                ' startup.
                EnabledRes = ScreenAction.SetResolution(Wsize, Hsize)

            Case 2 'istenilen cozunurlukte miyi diye sorar true donerse bir sorunu yok bu cozunurlukte
                ' Only a screen below 800x600 in both dimensions reports ResolutionChanged;
                ' 800x600 or larger leaves the result False.
                If Wsize < 800 And Hsize < 600 Then
                    EnabledRes = ResolutionChanged
                End If
        End Select

        Return EnabledRes
    End Function
    ''' <summary>
    ''' Names are relative, so GetFullPath resolves them against the process's current directory,
    ''' not Application.StartupPath. Slot 0 stays empty and items 1 to MaxItems are checked.
    ''' </summary>
    Function CheckDirectories() As Boolean
        Dim sDirectories(20) As String
        Dim i As Integer
        Dim MaxItems As Integer
        Dim CheckOK As Boolean = False
        ' MaxItems must equal the highest filled index; raising it past 10 would hand a Nothing
        ' entry to GetFullPath, which throws.
        MaxItems = 10
        i = 0

        sDirectories(1) = "Database"
        sDirectories(2) = "Images"
        sDirectories(3) = "Images\Buttons"
        sDirectories(4) = "Images\JPG"
        sDirectories(5) = "Images\SlideShowPhotos"
        sDirectories(6) = "Sounds"
        sDirectories(7) = "Sounds\Music"
        sDirectories(8) = "Sounds\My-Sounds"
        sDirectories(9) = "Sounds\App"
        sDirectories(10) = "Images\Buttons\JukeBox"


        For i = 1 To MaxItems
            CheckOK = System.IO.Directory.Exists(System.IO.Path.GetFullPath(sDirectories(i)))
        Next
        Return CheckOK
    End Function

    ''' <summary>
    ''' This is the same file ConnStr opens; Windows file names ignore case, so Lyrics.mdb and
    ''' lyrics.mdb match.
    ''' </summary>
    Function CheckDatabase() As Boolean
        Return System.IO.File.Exists(Application.StartupPath & "\Database\Lyrics.mdb")

    End Function
    Function CheckHelp() As Boolean
        Return System.IO.File.Exists(Application.StartupPath & "\Database\help.htm")
    End Function
    ''' <summary>
    ''' The paths are written with "\". GDI+ (Image.FromFile) takes only this platform's separator.
    ''' </summary>
    Function ImageFile(ByVal FileName As String) As String
        ' On Windows the separator is already a backslash, so the path passes through unchanged.
        Return FileName.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
    End Function
    Function CheckFile(ByVal GetFileName As String) As Boolean
        ' GetFileName is relative to the startup folder: Sounds\App\x.wav becomes
        ' StartupPath\Sounds\App\x.wav.
        Return System.IO.File.Exists(Application.StartupPath & "\" & GetFileName)
    End Function

    ''' <summary>
    ''' Return codes of GetDriveType; GetFirstCdRomDriveLetter compares against DRIVE_CDROM.
    ''' </summary>
    Public Const DRIVE_ANY = 0
    Public Const DRIVE_REMOVABLE = 2
    Public Const DRIVE_FIXED = 3
    Public Const DRIVE_REMOTE = 4
    Public Const DRIVE_CDROM = 5
    Public Const DRIVE_RAMDISK = 6
    Public Declare Function GetDriveType Lib "kernel32" Alias "GetDriveTypeA" _
      (ByVal nDrive As String) As Integer
    ' Get drives according to the mingle before 3 order  
    Public Declare Function GetLogicalDriveStrings _
    Lib "kernel32" Alias "GetLogicalDriveStringsA" _
    (ByVal nBufferLength As Integer, _
    ByVal lpBuffer As String) As Integer
    'Get the sequence number of a hard disc 
    Private Declare Function GetVolumeInformation Lib "kernel32.dll" _
    Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, _
    ByVal lpVolumeNameBuffer As String, _
    ByVal nVolumeNameSize As Integer, _
    ByRef lpVolumeSerialNumber As Integer, _
    ByVal lpMaximumComponentLength As Integer, _
    ByVal lpFileSystemFlags As Integer, _
    ByVal lpFileSystemNameBuffer As String, _
    ByVal nFileSystemNameSize As Integer) As Integer
    'CDRAMdrive  
    Public Const GETDI_SERIAL = 1
    Public Const GETDI_LABEL = 2
    Public Const GETDI_TYPE = 3
    Declare Sub GlobalMemoryStatus Lib "kernel32.dll" (ByRef lpBuffer As MEMORYSTATUS)
    ''' <summary>
    ''' The IntPtr fields take the native pointer width, matching the SIZE_T fields of the Win32
    ''' layout that GlobalMemoryStatus fills.
    ''' </summary>
    Public Structure MEMORYSTATUS

        Dim dwLength As Integer
        Dim dwMemoryLoad As Integer
        Dim dwTotalPhys As IntPtr
        Dim dwAvailPhys As IntPtr
        Dim dwTotalPageFile As IntPtr
        Dim dwAvailPageFile As IntPtr
        Dim dwTotalVirtual As IntPtr
        Dim dwAvailVirtual As IntPtr
    End Structure

    ''' <summary>
    ''' GetLogicalDriveStrings writes each root as three characters plus a null and returns the
    ''' count without the final extra null. Stepping by 4 lands on each root: for A, C and D the
    ''' return is 12, i takes 1, 5 and 9, and each Mid gives a root such as C:\. The first root of
    ''' type DRIVE_CDROM is returned, and Nothing when none matches.
    ''' </summary>
    Function GetFirstCdRomDriveLetter() As String
        ' Get the first CDROM drive letter

        Dim lngRecurs As Long
        Dim i As Integer, intLen As Integer
        Dim strDrives As String
        ' for enumerants. Buffer for holding drive names!

        Dim lngSNum As Long

        strDrives = Space(255)
        'allocate some space 

        intLen = Len(strDrives)
        'get length 
        lngSNum = GetLogicalDriveStrings(255, strDrives)

        ' A zero return means the call failed, so the text goes into the shared CDMessage field.
        If lngSNum = 0 Then
            CDMessage = "There is no CD Rom driver has found!"
            Return Nothing
        End If
        ' get all drive letters 
        For i = 1 To lngSNum Step 4
            Dim sDrvLetter As String
            ' 3 chars for each drv letter and terminator 
            sDrvLetter = Mid(strDrives, i, 3)
            ' get next drive letter and terminator 

            ' Get CD ROM Drives
            lngRecurs = GetDriveType(sDrvLetter)
            If lngRecurs = DRIVE_CDROM Then
                Return sDrvLetter
            End If
        Next i
        Return Nothing
    End Function
    ' Get the serial number of the CD
    '   returns a Long
    Function GetSerialNumber(ByVal strDrive As String) As Long
        ' lSerial receives the serial number through the by-reference argument and stays 0 if the
        ' call writes nothing. strDrive must be a root path such as the one
        ' GetFirstCdRomDriveLetter returns.
        Dim lSerial As Long
        Dim strVolNam As String
        Dim strFileSysNam As String
        Dim lFSVN As Long

        strVolNam = Space(255)
        strFileSysNam = Space(255)

        ' Both buffers become 255 null characters so the API has writable space, and their lengths
        ' are passed beside them.
        strVolNam = _
        Replace(strVolNam, " ", vbNullChar)
        strFileSysNam = _
        Replace(strFileSysNam, " ", vbNullChar)

        ' Get the volume serial number 
        lFSVN = GetVolumeInformation(strDrive, _
        strVolNam, Len(strVolNam), _
        lSerial, 0, _
        0, _
        strFileSysNam, _
        Len(strFileSysNam))
        Return lSerial
    End Function
End Module
End Namespace
