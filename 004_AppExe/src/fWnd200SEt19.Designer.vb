<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWnd200SEt19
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
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fWnd200SEt19))
        Me.grpBase = New System.Windows.Forms.GroupBox
        Me.pnlEditIf = New System.Windows.Forms.Panel
        Me.ctrlValue00 = New AppExe.uEditIfControl
        Me.btnHelp = New System.Windows.Forms.Button
        Me.ctrlValue01 = New AppExe.uEditIfControl
        Me.ctrlValue15 = New AppExe.uEditIfControl
        Me.ctrlValue02 = New AppExe.uEditIfControl
        Me.ctrlValue14 = New AppExe.uEditIfControl
        Me.ctrlValue03 = New AppExe.uEditIfControl
        Me.ctrlValue13 = New AppExe.uEditIfControl
        Me.ctrlValue05 = New AppExe.uEditIfControl
        Me.ctrlValue12 = New AppExe.uEditIfControl
        Me.ctrlValue06 = New AppExe.uEditIfControl
        Me.ctrlValue11 = New AppExe.uEditIfControl
        Me.ctrlValue07 = New AppExe.uEditIfControl
        Me.ctrlValue10 = New AppExe.uEditIfControl
        Me.ctrlValue04 = New AppExe.uEditIfControl
        Me.ctrlValue09 = New AppExe.uEditIfControl
        Me.ctrlValue08 = New AppExe.uEditIfControl
        Me.ctrlBlind = New AppExe.uCheckBlindControl
        Me.ctrlFunction = New AppExe.uFunctionControl
        Me.pnlBase = New System.Windows.Forms.Panel
        Me.grpBase.SuspendLayout()
        Me.pnlEditIf.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBase
        '
        Me.grpBase.Controls.Add(Me.pnlEditIf)
        Me.grpBase.Controls.Add(Me.ctrlBlind)
        Me.grpBase.Controls.Add(Me.ctrlFunction)
        resources.ApplyResources(Me.grpBase, "grpBase")
        Me.grpBase.Name = "grpBase"
        Me.grpBase.TabStop = False
        '
        'pnlEditIf
        '
        Me.pnlEditIf.Controls.Add(Me.ctrlValue00)
        Me.pnlEditIf.Controls.Add(Me.btnHelp)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue01)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue15)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue02)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue14)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue03)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue13)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue05)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue12)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue06)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue11)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue07)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue10)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue04)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue09)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue08)
        resources.ApplyResources(Me.pnlEditIf, "pnlEditIf")
        Me.pnlEditIf.Name = "pnlEditIf"
        '
        'ctrlValue00
        '
        Me.ctrlValue00.BlindEnabled = True
        Me.ctrlValue00.BlindVisible = True
        Me.ctrlValue00.CaptionButton = "XXXX"
        Me.ctrlValue00.CaptionTitle = "lblTitle"
        Me.ctrlValue00.ChangeMessage = 0
        Me.ctrlValue00.ComboCount = 1
        Me.ctrlValue00.ComboPosition = 0
        Me.ctrlValue00.ComboValue = New String(-1) {}
        Me.ctrlValue00.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue00, "ctrlValue00")
        Me.ctrlValue00.HelpVisible = False
        Me.ctrlValue00.IsBlindChecked = False
        Me.ctrlValue00.IsComboSelectedIndex = -1
        Me.ctrlValue00.IsComboSingleValue = -1.0!
        Me.ctrlValue00.IsComboText = "-1"
        Me.ctrlValue00.IsComboValue = -1
        Me.ctrlValue00.IsComboValueString = "-1"
        Me.ctrlValue00.IsLabelValue = "lblValue"
        Me.ctrlValue00.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue00.IsSelectChecked = False
        Me.ctrlValue00.IsTextValue = ""
        Me.ctrlValue00.IsUnit = "lblUnit"
        Me.ctrlValue00.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue00.ItemType = 1
        Me.ctrlValue00.LimitMessage = 0
        Me.ctrlValue00.LocationButtion = 110
        Me.ctrlValue00.Name = "ctrlValue00"
        Me.ctrlValue00.SelectEnabled = True
        Me.ctrlValue00.SelectVisible = True
        Me.ctrlValue00.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue00.SetValueEnabled = True
        Me.ctrlValue00.Tag = ""
        Me.ctrlValue00.TextLength = 32767
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ctrlValue01
        '
        Me.ctrlValue01.BlindEnabled = True
        Me.ctrlValue01.BlindVisible = True
        Me.ctrlValue01.CaptionButton = "XXXX"
        Me.ctrlValue01.CaptionTitle = "lblTitle"
        Me.ctrlValue01.ChangeMessage = 0
        Me.ctrlValue01.ComboCount = 1
        Me.ctrlValue01.ComboPosition = 0
        Me.ctrlValue01.ComboValue = New String(-1) {}
        Me.ctrlValue01.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue01, "ctrlValue01")
        Me.ctrlValue01.HelpVisible = False
        Me.ctrlValue01.IsBlindChecked = False
        Me.ctrlValue01.IsComboSelectedIndex = -1
        Me.ctrlValue01.IsComboSingleValue = -1.0!
        Me.ctrlValue01.IsComboText = "-1"
        Me.ctrlValue01.IsComboValue = -1
        Me.ctrlValue01.IsComboValueString = "-1"
        Me.ctrlValue01.IsLabelValue = "lblValue"
        Me.ctrlValue01.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue01.IsSelectChecked = False
        Me.ctrlValue01.IsTextValue = ""
        Me.ctrlValue01.IsUnit = "lblUnit"
        Me.ctrlValue01.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue01.ItemType = 1
        Me.ctrlValue01.LimitMessage = 0
        Me.ctrlValue01.LocationButtion = 110
        Me.ctrlValue01.Name = "ctrlValue01"
        Me.ctrlValue01.SelectEnabled = True
        Me.ctrlValue01.SelectVisible = True
        Me.ctrlValue01.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue01.SetValueEnabled = True
        Me.ctrlValue01.Tag = ""
        Me.ctrlValue01.TextLength = 32767
        '
        'ctrlValue15
        '
        Me.ctrlValue15.BlindEnabled = True
        Me.ctrlValue15.BlindVisible = True
        Me.ctrlValue15.CaptionButton = "XXXX"
        Me.ctrlValue15.CaptionTitle = "lblTitle"
        Me.ctrlValue15.ChangeMessage = 0
        Me.ctrlValue15.ComboCount = 1
        Me.ctrlValue15.ComboPosition = 0
        Me.ctrlValue15.ComboValue = New String(-1) {}
        Me.ctrlValue15.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue15, "ctrlValue15")
        Me.ctrlValue15.HelpVisible = False
        Me.ctrlValue15.IsBlindChecked = False
        Me.ctrlValue15.IsComboSelectedIndex = -1
        Me.ctrlValue15.IsComboSingleValue = -1.0!
        Me.ctrlValue15.IsComboText = "-1"
        Me.ctrlValue15.IsComboValue = -1
        Me.ctrlValue15.IsComboValueString = "-1"
        Me.ctrlValue15.IsLabelValue = "lblValue"
        Me.ctrlValue15.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue15.IsSelectChecked = False
        Me.ctrlValue15.IsTextValue = ""
        Me.ctrlValue15.IsUnit = "lblUnit"
        Me.ctrlValue15.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue15.ItemType = 1
        Me.ctrlValue15.LimitMessage = 0
        Me.ctrlValue15.LocationButtion = 110
        Me.ctrlValue15.Name = "ctrlValue15"
        Me.ctrlValue15.SelectEnabled = True
        Me.ctrlValue15.SelectVisible = True
        Me.ctrlValue15.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue15.SetValueEnabled = True
        Me.ctrlValue15.Tag = ""
        Me.ctrlValue15.TextLength = 32767
        '
        'ctrlValue02
        '
        Me.ctrlValue02.BlindEnabled = True
        Me.ctrlValue02.BlindVisible = True
        Me.ctrlValue02.CaptionButton = "XXXX"
        Me.ctrlValue02.CaptionTitle = "lblTitle"
        Me.ctrlValue02.ChangeMessage = 0
        Me.ctrlValue02.ComboCount = 1
        Me.ctrlValue02.ComboPosition = 0
        Me.ctrlValue02.ComboValue = New String(-1) {}
        Me.ctrlValue02.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue02, "ctrlValue02")
        Me.ctrlValue02.HelpVisible = False
        Me.ctrlValue02.IsBlindChecked = False
        Me.ctrlValue02.IsComboSelectedIndex = -1
        Me.ctrlValue02.IsComboSingleValue = -1.0!
        Me.ctrlValue02.IsComboText = "-1"
        Me.ctrlValue02.IsComboValue = -1
        Me.ctrlValue02.IsComboValueString = "-1"
        Me.ctrlValue02.IsLabelValue = "lblValue"
        Me.ctrlValue02.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue02.IsSelectChecked = False
        Me.ctrlValue02.IsTextValue = ""
        Me.ctrlValue02.IsUnit = "lblUnit"
        Me.ctrlValue02.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue02.ItemType = 1
        Me.ctrlValue02.LimitMessage = 0
        Me.ctrlValue02.LocationButtion = 110
        Me.ctrlValue02.Name = "ctrlValue02"
        Me.ctrlValue02.SelectEnabled = True
        Me.ctrlValue02.SelectVisible = True
        Me.ctrlValue02.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue02.SetValueEnabled = True
        Me.ctrlValue02.Tag = ""
        Me.ctrlValue02.TextLength = 32767
        '
        'ctrlValue14
        '
        Me.ctrlValue14.BlindEnabled = True
        Me.ctrlValue14.BlindVisible = True
        Me.ctrlValue14.CaptionButton = "XXXX"
        Me.ctrlValue14.CaptionTitle = "lblTitle"
        Me.ctrlValue14.ChangeMessage = 0
        Me.ctrlValue14.ComboCount = 1
        Me.ctrlValue14.ComboPosition = 0
        Me.ctrlValue14.ComboValue = New String(-1) {}
        Me.ctrlValue14.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue14, "ctrlValue14")
        Me.ctrlValue14.HelpVisible = False
        Me.ctrlValue14.IsBlindChecked = False
        Me.ctrlValue14.IsComboSelectedIndex = -1
        Me.ctrlValue14.IsComboSingleValue = -1.0!
        Me.ctrlValue14.IsComboText = "-1"
        Me.ctrlValue14.IsComboValue = -1
        Me.ctrlValue14.IsComboValueString = "-1"
        Me.ctrlValue14.IsLabelValue = "lblValue"
        Me.ctrlValue14.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue14.IsSelectChecked = False
        Me.ctrlValue14.IsTextValue = ""
        Me.ctrlValue14.IsUnit = "lblUnit"
        Me.ctrlValue14.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue14.ItemType = 1
        Me.ctrlValue14.LimitMessage = 0
        Me.ctrlValue14.LocationButtion = 110
        Me.ctrlValue14.Name = "ctrlValue14"
        Me.ctrlValue14.SelectEnabled = True
        Me.ctrlValue14.SelectVisible = True
        Me.ctrlValue14.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue14.SetValueEnabled = True
        Me.ctrlValue14.Tag = ""
        Me.ctrlValue14.TextLength = 32767
        '
        'ctrlValue03
        '
        Me.ctrlValue03.BlindEnabled = True
        Me.ctrlValue03.BlindVisible = True
        Me.ctrlValue03.CaptionButton = "XXXX"
        Me.ctrlValue03.CaptionTitle = "lblTitle"
        Me.ctrlValue03.ChangeMessage = 0
        Me.ctrlValue03.ComboCount = 1
        Me.ctrlValue03.ComboPosition = 0
        Me.ctrlValue03.ComboValue = New String(-1) {}
        Me.ctrlValue03.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue03, "ctrlValue03")
        Me.ctrlValue03.HelpVisible = False
        Me.ctrlValue03.IsBlindChecked = False
        Me.ctrlValue03.IsComboSelectedIndex = -1
        Me.ctrlValue03.IsComboSingleValue = -1.0!
        Me.ctrlValue03.IsComboText = "-1"
        Me.ctrlValue03.IsComboValue = -1
        Me.ctrlValue03.IsComboValueString = "-1"
        Me.ctrlValue03.IsLabelValue = "lblValue"
        Me.ctrlValue03.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue03.IsSelectChecked = False
        Me.ctrlValue03.IsTextValue = ""
        Me.ctrlValue03.IsUnit = "lblUnit"
        Me.ctrlValue03.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue03.ItemType = 1
        Me.ctrlValue03.LimitMessage = 0
        Me.ctrlValue03.LocationButtion = 110
        Me.ctrlValue03.Name = "ctrlValue03"
        Me.ctrlValue03.SelectEnabled = True
        Me.ctrlValue03.SelectVisible = True
        Me.ctrlValue03.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue03.SetValueEnabled = True
        Me.ctrlValue03.Tag = ""
        Me.ctrlValue03.TextLength = 32767
        '
        'ctrlValue13
        '
        Me.ctrlValue13.BlindEnabled = True
        Me.ctrlValue13.BlindVisible = True
        Me.ctrlValue13.CaptionButton = "XXXX"
        Me.ctrlValue13.CaptionTitle = "lblTitle"
        Me.ctrlValue13.ChangeMessage = 0
        Me.ctrlValue13.ComboCount = 1
        Me.ctrlValue13.ComboPosition = 0
        Me.ctrlValue13.ComboValue = New String(-1) {}
        Me.ctrlValue13.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue13, "ctrlValue13")
        Me.ctrlValue13.HelpVisible = False
        Me.ctrlValue13.IsBlindChecked = False
        Me.ctrlValue13.IsComboSelectedIndex = -1
        Me.ctrlValue13.IsComboSingleValue = -1.0!
        Me.ctrlValue13.IsComboText = "-1"
        Me.ctrlValue13.IsComboValue = -1
        Me.ctrlValue13.IsComboValueString = "-1"
        Me.ctrlValue13.IsLabelValue = "lblValue"
        Me.ctrlValue13.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue13.IsSelectChecked = False
        Me.ctrlValue13.IsTextValue = ""
        Me.ctrlValue13.IsUnit = "lblUnit"
        Me.ctrlValue13.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue13.ItemType = 1
        Me.ctrlValue13.LimitMessage = 0
        Me.ctrlValue13.LocationButtion = 110
        Me.ctrlValue13.Name = "ctrlValue13"
        Me.ctrlValue13.SelectEnabled = True
        Me.ctrlValue13.SelectVisible = True
        Me.ctrlValue13.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue13.SetValueEnabled = True
        Me.ctrlValue13.Tag = ""
        Me.ctrlValue13.TextLength = 32767
        '
        'ctrlValue05
        '
        Me.ctrlValue05.BlindEnabled = True
        Me.ctrlValue05.BlindVisible = True
        Me.ctrlValue05.CaptionButton = "XXXX"
        Me.ctrlValue05.CaptionTitle = "lblTitle"
        Me.ctrlValue05.ChangeMessage = 0
        Me.ctrlValue05.ComboCount = 1
        Me.ctrlValue05.ComboPosition = 0
        Me.ctrlValue05.ComboValue = New String(-1) {}
        Me.ctrlValue05.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue05, "ctrlValue05")
        Me.ctrlValue05.HelpVisible = False
        Me.ctrlValue05.IsBlindChecked = False
        Me.ctrlValue05.IsComboSelectedIndex = -1
        Me.ctrlValue05.IsComboSingleValue = -1.0!
        Me.ctrlValue05.IsComboText = "-1"
        Me.ctrlValue05.IsComboValue = -1
        Me.ctrlValue05.IsComboValueString = "-1"
        Me.ctrlValue05.IsLabelValue = "lblValue"
        Me.ctrlValue05.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue05.IsSelectChecked = False
        Me.ctrlValue05.IsTextValue = ""
        Me.ctrlValue05.IsUnit = "lblUnit"
        Me.ctrlValue05.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue05.ItemType = 1
        Me.ctrlValue05.LimitMessage = 0
        Me.ctrlValue05.LocationButtion = 110
        Me.ctrlValue05.Name = "ctrlValue05"
        Me.ctrlValue05.SelectEnabled = True
        Me.ctrlValue05.SelectVisible = True
        Me.ctrlValue05.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue05.SetValueEnabled = True
        Me.ctrlValue05.Tag = ""
        Me.ctrlValue05.TextLength = 32767
        '
        'ctrlValue12
        '
        Me.ctrlValue12.BlindEnabled = True
        Me.ctrlValue12.BlindVisible = True
        Me.ctrlValue12.CaptionButton = "XXXX"
        Me.ctrlValue12.CaptionTitle = "lblTitle"
        Me.ctrlValue12.ChangeMessage = 0
        Me.ctrlValue12.ComboCount = 1
        Me.ctrlValue12.ComboPosition = 0
        Me.ctrlValue12.ComboValue = New String(-1) {}
        Me.ctrlValue12.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue12, "ctrlValue12")
        Me.ctrlValue12.HelpVisible = False
        Me.ctrlValue12.IsBlindChecked = False
        Me.ctrlValue12.IsComboSelectedIndex = -1
        Me.ctrlValue12.IsComboSingleValue = -1.0!
        Me.ctrlValue12.IsComboText = "-1"
        Me.ctrlValue12.IsComboValue = -1
        Me.ctrlValue12.IsComboValueString = "-1"
        Me.ctrlValue12.IsLabelValue = "lblValue"
        Me.ctrlValue12.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue12.IsSelectChecked = False
        Me.ctrlValue12.IsTextValue = ""
        Me.ctrlValue12.IsUnit = "lblUnit"
        Me.ctrlValue12.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue12.ItemType = 1
        Me.ctrlValue12.LimitMessage = 0
        Me.ctrlValue12.LocationButtion = 110
        Me.ctrlValue12.Name = "ctrlValue12"
        Me.ctrlValue12.SelectEnabled = True
        Me.ctrlValue12.SelectVisible = True
        Me.ctrlValue12.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue12.SetValueEnabled = True
        Me.ctrlValue12.Tag = ""
        Me.ctrlValue12.TextLength = 32767
        '
        'ctrlValue06
        '
        Me.ctrlValue06.BlindEnabled = True
        Me.ctrlValue06.BlindVisible = True
        Me.ctrlValue06.CaptionButton = "XXXX"
        Me.ctrlValue06.CaptionTitle = "lblTitle"
        Me.ctrlValue06.ChangeMessage = 0
        Me.ctrlValue06.ComboCount = 1
        Me.ctrlValue06.ComboPosition = 0
        Me.ctrlValue06.ComboValue = New String(-1) {}
        Me.ctrlValue06.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue06, "ctrlValue06")
        Me.ctrlValue06.HelpVisible = False
        Me.ctrlValue06.IsBlindChecked = False
        Me.ctrlValue06.IsComboSelectedIndex = -1
        Me.ctrlValue06.IsComboSingleValue = -1.0!
        Me.ctrlValue06.IsComboText = "-1"
        Me.ctrlValue06.IsComboValue = -1
        Me.ctrlValue06.IsComboValueString = "-1"
        Me.ctrlValue06.IsLabelValue = "lblValue"
        Me.ctrlValue06.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue06.IsSelectChecked = False
        Me.ctrlValue06.IsTextValue = ""
        Me.ctrlValue06.IsUnit = "lblUnit"
        Me.ctrlValue06.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue06.ItemType = 1
        Me.ctrlValue06.LimitMessage = 0
        Me.ctrlValue06.LocationButtion = 110
        Me.ctrlValue06.Name = "ctrlValue06"
        Me.ctrlValue06.SelectEnabled = True
        Me.ctrlValue06.SelectVisible = True
        Me.ctrlValue06.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue06.SetValueEnabled = True
        Me.ctrlValue06.Tag = ""
        Me.ctrlValue06.TextLength = 32767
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
        Me.ctrlValue11.HelpVisible = False
        Me.ctrlValue11.IsBlindChecked = False
        Me.ctrlValue11.IsComboSelectedIndex = -1
        Me.ctrlValue11.IsComboSingleValue = -1.0!
        Me.ctrlValue11.IsComboText = "-1"
        Me.ctrlValue11.IsComboValue = -1
        Me.ctrlValue11.IsComboValueString = "-1"
        Me.ctrlValue11.IsLabelValue = "lblValue"
        Me.ctrlValue11.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue11.IsSelectChecked = False
        Me.ctrlValue11.IsTextValue = ""
        Me.ctrlValue11.IsUnit = "lblUnit"
        Me.ctrlValue11.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue11.ItemType = 1
        Me.ctrlValue11.LimitMessage = 0
        Me.ctrlValue11.LocationButtion = 110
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
        Me.ctrlValue07.BlindEnabled = True
        Me.ctrlValue07.BlindVisible = True
        Me.ctrlValue07.CaptionButton = "XXXX"
        Me.ctrlValue07.CaptionTitle = "lblTitle"
        Me.ctrlValue07.ChangeMessage = 0
        Me.ctrlValue07.ComboCount = 1
        Me.ctrlValue07.ComboPosition = 0
        Me.ctrlValue07.ComboValue = New String(-1) {}
        Me.ctrlValue07.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue07, "ctrlValue07")
        Me.ctrlValue07.HelpVisible = False
        Me.ctrlValue07.IsBlindChecked = False
        Me.ctrlValue07.IsComboSelectedIndex = -1
        Me.ctrlValue07.IsComboSingleValue = -1.0!
        Me.ctrlValue07.IsComboText = "-1"
        Me.ctrlValue07.IsComboValue = -1
        Me.ctrlValue07.IsComboValueString = "-1"
        Me.ctrlValue07.IsLabelValue = "lblValue"
        Me.ctrlValue07.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue07.IsSelectChecked = False
        Me.ctrlValue07.IsTextValue = ""
        Me.ctrlValue07.IsUnit = "lblUnit"
        Me.ctrlValue07.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue07.ItemType = 1
        Me.ctrlValue07.LimitMessage = 0
        Me.ctrlValue07.LocationButtion = 110
        Me.ctrlValue07.Name = "ctrlValue07"
        Me.ctrlValue07.SelectEnabled = True
        Me.ctrlValue07.SelectVisible = True
        Me.ctrlValue07.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue07.SetValueEnabled = True
        Me.ctrlValue07.Tag = ""
        Me.ctrlValue07.TextLength = 32767
        '
        'ctrlValue10
        '
        Me.ctrlValue10.BlindEnabled = True
        Me.ctrlValue10.BlindVisible = True
        Me.ctrlValue10.CaptionButton = "XXXX"
        Me.ctrlValue10.CaptionTitle = "lblTitle"
        Me.ctrlValue10.ChangeMessage = 0
        Me.ctrlValue10.ComboCount = 1
        Me.ctrlValue10.ComboPosition = 0
        Me.ctrlValue10.ComboValue = New String(-1) {}
        Me.ctrlValue10.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue10, "ctrlValue10")
        Me.ctrlValue10.HelpVisible = False
        Me.ctrlValue10.IsBlindChecked = False
        Me.ctrlValue10.IsComboSelectedIndex = -1
        Me.ctrlValue10.IsComboSingleValue = -1.0!
        Me.ctrlValue10.IsComboText = "-1"
        Me.ctrlValue10.IsComboValue = -1
        Me.ctrlValue10.IsComboValueString = "-1"
        Me.ctrlValue10.IsLabelValue = "lblValue"
        Me.ctrlValue10.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue10.IsSelectChecked = False
        Me.ctrlValue10.IsTextValue = ""
        Me.ctrlValue10.IsUnit = "lblUnit"
        Me.ctrlValue10.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue10.ItemType = 1
        Me.ctrlValue10.LimitMessage = 0
        Me.ctrlValue10.LocationButtion = 110
        Me.ctrlValue10.Name = "ctrlValue10"
        Me.ctrlValue10.SelectEnabled = True
        Me.ctrlValue10.SelectVisible = True
        Me.ctrlValue10.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue10.SetValueEnabled = True
        Me.ctrlValue10.Tag = ""
        Me.ctrlValue10.TextLength = 32767
        '
        'ctrlValue04
        '
        Me.ctrlValue04.BlindEnabled = True
        Me.ctrlValue04.BlindVisible = True
        Me.ctrlValue04.CaptionButton = "XXXX"
        Me.ctrlValue04.CaptionTitle = "lblTitle"
        Me.ctrlValue04.ChangeMessage = 0
        Me.ctrlValue04.ComboCount = 1
        Me.ctrlValue04.ComboPosition = 0
        Me.ctrlValue04.ComboValue = New String(-1) {}
        Me.ctrlValue04.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue04, "ctrlValue04")
        Me.ctrlValue04.HelpVisible = False
        Me.ctrlValue04.IsBlindChecked = False
        Me.ctrlValue04.IsComboSelectedIndex = -1
        Me.ctrlValue04.IsComboSingleValue = -1.0!
        Me.ctrlValue04.IsComboText = "-1"
        Me.ctrlValue04.IsComboValue = -1
        Me.ctrlValue04.IsComboValueString = "-1"
        Me.ctrlValue04.IsLabelValue = "lblValue"
        Me.ctrlValue04.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue04.IsSelectChecked = False
        Me.ctrlValue04.IsTextValue = ""
        Me.ctrlValue04.IsUnit = "lblUnit"
        Me.ctrlValue04.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue04.ItemType = 1
        Me.ctrlValue04.LimitMessage = 0
        Me.ctrlValue04.LocationButtion = 110
        Me.ctrlValue04.Name = "ctrlValue04"
        Me.ctrlValue04.SelectEnabled = True
        Me.ctrlValue04.SelectVisible = True
        Me.ctrlValue04.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue04.SetValueEnabled = True
        Me.ctrlValue04.Tag = ""
        Me.ctrlValue04.TextLength = 32767
        '
        'ctrlValue09
        '
        Me.ctrlValue09.BlindEnabled = True
        Me.ctrlValue09.BlindVisible = True
        Me.ctrlValue09.CaptionButton = "XXXX"
        Me.ctrlValue09.CaptionTitle = "lblTitle"
        Me.ctrlValue09.ChangeMessage = 0
        Me.ctrlValue09.ComboCount = 1
        Me.ctrlValue09.ComboPosition = 0
        Me.ctrlValue09.ComboValue = New String(-1) {}
        Me.ctrlValue09.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue09, "ctrlValue09")
        Me.ctrlValue09.HelpVisible = False
        Me.ctrlValue09.IsBlindChecked = False
        Me.ctrlValue09.IsComboSelectedIndex = -1
        Me.ctrlValue09.IsComboSingleValue = -1.0!
        Me.ctrlValue09.IsComboText = "-1"
        Me.ctrlValue09.IsComboValue = -1
        Me.ctrlValue09.IsComboValueString = "-1"
        Me.ctrlValue09.IsLabelValue = "lblValue"
        Me.ctrlValue09.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue09.IsSelectChecked = False
        Me.ctrlValue09.IsTextValue = ""
        Me.ctrlValue09.IsUnit = "lblUnit"
        Me.ctrlValue09.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue09.ItemType = 1
        Me.ctrlValue09.LimitMessage = 0
        Me.ctrlValue09.LocationButtion = 110
        Me.ctrlValue09.Name = "ctrlValue09"
        Me.ctrlValue09.SelectEnabled = True
        Me.ctrlValue09.SelectVisible = True
        Me.ctrlValue09.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue09.SetValueEnabled = True
        Me.ctrlValue09.Tag = ""
        Me.ctrlValue09.TextLength = 32767
        '
        'ctrlValue08
        '
        Me.ctrlValue08.BlindEnabled = True
        Me.ctrlValue08.BlindVisible = True
        Me.ctrlValue08.CaptionButton = "XXXX"
        Me.ctrlValue08.CaptionTitle = "lblTitle"
        Me.ctrlValue08.ChangeMessage = 0
        Me.ctrlValue08.ComboCount = 1
        Me.ctrlValue08.ComboPosition = 0
        Me.ctrlValue08.ComboValue = New String(-1) {}
        Me.ctrlValue08.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue08, "ctrlValue08")
        Me.ctrlValue08.HelpVisible = False
        Me.ctrlValue08.IsBlindChecked = False
        Me.ctrlValue08.IsComboSelectedIndex = -1
        Me.ctrlValue08.IsComboSingleValue = -1.0!
        Me.ctrlValue08.IsComboText = "-1"
        Me.ctrlValue08.IsComboValue = -1
        Me.ctrlValue08.IsComboValueString = "-1"
        Me.ctrlValue08.IsLabelValue = "lblValue"
        Me.ctrlValue08.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue08.IsSelectChecked = False
        Me.ctrlValue08.IsTextValue = ""
        Me.ctrlValue08.IsUnit = "lblUnit"
        Me.ctrlValue08.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue08.ItemType = 1
        Me.ctrlValue08.LimitMessage = 0
        Me.ctrlValue08.LocationButtion = 110
        Me.ctrlValue08.Name = "ctrlValue08"
        Me.ctrlValue08.SelectEnabled = True
        Me.ctrlValue08.SelectVisible = True
        Me.ctrlValue08.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue08.SetValueEnabled = True
        Me.ctrlValue08.Tag = ""
        Me.ctrlValue08.TextLength = 32767
        '
        'ctrlBlind
        '
        Me.ctrlBlind.IsBlindChecked = False
        resources.ApplyResources(Me.ctrlBlind, "ctrlBlind")
        Me.ctrlBlind.Name = "ctrlBlind"
        Me.ctrlBlind.SetNo = "0"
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
        'fWnd200SEt19
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "fWnd200SEt19"
        Me.grpBase.ResumeLayout(False)
        Me.pnlEditIf.ResumeLayout(False)
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents ctrlBlind As AppExe.uCheckBlindControl
    Friend WithEvents ctrlFunction As AppExe.uFunctionControl
    Friend WithEvents ctrlValue15 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue14 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue13 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue12 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue11 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue10 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue09 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue08 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue04 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue07 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue06 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue05 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue03 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue02 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue01 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue00 As AppExe.uEditIfControl
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents pnlEditIf As System.Windows.Forms.Panel
    Friend WithEvents pnlBase As System.Windows.Forms.Panel

End Class
