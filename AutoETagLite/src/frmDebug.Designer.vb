<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDebug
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSent = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtReceived = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        Me.Label1.Text = "Sent"
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Size = New System.Drawing.Size(100, 18)
        Me.Label1.Name = "Label1"
        Me.txtSent.Location = New System.Drawing.Point(12, 30)
        Me.txtSent.Size = New System.Drawing.Size(576, 170)
        Me.txtSent.Name = "txtSent"
        Me.txtSent.Multiline = True
        Me.txtSent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Label2.Text = "Received"
        Me.Label2.Location = New System.Drawing.Point(12, 209)
        Me.Label2.Size = New System.Drawing.Size(100, 18)
        Me.Label2.Name = "Label2"
        Me.txtReceived.Location = New System.Drawing.Point(12, 230)
        Me.txtReceived.Size = New System.Drawing.Size(576, 178)
        Me.txtReceived.Name = "txtReceived"
        Me.txtReceived.Multiline = True
        Me.txtReceived.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSent)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtReceived)
        Me.Name = "frmDebug"
        Me.Text = "Debug"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSent As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtReceived As System.Windows.Forms.TextBox
End Class
