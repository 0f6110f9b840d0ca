<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReports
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
        Me.lstReports = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtStart = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtEnd = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.numCopies = New System.Windows.Forms.NumericUpDown
        Me.chkPreview = New System.Windows.Forms.CheckBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lstReports.Location = New System.Drawing.Point(12, 12)
        Me.lstReports.Size = New System.Drawing.Size(396, 160)
        Me.lstReports.Name = "lstReports"
        Me.Label1.Text = "Start Date"
        Me.Label1.Location = New System.Drawing.Point(12, 185)
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.Name = "Label1"
        Me.dtStart.Location = New System.Drawing.Point(100, 182)
        Me.dtStart.Size = New System.Drawing.Size(120, 20)
        Me.dtStart.Name = "dtStart"
        Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.Label2.Text = "End Date"
        Me.Label2.Location = New System.Drawing.Point(12, 215)
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.Name = "Label2"
        Me.dtEnd.Location = New System.Drawing.Point(100, 212)
        Me.dtEnd.Size = New System.Drawing.Size(120, 20)
        Me.dtEnd.Name = "dtEnd"
        Me.dtEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.Label3.Text = "Copies"
        Me.Label3.Location = New System.Drawing.Point(240, 185)
        Me.Label3.Size = New System.Drawing.Size(60, 20)
        Me.Label3.Name = "Label3"
        Me.numCopies.Location = New System.Drawing.Point(300, 182)
        Me.numCopies.Size = New System.Drawing.Size(60, 20)
        Me.numCopies.Name = "numCopies"
        Me.numCopies.Minimum = 1
        Me.numCopies.Value = 1
        Me.chkPreview.Text = "Preview"
        Me.chkPreview.Location = New System.Drawing.Point(240, 212)
        Me.chkPreview.Size = New System.Drawing.Size(120, 20)
        Me.chkPreview.Name = "chkPreview"
        Me.btnPrint.Text = "Print"
        Me.btnPrint.Location = New System.Drawing.Point(252, 263)
        Me.btnPrint.Size = New System.Drawing.Size(75, 25)
        Me.btnPrint.Name = "btnPrint"
        Me.btnClose.Text = "Close"
        Me.btnClose.Location = New System.Drawing.Point(333, 263)
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ClientSize = New System.Drawing.Size(420, 300)
        Me.Controls.Add(Me.lstReports)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtStart)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtEnd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.numCopies)
        Me.Controls.Add(Me.chkPreview)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnClose
        Me.Name = "frmReports"
        Me.Text = "Print Reports"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lstReports As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numCopies As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPreview As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
