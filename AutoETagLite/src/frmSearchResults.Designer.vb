<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchResults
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
        Me.lv1 = New System.Windows.Forms.ListView
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lv1.Location = New System.Drawing.Point(12, 12)
        Me.lv1.Size = New System.Drawing.Size(536, 240)
        Me.lv1.Name = "lv1"
        Me.lv1.View = System.Windows.Forms.View.Details
        Me.lv1.FullRowSelect = True
        Me.lv1.MultiSelect = False
        Me.lv1.HideSelection = False
        Me.btnOK.Text = "OK"
        Me.btnOK.Location = New System.Drawing.Point(392, 263)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Location = New System.Drawing.Point(473, 263)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ClientSize = New System.Drawing.Size(560, 300)
        Me.Controls.Add(Me.lv1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmSearchResults"
        Me.Text = "Search Results"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lv1 As System.Windows.Forms.ListView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
