<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uFunctionControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uFunctionControl))
        Me.pnl01Select = New System.Windows.Forms.Panel
        Me.btnAllOn = New System.Windows.Forms.Button
        Me.btnAllOff = New System.Windows.Forms.Button
        Me.pnl03Blind = New System.Windows.Forms.Panel
        Me.btnAllBon = New System.Windows.Forms.Button
        Me.btnAllBoff = New System.Windows.Forms.Button
        Me.pnl02 = New System.Windows.Forms.Panel
        Me.pctColor3 = New System.Windows.Forms.PictureBox
        Me.lblTitle04 = New System.Windows.Forms.Label
        Me.pctColor2 = New System.Windows.Forms.PictureBox
        Me.lblTitle03 = New System.Windows.Forms.Label
        Me.pctColor1 = New System.Windows.Forms.PictureBox
        Me.lblTitle02 = New System.Windows.Forms.Label
        Me.lblTitle01 = New System.Windows.Forms.Label
        Me.pnl01Select.SuspendLayout()
        Me.pnl03Blind.SuspendLayout()
        Me.pnl02.SuspendLayout()
        CType(Me.pctColor3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctColor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctColor1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl01Select
        '
        Me.pnl01Select.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnl01Select.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl01Select.Controls.Add(Me.btnAllOn)
        Me.pnl01Select.Controls.Add(Me.btnAllOff)
        resources.ApplyResources(Me.pnl01Select, "pnl01Select")
        Me.pnl01Select.Name = "pnl01Select"
        '
        'btnAllOn
        '
        resources.ApplyResources(Me.btnAllOn, "btnAllOn")
        Me.btnAllOn.Name = "btnAllOn"
        Me.btnAllOn.UseVisualStyleBackColor = True
        '
        'btnAllOff
        '
        resources.ApplyResources(Me.btnAllOff, "btnAllOff")
        Me.btnAllOff.Name = "btnAllOff"
        Me.btnAllOff.UseVisualStyleBackColor = True
        '
        'pnl03Blind
        '
        Me.pnl03Blind.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnl03Blind.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl03Blind.Controls.Add(Me.btnAllBon)
        Me.pnl03Blind.Controls.Add(Me.btnAllBoff)
        resources.ApplyResources(Me.pnl03Blind, "pnl03Blind")
        Me.pnl03Blind.Name = "pnl03Blind"
        '
        'btnAllBon
        '
        resources.ApplyResources(Me.btnAllBon, "btnAllBon")
        Me.btnAllBon.Name = "btnAllBon"
        Me.btnAllBon.UseVisualStyleBackColor = True
        '
        'btnAllBoff
        '
        resources.ApplyResources(Me.btnAllBoff, "btnAllBoff")
        Me.btnAllBoff.Name = "btnAllBoff"
        Me.btnAllBoff.UseVisualStyleBackColor = True
        '
        'pnl02
        '
        Me.pnl02.BackColor = System.Drawing.SystemColors.Window
        Me.pnl02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl02.Controls.Add(Me.pctColor3)
        Me.pnl02.Controls.Add(Me.lblTitle04)
        Me.pnl02.Controls.Add(Me.pctColor2)
        Me.pnl02.Controls.Add(Me.lblTitle03)
        Me.pnl02.Controls.Add(Me.pctColor1)
        Me.pnl02.Controls.Add(Me.lblTitle02)
        Me.pnl02.Controls.Add(Me.lblTitle01)
        resources.ApplyResources(Me.pnl02, "pnl02")
        Me.pnl02.Name = "pnl02"
        '
        'pctColor3
        '
        Me.pctColor3.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pctColor3, "pctColor3")
        Me.pctColor3.Name = "pctColor3"
        Me.pctColor3.TabStop = False
        '
        'lblTitle04
        '
        resources.ApplyResources(Me.lblTitle04, "lblTitle04")
        Me.lblTitle04.Name = "lblTitle04"
        '
        'pctColor2
        '
        Me.pctColor2.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.pctColor2, "pctColor2")
        Me.pctColor2.Name = "pctColor2"
        Me.pctColor2.TabStop = False
        '
        'lblTitle03
        '
        resources.ApplyResources(Me.lblTitle03, "lblTitle03")
        Me.lblTitle03.Name = "lblTitle03"
        '
        'pctColor1
        '
        Me.pctColor1.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.pctColor1, "pctColor1")
        Me.pctColor1.Name = "pctColor1"
        Me.pctColor1.TabStop = False
        '
        'lblTitle02
        '
        resources.ApplyResources(Me.lblTitle02, "lblTitle02")
        Me.lblTitle02.Name = "lblTitle02"
        '
        'lblTitle01
        '
        resources.ApplyResources(Me.lblTitle01, "lblTitle01")
        Me.lblTitle01.Name = "lblTitle01"
        '
        'uFunctionControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pnl02)
        Me.Controls.Add(Me.pnl03Blind)
        Me.Controls.Add(Me.pnl01Select)
        Me.Name = "uFunctionControl"
        resources.ApplyResources(Me, "$this")
        Me.pnl01Select.ResumeLayout(False)
        Me.pnl03Blind.ResumeLayout(False)
        Me.pnl02.ResumeLayout(False)
        Me.pnl02.PerformLayout()
        CType(Me.pctColor3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctColor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctColor1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnl01Select As System.Windows.Forms.Panel
    Private WithEvents pnl03Blind As System.Windows.Forms.Panel
    Private WithEvents pnl02 As System.Windows.Forms.Panel
    Private WithEvents pctColor3 As System.Windows.Forms.PictureBox
    Private WithEvents lblTitle04 As System.Windows.Forms.Label
    Private WithEvents pctColor2 As System.Windows.Forms.PictureBox
    Private WithEvents lblTitle03 As System.Windows.Forms.Label
    Private WithEvents pctColor1 As System.Windows.Forms.PictureBox
    Private WithEvents lblTitle02 As System.Windows.Forms.Label
    Private WithEvents lblTitle01 As System.Windows.Forms.Label
    Private WithEvents btnAllOff As System.Windows.Forms.Button
    Private WithEvents btnAllOn As System.Windows.Forms.Button
    Private WithEvents btnAllBon As System.Windows.Forms.Button
    Private WithEvents btnAllBoff As System.Windows.Forms.Button

End Class
