' Wraps the Win32 display-mode functions and their flag and result codes in setscreen, and
' CResolution uses them to change the primary display's resolution. SetResolution reads the
' current mode, replaces only width and height, and tests the change before applying it. If any
' step reports an error it shows a message and then ends the whole process.
Imports System.Runtime.InteropServices
Namespace Lanvovan
Public Class setscreen

    ''' <summary>
    ''' Flags for the dwFlags argument of ChangeDisplaySettings; only CDS_TEST and
    ''' CDS_UPDATEREGISTRY are used here.
    ''' </summary>
    Public Const CDS_FULLSCREEN = &H4
    Public Const CDS_GLOBAL = &H8
    Public Const CDS_NORESET = &H10000000
    Public Const CDS_RESET = &H40000000
    Public Const CDS_SET_PRIMARY = &H10
    Public Const CDS_TEST = &H2
    Public Const CDS_UPDATEREGISTRY = &H1
    Public Const CDS_VIDEOPARAMETERS = &H20
    ''' <summary>
    ''' Return codes of ChangeDisplaySettings, which SetResolution maps to a message or to success.
    ''' </summary>
    Public Const DISP_CHANGE_BADFLAGS = (-4)
    Public Const DISP_CHANGE_BADMODE = (-2)
    Public Const DISP_CHANGE_BADPARAM = (-5)
    Public Const DISP_CHANGE_FAILED = (-1)
    Public Const DISP_CHANGE_NOTUPDATED = (-3)
    Public Const DISP_CHANGE_RESTART = 1
    Public Const DISP_CHANGE_SUCCESSFUL = 0
    ''' <summary>
    ''' Special mode numbers for EnumDisplaySettings: -1 reads the mode now in use, -2 the one
    ''' stored in the registry.
    ''' </summary>
    Public Const ENUM_CURRENT_SETTINGS As Integer = -1
    Public Const ENUM_REGISTRY_SETTINGS As Integer = -2
    Public Declare Function EnumDisplaySettings Lib "user32.dll" Alias "EnumDisplaySettingsA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpszDeviceName As String, ByVal iModeNum As Integer, ByRef lpDevMode As DEVMODE1) As Integer
    Public Declare Function ChangeDisplaySettings Lib "user32.dll" Alias "ChangeDisplaySettingsA" (ByRef lpDevMode As DEVMODE1, ByVal dwFlags As Integer) As Integer

End Class
End Namespace

Namespace Lanvovan.SCR
    Friend Class CResolution
        ''' <summary>
        ''' Returns True only when applying the mode reports DISP_CHANGE_SUCCESSFUL. If the current
        ''' mode cannot be read, nothing is attempted and False comes back without a message. Every
        ''' other failure shows a message and ends the program, so callers never receive False for
        ''' it.
        ''' </summary>
        Public Function SetResolution(ByVal Width As Integer, ByVal Height As Integer) As Boolean
            Dim Changed As Boolean
            Dim IWidth As Integer = Width
            Dim IHeight As Integer = Height
            Dim Error_position As Integer
            Dim DevMode As DEVMODE1
            Dim ErrorText As String = Nothing
            With DevMode

                ' dmSize must be set before EnumDisplaySettings, which reads it to learn the size
                ' of the structure it fills.
                .dmSize = CShort(Marshal.SizeOf(DevMode))
                If setscreen.EnumDisplaySettings(Nothing, setscreen.ENUM_CURRENT_SETTINGS, DevMode) Then
                    ' Only width and height are replaced, so colour depth, refresh rate and the
                    ' other fields keep the values just read.
                    .dmPelsWidth = IWidth
                    .dmPelsHeight = IHeight
                    ' CDS_TEST asks whether the mode is possible without switching; only
                    ' DISP_CHANGE_FAILED stops here, and any other test result goes on to the real
                    ' change.
                    Error_position = setscreen.ChangeDisplaySettings(DevMode, setscreen.CDS_TEST)
                    If Error_position = setscreen.DISP_CHANGE_FAILED Then
                        ErrorText = "Ekran çözünürlügü degistirilemedi! Özür dileriz!"
                    Else
                        ' CDS_UPDATEREGISTRY applies the mode now and also saves it as the stored
                        ' setting.
                        Error_position = setscreen.ChangeDisplaySettings(DevMode, setscreen.CDS_UPDATEREGISTRY)
                        Select Case Error_position
                            Case setscreen.DISP_CHANGE_RESTART
                                ErrorText = "Bilgisayarinizi tekrar açip kapatmaniz gerekmektedir! Eger tekrar açtiktan sonrta bir problemle karsilasirsaniz bilgisayarinizi safe-mode da çözünürlügünü degistirin"
                            Case setscreen.DISP_CHANGE_BADFLAGS
                                ErrorText = "Bad Flag!"
                            Case setscreen.DISP_CHANGE_BADMODE
                                ErrorText = "Bad mode!"
                            Case setscreen.DISP_CHANGE_BADPARAM
                                ErrorText = "Bad parameter!"
                            Case setscreen.DISP_CHANGE_NOTUPDATED
                                ErrorText = "not updated!"
                            Case setscreen.DISP_CHANGE_SUCCESSFUL
                                Changed = True
                            Case Else
                                ErrorText = "Çözünürlük degistilemedi!"
                        End Select
                    End If

                End If
            End With
            ' Any message means failure: it is shown, then End terminates the process at once, so
            ' Changed = False is never returned.
            If ErrorText <> Nothing Then
                MsgBox(ErrorText, MsgBoxStyle.OkOnly, "Hata Uyarisi!")
                Changed = False
                End
            End If


            Return Changed


        End Function

    End Class
End Namespace
