<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWnd200SEt07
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fWnd200SEt07))
        Me.grpBase = New System.Windows.Forms.GroupBox()
        Me.pnlEditIf = New System.Windows.Forms.Panel()
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.ctrlValue07 = New AppExe.uEditIfControl()
        Me.ctrlValue09 = New AppExe.uEditIfControl()
        Me.ctrlValue08 = New AppExe.uEditIfControl()
        Me.ctrlValue00 = New AppExe.uEditIfControl()
        Me.ctrlValue02 = New AppExe.uEditIfControl()
        Me.ctrlValue03 = New AppExe.uEditIfControl()
        Me.ctrlValue06 = New AppExe.uEditIfControl()
        Me.ctrlValue01 = New AppExe.uEditIfControl()
        Me.ctrlValue04 = New AppExe.uEditIfControl()
        Me.ctrlValue05 = New AppExe.uEditIfControl()
        Me.ctrlBlind = New AppExe.uCheckBlindControl()
        Me.ctrlFunction = New AppExe.uFunctionControl()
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
        resources.ApplyResources(Me.pnlEditIf, "pnlEditIf")
        Me.pnlEditIf.Controls.Add(Me.ctrlValue07)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue09)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue08)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue00)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue02)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue03)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue06)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue01)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue04)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue05)
        Me.pnlEditIf.Name = "pnlEditIf"
        '
        'pnlBase
        '
        resources.ApplyResources(Me.pnlBase, "pnlBase")
        Me.pnlBase.Controls.Add(Me.grpBase)
        Me.pnlBase.Name = "pnlBase"
        '
        'ctrlValue07
        '
        Me.ctrlValue07.BlindEnabled = True
        Me.ctrlValue07.BlindVisible = True
        Me.ctrlValue07.CaptionButton = "XXXX"
        Me.ctrlValue07.CaptionTitle = "lblTitle"
        Me.ctrlValue07.ChangeMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue07.ComboCount = 3
        Me.ctrlValue07.ComboPosition = 1
        Me.ctrlValue07.ComboValue = New String(-1) {}
        Me.ctrlValue07.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue07, "ctrlValue07")
        Me.ctrlValue07.HelpVisible = True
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
        Me.ctrlValue07.IsUnit = ""
        Me.ctrlValue07.IsUnits = New String(3) {"", "", "", ""}
        Me.ctrlValue07.ItemType = 1
        Me.ctrlValue07.LimitMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue07.LocationButtion = 195
        Me.ctrlValue07.Name = "ctrlValue07"
        Me.ctrlValue07.SelectEnabled = True
        Me.ctrlValue07.SelectVisible = True
        Me.ctrlValue07.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue07.SetValueEnabled = True
        Me.ctrlValue07.Tag = ""
        Me.ctrlValue07.TextLength = 32767
        '
        'ctrlValue09
        '
        Me.ctrlValue09.BlindEnabled = True
        Me.ctrlValue09.BlindVisible = True
        Me.ctrlValue09.CaptionButton = "XXXX"
        Me.ctrlValue09.CaptionTitle = "lblTitle"
        Me.ctrlValue09.ChangeMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue09.ComboCount = 1
        Me.ctrlValue09.ComboPosition = 0
        Me.ctrlValue09.ComboValue = New String(-1) {}
        Me.ctrlValue09.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue09, "ctrlValue09")
        Me.ctrlValue09.HelpVisible = True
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
        Me.ctrlValue09.IsUnit = ""
        Me.ctrlValue09.IsUnits = New String(3) {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue09.ItemType = 1
        Me.ctrlValue09.LimitMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue09.LocationButtion = 195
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
        Me.ctrlValue08.ChangeMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue08.ComboCount = 2
        Me.ctrlValue08.ComboPosition = 1
        Me.ctrlValue08.ComboValue = New String(-1) {}
        Me.ctrlValue08.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue08, "ctrlValue08")
        Me.ctrlValue08.HelpVisible = True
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
        Me.ctrlValue08.IsUnit = ""
        Me.ctrlValue08.IsUnits = New String(3) {"", "", "", ""}
        Me.ctrlValue08.ItemType = 1
        Me.ctrlValue08.LimitMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue08.LocationButtion = 195
        Me.ctrlValue08.Name = "ctrlValue08"
        Me.ctrlValue08.SelectEnabled = True
        Me.ctrlValue08.SelectVisible = True
        Me.ctrlValue08.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue08.SetValueEnabled = True
        Me.ctrlValue08.Tag = ""
        Me.ctrlValue08.TextLength = 32767
        '
        'ctrlValue00
        '
        Me.ctrlValue00.BlindEnabled = True
        Me.ctrlValue00.BlindVisible = True
        Me.ctrlValue00.CaptionButton = "XXXX"
        Me.ctrlValue00.CaptionTitle = "lblTitle"
        Me.ctrlValue00.ChangeMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue00.ComboCount = 1
        Me.ctrlValue00.ComboPosition = 0
        Me.ctrlValue00.ComboValue = New String(-1) {}
        Me.ctrlValue00.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue00, "ctrlValue00")
        Me.ctrlValue00.HelpVisible = True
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
        Me.ctrlValue00.IsUnit = ""
        Me.ctrlValue00.IsUnits = New String(3) {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue00.ItemType = 1
        Me.ctrlValue00.LimitMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue00.LocationButtion = 195
        Me.ctrlValue00.Name = "ctrlValue00"
        Me.ctrlValue00.SelectEnabled = True
        Me.ctrlValue00.SelectVisible = True
        Me.ctrlValue00.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue00.SetValueEnabled = True
        Me.ctrlValue00.Tag = ""
        Me.ctrlValue00.TextLength = 32767
        '
        'ctrlValue02
        '
        Me.ctrlValue02.BlindEnabled = True
        Me.ctrlValue02.BlindVisible = True
        Me.ctrlValue02.CaptionButton = "XXXX"
        Me.ctrlValue02.CaptionTitle = "lblTitle"
        Me.ctrlValue02.ChangeMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue02.ComboCount = 0
        Me.ctrlValue02.ComboPosition = 0
        Me.ctrlValue02.ComboValue = New String(-1) {}
        Me.ctrlValue02.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue02, "ctrlValue02")
        Me.ctrlValue02.HelpVisible = True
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
        Me.ctrlValue02.IsUnits = New String(3) {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue02.ItemType = 0
        Me.ctrlValue02.LimitMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue02.LocationButtion = 195
        Me.ctrlValue02.Name = "ctrlValue02"
        Me.ctrlValue02.SelectEnabled = True
        Me.ctrlValue02.SelectVisible = True
        Me.ctrlValue02.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue02.SetValueEnabled = True
        Me.ctrlValue02.Tag = ""
        Me.ctrlValue02.TextLength = 32767
        '
        'ctrlValue03
        '
        Me.ctrlValue03.BlindEnabled = True
        Me.ctrlValue03.BlindVisible = True
        Me.ctrlValue03.CaptionButton = "XXXX"
        Me.ctrlValue03.CaptionTitle = "lblTitle"
        Me.ctrlValue03.ChangeMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue03.ComboCount = 0
        Me.ctrlValue03.ComboPosition = 0
        Me.ctrlValue03.ComboValue = New String(-1) {}
        Me.ctrlValue03.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue03, "ctrlValue03")
        Me.ctrlValue03.HelpVisible = True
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
        Me.ctrlValue03.IsUnits = New String(3) {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue03.ItemType = 0
        Me.ctrlValue03.LimitMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue03.LocationButtion = 195
        Me.ctrlValue03.Name = "ctrlValue03"
        Me.ctrlValue03.SelectEnabled = True
        Me.ctrlValue03.SelectVisible = True
        Me.ctrlValue03.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue03.SetValueEnabled = True
        Me.ctrlValue03.Tag = ""
        Me.ctrlValue03.TextLength = 32767
        '
        'ctrlValue06
        '
        Me.ctrlValue06.BlindEnabled = True
        Me.ctrlValue06.BlindVisible = True
        Me.ctrlValue06.CaptionButton = "XXXX"
        Me.ctrlValue06.CaptionTitle = "lblTitle"
        Me.ctrlValue06.ChangeMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue06.ComboCount = 3
        Me.ctrlValue06.ComboPosition = 1
        Me.ctrlValue06.ComboValue = New String(-1) {}
        Me.ctrlValue06.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue06, "ctrlValue06")
        Me.ctrlValue06.HelpVisible = True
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
        Me.ctrlValue06.IsUnit = ""
        Me.ctrlValue06.IsUnits = New String(3) {"", "", "", ""}
        Me.ctrlValue06.ItemType = 1
        Me.ctrlValue06.LimitMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue06.LocationButtion = 195
        Me.ctrlValue06.Name = "ctrlValue06"
        Me.ctrlValue06.SelectEnabled = True
        Me.ctrlValue06.SelectVisible = True
        Me.ctrlValue06.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue06.SetValueEnabled = True
        Me.ctrlValue06.Tag = ""
        Me.ctrlValue06.TextLength = 32767
        '
        'ctrlValue01
        '
        Me.ctrlValue01.BlindEnabled = True
        Me.ctrlValue01.BlindVisible = True
        Me.ctrlValue01.CaptionButton = "XXXX"
        Me.ctrlValue01.CaptionTitle = "lblTitle"
        Me.ctrlValue01.ChangeMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue01.ComboCount = 3
        Me.ctrlValue01.ComboPosition = 1
        Me.ctrlValue01.ComboValue = New String(-1) {}
        Me.ctrlValue01.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue01, "ctrlValue01")
        Me.ctrlValue01.HelpVisible = True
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
        Me.ctrlValue01.IsUnits = New String(3) {"", "", "", ""}
        Me.ctrlValue01.ItemType = 1
        Me.ctrlValue01.LimitMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue01.LocationButtion = 195
        Me.ctrlValue01.Name = "ctrlValue01"
        Me.ctrlValue01.SelectEnabled = True
        Me.ctrlValue01.SelectVisible = True
        Me.ctrlValue01.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue01.SetValueEnabled = True
        Me.ctrlValue01.Tag = ""
        Me.ctrlValue01.TextLength = 32767
        '
        'ctrlValue04
        '
        Me.ctrlValue04.BlindEnabled = True
        Me.ctrlValue04.BlindVisible = True
        Me.ctrlValue04.CaptionButton = "XXXX"
        Me.ctrlValue04.CaptionTitle = "lblTitle"
        Me.ctrlValue04.ChangeMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue04.ComboCount = 0
        Me.ctrlValue04.ComboPosition = 0
        Me.ctrlValue04.ComboValue = New String(-1) {}
        Me.ctrlValue04.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue04, "ctrlValue04")
        Me.ctrlValue04.HelpVisible = True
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
        Me.ctrlValue04.IsUnits = New String(3) {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue04.ItemType = 0
        Me.ctrlValue04.LimitMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue04.LocationButtion = 195
        Me.ctrlValue04.Name = "ctrlValue04"
        Me.ctrlValue04.SelectEnabled = True
        Me.ctrlValue04.SelectVisible = True
        Me.ctrlValue04.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue04.SetValueEnabled = True
        Me.ctrlValue04.Tag = ""
        Me.ctrlValue04.TextLength = 32767
        '
        'ctrlValue05
        '
        Me.ctrlValue05.BlindEnabled = True
        Me.ctrlValue05.BlindVisible = True
        Me.ctrlValue05.CaptionButton = "XXXX"
        Me.ctrlValue05.CaptionTitle = "lblTitle"
        Me.ctrlValue05.ChangeMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue05.ComboCount = 0
        Me.ctrlValue05.ComboPosition = 0
        Me.ctrlValue05.ComboValue = New String(-1) {}
        Me.ctrlValue05.ControlVisible = True
        resources.ApplyResources(Me.ctrlValue05, "ctrlValue05")
        Me.ctrlValue05.HelpVisible = True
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
        Me.ctrlValue05.IsUnits = New String(3) {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue05.ItemType = 0
        Me.ctrlValue05.LimitMessage = AppExe.uEditIfControl.LIMIT_MESSAGE.NONE
        Me.ctrlValue05.LocationButtion = 195
        Me.ctrlValue05.Name = "ctrlValue05"
        Me.ctrlValue05.SelectEnabled = True
        Me.ctrlValue05.SelectVisible = True
        Me.ctrlValue05.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue05.SetValueEnabled = True
        Me.ctrlValue05.Tag = ""
        Me.ctrlValue05.TextLength = 32767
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
        'fWnd200SEt07
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "fWnd200SEt07"
        Me.grpBase.ResumeLayout(False)
        Me.pnlEditIf.ResumeLayout(False)
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents ctrlBlind As AppExe.uCheckBlindControl
    Friend WithEvents ctrlFunction As AppExe.uFunctionControl
    Friend WithEvents ctrlValue06 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue05 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue00 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue04 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue01 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue03 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue02 As AppExe.uEditIfControl
    Friend WithEvents pnlEditIf As System.Windows.Forms.Panel
    Friend WithEvents ctrlValue09 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue08 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue07 As AppExe.uEditIfControl
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
End Class
