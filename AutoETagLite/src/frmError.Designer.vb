<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmError
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblError = New System.Windows.Forms.Label
        Me.txtError = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblError.Location = New System.Drawing.Point(12, 12)
        Me.lblError.Size = New System.Drawing.Size(456, 40)
        Me.lblError.Name = "lblError"
        Me.txtError.Location = New System.Drawing.Point(12, 60)
        Me.txtError.Size = New System.Drawing.Size(456, 190)
        Me.txtError.Name = "txtError"
        Me.txtError.Multiline = True
        Me.txtError.ReadOnly = True
        Me.txtError.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.btnOK.Text = "OK"
        Me.btnOK.Location = New System.Drawing.Point(393, 263)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ClientSize = New System.Drawing.Size(480, 300)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.txtError)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnOK
        Me.Name = "frmError"
        Me.Text = "Error"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents txtError As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
