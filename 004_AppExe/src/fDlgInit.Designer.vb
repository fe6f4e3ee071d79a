<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fDlgInit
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fDlgInit))
        Me.grpBase = New System.Windows.Forms.GroupBox
        Me.rdoType2 = New System.Windows.Forms.RadioButton
        Me.rdoType3 = New System.Windows.Forms.RadioButton
        Me.rdoType1 = New System.Windows.Forms.RadioButton
        Me.ctrlButton = New AppExe.uButtonControl
        Me.grpBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBase
        '
        Me.grpBase.Controls.Add(Me.rdoType2)
        Me.grpBase.Controls.Add(Me.rdoType3)
        Me.grpBase.Controls.Add(Me.rdoType1)
        resources.ApplyResources(Me.grpBase, "grpBase")
        Me.grpBase.Name = "grpBase"
        Me.grpBase.TabStop = False
        '
        'rdoType2
        '
        resources.ApplyResources(Me.rdoType2, "rdoType2")
        Me.rdoType2.Name = "rdoType2"
        Me.rdoType2.UseVisualStyleBackColor = True
        '
        'rdoType3
        '
        resources.ApplyResources(Me.rdoType3, "rdoType3")
        Me.rdoType3.Name = "rdoType3"
        Me.rdoType3.UseVisualStyleBackColor = True
        '
        'rdoType1
        '
        resources.ApplyResources(Me.rdoType1, "rdoType1")
        Me.rdoType1.Checked = True
        Me.rdoType1.Name = "rdoType1"
        Me.rdoType1.TabStop = True
        Me.rdoType1.UseVisualStyleBackColor = True
        '
        'ctrlButton
        '
        Me.ctrlButton.ApplyEnabled = False
        Me.ctrlButton.ButtonType = AppExe.uButtonControl.enumButtonType.OkCancel
        resources.ApplyResources(Me.ctrlButton, "ctrlButton")
        Me.ctrlButton.Name = "ctrlButton"
        '
        'fDlgInit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.ctrlButton)
        Me.Controls.Add(Me.grpBase)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fDlgInit"
        Me.TopMost = True
        Me.grpBase.ResumeLayout(False)
        Me.grpBase.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents rdoType3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoType1 As System.Windows.Forms.RadioButton
    Friend WithEvents ctrlButton As AppExe.uButtonControl
    Friend WithEvents rdoType2 As System.Windows.Forms.RadioButton
End Class
