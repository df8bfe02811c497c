<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectStaPCode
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
        Me.lblCalibration = New System.Windows.Forms.Label()
        Me.lblStation = New System.Windows.Forms.Label()
        Me.chkStation = New System.Windows.Forms.CheckedListBox()
        Me.lblParameter = New System.Windows.Forms.Label()
        Me.chkParameter = New System.Windows.Forms.CheckedListBox()
        Me.btnParmAll = New System.Windows.Forms.Button()
        Me.btnParmNone = New System.Windows.Forms.Button()
        Me.lblGraphType = New System.Windows.Forms.Label()
        Me.cboGraphType = New System.Windows.Forms.ComboBox()
        Me.chkTitle = New System.Windows.Forms.CheckBox()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.chkStats = New System.Windows.Forms.CheckBox()
        Me.chkPCodeLimits = New System.Windows.Forms.CheckBox()
        Me.chkYAxisPCode = New System.Windows.Forms.CheckBox()
        Me.chkYAxisName = New System.Windows.Forms.CheckBox()
        Me.chkYAxisUnits = New System.Windows.Forms.CheckBox()
        Me.chkYMin = New System.Windows.Forms.CheckBox()
        Me.txtYMin = New System.Windows.Forms.TextBox()
        Me.chkYMax = New System.Windows.Forms.CheckBox()
        Me.txtYMax = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCalibration
        '
        Me.lblCalibration.Location = New System.Drawing.Point(12, 9)
        Me.lblCalibration.Name = "lblCalibration"
        Me.lblCalibration.Size = New System.Drawing.Size(536, 30)
        Me.lblCalibration.TabIndex = 0
        Me.lblCalibration.Text = "The parameters are set by the series groups of the calibration dataset."
        Me.lblCalibration.Visible = False
        '
        'lblStation
        '
        Me.lblStation.AutoSize = True
        Me.lblStation.Location = New System.Drawing.Point(12, 42)
        Me.lblStation.Name = "lblStation"
        Me.lblStation.TabIndex = 1
        Me.lblStation.Text = "&Stations:"
        '
        'chkStation
        '
        Me.chkStation.CheckOnClick = True
        Me.chkStation.IntegralHeight = False
        Me.chkStation.Location = New System.Drawing.Point(12, 62)
        Me.chkStation.Name = "chkStation"
        Me.chkStation.Size = New System.Drawing.Size(260, 200)
        Me.chkStation.TabIndex = 2
        '
        'lblParameter
        '
        Me.lblParameter.AutoSize = True
        Me.lblParameter.Location = New System.Drawing.Point(288, 42)
        Me.lblParameter.Name = "lblParameter"
        Me.lblParameter.TabIndex = 3
        Me.lblParameter.Text = "&Parameters:"
        '
        'chkParameter
        '
        Me.chkParameter.CheckOnClick = True
        Me.chkParameter.IntegralHeight = False
        Me.chkParameter.Location = New System.Drawing.Point(288, 62)
        Me.chkParameter.Name = "chkParameter"
        Me.chkParameter.Size = New System.Drawing.Size(260, 200)
        Me.chkParameter.TabIndex = 4
        '
        'btnParmAll
        '
        Me.btnParmAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnParmAll.Location = New System.Drawing.Point(288, 268)
        Me.btnParmAll.Name = "btnParmAll"
        Me.btnParmAll.Size = New System.Drawing.Size(60, 27)
        Me.btnParmAll.TabIndex = 5
        Me.btnParmAll.Text = "&All"
        '
        'btnParmNone
        '
        Me.btnParmNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnParmNone.Location = New System.Drawing.Point(354, 268)
        Me.btnParmNone.Name = "btnParmNone"
        Me.btnParmNone.Size = New System.Drawing.Size(60, 27)
        Me.btnParmNone.TabIndex = 6
        Me.btnParmNone.Text = "&None"
        '
        'lblGraphType
        '
        Me.lblGraphType.AutoSize = True
        Me.lblGraphType.Location = New System.Drawing.Point(12, 308)
        Me.lblGraphType.Name = "lblGraphType"
        Me.lblGraphType.TabIndex = 7
        Me.lblGraphType.Text = "Graph &type:"
        '
        'cboGraphType
        '
        Me.cboGraphType.Items.AddRange(New Object() {"Time Series", "Longitudinal Profile", "Depth Profile", "Width Profile", "Scatter Plot", "Histogram", "Probability", "Load-Duration"})
        Me.cboGraphType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGraphType.Location = New System.Drawing.Point(100, 305)
        Me.cboGraphType.Name = "cboGraphType"
        Me.cboGraphType.Size = New System.Drawing.Size(172, 23)
        Me.cboGraphType.TabIndex = 8
        '
        'chkTitle
        '
        Me.chkTitle.AutoSize = True
        Me.chkTitle.Location = New System.Drawing.Point(12, 340)
        Me.chkTitle.Name = "chkTitle"
        Me.chkTitle.TabIndex = 9
        Me.chkTitle.Text = "T&itle:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(100, 338)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(172, 23)
        Me.txtTitle.TabIndex = 10
        '
        'chkStats
        '
        Me.chkStats.AutoSize = True
        Me.chkStats.Location = New System.Drawing.Point(12, 370)
        Me.chkStats.Name = "chkStats"
        Me.chkStats.TabIndex = 11
        Me.chkStats.Text = "Add stat&istics"
        '
        'chkPCodeLimits
        '
        Me.chkPCodeLimits.AutoSize = True
        Me.chkPCodeLimits.Location = New System.Drawing.Point(12, 398)
        Me.chkPCodeLimits.Name = "chkPCodeLimits"
        Me.chkPCodeLimits.TabIndex = 12
        Me.chkPCodeLimits.Text = "Add PCode &limits"
        '
        'chkYAxisPCode
        '
        Me.chkYAxisPCode.AutoSize = True
        Me.chkYAxisPCode.Location = New System.Drawing.Point(288, 308)
        Me.chkYAxisPCode.Name = "chkYAxisPCode"
        Me.chkYAxisPCode.TabIndex = 13
        Me.chkYAxisPCode.Text = "Y axis label: &PCode"
        '
        'chkYAxisName
        '
        Me.chkYAxisName.AutoSize = True
        Me.chkYAxisName.Location = New System.Drawing.Point(288, 336)
        Me.chkYAxisName.Name = "chkYAxisName"
        Me.chkYAxisName.TabIndex = 14
        Me.chkYAxisName.Text = "Y axis label: na&me"
        '
        'chkYAxisUnits
        '
        Me.chkYAxisUnits.AutoSize = True
        Me.chkYAxisUnits.Location = New System.Drawing.Point(288, 364)
        Me.chkYAxisUnits.Name = "chkYAxisUnits"
        Me.chkYAxisUnits.TabIndex = 15
        Me.chkYAxisUnits.Text = "Y axis label: &units"
        '
        'chkYMin
        '
        Me.chkYMin.AutoSize = True
        Me.chkYMin.Location = New System.Drawing.Point(288, 394)
        Me.chkYMin.Name = "chkYMin"
        Me.chkYMin.TabIndex = 16
        Me.chkYMin.Text = "Y m&in:"
        '
        'txtYMin
        '
        Me.txtYMin.Location = New System.Drawing.Point(370, 392)
        Me.txtYMin.Name = "txtYMin"
        Me.txtYMin.Size = New System.Drawing.Size(80, 23)
        Me.txtYMin.TabIndex = 17
        '
        'chkYMax
        '
        Me.chkYMax.AutoSize = True
        Me.chkYMax.Location = New System.Drawing.Point(288, 424)
        Me.chkYMax.Name = "chkYMax"
        Me.chkYMax.TabIndex = 18
        Me.chkYMax.Text = "Y ma&x:"
        '
        'txtYMax
        '
        Me.txtYMax.Location = New System.Drawing.Point(370, 422)
        Me.txtYMax.Name = "txtYMax"
        Me.txtYMax.Size = New System.Drawing.Size(80, 23)
        Me.txtYMax.TabIndex = 19
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(380, 463)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 27)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(468, 463)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 27)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        '
        'frmSelectStaPCode
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(560, 502)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtYMax)
        Me.Controls.Add(Me.chkYMax)
        Me.Controls.Add(Me.txtYMin)
        Me.Controls.Add(Me.chkYMin)
        Me.Controls.Add(Me.chkYAxisUnits)
        Me.Controls.Add(Me.chkYAxisName)
        Me.Controls.Add(Me.chkYAxisPCode)
        Me.Controls.Add(Me.chkPCodeLimits)
        Me.Controls.Add(Me.chkStats)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.chkTitle)
        Me.Controls.Add(Me.cboGraphType)
        Me.Controls.Add(Me.lblGraphType)
        Me.Controls.Add(Me.btnParmNone)
        Me.Controls.Add(Me.btnParmAll)
        Me.Controls.Add(Me.chkParameter)
        Me.Controls.Add(Me.lblParameter)
        Me.Controls.Add(Me.chkStation)
        Me.Controls.Add(Me.lblStation)
        Me.Controls.Add(Me.lblCalibration)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectStaPCode"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Build Graph Tabs"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCalibration As System.Windows.Forms.Label
    Friend WithEvents lblStation As System.Windows.Forms.Label
    Friend WithEvents chkStation As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblParameter As System.Windows.Forms.Label
    Friend WithEvents chkParameter As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnParmAll As System.Windows.Forms.Button
    Friend WithEvents btnParmNone As System.Windows.Forms.Button
    Friend WithEvents lblGraphType As System.Windows.Forms.Label
    Friend WithEvents cboGraphType As System.Windows.Forms.ComboBox
    Friend WithEvents chkTitle As System.Windows.Forms.CheckBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents chkStats As System.Windows.Forms.CheckBox
    Friend WithEvents chkPCodeLimits As System.Windows.Forms.CheckBox
    Friend WithEvents chkYAxisPCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkYAxisName As System.Windows.Forms.CheckBox
    Friend WithEvents chkYAxisUnits As System.Windows.Forms.CheckBox
    Friend WithEvents chkYMin As System.Windows.Forms.CheckBox
    Friend WithEvents txtYMin As System.Windows.Forms.TextBox
    Friend WithEvents chkYMax As System.Windows.Forms.CheckBox
    Friend WithEvents txtYMax As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
