' Stand-in for the outside audio-CD library csAudioCDLibraryPro: only the members that the Player's
' Form1 calls. The disc is the stand-in CD drive of stubs/native (WINAPI_CDROM); its tracks are the
' .cda and .wav files in the drive's root, in name order. There is no sound card: "playing" is a
' clock that runs over each track's length (a WAV's header, else the file size at the CD rate).
Imports System.IO

Namespace csAudioCDLibraryPro

    Public Class csAudioCDLibraryPro
        Private Declare Function GetDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer
        Private Const DRIVE_CDROM As Integer = 5
        Private Const CD_BYTES_PER_SECOND As Long = 176400
        Private Const FRAMES_PER_SECOND As Integer = 75

        Private m_Drive As String
        Private m_Started As Boolean
        Private m_TrayOpen As Boolean
        Private m_Track As Integer = 1
        Private m_Playing As Boolean
        Private m_Clock As New Diagnostics.Stopwatch

        Public Property devicesSelectedCDDrive() As String
            Get
                Return m_Drive
            End Get
            Set(ByVal Value As String)
                m_Drive = Value
            End Set
        End Property

        Public Function chkIsDriveCDDrive(ByVal drive As String) As Boolean
            Return drive <> Nothing AndAlso GetDriveType(drive) = DRIVE_CDROM
        End Function

        Public Sub cmdStartCDAudioDevice(ByVal drive As String)
            m_Drive = drive
            m_Started = True
        End Sub

        Public ReadOnly Property chkIsCDDiskInDrive() As Boolean
            Get
                Return m_Started AndAlso Not m_TrayOpen AndAlso Directory.Exists(m_Drive)
            End Get
        End Property

        Public ReadOnly Property chkIsAudioCDDiskInDrive() As Boolean
            Get
                Return chkIsCDDiskInDrive AndAlso Tracks.Length > 0
            End Get
        End Property

        Public ReadOnly Property chkIsCDDiskPlaying() As Boolean
            Get
                Advance()
                Return m_Playing
            End Get
        End Property

        Public ReadOnly Property tracksGetTheTotalNumberOfTracks() As Integer
            Get
                If Not chkIsCDDiskInDrive Then Return 0
                Return Tracks.Length
            End Get
        End Property

        Public ReadOnly Property tracksGetTheCurrentTrackNumber() As Integer
            Get
                Advance()
                Return m_Track
            End Get
        End Property

        Public WriteOnly Property tracksSetTrackWithPlay() As Integer
            Set(ByVal Value As Integer)
                If Value < 1 Or Value > tracksGetTheTotalNumberOfTracks Then Exit Property
                m_Track = Value
                m_Playing = True
                m_Clock.Restart()
            End Set
        End Property

        Public ReadOnly Property tracksCurrentTrackLengthInMSF() As String
            Get
                Advance()
                Return ToMSF(TrackLength(m_Track))
            End Get
        End Property

        Public ReadOnly Property tracksCurrentTrackPositionInMSF() As String
            Get
                Advance()
                Return ToMSF(m_Clock.ElapsedMilliseconds)
            End Get
        End Property

        Public Sub cmdPlayCD()
            If Not chkIsAudioCDDiskInDrive Then Exit Sub
            m_Playing = True
            m_Clock.Start()
        End Sub

        Public Sub cmdPauseCD()
            m_Playing = False
            m_Clock.Stop()
        End Sub

        Public Sub cmdStopCD()
            m_Playing = False
            m_Clock.Reset()
        End Sub

        Public Sub cmdSeekToBeginningOfCD()
            m_Track = 1
            m_Clock.Reset()
            If m_Playing Then m_Clock.Start()
        End Sub

        Public Sub cmdOpenCDTrayDoor()
            cmdStopCD()
            m_TrayOpen = True
        End Sub

        Public Sub cmdCloseCDTrayDoor()
            m_TrayOpen = False
            m_Track = 1
        End Sub

        Private ReadOnly Property Tracks() As String()
            Get
                If Not Directory.Exists(m_Drive) Then Return New String() {}
                Dim list As New List(Of String)
                For Each f As String In Directory.GetFiles(m_Drive)
                    Dim ext As String = Path.GetExtension(f).ToLowerInvariant()
                    If ext = ".cda" Or ext = ".wav" Then list.Add(f)
                Next
                list.Sort(StringComparer.OrdinalIgnoreCase)
                Return list.ToArray()
            End Get
        End Property

        ' Milliseconds of track n (1-based): a WAV's data size over its byte rate, else CD audio.
        Private Function TrackLength(ByVal n As Integer) As Long
            Dim all As String() = Tracks
            If n < 1 Or n > all.Length Then Return 0
            Using r As New BinaryReader(File.OpenRead(all(n - 1)))
                Dim size As Long = r.BaseStream.Length
                Dim rate As Long = CD_BYTES_PER_SECOND
                If size >= 44 AndAlso New String(r.ReadChars(4)) = "RIFF" Then
                    r.BaseStream.Seek(28, SeekOrigin.Begin)
                    rate = r.ReadInt32()
                    r.BaseStream.Seek(40, SeekOrigin.Begin)
                    size = r.ReadInt32()
                End If
                If rate <= 0 Then Return 0
                Return size * 1000 \ rate
            End Using
        End Function

        ' A disc plays on: past the end of a track the clock moves to the next, and stops after the last.
        Private Sub Advance()
            If m_Playing AndAlso m_Clock.ElapsedMilliseconds >= TrackLength(m_Track) Then
                If m_Track >= tracksGetTheTotalNumberOfTracks Then
                    cmdStopCD()
                Else
                    m_Track += 1
                    m_Clock.Restart()
                End If
            End If
        End Sub

        Private Shared Function ToMSF(ByVal ms As Long) As String
            Dim frames As Long = ms * FRAMES_PER_SECOND \ 1000
            Return String.Format("{0:00}:{1:00}:{2:00}", frames \ (60 * FRAMES_PER_SECOND), (frames \ FRAMES_PER_SECOND) Mod 60, frames Mod FRAMES_PER_SECOND)
        End Function
    End Class

End Namespace
