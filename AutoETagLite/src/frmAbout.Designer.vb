<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Me.lblProduct = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblProduct.Location = New System.Drawing.Point(20, 20)
        Me.lblProduct.Size = New System.Drawing.Size(300, 20)
        Me.lblProduct.Name = "lblProduct"
        Me.lblVersion.Location = New System.Drawing.Point(20, 45)
        Me.lblVersion.Size = New System.Drawing.Size(300, 20)
        Me.lblVersion.Name = "lblVersion"
        Me.lblCopyright.Location = New System.Drawing.Point(20, 70)
        Me.lblCopyright.Size = New System.Drawing.Size(300, 20)
        Me.lblCopyright.Name = "lblCopyright"
        Me.btnOK.Text = "OK"
        Me.btnOK.Location = New System.Drawing.Point(245, 112)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ClientSize = New System.Drawing.Size(340, 150)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnOK
        Me.Name = "frmAbout"
        Me.Text = "About AutoETag Lite"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
