<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uMainControl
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uMainControl))
        Me.ctrlRs232c = New Rs232cControl.uRs232cControl
        Me.tmrPooling = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'ctrlRs232c
        '
        Me.ctrlRs232c.BackgroundImage = CType(resources.GetObject("ctrlRs232c.BackgroundImage"), System.Drawing.Image)
        Me.ctrlRs232c.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctrlRs232c.Location = New System.Drawing.Point(216, 152)
        Me.ctrlRs232c.Name = "ctrlRs232c"
        Me.ctrlRs232c.OsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN
        Me.ctrlRs232c.Size = New System.Drawing.Size(168, 200)
        Me.ctrlRs232c.TabIndex = 0
        Me.ctrlRs232c.Visible = False
        '
        'tmrPooling
        '
        Me.tmrPooling.Interval = 1000
        '
        'uMainControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.MainControl
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Controls.Add(Me.ctrlRs232c)
        Me.Name = "uMainControl"
        Me.Size = New System.Drawing.Size(411, 384)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ctrlRs232c As Rs232cControl.uRs232cControl
    Friend WithEvents tmrPooling As System.Windows.Forms.Timer
End Class
