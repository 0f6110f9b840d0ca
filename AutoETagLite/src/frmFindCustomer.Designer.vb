<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindCustomer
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
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtDOB = New System.Windows.Forms.DateTimePicker
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Label1.Text = "First Name"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.Name = "Label1"
        Me.txtFirstName.Location = New System.Drawing.Point(110, 12)
        Me.txtFirstName.Size = New System.Drawing.Size(198, 20)
        Me.txtFirstName.Name = "txtFirstName"
        Me.Label2.Text = "Last Name"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.Name = "Label2"
        Me.txtLastName.Location = New System.Drawing.Point(110, 42)
        Me.txtLastName.Size = New System.Drawing.Size(198, 20)
        Me.txtLastName.Name = "txtLastName"
        Me.Label3.Text = "Date of Birth"
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Size = New System.Drawing.Size(90, 20)
        Me.Label3.Name = "Label3"
        Me.dtDOB.Location = New System.Drawing.Point(110, 72)
        Me.dtDOB.Size = New System.Drawing.Size(198, 20)
        Me.dtDOB.Name = "dtDOB"
        Me.dtDOB.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.btnOK.Text = "OK"
        Me.btnOK.Location = New System.Drawing.Point(152, 113)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Location = New System.Drawing.Point(233, 113)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ClientSize = New System.Drawing.Size(320, 150)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtDOB)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmFindCustomer"
        Me.Text = "Find Customer"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtDOB As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
