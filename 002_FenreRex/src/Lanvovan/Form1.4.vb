Option Strict Off
Option Explicit On

Imports System.Environment
Imports System.Threading

Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D


Namespace Lanvovan
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

End Class
End Namespace
