<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uLampControl
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pctBase = New System.Windows.Forms.PictureBox
        CType(Me.pctBase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pctBase
        '
        Me.pctBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pctBase.Location = New System.Drawing.Point(0, 0)
        Me.pctBase.Name = "pctBase"
        Me.pctBase.Size = New System.Drawing.Size(150, 150)
        Me.pctBase.TabIndex = 0
        Me.pctBase.TabStop = False
        '
        'uLampControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pctBase)
        Me.Name = "uLampControl"
        CType(Me.pctBase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pctBase As System.Windows.Forms.PictureBox

End Class
