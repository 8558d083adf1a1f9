Imports System.Runtime.InteropServices
Namespace Lanvovan
''' <summary>
''' The master volume, 0 to 100, set on the wave output device for both channels. A Structure, so
''' Form1's Mvol works without being created.
''' </summary>
Public Structure volume
    Private Declare Function waveOutSetVolume Lib "winmm.dll" (ByVal hwo As Integer, ByVal dwVolume As Integer) As Integer

    Public Sub SetVolume(ByVal Level As Integer)
        If Level < 0 Then Level = 0
        If Level > 100 Then Level = 100
        Dim channel As Integer = CInt(Level * &HFFFF& / 100)
        waveOutSetVolume(0, (channel << 16) Or channel)
    End Sub
End Structure

''' <summary>
''' The ANSI DEVMODE that EnumDisplaySettingsA and ChangeDisplaySettingsA take (156 bytes); only the
''' fields setscreen uses are named.
''' </summary>
<StructLayout(LayoutKind.Explicit, Size:=156)> _
Public Structure DEVMODE1
    <FieldOffset(36)> Public dmSize As Short
    <FieldOffset(108)> Public dmPelsWidth As Integer
    <FieldOffset(112)> Public dmPelsHeight As Integer
End Structure
End Namespace
