<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeriesCriteria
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
        Me.lblStart = New System.Windows.Forms.Label()
        Me.dtStart = New System.Windows.Forms.DateTimePicker()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.dtEnd = New System.Windows.Forms.DateTimePicker()
        Me.lblDepth = New System.Windows.Forms.Label()
        Me.txtDepthMin = New System.Windows.Forms.TextBox()
        Me.lblDepthTo = New System.Windows.Forms.Label()
        Me.txtDepthMax = New System.Windows.Forms.TextBox()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.txtWidthMin = New System.Windows.Forms.TextBox()
        Me.lblWidthTo = New System.Windows.Forms.Label()
        Me.txtWidthMax = New System.Windows.Forms.TextBox()
        Me.lblCCodes = New System.Windows.Forms.Label()
        Me.lstCCodes = New System.Windows.Forms.ListBox()
        Me.lblLCodes = New System.Windows.Forms.Label()
        Me.lstLCodes = New System.Windows.Forms.ListBox()
        Me.lblSCodes = New System.Windows.Forms.Label()
        Me.lstSCodes = New System.Windows.Forms.ListBox()
        Me.lblQCodes = New System.Windows.Forms.Label()
        Me.lstQCodes = New System.Windows.Forms.ListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(12, 15)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "St&art date:"
        '
        'dtStart
        '
        Me.dtStart.CustomFormat = "MM/dd/yyyy HH:mm"
        Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStart.Location = New System.Drawing.Point(130, 12)
        Me.dtStart.Name = "dtStart"
        Me.dtStart.Size = New System.Drawing.Size(160, 23)
        Me.dtStart.TabIndex = 1
        '
        'lblEnd
        '
        Me.lblEnd.AutoSize = True
        Me.lblEnd.Location = New System.Drawing.Point(12, 45)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.TabIndex = 2
        Me.lblEnd.Text = "&End date:"
        '
        'dtEnd
        '
        Me.dtEnd.CustomFormat = "MM/dd/yyyy HH:mm"
        Me.dtEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEnd.Location = New System.Drawing.Point(130, 42)
        Me.dtEnd.Name = "dtEnd"
        Me.dtEnd.Size = New System.Drawing.Size(160, 23)
        Me.dtEnd.TabIndex = 3
        '
        'lblDepth
        '
        Me.lblDepth.AutoSize = True
        Me.lblDepth.Location = New System.Drawing.Point(12, 75)
        Me.lblDepth.Name = "lblDepth"
        Me.lblDepth.TabIndex = 4
        Me.lblDepth.Text = "&Depth range:"
        '
        'txtDepthMin
        '
        Me.txtDepthMin.Location = New System.Drawing.Point(130, 72)
        Me.txtDepthMin.Name = "txtDepthMin"
        Me.txtDepthMin.Size = New System.Drawing.Size(70, 23)
        Me.txtDepthMin.TabIndex = 5
        '
        'lblDepthTo
        '
        Me.lblDepthTo.AutoSize = True
        Me.lblDepthTo.Location = New System.Drawing.Point(205, 75)
        Me.lblDepthTo.Name = "lblDepthTo"
        Me.lblDepthTo.TabIndex = 6
        Me.lblDepthTo.Text = "to"
        '
        'txtDepthMax
        '
        Me.txtDepthMax.Location = New System.Drawing.Point(225, 72)
        Me.txtDepthMax.Name = "txtDepthMax"
        Me.txtDepthMax.Size = New System.Drawing.Size(70, 23)
        Me.txtDepthMax.TabIndex = 7
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(12, 105)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.TabIndex = 8
        Me.lblWidth.Text = "&Width range (%):"
        '
        'txtWidthMin
        '
        Me.txtWidthMin.Location = New System.Drawing.Point(130, 102)
        Me.txtWidthMin.Name = "txtWidthMin"
        Me.txtWidthMin.Size = New System.Drawing.Size(70, 23)
        Me.txtWidthMin.TabIndex = 9
        '
        'lblWidthTo
        '
        Me.lblWidthTo.AutoSize = True
        Me.lblWidthTo.Location = New System.Drawing.Point(205, 105)
        Me.lblWidthTo.Name = "lblWidthTo"
        Me.lblWidthTo.TabIndex = 10
        Me.lblWidthTo.Text = "to"
        '
        'txtWidthMax
        '
        Me.txtWidthMax.Location = New System.Drawing.Point(225, 102)
        Me.txtWidthMax.Name = "txtWidthMax"
        Me.txtWidthMax.Size = New System.Drawing.Size(70, 23)
        Me.txtWidthMax.TabIndex = 11
        '
        'lblCCodes
        '
        Me.lblCCodes.AutoSize = True
        Me.lblCCodes.Location = New System.Drawing.Point(12, 140)
        Me.lblCCodes.Name = "lblCCodes"
        Me.lblCCodes.TabIndex = 12
        Me.lblCCodes.Text = "&CCodes:"
        '
        'lstCCodes
        '
        Me.lstCCodes.IntegralHeight = False
        Me.lstCCodes.Location = New System.Drawing.Point(12, 160)
        Me.lstCCodes.Name = "lstCCodes"
        Me.lstCCodes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstCCodes.Size = New System.Drawing.Size(116, 210)
        Me.lstCCodes.TabIndex = 13
        '
        'lblLCodes
        '
        Me.lblLCodes.AutoSize = True
        Me.lblLCodes.Location = New System.Drawing.Point(136, 140)
        Me.lblLCodes.Name = "lblLCodes"
        Me.lblLCodes.TabIndex = 14
        Me.lblLCodes.Text = "&LCodes:"
        '
        'lstLCodes
        '
        Me.lstLCodes.IntegralHeight = False
        Me.lstLCodes.Location = New System.Drawing.Point(136, 160)
        Me.lstLCodes.Name = "lstLCodes"
        Me.lstLCodes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstLCodes.Size = New System.Drawing.Size(116, 210)
        Me.lstLCodes.TabIndex = 15
        '
        'lblSCodes
        '
        Me.lblSCodes.AutoSize = True
        Me.lblSCodes.Location = New System.Drawing.Point(260, 140)
        Me.lblSCodes.Name = "lblSCodes"
        Me.lblSCodes.TabIndex = 16
        Me.lblSCodes.Text = "&SCodes:"
        '
        'lstSCodes
        '
        Me.lstSCodes.IntegralHeight = False
        Me.lstSCodes.Location = New System.Drawing.Point(260, 160)
        Me.lstSCodes.Name = "lstSCodes"
        Me.lstSCodes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSCodes.Size = New System.Drawing.Size(116, 210)
        Me.lstSCodes.TabIndex = 17
        '
        'lblQCodes
        '
        Me.lblQCodes.AutoSize = True
        Me.lblQCodes.Location = New System.Drawing.Point(384, 140)
        Me.lblQCodes.Name = "lblQCodes"
        Me.lblQCodes.TabIndex = 18
        Me.lblQCodes.Text = "&QCodes:"
        '
        'lstQCodes
        '
        Me.lstQCodes.IntegralHeight = False
        Me.lstQCodes.Location = New System.Drawing.Point(384, 160)
        Me.lstQCodes.Name = "lstQCodes"
        Me.lstQCodes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstQCodes.Size = New System.Drawing.Size(116, 210)
        Me.lstQCodes.TabIndex = 19
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(340, 383)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 27)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(428, 383)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 27)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        '
        'frmSeriesCriteria
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(520, 422)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lstQCodes)
        Me.Controls.Add(Me.lblQCodes)
        Me.Controls.Add(Me.lstSCodes)
        Me.Controls.Add(Me.lblSCodes)
        Me.Controls.Add(Me.lstLCodes)
        Me.Controls.Add(Me.lblLCodes)
        Me.Controls.Add(Me.lstCCodes)
        Me.Controls.Add(Me.lblCCodes)
        Me.Controls.Add(Me.txtWidthMax)
        Me.Controls.Add(Me.lblWidthTo)
        Me.Controls.Add(Me.txtWidthMin)
        Me.Controls.Add(Me.lblWidth)
        Me.Controls.Add(Me.txtDepthMax)
        Me.Controls.Add(Me.lblDepthTo)
        Me.Controls.Add(Me.txtDepthMin)
        Me.Controls.Add(Me.lblDepth)
        Me.Controls.Add(Me.dtEnd)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.dtStart)
        Me.Controls.Add(Me.lblStart)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeriesCriteria"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Series Criteria"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents dtEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDepth As System.Windows.Forms.Label
    Friend WithEvents txtDepthMin As System.Windows.Forms.TextBox
    Friend WithEvents lblDepthTo As System.Windows.Forms.Label
    Friend WithEvents txtDepthMax As System.Windows.Forms.TextBox
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents txtWidthMin As System.Windows.Forms.TextBox
    Friend WithEvents lblWidthTo As System.Windows.Forms.Label
    Friend WithEvents txtWidthMax As System.Windows.Forms.TextBox
    Friend WithEvents lblCCodes As System.Windows.Forms.Label
    Friend WithEvents lstCCodes As System.Windows.Forms.ListBox
    Friend WithEvents lblLCodes As System.Windows.Forms.Label
    Friend WithEvents lstLCodes As System.Windows.Forms.ListBox
    Friend WithEvents lblSCodes As System.Windows.Forms.Label
    Friend WithEvents lstSCodes As System.Windows.Forms.ListBox
    Friend WithEvents lblQCodes As System.Windows.Forms.Label
    Friend WithEvents lstQCodes As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
