Namespace Lanvovan
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents PB_JBOnOff As System.Windows.Forms.PictureBox
    Friend WithEvents LB_PlayingSongTitle As System.Windows.Forms.Label
    Friend WithEvents PB_JBCdEject As System.Windows.Forms.PictureBox
    Friend WithEvents PB_JBCdList As System.Windows.Forms.PictureBox
    Friend WithEvents LB_TrackNumber As System.Windows.Forms.Label
    Friend WithEvents PB_JBCDLib As System.Windows.Forms.PictureBox
    Friend WithEvents LB_SwitchMode As System.Windows.Forms.Label
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_TrackPanel As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_Tracks As System.Windows.Forms.Panel
    Friend WithEvents LB_ElapsedTime As System.Windows.Forms.Label
    Friend WithEvents LB_TrackPosition As System.Windows.Forms.Label
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents LB_MasterVolume As System.Windows.Forms.Label
    Friend WithEvents LB_Position As System.Windows.Forms.Label
    Friend WithEvents LB_TrackLength As System.Windows.Forms.Label
    Friend WithEvents LB_SongName As System.Windows.Forms.Label
    Friend WithEvents LB_TrackNo As System.Windows.Forms.Label
    Public WithEvents Timer_CD As System.Windows.Forms.Timer
    Public WithEvents Timer_CDS As System.Windows.Forms.Timer
    Friend WithEvents PB_AddLibrary As System.Windows.Forms.PictureBox
    Friend WithEvents LB_PlayMode As System.Windows.Forms.Label
    Friend WithEvents LB_PlayingMode As System.Windows.Forms.Label
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Timer_Lyrics As System.Windows.Forms.Timer
    Friend WithEvents PB_NavigationButton As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_Navigation As System.Windows.Forms.Panel
    Friend WithEvents PB_AddButton As System.Windows.Forms.PictureBox
    Friend WithEvents PB_DeleteButton As System.Windows.Forms.PictureBox
    Friend WithEvents PB_ModifyButon As System.Windows.Forms.PictureBox
    Friend WithEvents PB_PrintButton As System.Windows.Forms.PictureBox
    Friend WithEvents PB_PlayButton As System.Windows.Forms.PictureBox
    Friend WithEvents PB_SetupButton As System.Windows.Forms.PictureBox
    Friend WithEvents PB_PreviousButton As System.Windows.Forms.PictureBox
    Friend WithEvents PB_NextButton As System.Windows.Forms.PictureBox
    Friend WithEvents PB_NavOnOff As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_Background As System.Windows.Forms.Panel
    Friend WithEvents PB_Background As System.Windows.Forms.PictureBox
End Class
End Namespace
