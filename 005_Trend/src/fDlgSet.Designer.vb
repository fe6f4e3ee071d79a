<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fDlgSet
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpAI = New System.Windows.Forms.GroupBox()
        Me.grpDO = New System.Windows.Forms.GroupBox()
        Me.lblCircle = New System.Windows.Forms.Label()
        Me.nudCircle = New System.Windows.Forms.NumericUpDown()
        Me.lblXRange = New System.Windows.Forms.Label()
        Me.cboXRange = New System.Windows.Forms.ComboBox()
        Me.grpAxis = New System.Windows.Forms.GroupBox()
        Me.lblMin = New System.Windows.Forms.Label()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblLeft = New System.Windows.Forms.Label()
        Me.nudLeftMin = New System.Windows.Forms.NumericUpDown()
        Me.nudLeftMax = New System.Windows.Forms.NumericUpDown()
        Me.txtLeftTitle = New System.Windows.Forms.TextBox()
        Me.lblRight = New System.Windows.Forms.Label()
        Me.nudRightMin = New System.Windows.Forms.NumericUpDown()
        Me.nudRightMax = New System.Windows.Forms.NumericUpDown()
        Me.txtRightTitle = New System.Windows.Forms.TextBox()
        Me.btnAIBack = New System.Windows.Forms.Button()
        Me.btnDOBack = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        CType(Me.nudCircle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAxis.SuspendLayout()
        CType(Me.nudLeftMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLeftMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRightMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRightMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAI
        '
        Me.grpAI.Location = New System.Drawing.Point(8, 8)
        Me.grpAI.Name = "grpAI"
        Me.grpAI.Size = New System.Drawing.Size(530, 432)
        Me.grpAI.TabIndex = 0
        Me.grpAI.TabStop = False
        Me.grpAI.Text = "Analogue channels"
        '
        'grpDO
        '
        Me.grpDO.Location = New System.Drawing.Point(8, 448)
        Me.grpDO.Name = "grpDO"
        Me.grpDO.Size = New System.Drawing.Size(530, 216)
        Me.grpDO.TabIndex = 1
        Me.grpDO.TabStop = False
        Me.grpDO.Text = "Digital channels"
        '
        'lblCircle
        '
        Me.lblCircle.Location = New System.Drawing.Point(552, 16)
        Me.lblCircle.Name = "lblCircle"
        Me.lblCircle.Size = New System.Drawing.Size(100, 20)
        Me.lblCircle.TabIndex = 2
        Me.lblCircle.Text = "Cycle (s)"
        '
        'nudCircle
        '
        Me.nudCircle.Location = New System.Drawing.Point(660, 14)
        Me.nudCircle.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nudCircle.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCircle.Name = "nudCircle"
        Me.nudCircle.Size = New System.Drawing.Size(80, 20)
        Me.nudCircle.TabIndex = 3
        Me.nudCircle.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblXRange
        '
        Me.lblXRange.Location = New System.Drawing.Point(552, 46)
        Me.lblXRange.Name = "lblXRange"
        Me.lblXRange.Size = New System.Drawing.Size(100, 20)
        Me.lblXRange.TabIndex = 4
        Me.lblXRange.Text = "Time span"
        '
        'cboXRange
        '
        Me.cboXRange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXRange.Location = New System.Drawing.Point(660, 44)
        Me.cboXRange.Name = "cboXRange"
        Me.cboXRange.Size = New System.Drawing.Size(120, 21)
        Me.cboXRange.TabIndex = 5
        '
        'grpAxis
        '
        Me.grpAxis.Controls.Add(Me.lblMin)
        Me.grpAxis.Controls.Add(Me.lblMax)
        Me.grpAxis.Controls.Add(Me.lblTitle)
        Me.grpAxis.Controls.Add(Me.lblLeft)
        Me.grpAxis.Controls.Add(Me.nudLeftMin)
        Me.grpAxis.Controls.Add(Me.nudLeftMax)
        Me.grpAxis.Controls.Add(Me.txtLeftTitle)
        Me.grpAxis.Controls.Add(Me.lblRight)
        Me.grpAxis.Controls.Add(Me.nudRightMin)
        Me.grpAxis.Controls.Add(Me.nudRightMax)
        Me.grpAxis.Controls.Add(Me.txtRightTitle)
        Me.grpAxis.Location = New System.Drawing.Point(552, 80)
        Me.grpAxis.Name = "grpAxis"
        Me.grpAxis.Size = New System.Drawing.Size(236, 170)
        Me.grpAxis.TabIndex = 6
        Me.grpAxis.TabStop = False
        Me.grpAxis.Text = "Y axes (min = max: automatic)"
        '
        'lblMin
        '
        Me.lblMin.Location = New System.Drawing.Point(8, 44)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(50, 20)
        Me.lblMin.Text = "Min"
        '
        'lblMax
        '
        Me.lblMax.Location = New System.Drawing.Point(8, 72)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(50, 20)
        Me.lblMax.Text = "Max"
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 100)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(50, 20)
        Me.lblTitle.Text = "Title"
        '
        'lblLeft
        '
        Me.lblLeft.Location = New System.Drawing.Point(60, 20)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(80, 20)
        Me.lblLeft.Text = "Left"
        '
        'nudLeftMin
        '
        Me.nudLeftMin.DecimalPlaces = 1
        Me.nudLeftMin.Location = New System.Drawing.Point(60, 42)
        Me.nudLeftMin.Maximum = New Decimal(New Integer() {29999, 0, 0, 0})
        Me.nudLeftMin.Minimum = New Decimal(New Integer() {19999, 0, 0, -2147483648})
        Me.nudLeftMin.Name = "nudLeftMin"
        Me.nudLeftMin.Size = New System.Drawing.Size(80, 20)
        Me.nudLeftMin.TabIndex = 0
        '
        'nudLeftMax
        '
        Me.nudLeftMax.DecimalPlaces = 1
        Me.nudLeftMax.Location = New System.Drawing.Point(60, 70)
        Me.nudLeftMax.Maximum = New Decimal(New Integer() {29999, 0, 0, 0})
        Me.nudLeftMax.Minimum = New Decimal(New Integer() {19999, 0, 0, -2147483648})
        Me.nudLeftMax.Name = "nudLeftMax"
        Me.nudLeftMax.Size = New System.Drawing.Size(80, 20)
        Me.nudLeftMax.TabIndex = 1
        '
        'txtLeftTitle
        '
        Me.txtLeftTitle.Location = New System.Drawing.Point(60, 98)
        Me.txtLeftTitle.Name = "txtLeftTitle"
        Me.txtLeftTitle.Size = New System.Drawing.Size(80, 20)
        Me.txtLeftTitle.TabIndex = 2
        '
        'lblRight
        '
        Me.lblRight.Location = New System.Drawing.Point(148, 20)
        Me.lblRight.Name = "lblRight"
        Me.lblRight.Size = New System.Drawing.Size(80, 20)
        Me.lblRight.Text = "Right"
        '
        'nudRightMin
        '
        Me.nudRightMin.DecimalPlaces = 1
        Me.nudRightMin.Location = New System.Drawing.Point(148, 42)
        Me.nudRightMin.Maximum = New Decimal(New Integer() {29999, 0, 0, 0})
        Me.nudRightMin.Minimum = New Decimal(New Integer() {19999, 0, 0, -2147483648})
        Me.nudRightMin.Name = "nudRightMin"
        Me.nudRightMin.Size = New System.Drawing.Size(80, 20)
        Me.nudRightMin.TabIndex = 3
        '
        'nudRightMax
        '
        Me.nudRightMax.DecimalPlaces = 1
        Me.nudRightMax.Location = New System.Drawing.Point(148, 70)
        Me.nudRightMax.Maximum = New Decimal(New Integer() {29999, 0, 0, 0})
        Me.nudRightMax.Minimum = New Decimal(New Integer() {19999, 0, 0, -2147483648})
        Me.nudRightMax.Name = "nudRightMax"
        Me.nudRightMax.Size = New System.Drawing.Size(80, 20)
        Me.nudRightMax.TabIndex = 4
        '
        'txtRightTitle
        '
        Me.txtRightTitle.Location = New System.Drawing.Point(148, 98)
        Me.txtRightTitle.Name = "txtRightTitle"
        Me.txtRightTitle.Size = New System.Drawing.Size(80, 20)
        Me.txtRightTitle.TabIndex = 5
        '
        'btnAIBack
        '
        Me.btnAIBack.Location = New System.Drawing.Point(552, 264)
        Me.btnAIBack.Name = "btnAIBack"
        Me.btnAIBack.Size = New System.Drawing.Size(236, 26)
        Me.btnAIBack.TabIndex = 7
        Me.btnAIBack.Text = "Analogue chart background"
        '
        'btnDOBack
        '
        Me.btnDOBack.Location = New System.Drawing.Point(552, 298)
        Me.btnDOBack.Name = "btnDOBack"
        Me.btnDOBack.Size = New System.Drawing.Size(236, 26)
        Me.btnDOBack.TabIndex = 8
        Me.btnDOBack.Text = "Digital chart background"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(600, 634)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 28)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(700, 634)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 28)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'fDlgSet
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(800, 672)
        Me.Controls.Add(Me.grpAI)
        Me.Controls.Add(Me.grpDO)
        Me.Controls.Add(Me.lblCircle)
        Me.Controls.Add(Me.nudCircle)
        Me.Controls.Add(Me.lblXRange)
        Me.Controls.Add(Me.cboXRange)
        Me.Controls.Add(Me.grpAxis)
        Me.Controls.Add(Me.btnAIBack)
        Me.Controls.Add(Me.btnDOBack)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fDlgSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trend settings"
        CType(Me.nudCircle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAxis.ResumeLayout(False)
        Me.grpAxis.PerformLayout()
        CType(Me.nudLeftMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLeftMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRightMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRightMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpAI As System.Windows.Forms.GroupBox
    Friend WithEvents grpDO As System.Windows.Forms.GroupBox
    Friend WithEvents lblCircle As System.Windows.Forms.Label
    Friend WithEvents nudCircle As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblXRange As System.Windows.Forms.Label
    Friend WithEvents cboXRange As System.Windows.Forms.ComboBox
    Friend WithEvents grpAxis As System.Windows.Forms.GroupBox
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblLeft As System.Windows.Forms.Label
    Friend WithEvents nudLeftMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLeftMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtLeftTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblRight As System.Windows.Forms.Label
    Friend WithEvents nudRightMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudRightMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtRightTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnAIBack As System.Windows.Forms.Button
    Friend WithEvents btnDOBack As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
End Class
