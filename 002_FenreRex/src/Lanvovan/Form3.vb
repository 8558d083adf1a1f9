' Activation dialog that checks a typed code against ActivationCode. Each typed character is
' shifted down by 32 before the comparison. On a match, the code is stored with the Chr(228)
' marker and DateInstalled is set to "free", then the form hides with OK and calls Main. The
' shared DirectActivate flag decides whether Cancel ends the program.
Option Explicit On
Namespace Lanvovan
Public Class Form3
    Inherits System.Windows.Forms.Form
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        If DirectActivate = True Then Label3.Text = "Please enter the activation code!"
    End Sub

    Private Sub BT_Activate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Activate.Click
        Dim Activation_Code As String = TBX_ActivationCode.Text
        Dim Match_Code As String = Nothing
        For a As Integer = 1 To Activation_Code.Length
            Dim ASCA As Integer = 0
            ' ASCA is Asc - 64, so the appended character is Chr(Asc - 32); for example, "a" (97)
            ' becomes "A" (65).
            ASCA = (64 - Asc(Mid(Activation_Code, a, 1))) * -1
            Match_Code = Match_Code & Chr(32 + ASCA)
        Next a
        If Match_Code <> ActivationCode Then
            Dim tmp As String = Nothing
            MsgBox(tmp & vbCrLf & "The activation code is wrong! Please try again.", MsgBoxStyle.Exclamation)
            Exit Sub
        Else

            Dim strsql As String = Nothing
            Dim command As OleDb.OleDbCommand
            Dim connection As OleDb.OleDbConnection
            Dim Ok As Integer = 0

            strsql = "UPDATE setup Set ACode=?;"
            connection = New OleDb.OleDbConnection(ConnStr)
            command = New OleDb.OleDbCommand(strsql, connection)
            ' The Chr(228) prefix is what Form2 checks to treat the copy as activated; with no
            ' WHERE clause, every row is updated.
            command.Parameters.AddWithValue("ACode", Chr(228) & ActivationCode)

            Ok = 0
            connection.Open()
            command.CommandText = strsql
            command.ExecuteNonQuery()
            connection.Close()
            ' Cleared because the next statement has no placeholders.
            command.Parameters.Clear()
            strsql = "UPDATE Setup SET DateInstalled ='free' WHERE DateInstalled <>'';"

            connection.Open()
            command.CommandText = strsql
            command.ExecuteNonQuery()
            connection.Close()
            MsgBox("The product has been activated successfully!", MsgBoxStyle.Information)
            Dim PS As String = PathSound & "App\Ding.wav"
            PlaySound(PS, 1)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Hide()
            ' Reset before Main so a later Form3 starts in the expiry mode again.
            DirectActivate = False
            Main()

        End If
    End Sub

    Private Sub BT_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Cancel.Click
        ' When opened from the expiry check, cancelling ends the program instead of continuing.
        If DirectActivate = False Then
            End
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
        DirectActivate = False
        Main()
    End Sub

    ''' <summary>
    ''' Closing the window ends the process; Hide does not raise Closed.
    ''' </summary>
    Private Sub Form3_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        End

    End Sub
End Class
End Namespace
