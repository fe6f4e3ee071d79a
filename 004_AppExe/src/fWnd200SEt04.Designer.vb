<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWnd200SEt04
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fWnd200SEt04))
        Me.grpBase = New System.Windows.Forms.GroupBox
        Me.ctrlBlind = New AppExe.uCheckBlindControl
        Me.pnlEditIf = New System.Windows.Forms.Panel
        Me.ctrlFunction = New AppExe.uFunctionControl
        Me.pnlBase = New System.Windows.Forms.Panel
        Me.grpBase.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBase
        '
        Me.grpBase.Controls.Add(Me.ctrlBlind)
        Me.grpBase.Controls.Add(Me.pnlEditIf)
        Me.grpBase.Controls.Add(Me.ctrlFunction)
        resources.ApplyResources(Me.grpBase, "grpBase")
        Me.grpBase.Name = "grpBase"
        Me.grpBase.TabStop = False
        '
        'ctrlBlind
        '
        Me.ctrlBlind.IsBlindChecked = False
        resources.ApplyResources(Me.ctrlBlind, "ctrlBlind")
        Me.ctrlBlind.Name = "ctrlBlind"
        Me.ctrlBlind.SetNo = "0"
        '
        'pnlEditIf
        '
        resources.ApplyResources(Me.pnlEditIf, "pnlEditIf")
        Me.pnlEditIf.Name = "pnlEditIf"
        '
        'ctrlFunction
        '
        Me.ctrlFunction.BlindVisible = True
        resources.ApplyResources(Me.ctrlFunction, "ctrlFunction")
        Me.ctrlFunction.Name = "ctrlFunction"
        Me.ctrlFunction.SelectVisible = True
        '
        'pnlBase
        '
        resources.ApplyResources(Me.pnlBase, "pnlBase")
        Me.pnlBase.Controls.Add(Me.grpBase)
        Me.pnlBase.Name = "pnlBase"
        '
        'fWnd200SEt04
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "fWnd200SEt04"
        Me.grpBase.ResumeLayout(False)
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents ctrlBlind As AppExe.uCheckBlindControl
    Friend WithEvents ctrlFunction As AppExe.uFunctionControl
    Friend WithEvents pnlEditIf As System.Windows.Forms.Panel
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
End Class
