<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWnd200Bank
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fWnd200Bank))
        Me.grpBase = New System.Windows.Forms.GroupBox
        Me.grpBankRW = New System.Windows.Forms.GroupBox
        Me.uchkBankRW = New AppExe.uCheckSelect
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.grpRdo = New System.Windows.Forms.GroupBox
        Me.lblErrMsg = New System.Windows.Forms.Label
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.lblTitle01 = New System.Windows.Forms.Label
        Me.lblTitle08 = New System.Windows.Forms.Label
        Me.lblTitle02 = New System.Windows.Forms.Label
        Me.lblTitle07 = New System.Windows.Forms.Label
        Me.lblTitle03 = New System.Windows.Forms.Label
        Me.lblTitle06 = New System.Windows.Forms.Label
        Me.lblTitle04 = New System.Windows.Forms.Label
        Me.lblTitle05 = New System.Windows.Forms.Label
        Me.ctrlFunction = New AppExe.uFunctionControl
        Me.pnlBase = New System.Windows.Forms.Panel
        Me.grpBase.SuspendLayout()
        Me.grpBankRW.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlControl.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBase
        '
        Me.grpBase.Controls.Add(Me.grpBankRW)
        Me.grpBase.Controls.Add(Me.PictureBox1)
        Me.grpBase.Controls.Add(Me.grpRdo)
        Me.grpBase.Controls.Add(Me.lblErrMsg)
        Me.grpBase.Controls.Add(Me.pnlControl)
        Me.grpBase.Controls.Add(Me.ctrlFunction)
        resources.ApplyResources(Me.grpBase, "grpBase")
        Me.grpBase.Name = "grpBase"
        Me.grpBase.TabStop = False
        '
        'grpBankRW
        '
        Me.grpBankRW.Controls.Add(Me.uchkBankRW)
        resources.ApplyResources(Me.grpBankRW, "grpBankRW")
        Me.grpBankRW.Name = "grpBankRW"
        Me.grpBankRW.TabStop = False
        '
        'uchkBankRW
        '
        resources.ApplyResources(Me.uchkBankRW, "uchkBankRW")
        Me.uchkBankRW.Name = "uchkBankRW"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'grpRdo
        '
        resources.ApplyResources(Me.grpRdo, "grpRdo")
        Me.grpRdo.Name = "grpRdo"
        Me.grpRdo.TabStop = False
        '
        'lblErrMsg
        '
        resources.ApplyResources(Me.lblErrMsg, "lblErrMsg")
        Me.lblErrMsg.Name = "lblErrMsg"
        '
        'pnlControl
        '
        resources.ApplyResources(Me.pnlControl, "pnlControl")
        Me.pnlControl.Controls.Add(Me.lblTitle01)
        Me.pnlControl.Controls.Add(Me.lblTitle08)
        Me.pnlControl.Controls.Add(Me.lblTitle02)
        Me.pnlControl.Controls.Add(Me.lblTitle07)
        Me.pnlControl.Controls.Add(Me.lblTitle03)
        Me.pnlControl.Controls.Add(Me.lblTitle06)
        Me.pnlControl.Controls.Add(Me.lblTitle04)
        Me.pnlControl.Controls.Add(Me.lblTitle05)
        Me.pnlControl.Name = "pnlControl"
        '
        'lblTitle01
        '
        resources.ApplyResources(Me.lblTitle01, "lblTitle01")
        Me.lblTitle01.Name = "lblTitle01"
        '
        'lblTitle08
        '
        resources.ApplyResources(Me.lblTitle08, "lblTitle08")
        Me.lblTitle08.Name = "lblTitle08"
        '
        'lblTitle02
        '
        resources.ApplyResources(Me.lblTitle02, "lblTitle02")
        Me.lblTitle02.Name = "lblTitle02"
        '
        'lblTitle07
        '
        resources.ApplyResources(Me.lblTitle07, "lblTitle07")
        Me.lblTitle07.Name = "lblTitle07"
        '
        'lblTitle03
        '
        resources.ApplyResources(Me.lblTitle03, "lblTitle03")
        Me.lblTitle03.Name = "lblTitle03"
        '
        'lblTitle06
        '
        resources.ApplyResources(Me.lblTitle06, "lblTitle06")
        Me.lblTitle06.Name = "lblTitle06"
        '
        'lblTitle04
        '
        resources.ApplyResources(Me.lblTitle04, "lblTitle04")
        Me.lblTitle04.Name = "lblTitle04"
        '
        'lblTitle05
        '
        resources.ApplyResources(Me.lblTitle05, "lblTitle05")
        Me.lblTitle05.Name = "lblTitle05"
        '
        'ctrlFunction
        '
        Me.ctrlFunction.BlindVisible = False
        resources.ApplyResources(Me.ctrlFunction, "ctrlFunction")
        Me.ctrlFunction.Name = "ctrlFunction"
        Me.ctrlFunction.SelectVisible = False
        '
        'pnlBase
        '
        resources.ApplyResources(Me.pnlBase, "pnlBase")
        Me.pnlBase.Controls.Add(Me.grpBase)
        Me.pnlBase.Name = "pnlBase"
        '
        'fWnd200Bank
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "fWnd200Bank"
        Me.grpBase.ResumeLayout(False)
        Me.grpBankRW.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlControl.ResumeLayout(False)
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents ctrlFunction As AppExe.uFunctionControl
    Friend WithEvents lblTitle08 As System.Windows.Forms.Label
    Friend WithEvents lblTitle07 As System.Windows.Forms.Label
    Friend WithEvents lblTitle06 As System.Windows.Forms.Label
    Friend WithEvents lblTitle05 As System.Windows.Forms.Label
    Friend WithEvents lblTitle04 As System.Windows.Forms.Label
    Friend WithEvents lblTitle03 As System.Windows.Forms.Label
    Friend WithEvents lblTitle02 As System.Windows.Forms.Label
    Friend WithEvents lblTitle01 As System.Windows.Forms.Label
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents lblErrMsg As System.Windows.Forms.Label
    Friend WithEvents grpRdo As System.Windows.Forms.GroupBox
    Friend WithEvents grpBankRW As System.Windows.Forms.GroupBox
    Friend WithEvents uchkBankRW As AppExe.uCheckSelect
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox


End Class
