<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlates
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlates))
        Me.lv1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuReprintTag = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReprintReg = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuVoid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRestore = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lv1
        '
        Me.lv1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lv1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader15, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14})
        Me.lv1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lv1.FullRowSelect = True
        Me.lv1.GridLines = True
        Me.lv1.HideSelection = False
        Me.lv1.Location = New System.Drawing.Point(-1, 0)
        Me.lv1.Name = "lv1"
        Me.lv1.Size = New System.Drawing.Size(608, 291)
        Me.lv1.TabIndex = 0
        Me.lv1.UseCompatibleStateImageBehavior = False
        Me.lv1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "DateTime"
        Me.ColumnHeader1.Width = 126
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "VIN"
        Me.ColumnHeader15.Width = 174
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Customer Number"
        Me.ColumnHeader2.Width = 87
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "License Plate Number"
        Me.ColumnHeader3.Width = 75
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "License Plate Code"
        Me.ColumnHeader4.Width = 36
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "License Plate Ussed Flag"
        Me.ColumnHeader5.Width = 35
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Body Type Used Flag"
        Me.ColumnHeader6.Width = 73
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Unit Type"
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Initial Exempt Flag"
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Vehicle Age Used Flag"
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Vehicle Class Code"
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Transaction ID"
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Charged Fee Amount"
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Status String"
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Status Message String"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReprintTag, Me.mnuReprintReg, Me.ToolStripMenuItem1, Me.mnuVoid, Me.mnuRestore})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(209, 98)
        '
        'mnuReprintTag
        '
        Me.mnuReprintTag.Enabled = False
        Me.mnuReprintTag.Name = "mnuReprintTag"
        Me.mnuReprintTag.Size = New System.Drawing.Size(208, 22)
        Me.mnuReprintTag.Text = "Reprint Temporary Tag"
        '
        'mnuReprintReg
        '
        Me.mnuReprintReg.Enabled = False
        Me.mnuReprintReg.Name = "mnuReprintReg"
        Me.mnuReprintReg.Size = New System.Drawing.Size(208, 22)
        Me.mnuReprintReg.Text = "Reprint Registration"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(205, 6)
        '
        'mnuVoid
        '
        Me.mnuVoid.Enabled = False
        Me.mnuVoid.Name = "mnuVoid"
        Me.mnuVoid.Size = New System.Drawing.Size(208, 22)
        Me.mnuVoid.Text = "VOID Tag"
        '
        'mnuRestore
        '
        Me.mnuRestore.Enabled = False
        Me.mnuRestore.Name = "mnuRestore"
        Me.mnuRestore.Size = New System.Drawing.Size(208, 22)
        Me.mnuRestore.Text = "RESTORE Transferred Tag"
        '
        'frmPlates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(607, 290)
        Me.Controls.Add(Me.lv1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmPlates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plates Issued"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lv1 As System.Windows.Forms.ListView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuReprintTag As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuVoid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuReprintReg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRestore As System.Windows.Forms.ToolStripMenuItem
End Class
