<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelect2Series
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
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblSeries1 = New System.Windows.Forms.Label()
        Me.lstSeries1 = New System.Windows.Forms.ListBox()
        Me.lblSeries2 = New System.Windows.Forms.Label()
        Me.lstSeries2 = New System.Windows.Forms.ListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(436, 120)
        Me.lblInfo.TabIndex = 0
        '
        'lblSeries1
        '
        Me.lblSeries1.AutoSize = True
        Me.lblSeries1.Location = New System.Drawing.Point(12, 140)
        Me.lblSeries1.Name = "lblSeries1"
        Me.lblSeries1.TabIndex = 1
        Me.lblSeries1.Text = "&First series:"
        '
        'lstSeries1
        '
        Me.lstSeries1.IntegralHeight = False
        Me.lstSeries1.Location = New System.Drawing.Point(12, 160)
        Me.lstSeries1.Name = "lstSeries1"
        Me.lstSeries1.Size = New System.Drawing.Size(214, 125)
        Me.lstSeries1.TabIndex = 2
        '
        'lblSeries2
        '
        Me.lblSeries2.AutoSize = True
        Me.lblSeries2.Location = New System.Drawing.Point(234, 140)
        Me.lblSeries2.Name = "lblSeries2"
        Me.lblSeries2.TabIndex = 3
        Me.lblSeries2.Text = "&Second series:"
        '
        'lstSeries2
        '
        Me.lstSeries2.IntegralHeight = False
        Me.lstSeries2.Location = New System.Drawing.Point(234, 160)
        Me.lstSeries2.Name = "lstSeries2"
        Me.lstSeries2.Size = New System.Drawing.Size(214, 125)
        Me.lstSeries2.TabIndex = 4
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(280, 293)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 27)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(368, 293)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 27)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'frmSelect2Series
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(460, 332)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lstSeries2)
        Me.Controls.Add(Me.lblSeries2)
        Me.Controls.Add(Me.lstSeries1)
        Me.Controls.Add(Me.lblSeries1)
        Me.Controls.Add(Me.lblInfo)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelect2Series"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Series"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblSeries1 As System.Windows.Forms.Label
    Friend WithEvents lstSeries1 As System.Windows.Forms.ListBox
    Friend WithEvents lblSeries2 As System.Windows.Forms.Label
    Friend WithEvents lstSeries2 As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
