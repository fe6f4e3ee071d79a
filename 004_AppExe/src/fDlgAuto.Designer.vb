<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fDlgAuto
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
        Me.components = New System.ComponentModel.Container
        Me.lblPVTitle = New System.Windows.Forms.Label
        Me.lblPV = New System.Windows.Forms.Label
        Me.lblSVTitle = New System.Windows.Forms.Label
        Me.lblSV = New System.Windows.Forms.Label
        Me.lblMV1Title = New System.Windows.Forms.Label
        Me.lblMV1 = New System.Windows.Forms.Label
        Me.lblMV2Title = New System.Windows.Forms.Label
        Me.lblMV2 = New System.Windows.Forms.Label
        Me.lblOM1Title = New System.Windows.Forms.Label
        Me.lblOM1 = New System.Windows.Forms.Label
        Me.lblOM2Title = New System.Windows.Forms.Label
        Me.lblOM2 = New System.Windows.Forms.Label
        Me.lblEM1Title = New System.Windows.Forms.Label
        Me.lblEM1 = New System.Windows.Forms.Label
        Me.lblCNTTitle = New System.Windows.Forms.Label
        Me.lblCNT = New System.Windows.Forms.Label
        Me.lblUnit = New System.Windows.Forms.Label
        Me.btnStart = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.chkLog = New System.Windows.Forms.CheckBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblLogFile = New System.Windows.Forms.Label
        Me.tmrLog = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblPVTitle
        '
        Me.lblPVTitle.Location = New System.Drawing.Point(12, 16)
        Me.lblPVTitle.Name = "lblPVTitle"
        Me.lblPVTitle.Size = New System.Drawing.Size(50, 20)
        Me.lblPVTitle.Text = "PV"
        '
        'lblPV
        '
        Me.lblPV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPV.Location = New System.Drawing.Point(68, 12)
        Me.lblPV.Name = "lblPV"
        Me.lblPV.Size = New System.Drawing.Size(100, 22)
        Me.lblPV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSVTitle
        '
        Me.lblSVTitle.Location = New System.Drawing.Point(12, 44)
        Me.lblSVTitle.Name = "lblSVTitle"
        Me.lblSVTitle.Size = New System.Drawing.Size(50, 20)
        Me.lblSVTitle.Text = "SV"
        '
        'lblSV
        '
        Me.lblSV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSV.Location = New System.Drawing.Point(68, 40)
        Me.lblSV.Name = "lblSV"
        Me.lblSV.Size = New System.Drawing.Size(100, 22)
        Me.lblSV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMV1Title
        '
        Me.lblMV1Title.Location = New System.Drawing.Point(12, 72)
        Me.lblMV1Title.Name = "lblMV1Title"
        Me.lblMV1Title.Size = New System.Drawing.Size(50, 20)
        Me.lblMV1Title.Text = "MV1"
        '
        'lblMV1
        '
        Me.lblMV1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMV1.Location = New System.Drawing.Point(68, 68)
        Me.lblMV1.Name = "lblMV1"
        Me.lblMV1.Size = New System.Drawing.Size(100, 22)
        Me.lblMV1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMV2Title
        '
        Me.lblMV2Title.Location = New System.Drawing.Point(12, 100)
        Me.lblMV2Title.Name = "lblMV2Title"
        Me.lblMV2Title.Size = New System.Drawing.Size(50, 20)
        Me.lblMV2Title.Text = "MV2"
        '
        'lblMV2
        '
        Me.lblMV2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMV2.Location = New System.Drawing.Point(68, 96)
        Me.lblMV2.Name = "lblMV2"
        Me.lblMV2.Size = New System.Drawing.Size(100, 22)
        Me.lblMV2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOM1Title
        '
        Me.lblOM1Title.Location = New System.Drawing.Point(12, 128)
        Me.lblOM1Title.Name = "lblOM1Title"
        Me.lblOM1Title.Size = New System.Drawing.Size(50, 20)
        Me.lblOM1Title.Text = "OM1"
        '
        'lblOM1
        '
        Me.lblOM1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOM1.Location = New System.Drawing.Point(68, 124)
        Me.lblOM1.Name = "lblOM1"
        Me.lblOM1.Size = New System.Drawing.Size(100, 22)
        Me.lblOM1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOM2Title
        '
        Me.lblOM2Title.Location = New System.Drawing.Point(12, 156)
        Me.lblOM2Title.Name = "lblOM2Title"
        Me.lblOM2Title.Size = New System.Drawing.Size(50, 20)
        Me.lblOM2Title.Text = "OM2"
        '
        'lblOM2
        '
        Me.lblOM2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOM2.Location = New System.Drawing.Point(68, 152)
        Me.lblOM2.Name = "lblOM2"
        Me.lblOM2.Size = New System.Drawing.Size(100, 22)
        Me.lblOM2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEM1Title
        '
        Me.lblEM1Title.Location = New System.Drawing.Point(12, 184)
        Me.lblEM1Title.Name = "lblEM1Title"
        Me.lblEM1Title.Size = New System.Drawing.Size(50, 20)
        Me.lblEM1Title.Text = "EM1"
        '
        'lblEM1
        '
        Me.lblEM1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEM1.Location = New System.Drawing.Point(68, 180)
        Me.lblEM1.Name = "lblEM1"
        Me.lblEM1.Size = New System.Drawing.Size(100, 22)
        Me.lblEM1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCNTTitle
        '
        Me.lblCNTTitle.Location = New System.Drawing.Point(12, 212)
        Me.lblCNTTitle.Name = "lblCNTTitle"
        Me.lblCNTTitle.Size = New System.Drawing.Size(50, 20)
        Me.lblCNTTitle.Text = "CNT"
        '
        'lblCNT
        '
        Me.lblCNT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCNT.Location = New System.Drawing.Point(68, 208)
        Me.lblCNT.Name = "lblCNT"
        Me.lblCNT.Size = New System.Drawing.Size(100, 22)
        Me.lblCNT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUnit
        '
        Me.lblUnit.Location = New System.Drawing.Point(174, 16)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(40, 20)
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(230, 12)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(90, 26)
        Me.btnStart.Text = "Start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Enabled = False
        Me.btnStop.Location = New System.Drawing.Point(230, 44)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(90, 26)
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'chkLog
        '
        Me.chkLog.Location = New System.Drawing.Point(230, 80)
        Me.chkLog.Name = "chkLog"
        Me.chkLog.Size = New System.Drawing.Size(90, 22)
        Me.chkLog.Text = "Log"
        Me.chkLog.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(230, 208)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 26)
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblLogFile
        '
        Me.lblLogFile.AutoEllipsis = True
        Me.lblLogFile.Location = New System.Drawing.Point(12, 240)
        Me.lblLogFile.Name = "lblLogFile"
        Me.lblLogFile.Size = New System.Drawing.Size(308, 20)
        '
        'tmrLog
        '
        Me.tmrLog.Interval = 1000
        '
        'fDlgAuto
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(332, 268)
        Me.Controls.Add(Me.lblPVTitle)
        Me.Controls.Add(Me.lblPV)
        Me.Controls.Add(Me.lblSVTitle)
        Me.Controls.Add(Me.lblSV)
        Me.Controls.Add(Me.lblMV1Title)
        Me.Controls.Add(Me.lblMV1)
        Me.Controls.Add(Me.lblMV2Title)
        Me.Controls.Add(Me.lblMV2)
        Me.Controls.Add(Me.lblOM1Title)
        Me.Controls.Add(Me.lblOM1)
        Me.Controls.Add(Me.lblOM2Title)
        Me.Controls.Add(Me.lblOM2)
        Me.Controls.Add(Me.lblEM1Title)
        Me.Controls.Add(Me.lblEM1)
        Me.Controls.Add(Me.lblCNTTitle)
        Me.Controls.Add(Me.lblCNT)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.chkLog)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblLogFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fDlgAuto"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Auto"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPVTitle As System.Windows.Forms.Label
    Friend WithEvents lblPV As System.Windows.Forms.Label
    Friend WithEvents lblSVTitle As System.Windows.Forms.Label
    Friend WithEvents lblSV As System.Windows.Forms.Label
    Friend WithEvents lblMV1Title As System.Windows.Forms.Label
    Friend WithEvents lblMV1 As System.Windows.Forms.Label
    Friend WithEvents lblMV2Title As System.Windows.Forms.Label
    Friend WithEvents lblMV2 As System.Windows.Forms.Label
    Friend WithEvents lblOM1Title As System.Windows.Forms.Label
    Friend WithEvents lblOM1 As System.Windows.Forms.Label
    Friend WithEvents lblOM2Title As System.Windows.Forms.Label
    Friend WithEvents lblOM2 As System.Windows.Forms.Label
    Friend WithEvents lblEM1Title As System.Windows.Forms.Label
    Friend WithEvents lblEM1 As System.Windows.Forms.Label
    Friend WithEvents lblCNTTitle As System.Windows.Forms.Label
    Friend WithEvents lblCNT As System.Windows.Forms.Label
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents chkLog As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblLogFile As System.Windows.Forms.Label
    Friend WithEvents tmrLog As System.Windows.Forms.Timer
End Class
