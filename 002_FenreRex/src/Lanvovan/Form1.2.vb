Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Namespace Lanvovan
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run before the later steps, which all use controls it creates.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        If System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess().ProcessName).Length > 1 Then
            ' The count includes this process, so more than one means another copy of the program
            ' is already running.
            System.Environment.Exit(0)
        End If
        InitializeComponent()
        Mvol.SetVolume(CInt(MasterVolume))
        ' Set after InitializeComponent so this size and position replace the designer's values
        ' for Panel_Child.
        Me.Panel_Child.Size = New System.Drawing.Size(433, 566)
        Me.Panel_Child.Location = New System.Drawing.Point(432, 64)
        ' Add any initialization after the InitializeComponent() call.
        PathImages = Application.StartupPath & "\images\"
        ' Both paths end with a backslash so a file name can be appended directly.
        PathSound = Application.StartupPath & "\Sounds\"
        LoadSetupParams()
        Call PopulateModeSelect()
        Call SetPanel()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Contained components are released only on an explicit Dispose; the base class is called
        ' in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub


#End Region

End Class
End Namespace
