Namespace Lanvovan

''' <summary>
''' Wraps one MCI device addressed by m_Alias. Every command names that alias, so AliasName must be
''' set before OpenFile. It must also differ from any other alias this process has open.
''' </summary>
Public Class SoundPlayer
        ''' <summary>
        ''' MCIError carries both driver error text and this class's own guard messages, such as "No
        ''' file to play".
        ''' </summary>
        Public Event MCIError(ByVal sError As String)
        Public Event SoundLenChanged(ByVal iLen As Integer)
        Public Event SoundPositionChanged(ByVal iPosition As Integer)
        Public Event SoundOpened(ByVal mAlias As String)
        Public Event SoundStopped(ByVal mAlias As String)
        Public Event SoundPaused(ByVal mAlias As String)
        Public Event SoundClosed(ByVal mAlias As String)
        Public Event SoundPlayed(ByVal mAlias As String)
        Public Event SoundTimer(ByVal mAlias As String, ByVal e As EventArgs)


        'Window style that creates a child of a parent window
        Const WS_CHILD As Integer = &H40000000

        'Internal reference to the file we are playing
        Private m_Filename As String
        'Internal reference to the alias
        Private m_Alias As String
        'Internal reference to the length of this file
        Private m_Length As Integer
        'Internal reference to the current play position
        Private m_Position As Integer
        'Internal reference to the display window's hWnd
        Private m_hWnd As IntPtr
        'Internal reference to the sound flag
        Private m_Mute As Boolean
        'Internal reference to the Auto Repeat flag
        Private m_AutoRepeat As Boolean
        'Internal reference to both the left and right channel
        ' speaker volume. Volume runs from 0 (off) to 100 (full volume)
        Private m_Volume As Integer
        'Internal reference to the left channel volume
        Private m_LVolume As Integer
        'Internal reference to the right channel volume
        Private m_RVolume As Integer
        'Internal reference to the desired playback speed. 
        'Runs from 0 (super slow) to 200 (super fast)
        Private m_Speed As Integer
        'Internal reference to the timer for the video's current 
        ' position refresh.
        Private ITimer As System.Windows.Forms.Timer
        'Internal reference for knowing when a file is open
        Private m_FileOpen As Boolean
        'Internal reference to file status
        Private m_FileStatus As String

        'Long function call to translate MCI errors into mortal-understandable 
        ' text messages
        Private Declare Ansi Function mciGetErrorString Lib "winmm.dll" _
          Alias "mciGetErrorStringA" (ByVal dwError As Integer, _
          ByVal lpstrBuffer As String, _
          ByVal uLength As Integer) As Integer

        'Long function call to send multi-media commands to the control. 
        ' While VB.Net has a control that both plays and pauses sound files,
        ' the manner in which it is implemented in VB.Net places a glove on
        ' your hands and slaps you silly. There is no support for auto 
        ' repeating, you cannot get a length listing until after the file
        ' is opened, which is a pain when you wish to do it without playing
        ' the sound, or if you have a movie, actually start playing the movie
        ' before you have any idea if it is supported. It also gives very little
        ' information as to what the error is if you do have a problem.
        Private Declare Ansi Function mciSendString Lib "winmm.dll" _
          Alias "mciSendStringA" (ByVal lpstrCommand As String, _
          ByVal lpstrReturnString As String, _
          ByVal uReturnLength As Integer, _
          ByVal hwndCallback As Integer) As Integer

        'Long function call to translate a long path to a short path (8.3 
        ' filename standard). Not all systems will accept a long path name
        ' on the MCI command string.
        Private Declare Ansi Function GetShortPathName Lib "kernel32" _
          Alias "GetShortPathNameA" (ByVal lpszLongPath As String, _
          ByVal lpszShortPath As String, _
          ByVal cchBuffer As Integer) As Integer

        'Property to return whether a file is open or not
        Public ReadOnly Property isFileOpen() As Boolean
            Get
                ' Set by OpenFile and PlayFile; cleared by CloseFile and CloseAllFiles.
                Return m_FileOpen
            End Get
        End Property

        'Property to store the file name for the play 
        Public Property Filename() As String
            Get
                'Return the file name
                Return m_Filename
            End Get
            Set(ByVal Value As String)
                'Set the file name
                m_Filename = Value
            End Set
        End Property

        'Property to store the alias name. It is really best not to change this 
        ' name unless you are dealing with multiple file reproduction. Change it 
        ' at your own risk.
        Public Property AliasName() As String
            Get
                'Return the Alias name
                Return m_Alias
            End Get
            Set(ByVal Value As String)
                'Set the Alias name
                m_Alias = Value
            End Set
        End Property

        'Property to retrieve the length of the sound file. It can only be 
        ' retrieved after the file has been opened.
        Public ReadOnly Property Length() As Integer
            Get
                'Return the length of the file
                Return m_Length
            End Get
        End Property

        'Property to set or get the current position of the sound file 
        ' reading. It is best to pause the file first in order to set the
        ' position. By the same token, you should query the position before
        ' pausing the file in order to resume off the current point.
        Public Property Position() As Integer
            Get
                'Return the current file position
                Return m_Position
            End Get
            Set(ByVal Value As Integer)
                'Set the current file position
                m_Position = Value
            End Set
        End Property

        'Property to set or get the display window's handle. You will normally
        ' set this to the handle of a picture box in your client. The picture 
        ' box's Visible property should be set to false, and the Style property 
        ' set to 0 - None. The picture box is used as a focal point for OLE 
        ' functions and may also be used as a form of display.
        Public Property DisplayWindow() As IntPtr
            Get
                'Return the current window handle
                Return m_hWnd
            End Get
            Set(ByVal Value As IntPtr)
                'Set the current window handle
                m_hWnd = Value
            End Set
        End Property

        'Property to set or get the mute flag. Parameter includes the flag
        ' that tells whether the sound has been muted or is live. True = muted,
        ' False = unmuted. From this point forward, the class will remember
        ' the last state it was left at.
        Public Property Mute() As Boolean
            Get
                'Return the Mute flag
                Return m_Mute
            End Get
            Set(ByVal Value As Boolean)
                'Set the Mute flag
                m_Mute = Value

                'Mute the sound if true, unmute it if false
                AllowSound(m_Mute)
            End Set
        End Property

        'Property to set or get the auto repeat play flag. Parameter tells 
        ' whether to auto repeat the sound file or not. It will store it so
        ' that the class will remember the last state.
        Public Property AutoRepeat() As Boolean
            Get
                'Return the AutoRepeat flag
                Return m_AutoRepeat
            End Get
            Set(ByVal Value As Boolean)
                'Set the AutoRepeat flag
                m_AutoRepeat = Value
            End Set
        End Property

        'Property to set or get the volume. Volume runs from 0 (off) to
        ' 100 (full volume). As Indicated by the multi-media help files,
        ' most computers or sound cards do not allow setting the left and
        ' right channel speakers independent of each other. Therefore, if
        ' you set the volume here, rather than setting the left and right
        ' channels independently, then you can expect to hear no difference
        ' as all setting of the left/right channels simultaneously is done in
        ' one fell swoop.
        Public Property Volume() As Integer
            Get
                'Return the current volume
                Return m_Volume
            End Get
            Set(ByVal Value As Integer)
                'Set the current volume and check for out of bounds
                m_Volume = Value
                ' Clamped to 0..100. Example: 150 is stored as 100, and -5 as 0.
                If m_Volume < 0 Then m_Volume = 0
                If m_Volume > 100 Then m_Volume = 100

                'Set the left and right channels to match...
                SetVolume()
            End Set
        End Property

        'Property to set or get the left channel volume. It runs from 0 (off) 
        ' to 100 (full volume). While most every machine does not allow this,
        ' some very expensive cards or sound ports do.
        Public Property LeftVolume() As Integer
            Get
                'Return the current volume
                Return m_LVolume
            End Get
            Set(ByVal Value As Integer)
                'Set the current volume and check for out of bounds
                m_LVolume = Value
                If m_LVolume < 0 Then m_LVolume = 0
                If m_LVolume > 100 Then m_LVolume = 100

                'Set the left channel volume
                SetVolumeLeftChannel()
            End Set
        End Property

        'Property to set or get the right channel volume. It runs from 0 (off) 
        ' to 100 (full volume). While most every machine does not allow this,
        ' some very expensive cards or sound ports do.
        Public Property RightVolume() As Integer
            Get
                'Return the current volume
                Return m_RVolume
            End Get
            Set(ByVal Value As Integer)
                'Set the current volume and check for out of bounds
                m_RVolume = Value
                If m_RVolume < 0 Then m_RVolume = 0
                If m_RVolume > 100 Then m_RVolume = 100

                'Set the right channel volume
                SetVolumeRightChannel()
            End Set
        End Property

        'Property to set or get the current sound file's playback speed.
        ' Runs from 0 (super slow) to 200 (super fast). 50 = 1/2 speed.
        ' 25 = 1/4 speed, etc. 200 = 2x normal speed. This is not 
        ' guaranteed to work on all playback cards and/or MCI drivers.
        Public Property Speed() As Integer
            Get
                'Return the current speed
                Return m_Speed
            End Get
            Set(ByVal Value As Integer)
                'Set the current speed and check for out of bounds
                m_Speed = Value
                ' Clamped to 0..200. Example: 250 is stored as 200.
                If m_Speed < 0 Then m_Speed = 0
                If m_Speed > 200 Then m_Speed = 200

                'Set the current speed
                SetSpeed()
            End Set
        End Property

        'Function to return the status of the sound file
        Public Property GetStatus() As String
            Get
                'Get the current status for the sound file
                Return GetFileStatus
            End Get
            Set(ByVal Value As String)
                'Set the current status for the sound file
                m_FileStatus = Value
            End Set
        End Property

        'Sub to retrieve error messages from the MCI control
        Private Function getMCIError(ByVal ErrCode As Integer) As String
            Dim ErrString As String
            ' Temp is never assigned and so is NUL. The buffer starts as all NULs so StripNulls can
            ' find where the API's text ends.
            Dim Temp As Char
            Dim BufferSize As Integer = 128

            'Pad the return string with null characters for the caption
            ErrString = New String(Temp, BufferSize)

            'Test to see if you have even an iota of common sense. If the 
            ' error code passed to this routine is non-zero, then we usually
            ' attempt to get a mortal-understandable error, otherwise we return
            ' a null error message. Calling mciGetErrorString when your error
            ' processing is set to no error is absolutely useless unless you are
            ' implementing the Matrix.
            If ErrCode = 0 Then
                ' With code 0 the buffer is untouched and strips to zero length. Callers treat a
                ' zero-length result as no error.
                Return StripNulls(ErrString)
            Else
                'Get the error code from MCI
                mciGetErrorString(ErrCode, ErrString, BufferSize)
                'Return the error description, after ditching all the NULLs
                Return StripNulls(ErrString)
            End If

            'Now you are a better programmer because you know MCIError works
        End Function

        ''' <summary>
        ''' Sends one MCI command. A non-empty mVID is appended after a space. With bCheckError
        ''' False, failures are dropped silently, which lets close commands run when nothing is
        ''' open.
        ''' </summary>
        Private Sub SendMCICommand(ByVal sCommand As String, ByVal mVID As String, ByVal bCheckError As Boolean)
            Dim IError As Integer
            Dim sError As String
            Dim CommandString As String
            Dim ReturnString As String

            'Issue a command. If there is an error in mVid (which is optional
            ' in the command line parameters, then we fudge in the sCommand 
            ' line with mVID so that these commands will work. Otherwise string
            ' is just set to whatever the User sends here as a command
            If mVID <> "" Then
                'Mix in the mVID
                CommandString = sCommand + " " + mVID
                'Send the command
                'Parameters for the MCI command (being passed by Reference)
                ' must be non-empty strings
                'Otherwise MCI command intermittently fails w/ error
                'Assign non-empty strings to the parameters
                ReturnString = 0
                ' A zero return length means no reply text is read back. A zero callback handle
                ' asks for no notify messages. Example: sCommand "Play" and mVID "song" send "Play
                ' song".
                IError = mciSendString(CommandString, ReturnString, 0, 0)

            Else
                'Send the command
                'Parameters for the MCI command (being passed by Reference)
                ' must be non-empty strings
                'Otherwise MCI command intermittently fails w/ error
                'Assign non-empty strings to the parameters
                ReturnString = 0
                IError = mciSendString(sCommand, ReturnString, 0, 0)

            End If

            'Depending on whether bCheckerror is true or false, check for errors. If
            ' Return value is NOT zero then there IS an error condition and the 
            'This error condition is raised
            If bCheckError = True Then
                sError = getMCIError(IError)
                'If there is an error, then the caller to this routine is 
                ' notified
                If sError.Length > 0 Then
                    RaiseEvent MCIError(sError)
                End If
            End If
        End Sub

        'Sub to close the file and reset the variables to the 
        ' starting point (clean slate).
        Public Sub CloseFile()
            'If a file is already open and playing, stop it and reset
            ' the position to zero

            'You stop the timer
            ITimer.Enabled = False

            'You close file
            'Check for errors is false
            SendMCICommand("Close", m_Alias, False)

            'Mark the file as closed
            m_FileOpen = False

            'Raise even saying you closed file
            RaiseEvent SoundClosed(m_Alias)

        End Sub

        ''' <summary>
        ''' "Close All" closes every MCI device this process has open, not only this alias.
        ''' SoundClosed still reports this alias.
        ''' </summary>
        Public Sub CloseAllFiles()
            'If a file is already open and playing, stop it and reset
            ' the position to zero

            'Stop Timer
            ITimer.Enabled = False

            'Close the file
            SendMCICommand("Close All", "", False)
            m_FileOpen = False

            'Announce all files closed
            RaiseEvent SoundClosed(m_Alias)
        End Sub

        ''' <summary>
        ''' Closes any device under this alias first, because MCI rejects opening a second device
        ''' under an alias already in use. The path goes through GetDosPath so the command string
        ''' carries it in 8.3 form. MPEGVideo selects the driver used for both sound and video
        ''' files.
        ''' </summary>
        Public Sub OpenFile()
            Dim sCommand As String

            'Close the file if it's already open and playing
            CloseFile()

            'Send the open command
            sCommand = "open """ + GetDosPath(m_Filename) + _
                """ type MPEGVideo alias " + m_Alias

            ' The whole command is in sCommand and mVID is empty, so nothing is appended. Error
            ' checking is on, so a failed open surfaces through MCIError.
            SendMCICommand(sCommand, "", True)

            'Post Condition: File Was Opened

            'Get the length of the file. 
            getTotalFrames()

            'Get the file's initial position
            GetPosition()

            'Set the FileOpen Flag
            m_FileOpen = True

            'TELL THE WORLD THAT FILE WAS OPENED
            RaiseEvent SoundOpened(m_Alias)

        End Sub

        ''' <summary>
        ''' StopFile turns the timer off, so the timer is enabled only after it. Play carries no
        ''' from/to, so playback starts at the device's current position.
        ''' </summary>
        Public Sub PlayFile()
            'If no file is being played, just return
            If m_Filename.Length = 0 Then
                ' The filename check alone guards this method. It does not test whether OpenFile
                ' has run.
                RaiseEvent MCIError("No file to play")
                Exit Sub
            End If

            'Stop the file first
            StopFile()

            'PRECONDITION:  A file has been opened in that "THAT FILE HAS SOUND"

            'Start the timer when playing the file
            ITimer.Enabled = True

            'Send the play command
            SendMCICommand("Play", m_Alias, True)
            'Set the open Flag
            m_FileOpen = True

            'Announce that sound has been played
            RaiseEvent SoundPlayed(m_Alias)

        End Sub

        ''' <summary>
        ''' The alias is folded into sCommand and the range is passed as mVID. With alias "song" the
        ''' command becomes "Play song from 10 to 20", counted in frames. The timer is not started
        ''' here, so no position events, end detection or auto repeat follow.
        ''' </summary>
        Public Sub PlayFileRange(ByVal iFrom As Integer, ByVal iTo As Integer)
            'If no file is being played, just return
            If m_Filename.Length = 0 Then
                RaiseEvent MCIError("No file to play")
                Exit Sub
            End If

            'Send the play command
            SendMCICommand("Play " + m_Alias, "from " + CStr(iFrom) + " to " + CStr(iTo), True)

            'Announce that sound has been played
            RaiseEvent SoundPlayed(m_Alias)

        End Sub

        Public Sub ResumeFile()
            'If no file is being played, just return
            If m_Filename.Length = 0 Then
                RaiseEvent MCIError("No file to resume")
                Exit Sub
            End If

            'Send the resume command
            SendMCICommand("Resume", m_Alias, True)

            'Turn timer back on
            ITimer.Enabled = True


            'Announce that sound has been played
            RaiseEvent SoundPlayed(m_Alias)

        End Sub

        Public Sub PauseFile()
            'If no file is being played, just return
            If m_Filename.Length = 0 Then
                RaiseEvent MCIError("No file to pause")
                Exit Sub
            End If

            'Send the pause command
            SendMCICommand("Pause", m_Alias, True)
            'Turn off the timer
            ITimer.Enabled = False

            'Announce that sound has been paused
            RaiseEvent SoundPaused(m_Alias)

        End Sub

        ''' <summary>
        ''' When no file is marked open, this returns without sending Stop, without raising
        ''' SoundStopped and without touching the timer.
        ''' </summary>
        Public Sub StopFile()
            'If no file is being played, just return
            If m_Filename.Length = 0 Then
                RaiseEvent MCIError("No file to stop")
                Exit Sub
            End If

            'If the FLAG for open is FALSE, no open commands has yet been issued
            'In order for the app NOT TO CRASH, just return
            If m_FileOpen = False Then
                ' No event here; the caller gets no signal that nothing was stopped.
                Exit Sub
            End If

            'Send the stop command
            SendMCICommand("Stop", m_Alias, True)
            'Turn timer off
            ITimer.Enabled = False

            'Announce that sound has been stopped
            RaiseEvent SoundStopped(m_Alias)

        End Sub

        Public Sub AllowSound(ByVal bMuteSound As Boolean)
            'If no file is being played, just return
            If m_Filename.Length = 0 Then
                RaiseEvent MCIError("No file to control")
                Exit Sub
            End If

            'Mute the sound if true, turn it on if false
            If bMuteSound = True Then
                ' With alias "song" this sends "set song audio all off".
                SendMCICommand("set " + m_Alias + " audio all", "off", True)
            Else
                SendMCICommand("set " + m_Alias + " audio all", "on", True)
            End If
        End Sub

        ''' <summary>
        ''' Switches the alias to frames, then reads the length. Length becomes -1 when the status
        ''' query fails. SoundLenChanged is raised either way.
        ''' </summary>
        Private Sub getTotalFrames()
            Dim sCommand As String
            Dim sError As String
            Dim res As Integer
            Dim sTemp As String
            Dim Temp As Char
            Dim BufferSize As Integer

            'This is the default buffer length that mci expects 
            BufferSize = 128
            ' The string is the buffer MCI writes into, so it must hold at least the 128
            ' characters passed as its length.
            sTemp = New String(Temp, BufferSize)

            'Get the length of this video or sound file to be played
            'Ask MCI for a frame listing of the total length
            sCommand = "set " & m_Alias & " time format frames"
            ' This sets the time unit for this alias to frames. From here on, Length, Position,
            ' seek and the from/to range all count frames. The result of this call is not checked.
            res = mciSendString(sCommand, sTemp, BufferSize, 0)

            'Fill the frame string with nothing but null characters
            sTemp = New String(Temp, BufferSize)

            'Get the length of the file. 
            sCommand = "status " + m_Alias + " length"
            res = mciSendString(sCommand, sTemp, BufferSize, 0)

            'Get an error if it should happen
            sError = getMCIError(res)
            'If the error string is anything but a zero length string, then
            'Display the error
            If sError.Length > 0 Then
                RaiseEvent MCIError(sError)
            End If

            'If res is anything but 0 then that is an error
            If res <> 0 Then
                'Force the length to a KNOWN strange value
                m_Length = -1
            Else
                'It was found to be 0. Take that numerical character and CONVERT 
                'to a number
                m_Length = CInt(sTemp)
            End If

            'Announce the new length
            RaiseEvent SoundLenChanged(m_Length)

        End Sub

        'Sub to set and get the sound position. This is necessary in order
        ' that we may have positioned playing. It is best if the sound is 
        ' paused before we set the position. By the same token, you should
        ' check for the sound position before pausing in order to save the 
        ' paused position.
        Public Sub SetPosition(ByVal iPosition As Integer)
            'Set the position command
            SendMCICommand("seek " + m_Alias + " to " + CStr(iPosition), "", True)

            'POST CONDITION: The file position has been set
        End Sub

        ''' <summary>
        ''' Polls MCI for the current frame. Position becomes -1 on failure. SoundPositionChanged is
        ''' raised on every call, including each timer tick.
        ''' </summary>
        Public Sub GetPosition()
            Dim sCommand As String
            Dim sError As String
            Dim res As Integer
            Dim sTemp As String
            Dim Temp As Char
            Dim BufferSize As Integer

            BufferSize = 128
            sTemp = New String(Temp, BufferSize)

            'You are now going to look at the position of this file
            'Ask MCI for what it knows so you can show that value in the GUI
            sCommand = "status " + m_Alias + " position"
            res = mciSendString(sCommand, sTemp, BufferSize, 0)

            'Get an error if it should happen
            sError = getMCIError(res)
            'If the error string is anything but a zero length string, then
            'Display the error
            If sError.Length > 0 Then
                RaiseEvent MCIError(sError)
            End If

            'If res is anything but 0 then that is an error
            If res <> 0 Then
                'Force the position to a KNOWN strange value
                m_Position = -1
            Else

                'It was found to be 0. Take that numerical character and CONVERT it to a number
                m_Position = CInt(sTemp)
            End If

            'Announce the new position
            RaiseEvent SoundPositionChanged(m_Position)

        End Sub

        'Sub to allow the position to change as the file plays. In theory,
        ' you can even use this timer as a timed record set scan
        Private Sub InternalTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

            'Get the position every CLOCK TICK
            GetPosition()

            'If the file hasn't reached its length, and is playing along fine...
            If Not m_Position >= m_Length Then
                '...update the position. 
                'Otherwise if Auto Repeat is on then...
            ElseIf m_AutoRepeat = True Then
                '...set the position back to 1, start playing it again

                SetPosition(1)
                ' PlayFile stops and plays again without a from value, so playback picks up at the
                ' position just sought.
                PlayFile()
            Else
                '...stop playing the file, and turn off the timer
                StopFile()
                ' StopFile returns early when no filename is set or no file is marked open, and
                ' then leaves the timer running. This line stops the timer in every case.
                ITimer.Enabled = False
            End If

            'Announce that a clock tick happened
            RaiseEvent SoundTimer(m_Alias, e)

        End Sub

        Public Sub SetVolume()
            'If no file is being played, just return
            If m_Filename.Length = 0 Then
                ' The setters store the new value before this check, so the value is kept even
                ' when no command is sent.
                RaiseEvent MCIError("No file to set volume on")
                Exit Sub
            End If

            ' Keeps the channel fields in step, so LeftVolume and RightVolume read back the shared
            ' value afterwards.
            m_LVolume = m_Volume
            m_RVolume = m_Volume

            SendMCICommand("setaudio " + m_Alias + " Volume to " + CStr(m_Volume * 10), "", True)

        End Sub

        Public Sub SetVolumeLeftChannel()
            'If no file is being played, just return
            If m_Filename.Length = 0 Then
                RaiseEvent MCIError("No file to set volume on")
                Exit Sub
            End If

            SendMCICommand("setaudio " + m_Alias + " left Volume to " + CStr(m_LVolume * 10), "", True)

        End Sub

        Public Sub SetVolumeRightChannel()
            'If no file is being played, just return
            If m_Filename.Length = 0 Then
                RaiseEvent MCIError("No file to set volume on")
                Exit Sub
            End If

            SendMCICommand("setaudio " + m_Alias + " right Volume to " + CStr(m_RVolume * 10), "", True)

        End Sub

        Private Sub SetSpeed()
            'If no file is being played, just return
            If m_Filename.Length = 0 Then
                RaiseEvent MCIError("No file to set framerate on")
                Exit Sub
            End If

            SendMCICommand("set " + m_Alias + " speed " + CStr(m_Speed * 10), "", True)

        End Sub

        ''' <summary>
        ''' The string holds mciSendString's numeric return code, not reply text. No buffer is
        ''' passed, so no text is read.
        ''' </summary>
        Private Function GetFileStatus() As String
            'Get the status of the file
            m_FileStatus = CStr(mciSendString("Status audio", 0, 0, 0))

            'Return the file status
            Return m_FileStatus
        End Function

        'Sub to convert a long path to 8.3 format
        Private Function GetDosPath(ByVal LongPath As String) _
          As String
            Dim DosPath As String
            Dim res As Integer
            Dim plen As Integer
            Dim Temp As Char

            ' One extra character for the terminating NUL. Example: an 8-character path gets a
            ' 9-character buffer.
            plen = LongPath.Length() + 1
            'Pad the return string with null characters for the caption
            DosPath = New String(Temp, plen)

            res = GetShortPathName(LongPath, DosPath, plen)
            If res > plen Then
                plen = res
                DosPath = New String(Temp, plen)
                res = GetShortPathName(LongPath, DosPath, plen)
            End If
            If res = 0 Then Return LongPath

            'Now you are a better programmer because you know getShortpath is 
            ' useful
            Return StripNulls(DosPath)

        End Function

        'Sub to strip the null values from the end of the string
        Private Function StripNulls(ByVal mString As String) As String
            ' Temp is never assigned, so it holds the Char default, the NUL character. The string
            ' is cut at its first NUL: "12" followed by 126 NULs comes back as "12", and a buffer
            ' of only NULs comes back with zero length.
            Dim Temp As Char
            Dim mValue As Integer

            'Find the first zero in the string
            mValue = mString.IndexOf(Temp)

            'Remove the Nulls and return the string back
            Return mString.Remove(mValue, mString.Length - mValue)
        End Function

        Public Sub New()
            'Setup default parameters at CONSTUCTION time
            'Setup to default initial values
            m_Filename = ""
            m_Alias = ""
            m_Length = 0
            m_Position = 0
            m_hWnd = IntPtr.Zero
            m_Mute = False
            m_AutoRepeat = False
            m_Volume = 100
            m_LVolume = 100
            m_RVolume = 100
            m_Speed = 100

            'Turn off the Open File Flag
            m_FileOpen = False
            'Initial file status
            m_FileStatus = Nothing

            'Setup the Timer Control Class
            ITimer = New System.Windows.Forms.Timer
            ' The timer starts off. Only PlayFile, ResumeFile and the auto repeat path turn it on.
            ITimer.Enabled = False
            ' At 100 ms the position is polled and SoundTimer raised about ten times a second
            ' while the timer runs.
            ITimer.Interval = 100

            'Connect the event
            AddHandler ITimer.Tick, AddressOf InternalTimer_Tick

            ' This runs before any caller can attach handlers, so its SoundClosed goes unheard.
            ' The alias is still empty, so the command is just "Close", sent with error checking
            ' off.
            CloseFile()
        End Sub
    End Class
End Namespace
