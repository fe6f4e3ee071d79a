<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWnd200SEt18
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fWnd200SEt18))
        Me.grpBase = New System.Windows.Forms.GroupBox()
        Me.grpInitialize = New System.Windows.Forms.GroupBox()
        Me.btnInitialize = New System.Windows.Forms.Button()
        Me.grpBackup = New System.Windows.Forms.GroupBox()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.pnlEditIf = New System.Windows.Forms.Panel()
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.ctrlValue12 = New AppExe.uEditIfControl()
        Me.ctrlValue11 = New AppExe.uEditIfControl()
        Me.ctrlValue07 = New AppExe.uEditIfControl()
        Me.ctrlValue10 = New AppExe.uEditIfControl()
        Me.ctrlValue08 = New AppExe.uEditIfControl()
        Me.ctrlValue09 = New AppExe.uEditIfControl()
        Me.ctrlValue00 = New AppExe.uEditIfControl()
        Me.ctrlValue06 = New AppExe.uEditIfControl()
        Me.ctrlValue02 = New AppExe.uEditIfControl()
        Me.ctrlValue05 = New AppExe.uEditIfControl()
        Me.ctrlValue03 = New AppExe.uEditIfControl()
        Me.ctrlValue01 = New AppExe.uEditIfControl()
        Me.ctrlValue04 = New AppExe.uEditIfControl()
        Me.ctrlBlind = New AppExe.uCheckBlindControl()
        Me.ctrlFunction = New AppExe.uFunctionControl()
        Me.grpBase.SuspendLayout
        Me.grpInitialize.SuspendLayout
        Me.grpBackup.SuspendLayout
        Me.pnlEditIf.SuspendLayout
        Me.pnlBase.SuspendLayout
        Me.SuspendLayout
        '
        'grpBase
        '
        Me.grpBase.Controls.Add(Me.grpInitialize)
        Me.grpBase.Controls.Add(Me.grpBackup)
        Me.grpBase.Controls.Add(Me.pnlEditIf)
        Me.grpBase.Controls.Add(Me.ctrlBlind)
        Me.grpBase.Controls.Add(Me.ctrlFunction)
        resources.ApplyResources(Me.grpBase, "grpBase")
        Me.grpBase.Name = "grpBase"
        Me.grpBase.TabStop = false
        '
        'grpInitialize
        '
        Me.grpInitialize.Controls.Add(Me.btnInitialize)
        resources.ApplyResources(Me.grpInitialize, "grpInitialize")
        Me.grpInitialize.Name = "grpInitialize"
        Me.grpInitialize.TabStop = false
        '
        'btnInitialize
        '
        resources.ApplyResources(Me.btnInitialize, "btnInitialize")
        Me.btnInitialize.Name = "btnInitialize"
        Me.btnInitialize.UseVisualStyleBackColor = true
        '
        'grpBackup
        '
        Me.grpBackup.Controls.Add(Me.btnBackup)
        resources.ApplyResources(Me.grpBackup, "grpBackup")
        Me.grpBackup.Name = "grpBackup"
        Me.grpBackup.TabStop = false
        '
        'btnBackup
        '
        resources.ApplyResources(Me.btnBackup, "btnBackup")
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.UseVisualStyleBackColor = true
        '
        'pnlEditIf
        '
        resources.ApplyResources(Me.pnlEditIf, "pnlEditIf")
        Me.pnlEditIf.Controls.Add(Me.ctrlValue12)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue11)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue07)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue10)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue08)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue09)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue00)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue06)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue02)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue05)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue03)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue01)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue04)
        Me.pnlEditIf.Name = "pnlEditIf"
        '
        'pnlBase
        '
        resources.ApplyResources(Me.pnlBase, "pnlBase")
        Me.pnlBase.Controls.Add(Me.grpBase)
        Me.pnlBase.Name = "pnlBase"
        '
        'ctrlValue12
        '
        Me.ctrlValue12.BlindEnabled = true
        Me.ctrlValue12.BlindVisible = false
        Me.ctrlValue12.CaptionButton = "XXXX"
        Me.ctrlValue12.CaptionTitle = "lblTitle"
        Me.ctrlValue12.ChangeMessage = 0
        Me.ctrlValue12.ComboCount = 1
        Me.ctrlValue12.ComboPosition = 0
        Me.ctrlValue12.ComboValue = New String(-1) {}
        Me.ctrlValue12.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue12, "ctrlValue12")
        Me.ctrlValue12.HelpVisible = true
        Me.ctrlValue12.IsBlindChecked = false
        Me.ctrlValue12.IsComboSelectedIndex = -1
        Me.ctrlValue12.IsComboSingleValue = -1!
        Me.ctrlValue12.IsComboText = "-1"
        Me.ctrlValue12.IsComboValue = -1
        Me.ctrlValue12.IsComboValueString = "-1"
        Me.ctrlValue12.IsLabelValue = "lblValue"
        Me.ctrlValue12.IsNumericValue = 0D
        Me.ctrlValue12.IsSelectChecked = false
        Me.ctrlValue12.IsTextValue = ""
        Me.ctrlValue12.IsUnit = "lblUnit"
        Me.ctrlValue12.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue12.ItemType = 3
        Me.ctrlValue12.LimitMessage = 0
        Me.ctrlValue12.LocationButtion = 176
        Me.ctrlValue12.Name = "ctrlValue12"
        Me.ctrlValue12.SelectEnabled = true
        Me.ctrlValue12.SelectVisible = false
        Me.ctrlValue12.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue12.SetValueEnabled = true
        Me.ctrlValue12.Tag = ""
        Me.ctrlValue12.TextLength = 4
        '
        'ctrlValue11
        '
        Me.ctrlValue11.BlindEnabled = True
        Me.ctrlValue11.BlindVisible = True
        Me.ctrlValue11.CaptionButton = "XXXX"
        Me.ctrlValue11.CaptionTitle = "lblTitle"
        Me.ctrlValue11.ChangeMessage = 0
        Me.ctrlValue11.ComboCount = 1
        Me.ctrlValue11.ComboPosition = 0
        Me.ctrlValue11.ComboValue = New String(-1) {}
        Me.ctrlValue11.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue11, "ctrlValue11")
        Me.ctrlValue11.HelpVisible = True
        Me.ctrlValue11.IsBlindChecked = False
        Me.ctrlValue11.IsComboSelectedIndex = -1
        Me.ctrlValue11.IsComboSingleValue = -1.0!
        Me.ctrlValue11.IsComboText = "-1"
        Me.ctrlValue11.IsComboValue = -1
        Me.ctrlValue11.IsComboValueString = "-1"
        Me.ctrlValue11.IsLabelValue = "lblValue"
        Me.ctrlValue11.IsNumericValue = 0D
        Me.ctrlValue11.IsSelectChecked = False
        Me.ctrlValue11.IsTextValue = ""
        Me.ctrlValue11.IsUnit = "lblUnit"
        Me.ctrlValue11.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue11.ItemType = 1
        Me.ctrlValue11.LimitMessage = 0
        Me.ctrlValue11.LocationButtion = 176
        Me.ctrlValue11.Name = "ctrlValue11"
        Me.ctrlValue11.SelectEnabled = True
        Me.ctrlValue11.SelectVisible = True
        Me.ctrlValue11.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue11.SetValueEnabled = True
        Me.ctrlValue11.Tag = ""
        Me.ctrlValue11.TextLength = 32767
        '
        'ctrlValue07
        '
        Me.ctrlValue07.BlindEnabled = true
        Me.ctrlValue07.BlindVisible = true
        Me.ctrlValue07.CaptionButton = "XXXX"
        Me.ctrlValue07.CaptionTitle = "lblTitle"
        Me.ctrlValue07.ChangeMessage = 0
        Me.ctrlValue07.ComboCount = 1
        Me.ctrlValue07.ComboPosition = 0
        Me.ctrlValue07.ComboValue = New String(-1) {}
        Me.ctrlValue07.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue07, "ctrlValue07")
        Me.ctrlValue07.HelpVisible = true
        Me.ctrlValue07.IsBlindChecked = false
        Me.ctrlValue07.IsComboSelectedIndex = -1
        Me.ctrlValue07.IsComboSingleValue = -1!
        Me.ctrlValue07.IsComboText = "-1"
        Me.ctrlValue07.IsComboValue = -1
        Me.ctrlValue07.IsComboValueString = "-1"
        Me.ctrlValue07.IsLabelValue = "lblValue"
        Me.ctrlValue07.IsNumericValue = 0D
        Me.ctrlValue07.IsSelectChecked = false
        Me.ctrlValue07.IsTextValue = ""
        Me.ctrlValue07.IsUnit = "lblUnit"
        Me.ctrlValue07.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue07.ItemType = 1
        Me.ctrlValue07.LimitMessage = 0
        Me.ctrlValue07.LocationButtion = 176
        Me.ctrlValue07.Name = "ctrlValue07"
        Me.ctrlValue07.SelectEnabled = true
        Me.ctrlValue07.SelectVisible = true
        Me.ctrlValue07.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue07.SetValueEnabled = true
        Me.ctrlValue07.Tag = ""
        Me.ctrlValue07.TextLength = 32767
        '
        'ctrlValue10
        '
        Me.ctrlValue10.BlindEnabled = true
        Me.ctrlValue10.BlindVisible = true
        Me.ctrlValue10.CaptionButton = "XXXX"
        Me.ctrlValue10.CaptionTitle = "lblTitle"
        Me.ctrlValue10.ChangeMessage = 0
        Me.ctrlValue10.ComboCount = 1
        Me.ctrlValue10.ComboPosition = 0
        Me.ctrlValue10.ComboValue = New String(-1) {}
        Me.ctrlValue10.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue10, "ctrlValue10")
        Me.ctrlValue10.HelpVisible = true
        Me.ctrlValue10.IsBlindChecked = false
        Me.ctrlValue10.IsComboSelectedIndex = -1
        Me.ctrlValue10.IsComboSingleValue = -1!
        Me.ctrlValue10.IsComboText = "-1"
        Me.ctrlValue10.IsComboValue = -1
        Me.ctrlValue10.IsComboValueString = "-1"
        Me.ctrlValue10.IsLabelValue = "lblValue"
        Me.ctrlValue10.IsNumericValue = 0D
        Me.ctrlValue10.IsSelectChecked = false
        Me.ctrlValue10.IsTextValue = ""
        Me.ctrlValue10.IsUnit = "lblUnit"
        Me.ctrlValue10.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue10.ItemType = -1
        Me.ctrlValue10.LimitMessage = 0
        Me.ctrlValue10.LocationButtion = 176
        Me.ctrlValue10.Name = "ctrlValue10"
        Me.ctrlValue10.SelectEnabled = true
        Me.ctrlValue10.SelectVisible = true
        Me.ctrlValue10.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue10.SetValueEnabled = true
        Me.ctrlValue10.Tag = ""
        Me.ctrlValue10.TextLength = 32767
        '
        'ctrlValue08
        '
        Me.ctrlValue08.BlindEnabled = true
        Me.ctrlValue08.BlindVisible = true
        Me.ctrlValue08.CaptionButton = "XXXX"
        Me.ctrlValue08.CaptionTitle = "lblTitle"
        Me.ctrlValue08.ChangeMessage = 0
        Me.ctrlValue08.ComboCount = 1
        Me.ctrlValue08.ComboPosition = 0
        Me.ctrlValue08.ComboValue = New String(-1) {}
        Me.ctrlValue08.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue08, "ctrlValue08")
        Me.ctrlValue08.HelpVisible = true
        Me.ctrlValue08.IsBlindChecked = false
        Me.ctrlValue08.IsComboSelectedIndex = -1
        Me.ctrlValue08.IsComboSingleValue = -1!
        Me.ctrlValue08.IsComboText = "-1"
        Me.ctrlValue08.IsComboValue = -1
        Me.ctrlValue08.IsComboValueString = "-1"
        Me.ctrlValue08.IsLabelValue = "lblValue"
        Me.ctrlValue08.IsNumericValue = 0D
        Me.ctrlValue08.IsSelectChecked = false
        Me.ctrlValue08.IsTextValue = ""
        Me.ctrlValue08.IsUnit = "lblUnit"
        Me.ctrlValue08.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue08.ItemType = 1
        Me.ctrlValue08.LimitMessage = 0
        Me.ctrlValue08.LocationButtion = 176
        Me.ctrlValue08.Name = "ctrlValue08"
        Me.ctrlValue08.SelectEnabled = true
        Me.ctrlValue08.SelectVisible = true
        Me.ctrlValue08.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue08.SetValueEnabled = true
        Me.ctrlValue08.Tag = ""
        Me.ctrlValue08.TextLength = 32767
        '
        'ctrlValue09
        '
        Me.ctrlValue09.BlindEnabled = true
        Me.ctrlValue09.BlindVisible = true
        Me.ctrlValue09.CaptionButton = "XXXX"
        Me.ctrlValue09.CaptionTitle = "lblTitle"
        Me.ctrlValue09.ChangeMessage = 0
        Me.ctrlValue09.ComboCount = 1
        Me.ctrlValue09.ComboPosition = 0
        Me.ctrlValue09.ComboValue = New String(-1) {}
        Me.ctrlValue09.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue09, "ctrlValue09")
        Me.ctrlValue09.HelpVisible = true
        Me.ctrlValue09.IsBlindChecked = false
        Me.ctrlValue09.IsComboSelectedIndex = -1
        Me.ctrlValue09.IsComboSingleValue = -1!
        Me.ctrlValue09.IsComboText = "-1"
        Me.ctrlValue09.IsComboValue = -1
        Me.ctrlValue09.IsComboValueString = "-1"
        Me.ctrlValue09.IsLabelValue = "lblValue"
        Me.ctrlValue09.IsNumericValue = 0D
        Me.ctrlValue09.IsSelectChecked = false
        Me.ctrlValue09.IsTextValue = ""
        Me.ctrlValue09.IsUnit = "lblUnit"
        Me.ctrlValue09.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue09.ItemType = 1
        Me.ctrlValue09.LimitMessage = 0
        Me.ctrlValue09.LocationButtion = 176
        Me.ctrlValue09.Name = "ctrlValue09"
        Me.ctrlValue09.SelectEnabled = true
        Me.ctrlValue09.SelectVisible = true
        Me.ctrlValue09.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue09.SetValueEnabled = true
        Me.ctrlValue09.Tag = ""
        Me.ctrlValue09.TextLength = 32767
        '
        'ctrlValue00
        '
        Me.ctrlValue00.BlindEnabled = true
        Me.ctrlValue00.BlindVisible = true
        Me.ctrlValue00.CaptionButton = "XXXX"
        Me.ctrlValue00.CaptionTitle = "lblTitle"
        Me.ctrlValue00.ChangeMessage = 0
        Me.ctrlValue00.ComboCount = 1
        Me.ctrlValue00.ComboPosition = 0
        Me.ctrlValue00.ComboValue = New String(-1) {}
        Me.ctrlValue00.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue00, "ctrlValue00")
        Me.ctrlValue00.HelpVisible = true
        Me.ctrlValue00.IsBlindChecked = false
        Me.ctrlValue00.IsComboSelectedIndex = -1
        Me.ctrlValue00.IsComboSingleValue = -1!
        Me.ctrlValue00.IsComboText = "-1"
        Me.ctrlValue00.IsComboValue = -1
        Me.ctrlValue00.IsComboValueString = "-1"
        Me.ctrlValue00.IsLabelValue = "lblValue"
        Me.ctrlValue00.IsNumericValue = 0D
        Me.ctrlValue00.IsSelectChecked = false
        Me.ctrlValue00.IsTextValue = ""
        Me.ctrlValue00.IsUnit = "lblUnit"
        Me.ctrlValue00.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue00.ItemType = 1
        Me.ctrlValue00.LimitMessage = 0
        Me.ctrlValue00.LocationButtion = 176
        Me.ctrlValue00.Name = "ctrlValue00"
        Me.ctrlValue00.SelectEnabled = true
        Me.ctrlValue00.SelectVisible = true
        Me.ctrlValue00.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue00.SetValueEnabled = true
        Me.ctrlValue00.Tag = ""
        Me.ctrlValue00.TextLength = 32767
        '
        'ctrlValue06
        '
        Me.ctrlValue06.BlindEnabled = true
        Me.ctrlValue06.BlindVisible = true
        Me.ctrlValue06.CaptionButton = "XXXX"
        Me.ctrlValue06.CaptionTitle = "lblTitle"
        Me.ctrlValue06.ChangeMessage = 0
        Me.ctrlValue06.ComboCount = 1
        Me.ctrlValue06.ComboPosition = 0
        Me.ctrlValue06.ComboValue = New String(-1) {}
        Me.ctrlValue06.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue06, "ctrlValue06")
        Me.ctrlValue06.HelpVisible = true
        Me.ctrlValue06.IsBlindChecked = false
        Me.ctrlValue06.IsComboSelectedIndex = -1
        Me.ctrlValue06.IsComboSingleValue = -1!
        Me.ctrlValue06.IsComboText = "-1"
        Me.ctrlValue06.IsComboValue = -1
        Me.ctrlValue06.IsComboValueString = "-1"
        Me.ctrlValue06.IsLabelValue = "lblValue"
        Me.ctrlValue06.IsNumericValue = 0D
        Me.ctrlValue06.IsSelectChecked = false
        Me.ctrlValue06.IsTextValue = ""
        Me.ctrlValue06.IsUnit = "lblUnit"
        Me.ctrlValue06.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue06.ItemType = 1
        Me.ctrlValue06.LimitMessage = 0
        Me.ctrlValue06.LocationButtion = 176
        Me.ctrlValue06.Name = "ctrlValue06"
        Me.ctrlValue06.SelectEnabled = true
        Me.ctrlValue06.SelectVisible = true
        Me.ctrlValue06.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue06.SetValueEnabled = true
        Me.ctrlValue06.Tag = ""
        Me.ctrlValue06.TextLength = 32767
        '
        'ctrlValue02
        '
        Me.ctrlValue02.BlindEnabled = true
        Me.ctrlValue02.BlindVisible = true
        Me.ctrlValue02.CaptionButton = "XXXX"
        Me.ctrlValue02.CaptionTitle = "lblTitle"
        Me.ctrlValue02.ChangeMessage = 0
        Me.ctrlValue02.ComboCount = 1
        Me.ctrlValue02.ComboPosition = 0
        Me.ctrlValue02.ComboValue = New String(-1) {}
        Me.ctrlValue02.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue02, "ctrlValue02")
        Me.ctrlValue02.HelpVisible = true
        Me.ctrlValue02.IsBlindChecked = false
        Me.ctrlValue02.IsComboSelectedIndex = -1
        Me.ctrlValue02.IsComboSingleValue = -1!
        Me.ctrlValue02.IsComboText = "-1"
        Me.ctrlValue02.IsComboValue = -1
        Me.ctrlValue02.IsComboValueString = "-1"
        Me.ctrlValue02.IsLabelValue = "lblValue"
        Me.ctrlValue02.IsNumericValue = 0D
        Me.ctrlValue02.IsSelectChecked = false
        Me.ctrlValue02.IsTextValue = ""
        Me.ctrlValue02.IsUnit = "lblUnit"
        Me.ctrlValue02.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue02.ItemType = 1
        Me.ctrlValue02.LimitMessage = 0
        Me.ctrlValue02.LocationButtion = 176
        Me.ctrlValue02.Name = "ctrlValue02"
        Me.ctrlValue02.SelectEnabled = true
        Me.ctrlValue02.SelectVisible = true
        Me.ctrlValue02.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue02.SetValueEnabled = true
        Me.ctrlValue02.Tag = ""
        Me.ctrlValue02.TextLength = 32767
        '
        'ctrlValue05
        '
        Me.ctrlValue05.BlindEnabled = true
        Me.ctrlValue05.BlindVisible = true
        Me.ctrlValue05.CaptionButton = "XXXX"
        Me.ctrlValue05.CaptionTitle = "lblTitle"
        Me.ctrlValue05.ChangeMessage = 0
        Me.ctrlValue05.ComboCount = 1
        Me.ctrlValue05.ComboPosition = 0
        Me.ctrlValue05.ComboValue = New String(-1) {}
        Me.ctrlValue05.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue05, "ctrlValue05")
        Me.ctrlValue05.HelpVisible = true
        Me.ctrlValue05.IsBlindChecked = false
        Me.ctrlValue05.IsComboSelectedIndex = -1
        Me.ctrlValue05.IsComboSingleValue = -1!
        Me.ctrlValue05.IsComboText = "-1"
        Me.ctrlValue05.IsComboValue = -1
        Me.ctrlValue05.IsComboValueString = "-1"
        Me.ctrlValue05.IsLabelValue = "lblValue"
        Me.ctrlValue05.IsNumericValue = 0D
        Me.ctrlValue05.IsSelectChecked = false
        Me.ctrlValue05.IsTextValue = ""
        Me.ctrlValue05.IsUnit = "lblUnit"
        Me.ctrlValue05.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue05.ItemType = 1
        Me.ctrlValue05.LimitMessage = 0
        Me.ctrlValue05.LocationButtion = 176
        Me.ctrlValue05.Name = "ctrlValue05"
        Me.ctrlValue05.SelectEnabled = true
        Me.ctrlValue05.SelectVisible = true
        Me.ctrlValue05.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue05.SetValueEnabled = true
        Me.ctrlValue05.Tag = ""
        Me.ctrlValue05.TextLength = 32767
        '
        'ctrlValue03
        '
        Me.ctrlValue03.BlindEnabled = true
        Me.ctrlValue03.BlindVisible = true
        Me.ctrlValue03.CaptionButton = "XXXX"
        Me.ctrlValue03.CaptionTitle = "lblTitle"
        Me.ctrlValue03.ChangeMessage = 0
        Me.ctrlValue03.ComboCount = 1
        Me.ctrlValue03.ComboPosition = 0
        Me.ctrlValue03.ComboValue = New String(-1) {}
        Me.ctrlValue03.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue03, "ctrlValue03")
        Me.ctrlValue03.HelpVisible = true
        Me.ctrlValue03.IsBlindChecked = false
        Me.ctrlValue03.IsComboSelectedIndex = -1
        Me.ctrlValue03.IsComboSingleValue = -1!
        Me.ctrlValue03.IsComboText = "-1"
        Me.ctrlValue03.IsComboValue = -1
        Me.ctrlValue03.IsComboValueString = "-1"
        Me.ctrlValue03.IsLabelValue = "lblValue"
        Me.ctrlValue03.IsNumericValue = 0D
        Me.ctrlValue03.IsSelectChecked = false
        Me.ctrlValue03.IsTextValue = ""
        Me.ctrlValue03.IsUnit = "lblUnit"
        Me.ctrlValue03.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue03.ItemType = 1
        Me.ctrlValue03.LimitMessage = 0
        Me.ctrlValue03.LocationButtion = 176
        Me.ctrlValue03.Name = "ctrlValue03"
        Me.ctrlValue03.SelectEnabled = true
        Me.ctrlValue03.SelectVisible = true
        Me.ctrlValue03.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue03.SetValueEnabled = true
        Me.ctrlValue03.Tag = ""
        Me.ctrlValue03.TextLength = 32767
        '
        'ctrlValue01
        '
        Me.ctrlValue01.BlindEnabled = true
        Me.ctrlValue01.BlindVisible = true
        Me.ctrlValue01.CaptionButton = "XXXX"
        Me.ctrlValue01.CaptionTitle = "lblTitle"
        Me.ctrlValue01.ChangeMessage = 0
        Me.ctrlValue01.ComboCount = 1
        Me.ctrlValue01.ComboPosition = 0
        Me.ctrlValue01.ComboValue = New String(-1) {}
        Me.ctrlValue01.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue01, "ctrlValue01")
        Me.ctrlValue01.HelpVisible = true
        Me.ctrlValue01.IsBlindChecked = false
        Me.ctrlValue01.IsComboSelectedIndex = -1
        Me.ctrlValue01.IsComboSingleValue = -1!
        Me.ctrlValue01.IsComboText = "-1"
        Me.ctrlValue01.IsComboValue = -1
        Me.ctrlValue01.IsComboValueString = "-1"
        Me.ctrlValue01.IsLabelValue = "lblValue"
        Me.ctrlValue01.IsNumericValue = 0D
        Me.ctrlValue01.IsSelectChecked = false
        Me.ctrlValue01.IsTextValue = ""
        Me.ctrlValue01.IsUnit = "lblUnit"
        Me.ctrlValue01.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue01.ItemType = 1
        Me.ctrlValue01.LimitMessage = 0
        Me.ctrlValue01.LocationButtion = 176
        Me.ctrlValue01.Name = "ctrlValue01"
        Me.ctrlValue01.SelectEnabled = true
        Me.ctrlValue01.SelectVisible = true
        Me.ctrlValue01.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue01.SetValueEnabled = true
        Me.ctrlValue01.Tag = ""
        Me.ctrlValue01.TextLength = 32767
        '
        'ctrlValue04
        '
        Me.ctrlValue04.BlindEnabled = true
        Me.ctrlValue04.BlindVisible = true
        Me.ctrlValue04.CaptionButton = "XXXX"
        Me.ctrlValue04.CaptionTitle = "lblTitle"
        Me.ctrlValue04.ChangeMessage = 0
        Me.ctrlValue04.ComboCount = 1
        Me.ctrlValue04.ComboPosition = 0
        Me.ctrlValue04.ComboValue = New String(-1) {}
        Me.ctrlValue04.ControlVisible = true
        resources.ApplyResources(Me.ctrlValue04, "ctrlValue04")
        Me.ctrlValue04.HelpVisible = true
        Me.ctrlValue04.IsBlindChecked = false
        Me.ctrlValue04.IsComboSelectedIndex = -1
        Me.ctrlValue04.IsComboSingleValue = -1!
        Me.ctrlValue04.IsComboText = "-1"
        Me.ctrlValue04.IsComboValue = -1
        Me.ctrlValue04.IsComboValueString = "-1"
        Me.ctrlValue04.IsLabelValue = "lblValue"
        Me.ctrlValue04.IsNumericValue = 0D
        Me.ctrlValue04.IsSelectChecked = false
        Me.ctrlValue04.IsTextValue = ""
        Me.ctrlValue04.IsUnit = "lblUnit"
        Me.ctrlValue04.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue04.ItemType = 0
        Me.ctrlValue04.LimitMessage = 0
        Me.ctrlValue04.LocationButtion = 176
        Me.ctrlValue04.Name = "ctrlValue04"
        Me.ctrlValue04.SelectEnabled = true
        Me.ctrlValue04.SelectVisible = true
        Me.ctrlValue04.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue04.SetValueEnabled = true
        Me.ctrlValue04.Tag = ""
        Me.ctrlValue04.TextLength = 32767
        '
        'ctrlBlind
        '
        Me.ctrlBlind.IsBlindChecked = false
        Me.ctrlBlind.KeyLoc = 0
        resources.ApplyResources(Me.ctrlBlind, "ctrlBlind")
        Me.ctrlBlind.Name = "ctrlBlind"
        Me.ctrlBlind.SetNo = "0"
        '
        'ctrlFunction
        '
        Me.ctrlFunction.BlindVisible = true
        resources.ApplyResources(Me.ctrlFunction, "ctrlFunction")
        Me.ctrlFunction.Name = "ctrlFunction"
        Me.ctrlFunction.SelectVisible = true
        '
        'fWnd200SEt18
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "fWnd200SEt18"
        Me.grpBase.ResumeLayout(false)
        Me.grpInitialize.ResumeLayout(false)
        Me.grpBackup.ResumeLayout(false)
        Me.pnlEditIf.ResumeLayout(false)
        Me.pnlBase.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents ctrlBlind As uCheckBlindControl
    Friend WithEvents ctrlFunction As uFunctionControl
    Friend WithEvents ctrlValue06 As uEditIfControl
    Friend WithEvents ctrlValue05 As uEditIfControl
    Friend WithEvents ctrlValue00 As uEditIfControl
    Friend WithEvents ctrlValue04 As uEditIfControl
    Friend WithEvents ctrlValue01 As uEditIfControl
    Friend WithEvents ctrlValue03 As uEditIfControl
    Friend WithEvents ctrlValue02 As uEditIfControl
    Friend WithEvents pnlEditIf As System.Windows.Forms.Panel
    Friend WithEvents ctrlValue12 As uEditIfControl
    Friend WithEvents ctrlValue11 As uEditIfControl
    Friend WithEvents ctrlValue07 As uEditIfControl
    Friend WithEvents ctrlValue10 As uEditIfControl
    Friend WithEvents ctrlValue08 As uEditIfControl
    Friend WithEvents ctrlValue09 As uEditIfControl
    Friend WithEvents grpInitialize As System.Windows.Forms.GroupBox
    Friend WithEvents grpBackup As System.Windows.Forms.GroupBox
    Friend WithEvents btnInitialize As System.Windows.Forms.Button
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
End Class
