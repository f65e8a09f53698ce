Option Strict Off
Option Explicit On


Imports KeibaYosouTool.Util

Imports Microsoft.VisualBasic.ControlChars
Imports mshtml


Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで必要です。 "

#End Region

End Class
