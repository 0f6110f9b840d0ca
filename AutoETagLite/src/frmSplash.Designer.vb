<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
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
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.lblTitle.Text = "AutoETag Lite"
        Me.lblTitle.Location = New System.Drawing.Point(20, 30)
        Me.lblTitle.Size = New System.Drawing.Size(320, 40)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblVersion.Location = New System.Drawing.Point(20, 80)
        Me.lblVersion.Size = New System.Drawing.Size(320, 20)
        Me.lblVersion.Name = "lblVersion"
        Me.lblStatus.Text = "Starting..."
        Me.lblStatus.Location = New System.Drawing.Point(20, 110)
        Me.lblStatus.Size = New System.Drawing.Size(320, 20)
        Me.lblStatus.Name = "lblStatus"
        Me.ClientSize = New System.Drawing.Size(360, 160)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.Name = "frmSplash"
        Me.Text = "AutoETag Lite"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
