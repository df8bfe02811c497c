<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStats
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tvStats = New System.Windows.Forms.TreeView()
        Me.mnuStats = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStats.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvStats
        '
        Me.tvStats.ContextMenuStrip = Me.mnuStats
        Me.tvStats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvStats.Name = "tvStats"
        Me.tvStats.TabIndex = 0
        '
        'mnuStats
        '
        Me.mnuStats.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNotes})
        Me.mnuStats.Name = "mnuStats"
        '
        'mnuNotes
        '
        Me.mnuNotes.Name = "mnuNotes"
        Me.mnuNotes.Text = "Add to Graph as &Note"
        '
        'frmStats
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 400)
        Me.Controls.Add(Me.tvStats)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(376, 439)
        Me.Name = "frmStats"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Statistics"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.mnuStats.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tvStats As System.Windows.Forms.TreeView
    Friend WithEvents mnuStats As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNotes As System.Windows.Forms.ToolStripMenuItem
End Class
