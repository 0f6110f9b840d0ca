' Runs PopulateDropDown on the form's UI thread when called from another thread, and passes any
' exception to LogError.
Option Strict On
Imports System
Imports System.Threading
Imports TCPrint.clsPrint
Imports System.Net.Mail

Partial Public Class frmAutoETag
    Inherits System.Windows.Forms.Form

    'Async related code >

    Private Sub PopulateDropDownThread()
        Try

            Dim CallerDelegate As New PopulateDropDownDelegate(AddressOf PopulateDropDown)
            ' Invoke waits until PopulateDropDown finishes on the thread that owns the form's
            ' controls.
            Me.Invoke(CallerDelegate)
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub


End Class
