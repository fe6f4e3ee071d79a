<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWndComSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fWndComSettings))
        Me.grpBase = New System.Windows.Forms.GroupBox
        Me.grpUseLDW = New System.Windows.Forms.GroupBox
        Me.chkUseLDW = New System.Windows.Forms.CheckBox
        Me.btnAllCancel = New System.Windows.Forms.Button
        Me.btnAllSelect = New System.Windows.Forms.Button
        Me.ctrlBlindSelecter = New AppExe.uBlindSelecter
        Me.grpKeyLoc = New System.Windows.Forms.GroupBox
        Me.chkKeyLoc = New System.Windows.Forms.CheckBox
        Me.grp09 = New System.Windows.Forms.GroupBox
        Me.lblVer = New System.Windows.Forms.Label
        Me.btnVer = New System.Windows.Forms.Button
        Me.grp00 = New System.Windows.Forms.GroupBox
        Me.btnApply = New System.Windows.Forms.Button
        Me.grp03 = New System.Windows.Forms.GroupBox
        Me.nudAddress = New SystemDef.NotWheelNumericUpDown
        Me.grp02 = New System.Windows.Forms.GroupBox
        Me.cboBcc = New SystemDef.NotWheelComboBox
        Me.grp06 = New System.Windows.Forms.GroupBox
        Me.nudTimeOut = New SystemDef.NotWheelNumericUpDown
        Me.nudRetryCount = New SystemDef.NotWheelNumericUpDown
        Me.lblTitle06 = New System.Windows.Forms.Label
        Me.lblTitle09 = New System.Windows.Forms.Label
        Me.lblTitle08 = New System.Windows.Forms.Label
        Me.grp05 = New System.Windows.Forms.GroupBox
        Me.nudSmplTime = New SystemDef.NotWheelNumericUpDown
        Me.lblTitle07 = New System.Windows.Forms.Label
        Me.grp01 = New System.Windows.Forms.GroupBox
        Me.cboStopBit = New SystemDef.NotWheelComboBox
        Me.cboPort = New SystemDef.NotWheelComboBox
        Me.cboParity = New SystemDef.NotWheelComboBox
        Me.cboDataLen = New SystemDef.NotWheelComboBox
        Me.cboBaudrate = New SystemDef.NotWheelComboBox
        Me.lblTitle05 = New System.Windows.Forms.Label
        Me.lblTitle04 = New System.Windows.Forms.Label
        Me.lblTitle03 = New System.Windows.Forms.Label
        Me.lblTitle02 = New System.Windows.Forms.Label
        Me.lblTitle01 = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grp07 = New System.Windows.Forms.GroupBox
        Me.ctrlErrStatus = New AppExe.uLampControl
        Me.ctrlSndStatus = New AppExe.uLampControl
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblRcvData = New System.Windows.Forms.Label
        Me.txtSndCmd = New System.Windows.Forms.TextBox
        Me.lblTitle14 = New System.Windows.Forms.Label
        Me.lblTitle11 = New System.Windows.Forms.Label
        Me.lblTitle12 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnSndCmd = New System.Windows.Forms.Button
        Me.pnlBase = New System.Windows.Forms.Panel
        Me.grpBase.SuspendLayout()
        Me.grpUseLDW.SuspendLayout()
        Me.grpKeyLoc.SuspendLayout()
        Me.grp09.SuspendLayout()
        Me.grp00.SuspendLayout()
        Me.grp03.SuspendLayout()
        CType(Me.nudAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp02.SuspendLayout()
        Me.grp06.SuspendLayout()
        CType(Me.nudTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRetryCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp05.SuspendLayout()
        CType(Me.nudSmplTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp01.SuspendLayout()
        Me.grp07.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBase
        '
        Me.grpBase.Controls.Add(Me.grpUseLDW)
        Me.grpBase.Controls.Add(Me.btnAllCancel)
        Me.grpBase.Controls.Add(Me.btnAllSelect)
        Me.grpBase.Controls.Add(Me.ctrlBlindSelecter)
        Me.grpBase.Controls.Add(Me.grpKeyLoc)
        Me.grpBase.Controls.Add(Me.grp09)
        Me.grpBase.Controls.Add(Me.grp00)
        Me.grpBase.Controls.Add(Me.btnHelp)
        Me.grpBase.Controls.Add(Me.grp07)
        resources.ApplyResources(Me.grpBase, "grpBase")
        Me.grpBase.Name = "grpBase"
        Me.grpBase.TabStop = False
        '
        'grpUseLDW
        '
        Me.grpUseLDW.Controls.Add(Me.chkUseLDW)
        resources.ApplyResources(Me.grpUseLDW, "grpUseLDW")
        Me.grpUseLDW.Name = "grpUseLDW"
        Me.grpUseLDW.TabStop = False
        '
        'chkUseLDW
        '
        resources.ApplyResources(Me.chkUseLDW, "chkUseLDW")
        Me.chkUseLDW.Name = "chkUseLDW"
        Me.chkUseLDW.UseVisualStyleBackColor = True
        '
        'btnAllCancel
        '
        resources.ApplyResources(Me.btnAllCancel, "btnAllCancel")
        Me.btnAllCancel.Name = "btnAllCancel"
        Me.btnAllCancel.UseVisualStyleBackColor = True
        '
        'btnAllSelect
        '
        resources.ApplyResources(Me.btnAllSelect, "btnAllSelect")
        Me.btnAllSelect.Name = "btnAllSelect"
        Me.btnAllSelect.UseVisualStyleBackColor = True
        '
        'ctrlBlindSelecter
        '
        resources.ApplyResources(Me.ctrlBlindSelecter, "ctrlBlindSelecter")
        Me.ctrlBlindSelecter.MaximumSize = New System.Drawing.Size(350, 200)
        Me.ctrlBlindSelecter.MinimumSize = New System.Drawing.Size(270, 80)
        Me.ctrlBlindSelecter.Name = "ctrlBlindSelecter"
        Me.ctrlBlindSelecter.WorkTypeSetting = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200
        Me.ctrlBlindSelecter.WorkVerSetting = SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper
        '
        'grpKeyLoc
        '
        Me.grpKeyLoc.Controls.Add(Me.chkKeyLoc)
        resources.ApplyResources(Me.grpKeyLoc, "grpKeyLoc")
        Me.grpKeyLoc.Name = "grpKeyLoc"
        Me.grpKeyLoc.TabStop = False
        '
        'chkKeyLoc
        '
        resources.ApplyResources(Me.chkKeyLoc, "chkKeyLoc")
        Me.chkKeyLoc.Name = "chkKeyLoc"
        Me.chkKeyLoc.UseVisualStyleBackColor = True
        '
        'grp09
        '
        Me.grp09.Controls.Add(Me.lblVer)
        Me.grp09.Controls.Add(Me.btnVer)
        resources.ApplyResources(Me.grp09, "grp09")
        Me.grp09.Name = "grp09"
        Me.grp09.TabStop = False
        '
        'lblVer
        '
        resources.ApplyResources(Me.lblVer, "lblVer")
        Me.lblVer.Name = "lblVer"
        '
        'btnVer
        '
        resources.ApplyResources(Me.btnVer, "btnVer")
        Me.btnVer.Name = "btnVer"
        Me.btnVer.UseVisualStyleBackColor = True
        '
        'grp00
        '
        Me.grp00.Controls.Add(Me.btnApply)
        Me.grp00.Controls.Add(Me.grp03)
        Me.grp00.Controls.Add(Me.grp02)
        Me.grp00.Controls.Add(Me.grp06)
        Me.grp00.Controls.Add(Me.grp05)
        Me.grp00.Controls.Add(Me.grp01)
        resources.ApplyResources(Me.grp00, "grp00")
        Me.grp00.Name = "grp00"
        Me.grp00.TabStop = False
        '
        'btnApply
        '
        resources.ApplyResources(Me.btnApply, "btnApply")
        Me.btnApply.Name = "btnApply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'grp03
        '
        Me.grp03.Controls.Add(Me.nudAddress)
        resources.ApplyResources(Me.grp03, "grp03")
        Me.grp03.Name = "grp03"
        Me.grp03.TabStop = False
        '
        'nudAddress
        '
        resources.ApplyResources(Me.nudAddress, "nudAddress")
        Me.nudAddress.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudAddress.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAddress.Name = "nudAddress"
        Me.nudAddress.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'grp02
        '
        Me.grp02.Controls.Add(Me.cboBcc)
        resources.ApplyResources(Me.grp02, "grp02")
        Me.grp02.Name = "grp02"
        Me.grp02.TabStop = False
        '
        'cboBcc
        '
        Me.cboBcc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBcc.FormattingEnabled = True
        resources.ApplyResources(Me.cboBcc, "cboBcc")
        Me.cboBcc.Name = "cboBcc"
        '
        'grp06
        '
        Me.grp06.Controls.Add(Me.nudTimeOut)
        Me.grp06.Controls.Add(Me.nudRetryCount)
        Me.grp06.Controls.Add(Me.lblTitle06)
        Me.grp06.Controls.Add(Me.lblTitle09)
        Me.grp06.Controls.Add(Me.lblTitle08)
        resources.ApplyResources(Me.grp06, "grp06")
        Me.grp06.Name = "grp06"
        Me.grp06.TabStop = False
        '
        'nudTimeOut
        '
        resources.ApplyResources(Me.nudTimeOut, "nudTimeOut")
        Me.nudTimeOut.Name = "nudTimeOut"
        '
        'nudRetryCount
        '
        resources.ApplyResources(Me.nudRetryCount, "nudRetryCount")
        Me.nudRetryCount.Name = "nudRetryCount"
        '
        'lblTitle06
        '
        resources.ApplyResources(Me.lblTitle06, "lblTitle06")
        Me.lblTitle06.Name = "lblTitle06"
        '
        'lblTitle09
        '
        resources.ApplyResources(Me.lblTitle09, "lblTitle09")
        Me.lblTitle09.Name = "lblTitle09"
        '
        'lblTitle08
        '
        resources.ApplyResources(Me.lblTitle08, "lblTitle08")
        Me.lblTitle08.Name = "lblTitle08"
        '
        'grp05
        '
        Me.grp05.Controls.Add(Me.nudSmplTime)
        Me.grp05.Controls.Add(Me.lblTitle07)
        resources.ApplyResources(Me.grp05, "grp05")
        Me.grp05.Name = "grp05"
        Me.grp05.TabStop = False
        '
        'nudSmplTime
        '
        resources.ApplyResources(Me.nudSmplTime, "nudSmplTime")
        Me.nudSmplTime.Name = "nudSmplTime"
        '
        'lblTitle07
        '
        resources.ApplyResources(Me.lblTitle07, "lblTitle07")
        Me.lblTitle07.Name = "lblTitle07"
        '
        'grp01
        '
        Me.grp01.Controls.Add(Me.cboStopBit)
        Me.grp01.Controls.Add(Me.cboPort)
        Me.grp01.Controls.Add(Me.cboParity)
        Me.grp01.Controls.Add(Me.cboDataLen)
        Me.grp01.Controls.Add(Me.cboBaudrate)
        Me.grp01.Controls.Add(Me.lblTitle05)
        Me.grp01.Controls.Add(Me.lblTitle04)
        Me.grp01.Controls.Add(Me.lblTitle03)
        Me.grp01.Controls.Add(Me.lblTitle02)
        Me.grp01.Controls.Add(Me.lblTitle01)
        resources.ApplyResources(Me.grp01, "grp01")
        Me.grp01.Name = "grp01"
        Me.grp01.TabStop = False
        '
        'cboStopBit
        '
        Me.cboStopBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopBit.FormattingEnabled = True
        resources.ApplyResources(Me.cboStopBit, "cboStopBit")
        Me.cboStopBit.Name = "cboStopBit"
        '
        'cboPort
        '
        Me.cboPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPort.FormattingEnabled = True
        resources.ApplyResources(Me.cboPort, "cboPort")
        Me.cboPort.Name = "cboPort"
        '
        'cboParity
        '
        Me.cboParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParity.FormattingEnabled = True
        resources.ApplyResources(Me.cboParity, "cboParity")
        Me.cboParity.Name = "cboParity"
        '
        'cboDataLen
        '
        Me.cboDataLen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataLen.FormattingEnabled = True
        resources.ApplyResources(Me.cboDataLen, "cboDataLen")
        Me.cboDataLen.Name = "cboDataLen"
        '
        'cboBaudrate
        '
        Me.cboBaudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaudrate.FormattingEnabled = True
        resources.ApplyResources(Me.cboBaudrate, "cboBaudrate")
        Me.cboBaudrate.Name = "cboBaudrate"
        '
        'lblTitle05
        '
        resources.ApplyResources(Me.lblTitle05, "lblTitle05")
        Me.lblTitle05.Name = "lblTitle05"
        '
        'lblTitle04
        '
        resources.ApplyResources(Me.lblTitle04, "lblTitle04")
        Me.lblTitle04.Name = "lblTitle04"
        '
        'lblTitle03
        '
        resources.ApplyResources(Me.lblTitle03, "lblTitle03")
        Me.lblTitle03.Name = "lblTitle03"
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
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'grp07
        '
        Me.grp07.Controls.Add(Me.ctrlErrStatus)
        Me.grp07.Controls.Add(Me.ctrlSndStatus)
        Me.grp07.Controls.Add(Me.Label2)
        Me.grp07.Controls.Add(Me.Label1)
        Me.grp07.Controls.Add(Me.lblRcvData)
        Me.grp07.Controls.Add(Me.txtSndCmd)
        Me.grp07.Controls.Add(Me.lblTitle14)
        Me.grp07.Controls.Add(Me.lblTitle11)
        Me.grp07.Controls.Add(Me.lblTitle12)
        Me.grp07.Controls.Add(Me.Label12)
        Me.grp07.Controls.Add(Me.btnSndCmd)
        resources.ApplyResources(Me.grp07, "grp07")
        Me.grp07.Name = "grp07"
        Me.grp07.TabStop = False
        '
        'ctrlErrStatus
        '
        Me.ctrlErrStatus.LampStatus = SystemDef.SystemDefWrap.cSystemDef.LAMP_STATUS.IDEL
        resources.ApplyResources(Me.ctrlErrStatus, "ctrlErrStatus")
        Me.ctrlErrStatus.Name = "ctrlErrStatus"
        '
        'ctrlSndStatus
        '
        Me.ctrlSndStatus.LampStatus = SystemDef.SystemDefWrap.cSystemDef.LAMP_STATUS.IDEL
        resources.ApplyResources(Me.ctrlSndStatus, "ctrlSndStatus")
        Me.ctrlSndStatus.Name = "ctrlSndStatus"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblRcvData
        '
        Me.lblRcvData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblRcvData, "lblRcvData")
        Me.lblRcvData.Name = "lblRcvData"
        '
        'txtSndCmd
        '
        resources.ApplyResources(Me.txtSndCmd, "txtSndCmd")
        Me.txtSndCmd.Name = "txtSndCmd"
        '
        'lblTitle14
        '
        resources.ApplyResources(Me.lblTitle14, "lblTitle14")
        Me.lblTitle14.Name = "lblTitle14"
        '
        'lblTitle11
        '
        resources.ApplyResources(Me.lblTitle11, "lblTitle11")
        Me.lblTitle11.Name = "lblTitle11"
        '
        'lblTitle12
        '
        resources.ApplyResources(Me.lblTitle12, "lblTitle12")
        Me.lblTitle12.Name = "lblTitle12"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'btnSndCmd
        '
        resources.ApplyResources(Me.btnSndCmd, "btnSndCmd")
        Me.btnSndCmd.Name = "btnSndCmd"
        Me.btnSndCmd.UseVisualStyleBackColor = True
        '
        'pnlBase
        '
        resources.ApplyResources(Me.pnlBase, "pnlBase")
        Me.pnlBase.Controls.Add(Me.grpBase)
        Me.pnlBase.Name = "pnlBase"
        '
        'fWndComSettings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "fWndComSettings"
        Me.grpBase.ResumeLayout(False)
        Me.grpUseLDW.ResumeLayout(False)
        Me.grpKeyLoc.ResumeLayout(False)
        Me.grp09.ResumeLayout(False)
        Me.grp00.ResumeLayout(False)
        Me.grp03.ResumeLayout(False)
        CType(Me.nudAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp02.ResumeLayout(False)
        Me.grp06.ResumeLayout(False)
        Me.grp06.PerformLayout()
        CType(Me.nudTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRetryCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp05.ResumeLayout(False)
        Me.grp05.PerformLayout()
        CType(Me.nudSmplTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp01.ResumeLayout(False)
        Me.grp01.PerformLayout()
        Me.grp07.ResumeLayout(False)
        Me.grp07.PerformLayout()
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents grp01 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitle06 As System.Windows.Forms.Label
    Friend WithEvents lblTitle05 As System.Windows.Forms.Label
    Friend WithEvents lblTitle04 As System.Windows.Forms.Label
    Friend WithEvents lblTitle03 As System.Windows.Forms.Label
    Friend WithEvents lblTitle02 As System.Windows.Forms.Label
    Friend WithEvents lblTitle01 As System.Windows.Forms.Label
    Friend WithEvents grp05 As System.Windows.Forms.GroupBox
    Friend WithEvents grp06 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitle08 As System.Windows.Forms.Label
    Friend WithEvents lblTitle07 As System.Windows.Forms.Label
    Friend WithEvents grp07 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSndCmd As System.Windows.Forms.Button
    Friend WithEvents lblRcvData As System.Windows.Forms.Label
    Friend WithEvents txtSndCmd As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle14 As System.Windows.Forms.Label
    Friend WithEvents lblTitle11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblTitle12 As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grp03 As System.Windows.Forms.GroupBox
    Friend WithEvents grp02 As System.Windows.Forms.GroupBox
    Friend WithEvents grp00 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grp09 As System.Windows.Forms.GroupBox
    Friend WithEvents btnVer As System.Windows.Forms.Button
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents ctrlSndStatus As AppExe.uLampControl
    Friend WithEvents ctrlErrStatus As AppExe.uLampControl
    Friend WithEvents grpKeyLoc As System.Windows.Forms.GroupBox
    Friend WithEvents chkKeyLoc As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents ctrlBlindSelecter As AppExe.uBlindSelecter
    Friend WithEvents btnAllSelect As System.Windows.Forms.Button
    Friend WithEvents btnAllCancel As System.Windows.Forms.Button
    Friend WithEvents grpUseLDW As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseLDW As System.Windows.Forms.CheckBox
    Friend WithEvents lblTitle09 As System.Windows.Forms.Label
    Friend WithEvents nudSmplTime As SystemDef.NotWheelNumericUpDown
    Friend WithEvents nudAddress As SystemDef.NotWheelNumericUpDown
    Friend WithEvents cboBcc As SystemDef.NotWheelComboBox
    Friend WithEvents cboStopBit As SystemDef.NotWheelComboBox
    Friend WithEvents cboPort As SystemDef.NotWheelComboBox
    Friend WithEvents cboParity As SystemDef.NotWheelComboBox
    Friend WithEvents cboDataLen As SystemDef.NotWheelComboBox
    Friend WithEvents cboBaudrate As SystemDef.NotWheelComboBox
    Friend WithEvents nudTimeOut As SystemDef.NotWheelNumericUpDown
    Friend WithEvents nudRetryCount As SystemDef.NotWheelNumericUpDown
End Class
