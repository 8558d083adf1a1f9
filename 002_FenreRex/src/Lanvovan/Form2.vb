' Startup form that runs a trial-expiry check and then a series of environment checks before the
' application continues. When no activation code is loaded yet, the constructor calls
' checkexpiration, which reads the setup table and may open Form3 for activation. A timer then
' runs one check per tick and keeps the latest failure text in Mss. On the eighth tick the form
' either returns OK to its caller or shows Mss and ends the program. Button2 opens Form3 directly
' for manual activation.
Namespace Lanvovan
Public Class Form2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the message of the latest failed check; each later failure overwrites it, so only the
    ''' last one is shown.
    ''' </summary>
    Public Mss As String = Nothing

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' checkexpiration also assigns ActivationCode from the table, so this only runs while that
        ' value is still empty.
        If ActivationCode = "" Then checkexpiration()
        Timer1.Enabled = True
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Static, so the count survives between ticks and selects which check runs: 1 through 8 in
        ' order.
        Static c As Integer
        c += 1
        Dim a As Integer
        Dim ItemsToCheck() As String
        If c = 1 Then
            Label1.Text = "Checking operating system!..."
            If CheckOS(0) = False Then
                Mss = "Application cannot run in this Operating System!"
            End If
        End If

        If c = 2 Then
            Label1.Text = "Checking mouse!..."
            If CheckMouse(2) = False Then
                Mss = "A plugged mouse hasn't been found in the system!"
            End If

        End If

        If c = 3 Then
            Label1.Text = "Checking available memory!..."
            If CheckMem(32 * 1024 * 1024) = False Then
                Mss = "Insufficient memory to run application!"
            End If
        End If

        If c = 4 Then
            Label1.Text = "Checking directories!..."
            If CheckDirectories() = False Then
                Mss = "Some of the directories do not exist! Re-Install the application!"

            End If
        End If

        If c = 5 Then
            Label1.Text = "Checking database file!..."
            If CheckDatabase() = False Then
                Mss = "The database file is missing! Re-Install the application!"
            End If

        End If

        If c = 6 Then
            Label1.Text = "Checking help file!..."
            If CheckHelp() = False Then
                Mss = "The help file is missing! Re-Install the application!"
            End If
        End If

        If c = 7 Then
            a = 0
            ' ReDim (4) gives indices 0 to 4; index 0 is left unused so the loop can run from 1 to
            ' 4.
            ReDim ItemsToCheck(4)
            ItemsToCheck(1) = "Images\background.jpg"
            ItemsToCheck(2) = "Images\background_A.gif"
            ItemsToCheck(3) = "Images\background_alpha.gif"
            ItemsToCheck(4) = "Images\background_B.gif"

            For a = 1 To 4

                Label1.Text = "Files have been cheked [" & a.ToString & "]!..."
                If CheckFile(ItemsToCheck(a)) = False Then
                    Mss = "The essential files are missing under images directory!" & vbCrLf
                    Mss = Mss & "re-install the application"
                    ' Stops at the first missing file.
                    Exit For
                End If

            Next a
        End If

        If c = 8 Then
            Label1.Text = "Checking screen resolution!..."
            ' Mss starts as Nothing, which VB compares equal to "", so this branch is taken only
            ' when no check failed.
            If Mss = "" Then
                Dim OS As Byte = 1
                CheckChangeResolution(OS)
                Timer1.Stop()
                ' Setting DialogResult and hiding lets the caller that shows this form modally
                ' continue with OK.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Hide()
                Exit Sub

            Else
                ' End stops the whole process right after the message.
                MsgBox(Mss, MsgBoxStyle.Critical)
                End

            End If

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        End
    End Sub
    Public Sub checkexpiration()
        Dim strsql As String = "SELECT * FROM setup"
        Dim connection As New OleDb.OleDbConnection(ConnStr)
        Dim command As New OleDb.OleDbCommand(strsql, connection)
        Dim ISO_startdate As Date
        Dim DateString As String = Nothing
        command.CommandText = strsql
        connection.Open()
        ' CloseConnection ties the connection's lifetime to the reader; every row is read, so the
        ' values from the last row are the ones kept.
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader(CommandBehavior.CloseConnection)
        Do While reader.Read()
            DateString = reader.GetValue(13)
            ' From here on, any runtime error in this method resumes at the next statement, so
            ' CDate of a non-date value like "free" or "none" just leaves ISO_startdate unset.
            On Error Resume Next
            ISO_startdate = CDate(reader.GetValue(13))
            If DateString = "free" Then
                LB_Day.Text = "Activated!..."
                connection.Close()
                Exit Sub
            Else
                ActivationCode = reader.GetValue(15)
                ' A first character of Chr(228) is the marker Form3 writes on activation; without
                ' it, Button2 stays visible so the user can activate.
                If Strings.Left(ActivationCode, 1) <> Chr(228) Then
                    Button2.Visible = True
                Else
                    Button2.Visible = False

                End If

            End If

        Loop

        Dim dayrem As Integer

        ' First run: today's date is stored in place of "none" and the method returns without
        ' counting days.
        If InStr(DateString, "none") > 0 Then
            Dim d As String = Today

            connection.Close()
            strsql = "UPDATE Setup SET DateInstalled = ? WHERE DateInstalled='none';"
            connection.Open()
            command.CommandText = strsql
            command.Parameters.AddWithValue("DateInstalled", d)
            command.ExecuteNonQuery()
            connection.Close()
            Exit Sub
        End If

        connection.Close()

        Dim CurDate As Date = Today

        Dim remaining As String = Nothing

        Dim mnth As Integer = CurDate.Month - ISO_startdate.Month
        Dim rday As Integer = 0

        ' Same month: start 5, today 20 gives 30 - 15 = 15. Different month: start 25, today 3
        ' gives 30 - (3 + 25) = 2. The year is not compared.
        If mnth = 0 Then
            rday = 30 - (CurDate.Day - ISO_startdate.Day)
        Else
            rday = 30 - (CurDate.Day + ISO_startdate.Day)
        End If

        LB_Day.Text = "Remaning days for trial " & rday.ToString()
        If CurDate.Day - ISO_startdate.Day > 30 Or rday <= 0 Then

            ' Only an unactivated copy is sent to Form3; the label is set to "Activated!" either
            ' way.
            If Strings.Left(ActivationCode, 1) <> Chr(228) Then
                Dim f3 As New Form3
                Me.Hide()
                Dim MyDlgAct As DialogResult = f3.ShowDialog
                If MyDlgAct = System.Windows.Forms.DialogResult.OK Then
                    Me.Show()
                End If
            End If
            LB_Day.Text = "Activated!"

        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Already activated, so nothing to do.
        If Strings.Left(ActivationCode, 1) = Chr(228) Then Exit Sub
        ' Tells Form3 to show its prompt text and to return on Cancel rather than end the program.
        DirectActivate = True

        Dim f3 As New Form3
        Me.Hide()
        Dim MyDlgAct As DialogResult = f3.ShowDialog
        If MyDlgAct = System.Windows.Forms.DialogResult.OK Then
            Me.Show()
        End If

    End Sub
End Class

End Namespace
