<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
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
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAccountID = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPIN = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtLicenseNo = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Label1.Text = "Tag Server URL"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.Name = "Label1"
        Me.txtURL.Location = New System.Drawing.Point(140, 12)
        Me.txtURL.Size = New System.Drawing.Size(268, 20)
        Me.txtURL.Name = "txtURL"
        Me.Label2.Text = "Account ID"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.Name = "Label2"
        Me.txtAccountID.Location = New System.Drawing.Point(140, 42)
        Me.txtAccountID.Size = New System.Drawing.Size(160, 20)
        Me.txtAccountID.Name = "txtAccountID"
        Me.Label3.Text = "Password"
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.Name = "Label3"
        Me.txtPassword.Location = New System.Drawing.Point(140, 72)
        Me.txtPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.UseSystemPasswordChar = True
        Me.Label4.Text = "PIN"
        Me.Label4.Location = New System.Drawing.Point(12, 105)
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.Label4.Name = "Label4"
        Me.txtPIN.Location = New System.Drawing.Point(140, 102)
        Me.txtPIN.Size = New System.Drawing.Size(160, 20)
        Me.txtPIN.Name = "txtPIN"
        Me.txtPIN.UseSystemPasswordChar = True
        Me.Label5.Text = "Dealer License No"
        Me.Label5.Location = New System.Drawing.Point(12, 135)
        Me.Label5.Size = New System.Drawing.Size(120, 20)
        Me.Label5.Name = "Label5"
        Me.txtLicenseNo.Location = New System.Drawing.Point(140, 132)
        Me.txtLicenseNo.Size = New System.Drawing.Size(160, 20)
        Me.txtLicenseNo.Name = "txtLicenseNo"
        Me.btnOK.Text = "OK"
        Me.btnOK.Location = New System.Drawing.Point(252, 190)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Name = "btnOK"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Location = New System.Drawing.Point(333, 190)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ClientSize = New System.Drawing.Size(420, 230)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtAccountID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPIN)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLicenseNo)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmSetup"
        Me.Text = "Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAccountID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPIN As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLicenseNo As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
