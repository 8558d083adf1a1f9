' Adds one numeric up-down control field to the partial Form1 class.
#Region "Reference"
Imports System.Data.OleDb
Imports System.Timers
Imports csAudioCDLibraryPro.AudioClass
Imports System.Data.SqlClient
Imports System.Threading
#End Region

Namespace Lanvovan
Partial Public Class Form1
    Inherits Form
#Region "Varible"

    ''' <summary>
    ''' WithEvents lets methods bind to this control's events through Handles clauses.
    ''' </summary>
    Private WithEvents NUD_LyricsDisplayTime As NumericUpDown
#End Region


End Class
End Namespace
