<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloading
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
        Me.lblStatus = New System.Windows.Forms.Label
        Me.p1 = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        Me.lblStatus.Text = "Downloading the new version..."
        Me.lblStatus.Location = New System.Drawing.Point(12, 12)
        Me.lblStatus.Size = New System.Drawing.Size(336, 20)
        Me.lblStatus.Name = "lblStatus"
        Me.p1.Location = New System.Drawing.Point(12, 40)
        Me.p1.Size = New System.Drawing.Size(336, 23)
        Me.p1.Name = "p1"
        Me.ClientSize = New System.Drawing.Size(360, 90)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.p1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmDownloading"
        Me.Text = "Downloading Update"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents p1 As System.Windows.Forms.ProgressBar
End Class
