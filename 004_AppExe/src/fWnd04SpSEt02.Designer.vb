<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWnd04SpSEt02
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fWnd04SpSEt02))
        Me.grpBase = New System.Windows.Forms.GroupBox()
        Me.ctrlBlind = New AppExe.uCheckBlindControl()
        Me.ctrlFunction = New AppExe.uFunctionControl()
        Me.pnlEditIf = New System.Windows.Forms.Panel()
        Me.ctrlValue28 = New AppExe.uEditIfControl()
        Me.ctrlValue27 = New AppExe.uEditIfControl()
        Me.ctrlValue26 = New AppExe.uEditIfControl()
        Me.ctrlValue00 = New AppExe.uEditIfControl()
        Me.ctrlValue25 = New AppExe.uEditIfControl()
        Me.ctrlValue24 = New AppExe.uEditIfControl()
        Me.ctrlValue23 = New AppExe.uEditIfControl()
        Me.ctrlValue22 = New AppExe.uEditIfControl()
        Me.ctrlValue21 = New AppExe.uEditIfControl()
        Me.ctrlValue20 = New AppExe.uEditIfControl()
        Me.ctrlValue19 = New AppExe.uEditIfControl()
        Me.ctrlValue18 = New AppExe.uEditIfControl()
        Me.ctrlValue17 = New AppExe.uEditIfControl()
        Me.ctrlValue16 = New AppExe.uEditIfControl()
        Me.ctrlValue15 = New AppExe.uEditIfControl()
        Me.ctrlValue14 = New AppExe.uEditIfControl()
        Me.ctrlValue13 = New AppExe.uEditIfControl()
        Me.ctrlValue12 = New AppExe.uEditIfControl()
        Me.ctrlValue11 = New AppExe.uEditIfControl()
        Me.ctrlValue10 = New AppExe.uEditIfControl()
        Me.ctrlValue09 = New AppExe.uEditIfControl()
        Me.ctrlValue08 = New AppExe.uEditIfControl()
        Me.ctrlValue07 = New AppExe.uEditIfControl()
        Me.ctrlValue06 = New AppExe.uEditIfControl()
        Me.ctrlValue05 = New AppExe.uEditIfControl()
        Me.ctrlValue04 = New AppExe.uEditIfControl()
        Me.ctrlValue03 = New AppExe.uEditIfControl()
        Me.ctrlValue02 = New AppExe.uEditIfControl()
        Me.ctrlValue01 = New AppExe.uEditIfControl()
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.grpBase.SuspendLayout()
        Me.pnlEditIf.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBase
        '
        Me.grpBase.AccessibleDescription = Nothing
        Me.grpBase.AccessibleName = Nothing
        resources.ApplyResources(Me.grpBase, "grpBase")
        Me.grpBase.BackgroundImage = Nothing
        Me.grpBase.Controls.Add(Me.ctrlBlind)
        Me.grpBase.Controls.Add(Me.ctrlFunction)
        Me.grpBase.Controls.Add(Me.pnlEditIf)
        Me.grpBase.Font = Nothing
        Me.grpBase.Name = "grpBase"
        Me.grpBase.TabStop = False
        '
        'ctrlBlind
        '
        Me.ctrlBlind.AccessibleDescription = Nothing
        Me.ctrlBlind.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlBlind, "ctrlBlind")
        Me.ctrlBlind.BackgroundImage = Nothing
        Me.ctrlBlind.Font = Nothing
        Me.ctrlBlind.IsBlindChecked = False
        Me.ctrlBlind.Name = "ctrlBlind"
        Me.ctrlBlind.SetNo = "0"
        '
        'ctrlFunction
        '
        Me.ctrlFunction.AccessibleDescription = Nothing
        Me.ctrlFunction.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlFunction, "ctrlFunction")
        Me.ctrlFunction.BackgroundImage = Nothing
        Me.ctrlFunction.BlindVisible = True
        Me.ctrlFunction.Font = Nothing
        Me.ctrlFunction.Name = "ctrlFunction"
        Me.ctrlFunction.SelectVisible = True
        '
        'pnlEditIf
        '
        Me.pnlEditIf.AccessibleDescription = Nothing
        Me.pnlEditIf.AccessibleName = Nothing
        resources.ApplyResources(Me.pnlEditIf, "pnlEditIf")
        Me.pnlEditIf.BackgroundImage = Nothing
        Me.pnlEditIf.Controls.Add(Me.ctrlValue28)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue27)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue26)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue00)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue25)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue24)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue23)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue22)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue21)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue20)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue19)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue18)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue17)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue16)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue15)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue14)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue13)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue12)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue11)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue10)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue09)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue08)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue07)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue06)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue05)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue04)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue03)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue02)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue01)
        Me.pnlEditIf.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pnlEditIf.Font = Nothing
        Me.pnlEditIf.Name = "pnlEditIf"
        '
        'ctrlValue28
        '
        Me.ctrlValue28.AccessibleDescription = Nothing
        Me.ctrlValue28.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue28, "ctrlValue28")
        Me.ctrlValue28.BackgroundImage = Nothing
        Me.ctrlValue28.BlindEnabled = True
        Me.ctrlValue28.BlindVisible = True
        Me.ctrlValue28.CaptionButton = "XXXX"
        Me.ctrlValue28.CaptionTitle = "lblTitle"
        Me.ctrlValue28.ChangeMessage = 0
        Me.ctrlValue28.ComboCount = 1
        Me.ctrlValue28.ComboPosition = 0
        Me.ctrlValue28.ComboValue = New String(-1) {}
        Me.ctrlValue28.ControlVisible = True
        Me.ctrlValue28.HelpVisible = True
        Me.ctrlValue28.IsBlindChecked = False
        Me.ctrlValue28.IsComboSelectedIndex = -1
        Me.ctrlValue28.IsComboSingleValue = -1.0!
        Me.ctrlValue28.IsComboText = "-1"
        Me.ctrlValue28.IsComboValue = -1
        Me.ctrlValue28.IsComboValueString = "-1"
        Me.ctrlValue28.IsLabelValue = "lblValue"
        Me.ctrlValue28.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue28.IsSelectChecked = False
        Me.ctrlValue28.IsTextValue = ""
        Me.ctrlValue28.IsUnit = "lblUnit"
        Me.ctrlValue28.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue28.ItemType = 0
        Me.ctrlValue28.LimitMessage = 0
        Me.ctrlValue28.LocationButtion = 160
        Me.ctrlValue28.Name = "ctrlValue28"
        Me.ctrlValue28.SelectEnabled = True
        Me.ctrlValue28.SelectVisible = True
        Me.ctrlValue28.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue28.SetValueEnabled = True
        Me.ctrlValue28.TextLength = 32767
        '
        'ctrlValue27
        '
        Me.ctrlValue27.AccessibleDescription = Nothing
        Me.ctrlValue27.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue27, "ctrlValue27")
        Me.ctrlValue27.BackgroundImage = Nothing
        Me.ctrlValue27.BlindEnabled = True
        Me.ctrlValue27.BlindVisible = True
        Me.ctrlValue27.CaptionButton = "XXXX"
        Me.ctrlValue27.CaptionTitle = "lblTitle"
        Me.ctrlValue27.ChangeMessage = 0
        Me.ctrlValue27.ComboCount = 1
        Me.ctrlValue27.ComboPosition = 0
        Me.ctrlValue27.ComboValue = New String(-1) {}
        Me.ctrlValue27.ControlVisible = True
        Me.ctrlValue27.HelpVisible = True
        Me.ctrlValue27.IsBlindChecked = False
        Me.ctrlValue27.IsComboSelectedIndex = -1
        Me.ctrlValue27.IsComboSingleValue = -1.0!
        Me.ctrlValue27.IsComboText = "-1"
        Me.ctrlValue27.IsComboValue = -1
        Me.ctrlValue27.IsComboValueString = "-1"
        Me.ctrlValue27.IsLabelValue = "lblValue"
        Me.ctrlValue27.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue27.IsSelectChecked = False
        Me.ctrlValue27.IsTextValue = ""
        Me.ctrlValue27.IsUnit = "lblUnit"
        Me.ctrlValue27.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue27.ItemType = 0
        Me.ctrlValue27.LimitMessage = 0
        Me.ctrlValue27.LocationButtion = 160
        Me.ctrlValue27.Name = "ctrlValue27"
        Me.ctrlValue27.SelectEnabled = True
        Me.ctrlValue27.SelectVisible = True
        Me.ctrlValue27.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue27.SetValueEnabled = True
        Me.ctrlValue27.TextLength = 32767
        '
        'ctrlValue26
        '
        Me.ctrlValue26.AccessibleDescription = Nothing
        Me.ctrlValue26.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue26, "ctrlValue26")
        Me.ctrlValue26.BackgroundImage = Nothing
        Me.ctrlValue26.BlindEnabled = True
        Me.ctrlValue26.BlindVisible = True
        Me.ctrlValue26.CaptionButton = "XXXX"
        Me.ctrlValue26.CaptionTitle = "lblTitle"
        Me.ctrlValue26.ChangeMessage = 0
        Me.ctrlValue26.ComboCount = 1
        Me.ctrlValue26.ComboPosition = 0
        Me.ctrlValue26.ComboValue = New String(-1) {}
        Me.ctrlValue26.ControlVisible = True
        Me.ctrlValue26.HelpVisible = True
        Me.ctrlValue26.IsBlindChecked = False
        Me.ctrlValue26.IsComboSelectedIndex = -1
        Me.ctrlValue26.IsComboSingleValue = -1.0!
        Me.ctrlValue26.IsComboText = "-1"
        Me.ctrlValue26.IsComboValue = -1
        Me.ctrlValue26.IsComboValueString = "-1"
        Me.ctrlValue26.IsLabelValue = "lblValue"
        Me.ctrlValue26.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue26.IsSelectChecked = False
        Me.ctrlValue26.IsTextValue = ""
        Me.ctrlValue26.IsUnit = "lblUnit"
        Me.ctrlValue26.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue26.ItemType = 0
        Me.ctrlValue26.LimitMessage = 0
        Me.ctrlValue26.LocationButtion = 160
        Me.ctrlValue26.Name = "ctrlValue26"
        Me.ctrlValue26.SelectEnabled = True
        Me.ctrlValue26.SelectVisible = True
        Me.ctrlValue26.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue26.SetValueEnabled = True
        Me.ctrlValue26.TextLength = 32767
        '
        'ctrlValue00
        '
        Me.ctrlValue00.AccessibleDescription = Nothing
        Me.ctrlValue00.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue00, "ctrlValue00")
        Me.ctrlValue00.BackgroundImage = Nothing
        Me.ctrlValue00.BlindEnabled = True
        Me.ctrlValue00.BlindVisible = False
        Me.ctrlValue00.CaptionButton = "XXXX"
        Me.ctrlValue00.CaptionTitle = "lblTitle"
        Me.ctrlValue00.ChangeMessage = 0
        Me.ctrlValue00.ComboCount = 1
        Me.ctrlValue00.ComboPosition = 0
        Me.ctrlValue00.ComboValue = New String(-1) {}
        Me.ctrlValue00.ControlVisible = True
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
        Me.ctrlValue00.IsUnit = "lblUnit"
        Me.ctrlValue00.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue00.ItemType = 0
        Me.ctrlValue00.LimitMessage = 0
        Me.ctrlValue00.LocationButtion = 160
        Me.ctrlValue00.Name = "ctrlValue00"
        Me.ctrlValue00.SelectEnabled = True
        Me.ctrlValue00.SelectVisible = True
        Me.ctrlValue00.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue00.SetValueEnabled = True
        Me.ctrlValue00.TextLength = 32767
        '
        'ctrlValue25
        '
        Me.ctrlValue25.AccessibleDescription = Nothing
        Me.ctrlValue25.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue25, "ctrlValue25")
        Me.ctrlValue25.BackgroundImage = Nothing
        Me.ctrlValue25.BlindEnabled = True
        Me.ctrlValue25.BlindVisible = True
        Me.ctrlValue25.CaptionButton = "XXXX"
        Me.ctrlValue25.CaptionTitle = "lblTitle"
        Me.ctrlValue25.ChangeMessage = 0
        Me.ctrlValue25.ComboCount = 1
        Me.ctrlValue25.ComboPosition = 0
        Me.ctrlValue25.ComboValue = New String(-1) {}
        Me.ctrlValue25.ControlVisible = True
        Me.ctrlValue25.HelpVisible = True
        Me.ctrlValue25.IsBlindChecked = False
        Me.ctrlValue25.IsComboSelectedIndex = -1
        Me.ctrlValue25.IsComboSingleValue = -1.0!
        Me.ctrlValue25.IsComboText = "-1"
        Me.ctrlValue25.IsComboValue = -1
        Me.ctrlValue25.IsComboValueString = "-1"
        Me.ctrlValue25.IsLabelValue = "lblValue"
        Me.ctrlValue25.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue25.IsSelectChecked = False
        Me.ctrlValue25.IsTextValue = ""
        Me.ctrlValue25.IsUnit = "lblUnit"
        Me.ctrlValue25.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue25.ItemType = 0
        Me.ctrlValue25.LimitMessage = 0
        Me.ctrlValue25.LocationButtion = 160
        Me.ctrlValue25.Name = "ctrlValue25"
        Me.ctrlValue25.SelectEnabled = True
        Me.ctrlValue25.SelectVisible = True
        Me.ctrlValue25.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue25.SetValueEnabled = True
        Me.ctrlValue25.TextLength = 32767
        '
        'ctrlValue24
        '
        Me.ctrlValue24.AccessibleDescription = Nothing
        Me.ctrlValue24.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue24, "ctrlValue24")
        Me.ctrlValue24.BackgroundImage = Nothing
        Me.ctrlValue24.BlindEnabled = True
        Me.ctrlValue24.BlindVisible = True
        Me.ctrlValue24.CaptionButton = "XXXX"
        Me.ctrlValue24.CaptionTitle = "lblTitle"
        Me.ctrlValue24.ChangeMessage = 0
        Me.ctrlValue24.ComboCount = 1
        Me.ctrlValue24.ComboPosition = 0
        Me.ctrlValue24.ComboValue = New String(-1) {}
        Me.ctrlValue24.ControlVisible = True
        Me.ctrlValue24.HelpVisible = True
        Me.ctrlValue24.IsBlindChecked = False
        Me.ctrlValue24.IsComboSelectedIndex = -1
        Me.ctrlValue24.IsComboSingleValue = -1.0!
        Me.ctrlValue24.IsComboText = "-1"
        Me.ctrlValue24.IsComboValue = -1
        Me.ctrlValue24.IsComboValueString = "-1"
        Me.ctrlValue24.IsLabelValue = "lblValue"
        Me.ctrlValue24.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue24.IsSelectChecked = False
        Me.ctrlValue24.IsTextValue = ""
        Me.ctrlValue24.IsUnit = "lblUnit"
        Me.ctrlValue24.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue24.ItemType = 0
        Me.ctrlValue24.LimitMessage = 0
        Me.ctrlValue24.LocationButtion = 160
        Me.ctrlValue24.Name = "ctrlValue24"
        Me.ctrlValue24.SelectEnabled = True
        Me.ctrlValue24.SelectVisible = True
        Me.ctrlValue24.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue24.SetValueEnabled = True
        Me.ctrlValue24.TextLength = 32767
        '
        'ctrlValue23
        '
        Me.ctrlValue23.AccessibleDescription = Nothing
        Me.ctrlValue23.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue23, "ctrlValue23")
        Me.ctrlValue23.BackgroundImage = Nothing
        Me.ctrlValue23.BlindEnabled = True
        Me.ctrlValue23.BlindVisible = True
        Me.ctrlValue23.CaptionButton = "XXXX"
        Me.ctrlValue23.CaptionTitle = "lblTitle"
        Me.ctrlValue23.ChangeMessage = 0
        Me.ctrlValue23.ComboCount = 1
        Me.ctrlValue23.ComboPosition = 0
        Me.ctrlValue23.ComboValue = New String(-1) {}
        Me.ctrlValue23.ControlVisible = True
        Me.ctrlValue23.HelpVisible = True
        Me.ctrlValue23.IsBlindChecked = False
        Me.ctrlValue23.IsComboSelectedIndex = -1
        Me.ctrlValue23.IsComboSingleValue = -1.0!
        Me.ctrlValue23.IsComboText = "-1"
        Me.ctrlValue23.IsComboValue = -1
        Me.ctrlValue23.IsComboValueString = "-1"
        Me.ctrlValue23.IsLabelValue = "lblValue"
        Me.ctrlValue23.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue23.IsSelectChecked = False
        Me.ctrlValue23.IsTextValue = ""
        Me.ctrlValue23.IsUnit = "lblUnit"
        Me.ctrlValue23.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue23.ItemType = 0
        Me.ctrlValue23.LimitMessage = 0
        Me.ctrlValue23.LocationButtion = 160
        Me.ctrlValue23.Name = "ctrlValue23"
        Me.ctrlValue23.SelectEnabled = True
        Me.ctrlValue23.SelectVisible = True
        Me.ctrlValue23.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue23.SetValueEnabled = True
        Me.ctrlValue23.TextLength = 32767
        '
        'ctrlValue22
        '
        Me.ctrlValue22.AccessibleDescription = Nothing
        Me.ctrlValue22.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue22, "ctrlValue22")
        Me.ctrlValue22.BackgroundImage = Nothing
        Me.ctrlValue22.BlindEnabled = True
        Me.ctrlValue22.BlindVisible = True
        Me.ctrlValue22.CaptionButton = "XXXX"
        Me.ctrlValue22.CaptionTitle = "lblTitle"
        Me.ctrlValue22.ChangeMessage = 0
        Me.ctrlValue22.ComboCount = 1
        Me.ctrlValue22.ComboPosition = 0
        Me.ctrlValue22.ComboValue = New String(-1) {}
        Me.ctrlValue22.ControlVisible = True
        Me.ctrlValue22.HelpVisible = True
        Me.ctrlValue22.IsBlindChecked = False
        Me.ctrlValue22.IsComboSelectedIndex = -1
        Me.ctrlValue22.IsComboSingleValue = -1.0!
        Me.ctrlValue22.IsComboText = "-1"
        Me.ctrlValue22.IsComboValue = -1
        Me.ctrlValue22.IsComboValueString = "-1"
        Me.ctrlValue22.IsLabelValue = "lblValue"
        Me.ctrlValue22.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue22.IsSelectChecked = False
        Me.ctrlValue22.IsTextValue = ""
        Me.ctrlValue22.IsUnit = "lblUnit"
        Me.ctrlValue22.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue22.ItemType = 0
        Me.ctrlValue22.LimitMessage = 0
        Me.ctrlValue22.LocationButtion = 160
        Me.ctrlValue22.Name = "ctrlValue22"
        Me.ctrlValue22.SelectEnabled = True
        Me.ctrlValue22.SelectVisible = True
        Me.ctrlValue22.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue22.SetValueEnabled = True
        Me.ctrlValue22.TextLength = 32767
        '
        'ctrlValue21
        '
        Me.ctrlValue21.AccessibleDescription = Nothing
        Me.ctrlValue21.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue21, "ctrlValue21")
        Me.ctrlValue21.BackgroundImage = Nothing
        Me.ctrlValue21.BlindEnabled = True
        Me.ctrlValue21.BlindVisible = True
        Me.ctrlValue21.CaptionButton = "XXXX"
        Me.ctrlValue21.CaptionTitle = "lblTitle"
        Me.ctrlValue21.ChangeMessage = 0
        Me.ctrlValue21.ComboCount = 1
        Me.ctrlValue21.ComboPosition = 0
        Me.ctrlValue21.ComboValue = New String(-1) {}
        Me.ctrlValue21.ControlVisible = True
        Me.ctrlValue21.HelpVisible = True
        Me.ctrlValue21.IsBlindChecked = False
        Me.ctrlValue21.IsComboSelectedIndex = -1
        Me.ctrlValue21.IsComboSingleValue = -1.0!
        Me.ctrlValue21.IsComboText = "-1"
        Me.ctrlValue21.IsComboValue = -1
        Me.ctrlValue21.IsComboValueString = "-1"
        Me.ctrlValue21.IsLabelValue = "lblValue"
        Me.ctrlValue21.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue21.IsSelectChecked = False
        Me.ctrlValue21.IsTextValue = ""
        Me.ctrlValue21.IsUnit = "lblUnit"
        Me.ctrlValue21.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue21.ItemType = 0
        Me.ctrlValue21.LimitMessage = 0
        Me.ctrlValue21.LocationButtion = 160
        Me.ctrlValue21.Name = "ctrlValue21"
        Me.ctrlValue21.SelectEnabled = True
        Me.ctrlValue21.SelectVisible = True
        Me.ctrlValue21.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue21.SetValueEnabled = True
        Me.ctrlValue21.TextLength = 32767
        '
        'ctrlValue20
        '
        Me.ctrlValue20.AccessibleDescription = Nothing
        Me.ctrlValue20.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue20, "ctrlValue20")
        Me.ctrlValue20.BackgroundImage = Nothing
        Me.ctrlValue20.BlindEnabled = True
        Me.ctrlValue20.BlindVisible = True
        Me.ctrlValue20.CaptionButton = "XXXX"
        Me.ctrlValue20.CaptionTitle = "lblTitle"
        Me.ctrlValue20.ChangeMessage = 0
        Me.ctrlValue20.ComboCount = 1
        Me.ctrlValue20.ComboPosition = 0
        Me.ctrlValue20.ComboValue = New String(-1) {}
        Me.ctrlValue20.ControlVisible = True
        Me.ctrlValue20.HelpVisible = True
        Me.ctrlValue20.IsBlindChecked = False
        Me.ctrlValue20.IsComboSelectedIndex = -1
        Me.ctrlValue20.IsComboSingleValue = -1.0!
        Me.ctrlValue20.IsComboText = "-1"
        Me.ctrlValue20.IsComboValue = -1
        Me.ctrlValue20.IsComboValueString = "-1"
        Me.ctrlValue20.IsLabelValue = "lblValue"
        Me.ctrlValue20.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue20.IsSelectChecked = False
        Me.ctrlValue20.IsTextValue = ""
        Me.ctrlValue20.IsUnit = "lblUnit"
        Me.ctrlValue20.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue20.ItemType = 0
        Me.ctrlValue20.LimitMessage = 0
        Me.ctrlValue20.LocationButtion = 160
        Me.ctrlValue20.Name = "ctrlValue20"
        Me.ctrlValue20.SelectEnabled = True
        Me.ctrlValue20.SelectVisible = True
        Me.ctrlValue20.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue20.SetValueEnabled = True
        Me.ctrlValue20.TextLength = 32767
        '
        'ctrlValue19
        '
        Me.ctrlValue19.AccessibleDescription = Nothing
        Me.ctrlValue19.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue19, "ctrlValue19")
        Me.ctrlValue19.BackgroundImage = Nothing
        Me.ctrlValue19.BlindEnabled = True
        Me.ctrlValue19.BlindVisible = True
        Me.ctrlValue19.CaptionButton = "XXXX"
        Me.ctrlValue19.CaptionTitle = "lblTitle"
        Me.ctrlValue19.ChangeMessage = 0
        Me.ctrlValue19.ComboCount = 1
        Me.ctrlValue19.ComboPosition = 0
        Me.ctrlValue19.ComboValue = New String(-1) {}
        Me.ctrlValue19.ControlVisible = True
        Me.ctrlValue19.HelpVisible = True
        Me.ctrlValue19.IsBlindChecked = False
        Me.ctrlValue19.IsComboSelectedIndex = -1
        Me.ctrlValue19.IsComboSingleValue = -1.0!
        Me.ctrlValue19.IsComboText = "-1"
        Me.ctrlValue19.IsComboValue = -1
        Me.ctrlValue19.IsComboValueString = "-1"
        Me.ctrlValue19.IsLabelValue = "lblValue"
        Me.ctrlValue19.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue19.IsSelectChecked = False
        Me.ctrlValue19.IsTextValue = ""
        Me.ctrlValue19.IsUnit = "lblUnit"
        Me.ctrlValue19.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue19.ItemType = 0
        Me.ctrlValue19.LimitMessage = 0
        Me.ctrlValue19.LocationButtion = 160
        Me.ctrlValue19.Name = "ctrlValue19"
        Me.ctrlValue19.SelectEnabled = True
        Me.ctrlValue19.SelectVisible = True
        Me.ctrlValue19.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue19.SetValueEnabled = True
        Me.ctrlValue19.TextLength = 32767
        '
        'ctrlValue18
        '
        Me.ctrlValue18.AccessibleDescription = Nothing
        Me.ctrlValue18.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue18, "ctrlValue18")
        Me.ctrlValue18.BackgroundImage = Nothing
        Me.ctrlValue18.BlindEnabled = True
        Me.ctrlValue18.BlindVisible = True
        Me.ctrlValue18.CaptionButton = "XXXX"
        Me.ctrlValue18.CaptionTitle = "lblTitle"
        Me.ctrlValue18.ChangeMessage = 0
        Me.ctrlValue18.ComboCount = 1
        Me.ctrlValue18.ComboPosition = 0
        Me.ctrlValue18.ComboValue = New String(-1) {}
        Me.ctrlValue18.ControlVisible = True
        Me.ctrlValue18.HelpVisible = True
        Me.ctrlValue18.IsBlindChecked = False
        Me.ctrlValue18.IsComboSelectedIndex = -1
        Me.ctrlValue18.IsComboSingleValue = -1.0!
        Me.ctrlValue18.IsComboText = "-1"
        Me.ctrlValue18.IsComboValue = -1
        Me.ctrlValue18.IsComboValueString = "-1"
        Me.ctrlValue18.IsLabelValue = "lblValue"
        Me.ctrlValue18.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue18.IsSelectChecked = False
        Me.ctrlValue18.IsTextValue = ""
        Me.ctrlValue18.IsUnit = "lblUnit"
        Me.ctrlValue18.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue18.ItemType = 0
        Me.ctrlValue18.LimitMessage = 0
        Me.ctrlValue18.LocationButtion = 160
        Me.ctrlValue18.Name = "ctrlValue18"
        Me.ctrlValue18.SelectEnabled = True
        Me.ctrlValue18.SelectVisible = True
        Me.ctrlValue18.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue18.SetValueEnabled = True
        Me.ctrlValue18.TextLength = 32767
        '
        'ctrlValue17
        '
        Me.ctrlValue17.AccessibleDescription = Nothing
        Me.ctrlValue17.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue17, "ctrlValue17")
        Me.ctrlValue17.BackgroundImage = Nothing
        Me.ctrlValue17.BlindEnabled = True
        Me.ctrlValue17.BlindVisible = True
        Me.ctrlValue17.CaptionButton = "XXXX"
        Me.ctrlValue17.CaptionTitle = "lblTitle"
        Me.ctrlValue17.ChangeMessage = 0
        Me.ctrlValue17.ComboCount = 1
        Me.ctrlValue17.ComboPosition = 0
        Me.ctrlValue17.ComboValue = New String(-1) {}
        Me.ctrlValue17.ControlVisible = True
        Me.ctrlValue17.HelpVisible = True
        Me.ctrlValue17.IsBlindChecked = False
        Me.ctrlValue17.IsComboSelectedIndex = -1
        Me.ctrlValue17.IsComboSingleValue = -1.0!
        Me.ctrlValue17.IsComboText = "-1"
        Me.ctrlValue17.IsComboValue = -1
        Me.ctrlValue17.IsComboValueString = "-1"
        Me.ctrlValue17.IsLabelValue = "lblValue"
        Me.ctrlValue17.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue17.IsSelectChecked = False
        Me.ctrlValue17.IsTextValue = ""
        Me.ctrlValue17.IsUnit = "lblUnit"
        Me.ctrlValue17.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue17.ItemType = 0
        Me.ctrlValue17.LimitMessage = 0
        Me.ctrlValue17.LocationButtion = 160
        Me.ctrlValue17.Name = "ctrlValue17"
        Me.ctrlValue17.SelectEnabled = True
        Me.ctrlValue17.SelectVisible = True
        Me.ctrlValue17.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue17.SetValueEnabled = True
        Me.ctrlValue17.TextLength = 32767
        '
        'ctrlValue16
        '
        Me.ctrlValue16.AccessibleDescription = Nothing
        Me.ctrlValue16.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue16, "ctrlValue16")
        Me.ctrlValue16.BackgroundImage = Nothing
        Me.ctrlValue16.BlindEnabled = True
        Me.ctrlValue16.BlindVisible = True
        Me.ctrlValue16.CaptionButton = "XXXX"
        Me.ctrlValue16.CaptionTitle = "lblTitle"
        Me.ctrlValue16.ChangeMessage = 0
        Me.ctrlValue16.ComboCount = 1
        Me.ctrlValue16.ComboPosition = 0
        Me.ctrlValue16.ComboValue = New String(-1) {}
        Me.ctrlValue16.ControlVisible = True
        Me.ctrlValue16.HelpVisible = True
        Me.ctrlValue16.IsBlindChecked = False
        Me.ctrlValue16.IsComboSelectedIndex = -1
        Me.ctrlValue16.IsComboSingleValue = -1.0!
        Me.ctrlValue16.IsComboText = "-1"
        Me.ctrlValue16.IsComboValue = -1
        Me.ctrlValue16.IsComboValueString = "-1"
        Me.ctrlValue16.IsLabelValue = "lblValue"
        Me.ctrlValue16.IsNumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlValue16.IsSelectChecked = False
        Me.ctrlValue16.IsTextValue = ""
        Me.ctrlValue16.IsUnit = "lblUnit"
        Me.ctrlValue16.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue16.ItemType = 0
        Me.ctrlValue16.LimitMessage = 0
        Me.ctrlValue16.LocationButtion = 160
        Me.ctrlValue16.Name = "ctrlValue16"
        Me.ctrlValue16.SelectEnabled = True
        Me.ctrlValue16.SelectVisible = True
        Me.ctrlValue16.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue16.SetValueEnabled = True
        Me.ctrlValue16.TextLength = 32767
        '
        'ctrlValue15
        '
        Me.ctrlValue15.AccessibleDescription = Nothing
        Me.ctrlValue15.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue15, "ctrlValue15")
        Me.ctrlValue15.BackgroundImage = Nothing
        Me.ctrlValue15.BlindEnabled = True
        Me.ctrlValue15.BlindVisible = True
        Me.ctrlValue15.CaptionButton = "XXXX"
        Me.ctrlValue15.CaptionTitle = "lblTitle"
        Me.ctrlValue15.ChangeMessage = 0
        Me.ctrlValue15.ComboCount = 1
        Me.ctrlValue15.ComboPosition = 0
        Me.ctrlValue15.ComboValue = New String(-1) {}
        Me.ctrlValue15.ControlVisible = True
        Me.ctrlValue15.HelpVisible = True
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
        Me.ctrlValue15.ItemType = 0
        Me.ctrlValue15.LimitMessage = 0
        Me.ctrlValue15.LocationButtion = 160
        Me.ctrlValue15.Name = "ctrlValue15"
        Me.ctrlValue15.SelectEnabled = True
        Me.ctrlValue15.SelectVisible = True
        Me.ctrlValue15.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue15.SetValueEnabled = True
        Me.ctrlValue15.TextLength = 32767
        '
        'ctrlValue14
        '
        Me.ctrlValue14.AccessibleDescription = Nothing
        Me.ctrlValue14.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue14, "ctrlValue14")
        Me.ctrlValue14.BackgroundImage = Nothing
        Me.ctrlValue14.BlindEnabled = True
        Me.ctrlValue14.BlindVisible = True
        Me.ctrlValue14.CaptionButton = "XXXX"
        Me.ctrlValue14.CaptionTitle = "lblTitle"
        Me.ctrlValue14.ChangeMessage = 0
        Me.ctrlValue14.ComboCount = 1
        Me.ctrlValue14.ComboPosition = 0
        Me.ctrlValue14.ComboValue = New String(-1) {}
        Me.ctrlValue14.ControlVisible = True
        Me.ctrlValue14.HelpVisible = True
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
        Me.ctrlValue14.ItemType = 0
        Me.ctrlValue14.LimitMessage = 0
        Me.ctrlValue14.LocationButtion = 160
        Me.ctrlValue14.Name = "ctrlValue14"
        Me.ctrlValue14.SelectEnabled = True
        Me.ctrlValue14.SelectVisible = True
        Me.ctrlValue14.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue14.SetValueEnabled = True
        Me.ctrlValue14.TextLength = 32767
        '
        'ctrlValue13
        '
        Me.ctrlValue13.AccessibleDescription = Nothing
        Me.ctrlValue13.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue13, "ctrlValue13")
        Me.ctrlValue13.BackgroundImage = Nothing
        Me.ctrlValue13.BlindEnabled = True
        Me.ctrlValue13.BlindVisible = True
        Me.ctrlValue13.CaptionButton = "XXXX"
        Me.ctrlValue13.CaptionTitle = "lblTitle"
        Me.ctrlValue13.ChangeMessage = 0
        Me.ctrlValue13.ComboCount = 1
        Me.ctrlValue13.ComboPosition = 0
        Me.ctrlValue13.ComboValue = New String(-1) {}
        Me.ctrlValue13.ControlVisible = True
        Me.ctrlValue13.HelpVisible = True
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
        Me.ctrlValue13.ItemType = 0
        Me.ctrlValue13.LimitMessage = 0
        Me.ctrlValue13.LocationButtion = 160
        Me.ctrlValue13.Name = "ctrlValue13"
        Me.ctrlValue13.SelectEnabled = True
        Me.ctrlValue13.SelectVisible = True
        Me.ctrlValue13.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue13.SetValueEnabled = True
        Me.ctrlValue13.TextLength = 32767
        '
        'ctrlValue12
        '
        Me.ctrlValue12.AccessibleDescription = Nothing
        Me.ctrlValue12.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue12, "ctrlValue12")
        Me.ctrlValue12.BackgroundImage = Nothing
        Me.ctrlValue12.BlindEnabled = True
        Me.ctrlValue12.BlindVisible = True
        Me.ctrlValue12.CaptionButton = "XXXX"
        Me.ctrlValue12.CaptionTitle = "lblTitle"
        Me.ctrlValue12.ChangeMessage = 0
        Me.ctrlValue12.ComboCount = 1
        Me.ctrlValue12.ComboPosition = 0
        Me.ctrlValue12.ComboValue = New String(-1) {}
        Me.ctrlValue12.ControlVisible = True
        Me.ctrlValue12.HelpVisible = True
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
        Me.ctrlValue12.ItemType = 0
        Me.ctrlValue12.LimitMessage = 0
        Me.ctrlValue12.LocationButtion = 160
        Me.ctrlValue12.Name = "ctrlValue12"
        Me.ctrlValue12.SelectEnabled = True
        Me.ctrlValue12.SelectVisible = True
        Me.ctrlValue12.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue12.SetValueEnabled = True
        Me.ctrlValue12.TextLength = 32767
        '
        'ctrlValue11
        '
        Me.ctrlValue11.AccessibleDescription = Nothing
        Me.ctrlValue11.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue11, "ctrlValue11")
        Me.ctrlValue11.BackgroundImage = Nothing
        Me.ctrlValue11.BlindEnabled = True
        Me.ctrlValue11.BlindVisible = True
        Me.ctrlValue11.CaptionButton = "XXXX"
        Me.ctrlValue11.CaptionTitle = "lblTitle"
        Me.ctrlValue11.ChangeMessage = 0
        Me.ctrlValue11.ComboCount = 1
        Me.ctrlValue11.ComboPosition = 0
        Me.ctrlValue11.ComboValue = New String(-1) {}
        Me.ctrlValue11.ControlVisible = True
        Me.ctrlValue11.HelpVisible = True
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
        Me.ctrlValue11.ItemType = 0
        Me.ctrlValue11.LimitMessage = 0
        Me.ctrlValue11.LocationButtion = 160
        Me.ctrlValue11.Name = "ctrlValue11"
        Me.ctrlValue11.SelectEnabled = True
        Me.ctrlValue11.SelectVisible = True
        Me.ctrlValue11.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue11.SetValueEnabled = True
        Me.ctrlValue11.TextLength = 32767
        '
        'ctrlValue10
        '
        Me.ctrlValue10.AccessibleDescription = Nothing
        Me.ctrlValue10.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue10, "ctrlValue10")
        Me.ctrlValue10.BackgroundImage = Nothing
        Me.ctrlValue10.BlindEnabled = True
        Me.ctrlValue10.BlindVisible = True
        Me.ctrlValue10.CaptionButton = "XXXX"
        Me.ctrlValue10.CaptionTitle = "lblTitle"
        Me.ctrlValue10.ChangeMessage = 0
        Me.ctrlValue10.ComboCount = 1
        Me.ctrlValue10.ComboPosition = 0
        Me.ctrlValue10.ComboValue = New String(-1) {}
        Me.ctrlValue10.ControlVisible = True
        Me.ctrlValue10.HelpVisible = True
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
        Me.ctrlValue10.ItemType = 0
        Me.ctrlValue10.LimitMessage = 0
        Me.ctrlValue10.LocationButtion = 160
        Me.ctrlValue10.Name = "ctrlValue10"
        Me.ctrlValue10.SelectEnabled = True
        Me.ctrlValue10.SelectVisible = True
        Me.ctrlValue10.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue10.SetValueEnabled = True
        Me.ctrlValue10.TextLength = 32767
        '
        'ctrlValue09
        '
        Me.ctrlValue09.AccessibleDescription = Nothing
        Me.ctrlValue09.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue09, "ctrlValue09")
        Me.ctrlValue09.BackgroundImage = Nothing
        Me.ctrlValue09.BlindEnabled = True
        Me.ctrlValue09.BlindVisible = True
        Me.ctrlValue09.CaptionButton = "XXXX"
        Me.ctrlValue09.CaptionTitle = "lblTitle"
        Me.ctrlValue09.ChangeMessage = 0
        Me.ctrlValue09.ComboCount = 1
        Me.ctrlValue09.ComboPosition = 0
        Me.ctrlValue09.ComboValue = New String(-1) {}
        Me.ctrlValue09.ControlVisible = True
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
        Me.ctrlValue09.IsUnit = "lblUnit"
        Me.ctrlValue09.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue09.ItemType = 0
        Me.ctrlValue09.LimitMessage = 0
        Me.ctrlValue09.LocationButtion = 160
        Me.ctrlValue09.Name = "ctrlValue09"
        Me.ctrlValue09.SelectEnabled = True
        Me.ctrlValue09.SelectVisible = True
        Me.ctrlValue09.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue09.SetValueEnabled = True
        Me.ctrlValue09.TextLength = 32767
        '
        'ctrlValue08
        '
        Me.ctrlValue08.AccessibleDescription = Nothing
        Me.ctrlValue08.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue08, "ctrlValue08")
        Me.ctrlValue08.BackgroundImage = Nothing
        Me.ctrlValue08.BlindEnabled = True
        Me.ctrlValue08.BlindVisible = True
        Me.ctrlValue08.CaptionButton = "XXXX"
        Me.ctrlValue08.CaptionTitle = "lblTitle"
        Me.ctrlValue08.ChangeMessage = 0
        Me.ctrlValue08.ComboCount = 1
        Me.ctrlValue08.ComboPosition = 0
        Me.ctrlValue08.ComboValue = New String(-1) {}
        Me.ctrlValue08.ControlVisible = True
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
        Me.ctrlValue08.IsUnit = "lblUnit"
        Me.ctrlValue08.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue08.ItemType = 0
        Me.ctrlValue08.LimitMessage = 0
        Me.ctrlValue08.LocationButtion = 160
        Me.ctrlValue08.Name = "ctrlValue08"
        Me.ctrlValue08.SelectEnabled = True
        Me.ctrlValue08.SelectVisible = True
        Me.ctrlValue08.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue08.SetValueEnabled = True
        Me.ctrlValue08.TextLength = 32767
        '
        'ctrlValue07
        '
        Me.ctrlValue07.AccessibleDescription = Nothing
        Me.ctrlValue07.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue07, "ctrlValue07")
        Me.ctrlValue07.BackgroundImage = Nothing
        Me.ctrlValue07.BlindEnabled = True
        Me.ctrlValue07.BlindVisible = True
        Me.ctrlValue07.CaptionButton = "XXXX"
        Me.ctrlValue07.CaptionTitle = "lblTitle"
        Me.ctrlValue07.ChangeMessage = 0
        Me.ctrlValue07.ComboCount = 1
        Me.ctrlValue07.ComboPosition = 0
        Me.ctrlValue07.ComboValue = New String(-1) {}
        Me.ctrlValue07.ControlVisible = True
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
        Me.ctrlValue07.IsUnit = "lblUnit"
        Me.ctrlValue07.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue07.ItemType = 1
        Me.ctrlValue07.LimitMessage = 0
        Me.ctrlValue07.LocationButtion = 160
        Me.ctrlValue07.Name = "ctrlValue07"
        Me.ctrlValue07.SelectEnabled = True
        Me.ctrlValue07.SelectVisible = True
        Me.ctrlValue07.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue07.SetValueEnabled = True
        Me.ctrlValue07.TextLength = 32767
        '
        'ctrlValue06
        '
        Me.ctrlValue06.AccessibleDescription = Nothing
        Me.ctrlValue06.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue06, "ctrlValue06")
        Me.ctrlValue06.BackgroundImage = Nothing
        Me.ctrlValue06.BlindEnabled = True
        Me.ctrlValue06.BlindVisible = True
        Me.ctrlValue06.CaptionButton = "XXXX"
        Me.ctrlValue06.CaptionTitle = "lblTitle"
        Me.ctrlValue06.ChangeMessage = 0
        Me.ctrlValue06.ComboCount = 1
        Me.ctrlValue06.ComboPosition = 0
        Me.ctrlValue06.ComboValue = New String(-1) {}
        Me.ctrlValue06.ControlVisible = True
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
        Me.ctrlValue06.IsUnit = "lblUnit"
        Me.ctrlValue06.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue06.ItemType = 0
        Me.ctrlValue06.LimitMessage = 0
        Me.ctrlValue06.LocationButtion = 160
        Me.ctrlValue06.Name = "ctrlValue06"
        Me.ctrlValue06.SelectEnabled = True
        Me.ctrlValue06.SelectVisible = True
        Me.ctrlValue06.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue06.SetValueEnabled = True
        Me.ctrlValue06.TextLength = 32767
        '
        'ctrlValue05
        '
        Me.ctrlValue05.AccessibleDescription = Nothing
        Me.ctrlValue05.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue05, "ctrlValue05")
        Me.ctrlValue05.BackgroundImage = Nothing
        Me.ctrlValue05.BlindEnabled = True
        Me.ctrlValue05.BlindVisible = True
        Me.ctrlValue05.CaptionButton = "XXXX"
        Me.ctrlValue05.CaptionTitle = "lblTitle"
        Me.ctrlValue05.ChangeMessage = 0
        Me.ctrlValue05.ComboCount = 1
        Me.ctrlValue05.ComboPosition = 0
        Me.ctrlValue05.ComboValue = New String(-1) {}
        Me.ctrlValue05.ControlVisible = True
        Me.ctrlValue05.HelpVisible = True
        Me.ctrlValue05.IsBlindChecked = False
        Me.ctrlValue05.IsComboSelectedIndex = -1
        Me.ctrlValue05.IsComboSingleValue = -1.0!
        Me.ctrlValue05.IsComboText = "-1"
        Me.ctrlValue05.IsComboValue = -1
        Me.ctrlValue05.IsComboValueString = "-1"
        Me.ctrlValue05.IsLabelValue = "lblValue"
        Me.ctrlValue05.IsNumericValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ctrlValue05.IsSelectChecked = False
        Me.ctrlValue05.IsTextValue = ""
        Me.ctrlValue05.IsUnit = "lblUnit"
        Me.ctrlValue05.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue05.ItemType = 1
        Me.ctrlValue05.LimitMessage = 0
        Me.ctrlValue05.LocationButtion = 160
        Me.ctrlValue05.Name = "ctrlValue05"
        Me.ctrlValue05.SelectEnabled = True
        Me.ctrlValue05.SelectVisible = True
        Me.ctrlValue05.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue05.SetValueEnabled = True
        Me.ctrlValue05.TextLength = 32767
        '
        'ctrlValue04
        '
        Me.ctrlValue04.AccessibleDescription = Nothing
        Me.ctrlValue04.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue04, "ctrlValue04")
        Me.ctrlValue04.BackgroundImage = Nothing
        Me.ctrlValue04.BlindEnabled = True
        Me.ctrlValue04.BlindVisible = True
        Me.ctrlValue04.CaptionButton = "XXXX"
        Me.ctrlValue04.CaptionTitle = "lblTitle"
        Me.ctrlValue04.ChangeMessage = 0
        Me.ctrlValue04.ComboCount = 3
        Me.ctrlValue04.ComboPosition = 0
        Me.ctrlValue04.ComboValue = New String(-1) {}
        Me.ctrlValue04.ControlVisible = True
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
        Me.ctrlValue04.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue04.ItemType = 1
        Me.ctrlValue04.LimitMessage = 0
        Me.ctrlValue04.LocationButtion = 160
        Me.ctrlValue04.Name = "ctrlValue04"
        Me.ctrlValue04.SelectEnabled = True
        Me.ctrlValue04.SelectVisible = True
        Me.ctrlValue04.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue04.SetValueEnabled = True
        Me.ctrlValue04.TextLength = 32767
        '
        'ctrlValue03
        '
        Me.ctrlValue03.AccessibleDescription = Nothing
        Me.ctrlValue03.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue03, "ctrlValue03")
        Me.ctrlValue03.BackgroundImage = Nothing
        Me.ctrlValue03.BlindEnabled = True
        Me.ctrlValue03.BlindVisible = True
        Me.ctrlValue03.CaptionButton = "XXXX"
        Me.ctrlValue03.CaptionTitle = "lblTitle"
        Me.ctrlValue03.ChangeMessage = 0
        Me.ctrlValue03.ComboCount = 1
        Me.ctrlValue03.ComboPosition = 0
        Me.ctrlValue03.ComboValue = New String(-1) {}
        Me.ctrlValue03.ControlVisible = True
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
        Me.ctrlValue03.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue03.ItemType = 1
        Me.ctrlValue03.LimitMessage = 0
        Me.ctrlValue03.LocationButtion = 160
        Me.ctrlValue03.Name = "ctrlValue03"
        Me.ctrlValue03.SelectEnabled = True
        Me.ctrlValue03.SelectVisible = True
        Me.ctrlValue03.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue03.SetValueEnabled = True
        Me.ctrlValue03.TextLength = 32767
        '
        'ctrlValue02
        '
        Me.ctrlValue02.AccessibleDescription = Nothing
        Me.ctrlValue02.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue02, "ctrlValue02")
        Me.ctrlValue02.BackgroundImage = Nothing
        Me.ctrlValue02.BlindEnabled = True
        Me.ctrlValue02.BlindVisible = True
        Me.ctrlValue02.CaptionButton = "XXXX"
        Me.ctrlValue02.CaptionTitle = "lblTitle"
        Me.ctrlValue02.ChangeMessage = 0
        Me.ctrlValue02.ComboCount = 1
        Me.ctrlValue02.ComboPosition = 0
        Me.ctrlValue02.ComboValue = New String(-1) {}
        Me.ctrlValue02.ControlVisible = True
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
        Me.ctrlValue02.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue02.ItemType = 0
        Me.ctrlValue02.LimitMessage = 0
        Me.ctrlValue02.LocationButtion = 160
        Me.ctrlValue02.Name = "ctrlValue02"
        Me.ctrlValue02.SelectEnabled = True
        Me.ctrlValue02.SelectVisible = True
        Me.ctrlValue02.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue02.SetValueEnabled = True
        Me.ctrlValue02.TextLength = 32767
        '
        'ctrlValue01
        '
        Me.ctrlValue01.AccessibleDescription = Nothing
        Me.ctrlValue01.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlValue01, "ctrlValue01")
        Me.ctrlValue01.BackgroundImage = Nothing
        Me.ctrlValue01.BlindEnabled = True
        Me.ctrlValue01.BlindVisible = True
        Me.ctrlValue01.CaptionButton = "XXXX"
        Me.ctrlValue01.CaptionTitle = "lblTitle"
        Me.ctrlValue01.ChangeMessage = 0
        Me.ctrlValue01.ComboCount = 1
        Me.ctrlValue01.ComboPosition = 0
        Me.ctrlValue01.ComboValue = New String(-1) {}
        Me.ctrlValue01.ControlVisible = True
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
        Me.ctrlValue01.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue01.ItemType = 0
        Me.ctrlValue01.LimitMessage = 0
        Me.ctrlValue01.LocationButtion = 160
        Me.ctrlValue01.Name = "ctrlValue01"
        Me.ctrlValue01.SelectEnabled = True
        Me.ctrlValue01.SelectVisible = True
        Me.ctrlValue01.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue01.SetValueEnabled = True
        Me.ctrlValue01.TextLength = 32767
        '
        'pnlBase
        '
        Me.pnlBase.AccessibleDescription = Nothing
        Me.pnlBase.AccessibleName = Nothing
        resources.ApplyResources(Me.pnlBase, "pnlBase")
        Me.pnlBase.BackgroundImage = Nothing
        Me.pnlBase.Controls.Add(Me.grpBase)
        Me.pnlBase.Font = Nothing
        Me.pnlBase.Name = "pnlBase"
        '
        'fWnd04SpSEt02
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.pnlBase)
        Me.Icon = Nothing
        Me.Name = "fWnd04SpSEt02"
        Me.grpBase.ResumeLayout(False)
        Me.pnlEditIf.ResumeLayout(False)
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents ctrlFunction As AppExe.uFunctionControl
    Friend WithEvents pnlEditIf As System.Windows.Forms.Panel
    Friend WithEvents ctrlValue00 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue01 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue11 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue10 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue09 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue08 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue07 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue06 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue05 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue04 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue03 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue02 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue23 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue22 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue21 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue20 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue19 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue18 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue17 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue16 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue15 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue14 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue13 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue12 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue27 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue26 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue25 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue24 As AppExe.uEditIfControl
    Friend WithEvents ctrlBlind As AppExe.uCheckBlindControl
    Friend WithEvents ctrlValue28 As AppExe.uEditIfControl
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
End Class
