<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLayout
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
        Me.lblLayout = New System.Windows.Forms.Label()
        Me.cboLayout = New System.Windows.Forms.ComboBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.grpPage = New System.Windows.Forms.GroupBox()
        Me.chkLandscape = New System.Windows.Forms.CheckBox()
        Me.chkBorders = New System.Windows.Forms.CheckBox()
        Me.lblMargins = New System.Windows.Forms.Label()
        Me.lblLeft = New System.Windows.Forms.Label()
        Me.nudLeft = New System.Windows.Forms.NumericUpDown()
        Me.lblRight = New System.Windows.Forms.Label()
        Me.nudRight = New System.Windows.Forms.NumericUpDown()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.nudTop = New System.Windows.Forms.NumericUpDown()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.nudBottom = New System.Windows.Forms.NumericUpDown()
        Me.lblGap = New System.Windows.Forms.Label()
        Me.nudGap = New System.Windows.Forms.NumericUpDown()
        Me.grpPanes = New System.Windows.Forms.GroupBox()
        Me.lblRows = New System.Windows.Forms.Label()
        Me.nudRows = New System.Windows.Forms.NumericUpDown()
        Me.lblCols = New System.Windows.Forms.Label()
        Me.nudCols = New System.Windows.Forms.NumericUpDown()
        Me.chkAutoAssign = New System.Windows.Forms.CheckBox()
        Me.lblPage = New System.Windows.Forms.Label()
        Me.nudPage = New System.Windows.Forms.NumericUpDown()
        Me.lblPages = New System.Windows.Forms.Label()
        Me.nudPages = New System.Windows.Forms.NumericUpDown()
        Me.cboC0R0 = New System.Windows.Forms.ComboBox()
        Me.cboC1R0 = New System.Windows.Forms.ComboBox()
        Me.cboC0R1 = New System.Windows.Forms.ComboBox()
        Me.cboC1R1 = New System.Windows.Forms.ComboBox()
        Me.cboC0R2 = New System.Windows.Forms.ComboBox()
        Me.cboC1R2 = New System.Windows.Forms.ComboBox()
        Me.chkHide = New System.Windows.Forms.CheckBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpPage.SuspendLayout()
        Me.grpPanes.SuspendLayout()
        CType(Me.nudLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCols, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLayout
        '
        Me.lblLayout.AutoSize = True
        Me.lblLayout.Location = New System.Drawing.Point(12, 15)
        Me.lblLayout.Name = "lblLayout"
        Me.lblLayout.TabIndex = 0
        Me.lblLayout.Text = "&Layout:"
        '
        'cboLayout
        '
        Me.cboLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayout.Location = New System.Drawing.Point(70, 12)
        Me.cboLayout.Name = "cboLayout"
        Me.cboLayout.Size = New System.Drawing.Size(268, 23)
        Me.cboLayout.TabIndex = 1
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(346, 11)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(80, 27)
        Me.btnNew.TabIndex = 2
        Me.btnNew.Text = "&New..."
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(432, 11)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 27)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "&Delete"
        '
        'grpPage
        '
        Me.grpPage.Controls.Add(Me.chkLandscape)
        Me.grpPage.Controls.Add(Me.chkBorders)
        Me.grpPage.Controls.Add(Me.lblMargins)
        Me.grpPage.Controls.Add(Me.lblLeft)
        Me.grpPage.Controls.Add(Me.nudLeft)
        Me.grpPage.Controls.Add(Me.lblRight)
        Me.grpPage.Controls.Add(Me.nudRight)
        Me.grpPage.Controls.Add(Me.lblTop)
        Me.grpPage.Controls.Add(Me.nudTop)
        Me.grpPage.Controls.Add(Me.lblBottom)
        Me.grpPage.Controls.Add(Me.nudBottom)
        Me.grpPage.Controls.Add(Me.lblGap)
        Me.grpPage.Controls.Add(Me.nudGap)
        Me.grpPage.Location = New System.Drawing.Point(12, 48)
        Me.grpPage.Name = "grpPage"
        Me.grpPage.Size = New System.Drawing.Size(246, 200)
        Me.grpPage.TabIndex = 4
        Me.grpPage.Text = "Page"
        '
        'chkLandscape
        '
        Me.chkLandscape.AutoSize = True
        Me.chkLandscape.Location = New System.Drawing.Point(12, 24)
        Me.chkLandscape.Name = "chkLandscape"
        Me.chkLandscape.TabIndex = 5
        Me.chkLandscape.Text = "Lands&cape"
        '
        'chkBorders
        '
        Me.chkBorders.AutoSize = True
        Me.chkBorders.Location = New System.Drawing.Point(12, 50)
        Me.chkBorders.Name = "chkBorders"
        Me.chkBorders.TabIndex = 6
        Me.chkBorders.Text = "Draw &borders around panes"
        '
        'lblMargins
        '
        Me.lblMargins.AutoSize = True
        Me.lblMargins.Location = New System.Drawing.Point(12, 80)
        Me.lblMargins.Name = "lblMargins"
        Me.lblMargins.TabIndex = 7
        Me.lblMargins.Text = "Margins (inches):"
        '
        'lblLeft
        '
        Me.lblLeft.AutoSize = True
        Me.lblLeft.Location = New System.Drawing.Point(24, 106)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.TabIndex = 8
        Me.lblLeft.Text = "Left:"
        '
        'nudLeft
        '
        Me.nudLeft.Location = New System.Drawing.Point(70, 104)
        Me.nudLeft.Name = "nudLeft"
        Me.nudLeft.Size = New System.Drawing.Size(55, 23)
        Me.nudLeft.DecimalPlaces = 2
        Me.nudLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLeft.TabIndex = 9
        Me.nudLeft.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudLeft.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lblRight
        '
        Me.lblRight.AutoSize = True
        Me.lblRight.Location = New System.Drawing.Point(132, 106)
        Me.lblRight.Name = "lblRight"
        Me.lblRight.TabIndex = 10
        Me.lblRight.Text = "Right:"
        '
        'nudRight
        '
        Me.nudRight.Location = New System.Drawing.Point(186, 104)
        Me.nudRight.Name = "nudRight"
        Me.nudRight.Size = New System.Drawing.Size(55, 23)
        Me.nudRight.DecimalPlaces = 2
        Me.nudRight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRight.TabIndex = 11
        Me.nudRight.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudRight.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lblTop
        '
        Me.lblTop.AutoSize = True
        Me.lblTop.Location = New System.Drawing.Point(24, 135)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.TabIndex = 12
        Me.lblTop.Text = "Top:"
        '
        'nudTop
        '
        Me.nudTop.Location = New System.Drawing.Point(70, 133)
        Me.nudTop.Name = "nudTop"
        Me.nudTop.Size = New System.Drawing.Size(55, 23)
        Me.nudTop.DecimalPlaces = 2
        Me.nudTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTop.TabIndex = 13
        Me.nudTop.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTop.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lblBottom
        '
        Me.lblBottom.AutoSize = True
        Me.lblBottom.Location = New System.Drawing.Point(132, 135)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.TabIndex = 14
        Me.lblBottom.Text = "Bottom:"
        '
        'nudBottom
        '
        Me.nudBottom.Location = New System.Drawing.Point(186, 133)
        Me.nudBottom.Name = "nudBottom"
        Me.nudBottom.Size = New System.Drawing.Size(55, 23)
        Me.nudBottom.DecimalPlaces = 2
        Me.nudBottom.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudBottom.TabIndex = 15
        Me.nudBottom.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudBottom.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lblGap
        '
        Me.lblGap.AutoSize = True
        Me.lblGap.Location = New System.Drawing.Point(12, 168)
        Me.lblGap.Name = "lblGap"
        Me.lblGap.TabIndex = 16
        Me.lblGap.Text = "&Gap between panes:"
        '
        'nudGap
        '
        Me.nudGap.Location = New System.Drawing.Point(186, 166)
        Me.nudGap.Name = "nudGap"
        Me.nudGap.Size = New System.Drawing.Size(55, 23)
        Me.nudGap.DecimalPlaces = 2
        Me.nudGap.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudGap.TabIndex = 17
        Me.nudGap.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudGap.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'grpPanes
        '
        Me.grpPanes.Controls.Add(Me.lblRows)
        Me.grpPanes.Controls.Add(Me.nudRows)
        Me.grpPanes.Controls.Add(Me.lblCols)
        Me.grpPanes.Controls.Add(Me.nudCols)
        Me.grpPanes.Controls.Add(Me.chkAutoAssign)
        Me.grpPanes.Controls.Add(Me.lblPage)
        Me.grpPanes.Controls.Add(Me.nudPage)
        Me.grpPanes.Controls.Add(Me.lblPages)
        Me.grpPanes.Controls.Add(Me.nudPages)
        Me.grpPanes.Controls.Add(Me.cboC0R0)
        Me.grpPanes.Controls.Add(Me.cboC1R0)
        Me.grpPanes.Controls.Add(Me.cboC0R1)
        Me.grpPanes.Controls.Add(Me.cboC1R1)
        Me.grpPanes.Controls.Add(Me.cboC0R2)
        Me.grpPanes.Controls.Add(Me.cboC1R2)
        Me.grpPanes.Location = New System.Drawing.Point(266, 48)
        Me.grpPanes.Name = "grpPanes"
        Me.grpPanes.Size = New System.Drawing.Size(246, 200)
        Me.grpPanes.TabIndex = 18
        Me.grpPanes.Text = "Panes"
        '
        'lblRows
        '
        Me.lblRows.AutoSize = True
        Me.lblRows.Location = New System.Drawing.Point(12, 26)
        Me.lblRows.Name = "lblRows"
        Me.lblRows.TabIndex = 19
        Me.lblRows.Text = "&Rows:"
        '
        'nudRows
        '
        Me.nudRows.Location = New System.Drawing.Point(70, 24)
        Me.nudRows.Name = "nudRows"
        Me.nudRows.Size = New System.Drawing.Size(55, 23)
        Me.nudRows.TabIndex = 20
        Me.nudRows.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRows.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lblCols
        '
        Me.lblCols.AutoSize = True
        Me.lblCols.Location = New System.Drawing.Point(124, 26)
        Me.lblCols.Name = "lblCols"
        Me.lblCols.TabIndex = 21
        Me.lblCols.Text = "C&olumns:"
        '
        'nudCols
        '
        Me.nudCols.Location = New System.Drawing.Point(186, 24)
        Me.nudCols.Name = "nudCols"
        Me.nudCols.Size = New System.Drawing.Size(55, 23)
        Me.nudCols.TabIndex = 22
        Me.nudCols.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCols.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'chkAutoAssign
        '
        Me.chkAutoAssign.AutoSize = True
        Me.chkAutoAssign.Location = New System.Drawing.Point(12, 54)
        Me.chkAutoAssign.Name = "chkAutoAssign"
        Me.chkAutoAssign.TabIndex = 23
        Me.chkAutoAssign.Text = "&Assign graph tabs in order"
        '
        'lblPage
        '
        Me.lblPage.AutoSize = True
        Me.lblPage.Location = New System.Drawing.Point(12, 84)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.TabIndex = 24
        Me.lblPage.Text = "&Page:"
        '
        'nudPage
        '
        Me.nudPage.Location = New System.Drawing.Point(70, 82)
        Me.nudPage.Name = "nudPage"
        Me.nudPage.Size = New System.Drawing.Size(55, 23)
        Me.nudPage.TabIndex = 25
        Me.nudPage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPage.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblPages
        '
        Me.lblPages.AutoSize = True
        Me.lblPages.Location = New System.Drawing.Point(132, 84)
        Me.lblPages.Name = "lblPages"
        Me.lblPages.TabIndex = 26
        Me.lblPages.Text = "of:"
        '
        'nudPages
        '
        Me.nudPages.Location = New System.Drawing.Point(186, 82)
        Me.nudPages.Name = "nudPages"
        Me.nudPages.Size = New System.Drawing.Size(55, 23)
        Me.nudPages.TabIndex = 27
        Me.nudPages.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPages.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        '
        'cboC0R0
        '
        Me.cboC0R0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC0R0.Location = New System.Drawing.Point(12, 114)
        Me.cboC0R0.Name = "cboC0R0"
        Me.cboC0R0.Size = New System.Drawing.Size(110, 23)
        Me.cboC0R0.TabIndex = 28
        '
        'cboC1R0
        '
        Me.cboC1R0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1R0.Location = New System.Drawing.Point(128, 114)
        Me.cboC1R0.Name = "cboC1R0"
        Me.cboC1R0.Size = New System.Drawing.Size(110, 23)
        Me.cboC1R0.TabIndex = 29
        '
        'cboC0R1
        '
        Me.cboC0R1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC0R1.Location = New System.Drawing.Point(12, 142)
        Me.cboC0R1.Name = "cboC0R1"
        Me.cboC0R1.Size = New System.Drawing.Size(110, 23)
        Me.cboC0R1.TabIndex = 30
        '
        'cboC1R1
        '
        Me.cboC1R1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1R1.Location = New System.Drawing.Point(128, 142)
        Me.cboC1R1.Name = "cboC1R1"
        Me.cboC1R1.Size = New System.Drawing.Size(110, 23)
        Me.cboC1R1.TabIndex = 31
        '
        'cboC0R2
        '
        Me.cboC0R2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC0R2.Location = New System.Drawing.Point(12, 170)
        Me.cboC0R2.Name = "cboC0R2"
        Me.cboC0R2.Size = New System.Drawing.Size(110, 23)
        Me.cboC0R2.TabIndex = 32
        '
        'cboC1R2
        '
        Me.cboC1R2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1R2.Location = New System.Drawing.Point(128, 170)
        Me.cboC1R2.Name = "cboC1R2"
        Me.cboC1R2.Size = New System.Drawing.Size(110, 23)
        Me.cboC1R2.TabIndex = 33
        '
        'chkHide
        '
        Me.chkHide.AutoSize = True
        Me.chkHide.Location = New System.Drawing.Point(12, 262)
        Me.chkHide.Name = "chkHide"
        Me.chkHide.TabIndex = 34
        Me.chkHide.Text = "&Hide this dialog from now on"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(346, 291)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 27)
        Me.btnClose.TabIndex = 35
        Me.btnClose.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(432, 291)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 27)
        Me.btnCancel.TabIndex = 36
        Me.btnCancel.Text = "Cancel"
        '
        'frmLayout
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(524, 330)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.chkHide)
        Me.Controls.Add(Me.grpPanes)
        Me.Controls.Add(Me.grpPage)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.cboLayout)
        Me.Controls.Add(Me.lblLayout)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLayout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Page Setup"
        Me.grpPage.ResumeLayout(False)
        Me.grpPage.PerformLayout()
        Me.grpPanes.ResumeLayout(False)
        Me.grpPanes.PerformLayout()
        CType(Me.nudLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCols, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLayout As System.Windows.Forms.Label
    Friend WithEvents cboLayout As System.Windows.Forms.ComboBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents grpPage As System.Windows.Forms.GroupBox
    Friend WithEvents chkLandscape As System.Windows.Forms.CheckBox
    Friend WithEvents chkBorders As System.Windows.Forms.CheckBox
    Friend WithEvents lblMargins As System.Windows.Forms.Label
    Friend WithEvents lblLeft As System.Windows.Forms.Label
    Friend WithEvents nudLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRight As System.Windows.Forms.Label
    Friend WithEvents nudRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents nudTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents nudBottom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblGap As System.Windows.Forms.Label
    Friend WithEvents nudGap As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpPanes As System.Windows.Forms.GroupBox
    Friend WithEvents lblRows As System.Windows.Forms.Label
    Friend WithEvents nudRows As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCols As System.Windows.Forms.Label
    Friend WithEvents nudCols As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAutoAssign As System.Windows.Forms.CheckBox
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents nudPage As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPages As System.Windows.Forms.Label
    Friend WithEvents nudPages As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboC0R0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboC1R0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboC0R1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboC1R1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboC0R2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboC1R2 As System.Windows.Forms.ComboBox
    Friend WithEvents chkHide As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
