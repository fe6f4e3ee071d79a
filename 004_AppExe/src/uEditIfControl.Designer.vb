<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uEditIfControl
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.chkSelect = New System.Windows.Forms.CheckBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.nudValue = New SystemDef.NotWheelNumericUpDown
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.lblValue = New System.Windows.Forms.Label
        Me.cboValue1 = New SystemDef.NotWheelComboBox
        Me.cboValue2 = New SystemDef.NotWheelComboBox
        Me.cboValue3 = New SystemDef.NotWheelComboBox
        Me.cboValue4 = New SystemDef.NotWheelComboBox
        Me.lblUnit1 = New System.Windows.Forms.Label
        Me.lblUnit2 = New System.Windows.Forms.Label
        Me.lblUnit3 = New System.Windows.Forms.Label
        Me.lblUnit4 = New System.Windows.Forms.Label
        Me.lblUnit = New System.Windows.Forms.Label
        Me.chkBlind = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.tipMessage = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.nudValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkSelect
        '
        Me.chkSelect.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkSelect.Location = New System.Drawing.Point(0, 5)
        Me.chkSelect.Name = "chkSelect"
        Me.chkSelect.Size = New System.Drawing.Size(60, 30)
        Me.chkSelect.TabIndex = 0
        Me.chkSelect.Text = "XXXX"
        Me.chkSelect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSelect.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(62, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(98, 40)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "lblTitle"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudValue
        '
        Me.nudValue.Location = New System.Drawing.Point(162, 10)
        Me.nudValue.Name = "nudValue"
        Me.nudValue.Size = New System.Drawing.Size(120, 19)
        Me.nudValue.TabIndex = 2
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(162, 10)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(120, 19)
        Me.txtValue.TabIndex = 3
        Me.txtValue.Visible = False
        '
        'lblValue
        '
        Me.lblValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValue.Location = New System.Drawing.Point(162, 10)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(120, 19)
        Me.lblValue.TabIndex = 4
        Me.lblValue.Text = "lblValue"
        Me.lblValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblValue.Visible = False
        '
        'cboValue1
        '
        Me.cboValue1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboValue1.Location = New System.Drawing.Point(162, 10)
        Me.cboValue1.Name = "cboValue1"
        Me.cboValue1.Size = New System.Drawing.Size(120, 20)
        Me.cboValue1.TabIndex = 5
        Me.cboValue1.Visible = False
        '
        'cboValue2
        '
        Me.cboValue2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboValue2.Location = New System.Drawing.Point(162, 10)
        Me.cboValue2.Name = "cboValue2"
        Me.cboValue2.Size = New System.Drawing.Size(120, 20)
        Me.cboValue2.TabIndex = 6
        Me.cboValue2.Visible = False
        '
        'cboValue3
        '
        Me.cboValue3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboValue3.Location = New System.Drawing.Point(162, 10)
        Me.cboValue3.Name = "cboValue3"
        Me.cboValue3.Size = New System.Drawing.Size(120, 20)
        Me.cboValue3.TabIndex = 7
        Me.cboValue3.Visible = False
        '
        'cboValue4
        '
        Me.cboValue4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboValue4.Location = New System.Drawing.Point(162, 10)
        Me.cboValue4.Name = "cboValue4"
        Me.cboValue4.Size = New System.Drawing.Size(120, 20)
        Me.cboValue4.TabIndex = 8
        Me.cboValue4.Visible = False
        '
        'lblUnit1
        '
        Me.lblUnit1.Location = New System.Drawing.Point(162, 0)
        Me.lblUnit1.Name = "lblUnit1"
        Me.lblUnit1.Size = New System.Drawing.Size(40, 40)
        Me.lblUnit1.TabIndex = 9
        Me.lblUnit1.Text = "lblUnit1"
        Me.lblUnit1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUnit1.Visible = False
        '
        'lblUnit2
        '
        Me.lblUnit2.Location = New System.Drawing.Point(162, 0)
        Me.lblUnit2.Name = "lblUnit2"
        Me.lblUnit2.Size = New System.Drawing.Size(40, 40)
        Me.lblUnit2.TabIndex = 10
        Me.lblUnit2.Text = "lblUnit2"
        Me.lblUnit2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUnit2.Visible = False
        '
        'lblUnit3
        '
        Me.lblUnit3.Location = New System.Drawing.Point(162, 0)
        Me.lblUnit3.Name = "lblUnit3"
        Me.lblUnit3.Size = New System.Drawing.Size(40, 40)
        Me.lblUnit3.TabIndex = 11
        Me.lblUnit3.Text = "lblUnit3"
        Me.lblUnit3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUnit3.Visible = False
        '
        'lblUnit4
        '
        Me.lblUnit4.Location = New System.Drawing.Point(162, 0)
        Me.lblUnit4.Name = "lblUnit4"
        Me.lblUnit4.Size = New System.Drawing.Size(40, 40)
        Me.lblUnit4.TabIndex = 12
        Me.lblUnit4.Text = "lblUnit4"
        Me.lblUnit4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUnit4.Visible = False
        '
        'lblUnit
        '
        Me.lblUnit.Location = New System.Drawing.Point(558, 0)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(56, 40)
        Me.lblUnit.TabIndex = 13
        Me.lblUnit.Text = "lblUnit"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkBlind
        '
        Me.chkBlind.Location = New System.Drawing.Point(616, 10)
        Me.chkBlind.Name = "chkBlind"
        Me.chkBlind.Size = New System.Drawing.Size(40, 20)
        Me.chkBlind.TabIndex = 14
        Me.chkBlind.Text = "B"
        Me.chkBlind.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(658, 6)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(28, 28)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'uEditIfControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.chkSelect)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.nudValue)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.cboValue1)
        Me.Controls.Add(Me.cboValue2)
        Me.Controls.Add(Me.cboValue3)
        Me.Controls.Add(Me.cboValue4)
        Me.Controls.Add(Me.lblUnit1)
        Me.Controls.Add(Me.lblUnit2)
        Me.Controls.Add(Me.lblUnit3)
        Me.Controls.Add(Me.lblUnit4)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.chkBlind)
        Me.Controls.Add(Me.btnHelp)
        Me.Name = "uEditIfControl"
        Me.Size = New System.Drawing.Size(688, 40)
        CType(Me.nudValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkSelect As System.Windows.Forms.CheckBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents nudValue As SystemDef.NotWheelNumericUpDown
    Public WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Public WithEvents cboValue1 As SystemDef.NotWheelComboBox
    Public WithEvents cboValue2 As SystemDef.NotWheelComboBox
    Public WithEvents cboValue3 As SystemDef.NotWheelComboBox
    Public WithEvents cboValue4 As SystemDef.NotWheelComboBox
    Friend WithEvents lblUnit1 As System.Windows.Forms.Label
    Friend WithEvents lblUnit2 As System.Windows.Forms.Label
    Friend WithEvents lblUnit3 As System.Windows.Forms.Label
    Friend WithEvents lblUnit4 As System.Windows.Forms.Label
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents chkBlind As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents tipMessage As System.Windows.Forms.ToolTip

End Class
