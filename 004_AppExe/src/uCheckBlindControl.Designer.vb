<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uCheckBlindControl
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
        Me.chkBlind = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'chkBlind
        '
        Me.chkBlind.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkBlind.Location = New System.Drawing.Point(8, 8)
        Me.chkBlind.Name = "chkBlind"
        Me.chkBlind.Size = New System.Drawing.Size(128, 24)
        Me.chkBlind.TabIndex = 19
        Me.chkBlind.Text = "chkBlind"
        Me.chkBlind.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkBlind.UseVisualStyleBackColor = True
        '
        'uCheckBlindControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.chkBlind)
        Me.Name = "uCheckBlindControl"
        Me.Size = New System.Drawing.Size(150, 40)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkBlind As System.Windows.Forms.CheckBox

End Class
