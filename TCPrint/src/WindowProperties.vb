Imports System.Windows.Forms

''' <summary>
''' The preview window's caption, place, size and frame. PrintReport copies each of them to
''' frmPrint when WindowProperties is set; the defaults give a plain sizable window.
''' </summary>
Public Class WindowProperties
    Public Property Text As String = ""
    Public Property Left As Integer = 0
    Public Property Top As Integer = 0
    Public Property Width As Integer = 800
    Public Property Height As Integer = 600
    Public Property MaximizeBox As Boolean = True
    Public Property MinimizeBox As Boolean = True
    Public Property ControlBox As Boolean = True
    Public Property BorderStyle As FormBorderStyle = FormBorderStyle.Sizable
End Class
