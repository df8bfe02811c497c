<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Me.chkExpertMode = New System.Windows.Forms.CheckBox()
        Me.chkDisplaySeconds = New System.Windows.Forms.CheckBox()
        Me.chkAutoLoad = New System.Windows.Forms.CheckBox()
        Me.chkConfirmTables = New System.Windows.Forms.CheckBox()
        Me.btnResetMsgs = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkExpertMode
        '
        Me.chkExpertMode.AutoSize = True
        Me.chkExpertMode.Location = New System.Drawing.Point(12, 12)
        Me.chkExpertMode.Name = "chkExpertMode"
        Me.chkExpertMode.TabIndex = 0
        Me.chkExpertMode.Text = "&Expert mode (fewer prompts and warnings)"
        '
        'chkDisplaySeconds
        '
        Me.chkDisplaySeconds.AutoSize = True
        Me.chkDisplaySeconds.Location = New System.Drawing.Point(12, 40)
        Me.chkDisplaySeconds.Name = "chkDisplaySeconds"
        Me.chkDisplaySeconds.TabIndex = 1
        Me.chkDisplaySeconds.Text = "Display &seconds in dates and times"
        '
        'chkAutoLoad
        '
        Me.chkAutoLoad.AutoSize = True
        Me.chkAutoLoad.Location = New System.Drawing.Point(12, 68)
        Me.chkAutoLoad.Name = "chkAutoLoad"
        Me.chkAutoLoad.TabIndex = 2
        Me.chkAutoLoad.Text = "&Automatically load the last graph at start-up"
        '
        'chkConfirmTables
        '
        Me.chkConfirmTables.AutoSize = True
        Me.chkConfirmTables.Location = New System.Drawing.Point(12, 96)
        Me.chkConfirmTables.Name = "chkConfirmTables"
        Me.chkConfirmTables.TabIndex = 3
        Me.chkConfirmTables.Text = "&Confirm tables when opening a graph file"
        '
        'btnResetMsgs
        '
        Me.btnResetMsgs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResetMsgs.Location = New System.Drawing.Point(12, 133)
        Me.btnResetMsgs.Name = "btnResetMsgs"
        Me.btnResetMsgs.Size = New System.Drawing.Size(150, 27)
        Me.btnResetMsgs.TabIndex = 4
        Me.btnResetMsgs.Text = "&Reset Hidden Messages"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(160, 133)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 27)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(248, 133)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 27)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(340, 172)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnResetMsgs)
        Me.Controls.Add(Me.chkConfirmTables)
        Me.Controls.Add(Me.chkAutoLoad)
        Me.Controls.Add(Me.chkDisplaySeconds)
        Me.Controls.Add(Me.chkExpertMode)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkExpertMode As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplaySeconds As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoLoad As System.Windows.Forms.CheckBox
    Friend WithEvents chkConfirmTables As System.Windows.Forms.CheckBox
    Friend WithEvents btnResetMsgs As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
