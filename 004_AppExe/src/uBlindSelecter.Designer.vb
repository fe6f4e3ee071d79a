<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uBlindSelecter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uBlindSelecter))
        Me.grpBlindDisplay = New System.Windows.Forms.GroupBox
        Me.pnlBlindProcon = New System.Windows.Forms.Panel
        Me.chkBlindPrgStartStop = New System.Windows.Forms.CheckBox
        Me.chkBlindStepTime = New System.Windows.Forms.CheckBox
        Me.chkBlindStepSv = New System.Windows.Forms.CheckBox
        Me.pnlBlindTimer = New System.Windows.Forms.Panel
        Me.chkBlindTimer3 = New System.Windows.Forms.CheckBox
        Me.chkBlindTimer2 = New System.Windows.Forms.CheckBox
        Me.chkBlindTimer1 = New System.Windows.Forms.CheckBox
        Me.pnlBlindBasic = New System.Windows.Forms.Panel
        Me.btnAllBoff = New System.Windows.Forms.Button
        Me.btnAllBon = New System.Windows.Forms.Button
        Me.chkBlindPv = New System.Windows.Forms.CheckBox
        Me.chkBlindSv = New System.Windows.Forms.CheckBox
        Me.grpBlindDisplay.SuspendLayout()
        Me.pnlBlindProcon.SuspendLayout()
        Me.pnlBlindTimer.SuspendLayout()
        Me.pnlBlindBasic.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBlindDisplay
        '
        resources.ApplyResources(Me.grpBlindDisplay, "grpBlindDisplay")
        Me.grpBlindDisplay.Controls.Add(Me.pnlBlindProcon)
        Me.grpBlindDisplay.Controls.Add(Me.pnlBlindTimer)
        Me.grpBlindDisplay.Controls.Add(Me.pnlBlindBasic)
        Me.grpBlindDisplay.Name = "grpBlindDisplay"
        Me.grpBlindDisplay.TabStop = False
        '
        'pnlBlindProcon
        '
        Me.pnlBlindProcon.Controls.Add(Me.chkBlindPrgStartStop)
        Me.pnlBlindProcon.Controls.Add(Me.chkBlindStepTime)
        Me.pnlBlindProcon.Controls.Add(Me.chkBlindStepSv)
        resources.ApplyResources(Me.pnlBlindProcon, "pnlBlindProcon")
        Me.pnlBlindProcon.Name = "pnlBlindProcon"
        '
        'chkBlindPrgStartStop
        '
        resources.ApplyResources(Me.chkBlindPrgStartStop, "chkBlindPrgStartStop")
        Me.chkBlindPrgStartStop.AutoEllipsis = True
        Me.chkBlindPrgStartStop.Name = "chkBlindPrgStartStop"
        Me.chkBlindPrgStartStop.UseVisualStyleBackColor = True
        '
        'chkBlindStepTime
        '
        resources.ApplyResources(Me.chkBlindStepTime, "chkBlindStepTime")
        Me.chkBlindStepTime.Name = "chkBlindStepTime"
        Me.chkBlindStepTime.UseVisualStyleBackColor = True
        '
        'chkBlindStepSv
        '
        resources.ApplyResources(Me.chkBlindStepSv, "chkBlindStepSv")
        Me.chkBlindStepSv.Name = "chkBlindStepSv"
        Me.chkBlindStepSv.UseVisualStyleBackColor = True
        '
        'pnlBlindTimer
        '
        Me.pnlBlindTimer.Controls.Add(Me.chkBlindTimer3)
        Me.pnlBlindTimer.Controls.Add(Me.chkBlindTimer2)
        Me.pnlBlindTimer.Controls.Add(Me.chkBlindTimer1)
        resources.ApplyResources(Me.pnlBlindTimer, "pnlBlindTimer")
        Me.pnlBlindTimer.Name = "pnlBlindTimer"
        '
        'chkBlindTimer3
        '
        resources.ApplyResources(Me.chkBlindTimer3, "chkBlindTimer3")
        Me.chkBlindTimer3.Name = "chkBlindTimer3"
        Me.chkBlindTimer3.UseVisualStyleBackColor = True
        '
        'chkBlindTimer2
        '
        resources.ApplyResources(Me.chkBlindTimer2, "chkBlindTimer2")
        Me.chkBlindTimer2.Name = "chkBlindTimer2"
        Me.chkBlindTimer2.UseVisualStyleBackColor = True
        '
        'chkBlindTimer1
        '
        resources.ApplyResources(Me.chkBlindTimer1, "chkBlindTimer1")
        Me.chkBlindTimer1.Name = "chkBlindTimer1"
        Me.chkBlindTimer1.UseVisualStyleBackColor = True
        '
        'pnlBlindBasic
        '
        Me.pnlBlindBasic.Controls.Add(Me.btnAllBoff)
        Me.pnlBlindBasic.Controls.Add(Me.btnAllBon)
        Me.pnlBlindBasic.Controls.Add(Me.chkBlindPv)
        Me.pnlBlindBasic.Controls.Add(Me.chkBlindSv)
        resources.ApplyResources(Me.pnlBlindBasic, "pnlBlindBasic")
        Me.pnlBlindBasic.Name = "pnlBlindBasic"
        '
        'btnAllBoff
        '
        resources.ApplyResources(Me.btnAllBoff, "btnAllBoff")
        Me.btnAllBoff.Name = "btnAllBoff"
        Me.btnAllBoff.UseVisualStyleBackColor = True
        '
        'btnAllBon
        '
        resources.ApplyResources(Me.btnAllBon, "btnAllBon")
        Me.btnAllBon.Name = "btnAllBon"
        Me.btnAllBon.UseVisualStyleBackColor = True
        '
        'chkBlindPv
        '
        resources.ApplyResources(Me.chkBlindPv, "chkBlindPv")
        Me.chkBlindPv.Name = "chkBlindPv"
        Me.chkBlindPv.UseVisualStyleBackColor = True
        '
        'chkBlindSv
        '
        resources.ApplyResources(Me.chkBlindSv, "chkBlindSv")
        Me.chkBlindSv.Name = "chkBlindSv"
        Me.chkBlindSv.UseVisualStyleBackColor = True
        '
        'uBlindSelecter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.grpBlindDisplay)
        Me.Name = "uBlindSelecter"
        resources.ApplyResources(Me, "$this")
        Me.grpBlindDisplay.ResumeLayout(False)
        Me.pnlBlindProcon.ResumeLayout(False)
        Me.pnlBlindTimer.ResumeLayout(False)
        Me.pnlBlindBasic.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents grpBlindDisplay As System.Windows.Forms.GroupBox
    Private WithEvents pnlBlindProcon As System.Windows.Forms.Panel
    Private WithEvents pnlBlindTimer As System.Windows.Forms.Panel
    Private WithEvents pnlBlindBasic As System.Windows.Forms.Panel
    Private WithEvents chkBlindPrgStartStop As System.Windows.Forms.CheckBox
    Private WithEvents chkBlindStepTime As System.Windows.Forms.CheckBox
    Private WithEvents chkBlindStepSv As System.Windows.Forms.CheckBox
    Private WithEvents chkBlindTimer3 As System.Windows.Forms.CheckBox
    Private WithEvents chkBlindTimer2 As System.Windows.Forms.CheckBox
    Private WithEvents chkBlindTimer1 As System.Windows.Forms.CheckBox
    Private WithEvents chkBlindPv As System.Windows.Forms.CheckBox
    Private WithEvents chkBlindSv As System.Windows.Forms.CheckBox
    Friend WithEvents btnAllBoff As System.Windows.Forms.Button
    Friend WithEvents btnAllBon As System.Windows.Forms.Button

End Class
