' At startup this form finds the first CD-ROM drive and keeps prompting the user until a
' SlideShowPhotos folder can be listed on it. It then copies each of that folder's subfolders into
' a fixed folder on the system drive, reports the outcome and ends the process.
' GetFirstCdRomDriveLetter supplies the drive root, InitializeCopy runs the prompt loop and the
' per-folder copy, and CopyDirectory copies each folder. Errors do not throw here; they are caught
' by On Error Resume Next and read back through Err.Number.
Option Explicit On
Imports System.IO

Public Class Form1

    ''' <summary>
    ''' The constructor runs the whole copy, and InitializeCopy ends the process, so the form is
    ''' never shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Me.Hide()
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Call InitializeCopy()
    End Sub

    Public Const DRIVE_ANY = 0
    Public Const DRIVE_REMOVABLE = 2
    Public Const DRIVE_FIXED = 3
    Public Const DRIVE_REMOTE = 4
    Public Const DRIVE_CDROM = 5
    Public Const DRIVE_RAMDISK = 6

    Public Const GETDI_SERIAL = 1
    Public Const GETDI_LABEL = 2
    Public Const GETDI_TYPE = 3
    Public Declare Function GetLogicalDriveStrings Lib "kernel32" Alias "GetLogicalDriveStringsA" (ByVal nBufferLength As Int32, ByVal lpBuffer As String) As Int32
    Public Declare Function GetDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Int32

    Public Function GetFirstCdRomDriveLetter() As String
        Dim pos As Integer
        Dim errMsg As String
        Dim buff As String
        Dim result As String
        Dim bufflen As Integer
        Dim r As Long
        Dim dtype As Long
        buff = Space(255)
        bufflen = Len(buff)
        ' The buffer receives each drive root as a three-character string such as "C:\", each
        ' followed by a null, and r is the number of characters written.
        r = GetLogicalDriveStrings(255, buff)
        If r = 0 Then
            errMsg = "There is NO CD driver found!"
            GetFirstCdRomDriveLetter = Nothing

        Else 'means it found it
            ' Each entry takes four characters, so stepping by 4 lands on every root. For example,
            ' r = 8 gives pos 1 and 5, which read "C:\" and "D:\". If no root is a CD-ROM, the
            ' result stays Nothing.
            For pos = 1 To r Step 4
                result = Mid(buff, pos, 3)
                dtype = GetDriveType(result)
                If dtype = DRIVE_CDROM Then
                    GetFirstCdRomDriveLetter = result
                    Exit For
                End If
            Next pos
        End If
    End Function

    Private Function InitializeCopy() As Boolean
        Dim cdPath As String
        Dim RESULT As MsgBoxResult
        Dim psDirList As String()
        Dim srcPath As String
        Dim trgPath As String
        Dim directories As String
        Dim msgBoxPrompt As String
        Dim sDrive As String
        Dim copyFailed As Boolean = False

        msgBoxPrompt = "ZENTEVEL Player Version 1.0 Library Copier" & vbCrLf
        msgBoxPrompt &= "Please Insert the original ZENTEVEL CD in tray then press YES" & vbCrLf
        msgBoxPrompt = msgBoxPrompt & "to continue copying photographs to library!" & vbCrLf & vbCrLf
        msgBoxPrompt &= "Do you want to copy?"

        cdPath = GetFirstCdRomDriveLetter()

        ' If there is no disc, no folder or no CD drive, GetDirectories fails and sets Err instead
        ' of throwing, which keeps the loop below running.
        On Error Resume Next
        psDirList = Directory.GetDirectories(cdPath & "SlideShowPhotos")
        Do While Err.Number <> 0
            ' Style 68 shows Yes/No buttons with an information icon. Answering No ends the
            ' program at once.
            RESULT = MsgBox(msgBoxPrompt, 68)
            If RESULT = MsgBoxResult.No Then
                End
            End If
            Err.Clear()
            cdPath = GetFirstCdRomDriveLetter()
            psDirList = Directory.GetDirectories(cdPath & "SlideShowPhotos")
        Loop

        directories = Nothing
        srcPath = System.Environment.SystemDirectory
        trgPath = "\Program files\Example Vendor\ZENTEVEL\Images\SlideShowPhotos\"
        ' Keeps only the drive part of the system directory. For example, "C:\Windows\System32"
        ' gives "C:", so the target starts at "C:\Program files\...".
        sDrive = Strings.Left(srcPath, 2)
        Dim PSDir As String = Nothing

        For Each directories In psDirList
            ' Takes the last path segment by reversing the string. For example,
            ' "D:\SlideShowPhotos\Beach" reverses to "hcaeB\...", is cut before the first
            ' separator and reversed back to "Beach".
            PSDir = StrReverse(directories)
            PSDir = Strings.Left(PSDir, InStr(PSDir, IO.Path.DirectorySeparatorChar) - 1)
            PSDir = StrReverse(PSDir)
            ' Err is cleared before each copy, so an error from any one folder sets copyFailed.
            Err.Clear()
            Call CopyDirectory(directories, sDrive & trgPath & PSDir & "\")
            If Err.Number <> 0 Then
                copyFailed = True
            End If
        Next
        Application.DoEvents()
        'end of function to copy all slide show photos

        Dim FA As New System.Security.Permissions.FileIOPermission( _
        System.Security.Permissions.FileIOPermissionAccess.Write, cdPath & "ZENTEVEL.scr")
        FA.AddPathList(System.Security.Permissions.FileIOPermissionAccess.Read Or System.Security.Permissions.FileIOPermissionAccess.Write, srcPath & "\ZENTEVEL.exe")


        ' Style 16 shows a critical icon and style 64 an information icon, and End then closes the
        ' application.
        If copyFailed Then
            MsgBox("Some photographs could not be copied to the library.", 16)
        Else
            MsgBox("The ZENTEVEL Player Version 1.0 has been successfuly installed!", 64)
        End If
        End
    End Function

    ''' <summary>
    ''' Copies only the files directly inside SourceDirectory, not its subfolders. A missing source
    ''' returns without doing anything, a missing target is created, and files already present in
    ''' the target are left as they are.
    ''' </summary>
    Public Sub CopyDirectory(ByVal SourceDirectory As String, ByVal TargetDirectory As String)

        Dim i As Integer

        Dim dirSource As New DirectoryInfo(SourceDirectory)
        Dim dirTarget As New DirectoryInfo(TargetDirectory)

        If Not dirSource.Exists Then
            Exit Sub
        End If

        If Not dirTarget.Exists Then
            Dim FA As New System.Security.Permissions.FileIOPermission( _
                System.Security.Permissions.FileIOPermissionAccess.Write, dirTarget.FullName)
            FA.AddPathList(System.Security.Permissions.FileIOPermissionAccess.Read Or System.Security.Permissions.FileIOPermissionAccess.Write, dirSource.FullName)
            dirTarget.Create()
        End If

        Dim arrFiles() As FileInfo = dirSource.GetFiles
        For i = 0 To arrFiles.Length - 1
            Dim FA As New System.Security.Permissions.FileIOPermission( _
               System.Security.Permissions.FileIOPermissionAccess.Write, arrFiles(i).FullName)
            FA.AddPathList(System.Security.Permissions.FileIOPermissionAccess.AllAccess, dirTarget.FullName)
            If Not (File.Exists(dirTarget.FullName & "\\" & arrFiles(i).Name)) Then
                File.Copy(arrFiles(i).FullName, dirTarget.FullName & "\\" & arrFiles(i).Name, True)
            End If

        Next

        dirSource = Nothing
        dirTarget = Nothing

    End Sub

End Class
