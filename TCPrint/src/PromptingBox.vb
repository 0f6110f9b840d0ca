Imports System.Windows.Forms

''' <summary>
''' Asks for one report parameter's value. ShowPrompt returns the value converted to the
''' parameter's type, or Nothing when the user cancels.
''' </summary>
Public Class PromptingBox
    Inherits Form

    ''' <summary>
    ''' Chooses the input: vtBoolean shows the check box and every other kind the text box, whose
    ''' text btnOK_Click converts by this kind.
    ''' </summary>
    Public Enum ValueTypes
        vtString
        vtBoolean
        vtCurrency
        vtDate
        vtDateTime
        vtNumber
        vtTime
    End Enum

    Friend WithEvents lblPrompt As New Label With {.Left = 12, .Top = 12, .Width = 360, .Height = 36}
    Friend WithEvents txtValue As New TextBox With {.Left = 12, .Top = 52, .Width = 360}
    ''' <summary>
    ''' Sits where txtValue does; ShowPrompt makes exactly one of the two visible.
    ''' </summary>
    Friend WithEvents chkValue As New CheckBox With {.Left = 12, .Top = 52, .Width = 360, .Visible = False}
    Friend WithEvents lblError As New Label With {.Left = 12, .Top = 80, .Width = 360, .ForeColor = Drawing.Color.Red}
    Friend WithEvents btnOK As New Button With {.Text = "OK", .Left = 216, .Top = 108}
    ''' <summary>
    ''' Cancel closes the dialog without running the OK conversion, so ShowPrompt returns Nothing.
    ''' </summary>
    Friend WithEvents btnCancel As New Button With {.Text = "Cancel", .Left = 297, .Top = 108, .DialogResult = DialogResult.Cancel}

    Private vType As ValueTypes
    ''' <summary>
    ''' Set only by an OK whose conversion succeeded; ShowPrompt clears it before each showing.
    ''' </summary>
    Private oResult As Object = Nothing

    Public Sub New()
        Controls.AddRange({lblPrompt, txtValue, chkValue, lblError, btnOK, btnCancel})
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Drawing.Size(384, 144)
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Public Function ShowPrompt(Prompt As String, Title As String, ValueType As ValueTypes, DefaultValue As Object) As Object
        Text = Title
        lblPrompt.Text = Prompt
        vType = ValueType
        chkValue.Visible = (ValueType = ValueTypes.vtBoolean)
        txtValue.Visible = Not chkValue.Visible
        chkValue.Text = Prompt
        If chkValue.Visible Then
            Try
                ' A default that CBool rejects, such as the text "abc", leaves the box unchecked
                ' instead of failing.
                chkValue.Checked = CBool(DefaultValue)
            Catch ex As Exception
                chkValue.Checked = False
            End Try
        Else
            ' Any other default is shown as its CStr text, so a date appears in the current
            ' culture's format, the same one CDate reads back.
            txtValue.Text = If(IsNothing(DefaultValue), "", CStr(DefaultValue))
        End If
        oResult = Nothing
        ' Closing by Cancel or the window's close box gives another result, so only a converted OK
        ' returns a value.
        If ShowDialog() = DialogResult.OK Then
            Return oResult
        End If
        Return Nothing
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            Select Case vType
                Case ValueTypes.vtBoolean
                    oResult = chkValue.Checked
                Case ValueTypes.vtCurrency
                    oResult = CDec(txtValue.Text)
                Case ValueTypes.vtNumber
                    oResult = CDbl(txtValue.Text)
                Case ValueTypes.vtDate
                    ' vtDate keeps only the date at midnight from text holding a date and a time,
                    ' while vtTime keeps only the time of day as a TimeSpan.
                    oResult = CDate(txtValue.Text).Date
                Case ValueTypes.vtDateTime
                    oResult = CDate(txtValue.Text)
                Case ValueTypes.vtTime
                    oResult = CDate(txtValue.Text).TimeOfDay
                Case Else
                    oResult = txtValue.Text
            End Select
            ' Reached only after the conversion succeeded; setting DialogResult closes the dialog.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            ' A value that does not fit the type keeps the box open.
            lblError.Text = "Please enter a valid value"
        End Try
    End Sub
End Class
