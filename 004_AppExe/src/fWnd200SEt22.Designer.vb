Imports SystemDef.SystemDefWrap
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWnd200SEt22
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fWnd200SEt22))
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.grpBase = New System.Windows.Forms.GroupBox()
        Me.pnlEditIf = New System.Windows.Forms.Panel()
        Me.btnGridHelp = New System.Windows.Forms.Button()
        Me.cboGridHelpSelect = New System.Windows.Forms.ComboBox()
        Me.ctrlValue03 = New AppExe.uEditIfControl()
        Me.dgdStep = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.dgdBlind = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ctrlValue01 = New AppExe.uEditIfControl()
        Me.ctrlValue02 = New AppExe.uEditIfControl()
        Me.ctrlValue00 = New AppExe.uEditIfControl()
        Me.ctrlBlind = New AppExe.uCheckBlindControl()
        Me.ctrlFunction = New AppExe.uFunctionControl()
        Me.pnlBase.SuspendLayout()
        Me.grpBase.SuspendLayout()
        Me.pnlEditIf.SuspendLayout()
        CType(Me.dgdStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgdBlind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBase
        '
        resources.ApplyResources(Me.pnlBase, "pnlBase")
        Me.pnlBase.Controls.Add(Me.grpBase)
        Me.pnlBase.Name = "pnlBase"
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
        Me.pnlEditIf.Controls.Add(Me.btnGridHelp)
        Me.pnlEditIf.Controls.Add(Me.cboGridHelpSelect)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue03)
        Me.pnlEditIf.Controls.Add(Me.dgdStep)
        Me.pnlEditIf.Controls.Add(Me.dgdBlind)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue01)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue02)
        Me.pnlEditIf.Controls.Add(Me.ctrlValue00)
        resources.ApplyResources(Me.pnlEditIf, "pnlEditIf")
        Me.pnlEditIf.Name = "pnlEditIf"
        '
        'btnGridHelp
        '
        resources.ApplyResources(Me.btnGridHelp, "btnGridHelp")
        Me.btnGridHelp.Name = "btnGridHelp"
        Me.btnGridHelp.UseVisualStyleBackColor = True
        '
        'cboGridHelpSelect
        '
        Me.cboGridHelpSelect.FormattingEnabled = True
        resources.ApplyResources(Me.cboGridHelpSelect, "cboGridHelpSelect")
        Me.cboGridHelpSelect.Name = "cboGridHelpSelect"
        '
        'ctrlValue03
        '
        Me.ctrlValue03.BlindEnabled = True
        Me.ctrlValue03.BlindVisible = True
        Me.ctrlValue03.CaptionButton = "XXXX"
        Me.ctrlValue03.CaptionTitle = "lblTitle"
        Me.ctrlValue03.ChangeMessage = CType(0, Short)
        Me.ctrlValue03.ComboCount = 0
        Me.ctrlValue03.ComboPosition = CType(0, Short)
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
        Me.ctrlValue03.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue03.ItemType = AppExe.uEditIfControl.ITEM_TYPE.NUMERIC_ITEM
        Me.ctrlValue03.LimitMessage = CType(0, Short)
        Me.ctrlValue03.LocationButtion = 176
        Me.ctrlValue03.Name = "ctrlValue03"
        Me.ctrlValue03.SelectEnabled = True
        Me.ctrlValue03.SelectVisible = True
        Me.ctrlValue03.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue03.SetValueEnabled = True
        Me.ctrlValue03.Tag = ""
        Me.ctrlValue03.TextLength = 32767
        '
        'dgdStep
        '
        Me.dgdStep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgdStep.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgdStep.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        resources.ApplyResources(Me.dgdStep, "dgdStep")
        Me.dgdStep.MultiSelect = False
        Me.dgdStep.Name = "dgdStep"
        Me.dgdStep.RowTemplate.Height = 25
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'dgdBlind
        '
        Me.dgdBlind.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgdBlind.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgdBlind.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewComboBoxColumn1, Me.DataGridViewComboBoxColumn2})
        resources.ApplyResources(Me.dgdBlind, "dgdBlind")
        Me.dgdBlind.MultiSelect = False
        Me.dgdBlind.Name = "dgdBlind"
        Me.dgdBlind.RowTemplate.Height = 25
        '
        'DataGridViewTextBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewComboBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewComboBoxColumn1, "DataGridViewComboBoxColumn1")
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewComboBoxColumn2
        '
        resources.ApplyResources(Me.DataGridViewComboBoxColumn2, "DataGridViewComboBoxColumn2")
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewComboBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ctrlValue01
        '
        Me.ctrlValue01.BlindEnabled = True
        Me.ctrlValue01.BlindVisible = True
        Me.ctrlValue01.CaptionButton = "XXXX"
        Me.ctrlValue01.CaptionTitle = "lblTitle"
        Me.ctrlValue01.ChangeMessage = CType(0, Short)
        Me.ctrlValue01.ComboCount = 0
        Me.ctrlValue01.ComboPosition = CType(0, Short)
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
        Me.ctrlValue01.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue01.ItemType = AppExe.uEditIfControl.ITEM_TYPE.NUMERIC_ITEM
        Me.ctrlValue01.LimitMessage = CType(0, Short)
        Me.ctrlValue01.LocationButtion = 176
        Me.ctrlValue01.Name = "ctrlValue01"
        Me.ctrlValue01.SelectEnabled = True
        Me.ctrlValue01.SelectVisible = True
        Me.ctrlValue01.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue01.SetValueEnabled = True
        Me.ctrlValue01.Tag = ""
        Me.ctrlValue01.TextLength = 32767
        '
        'ctrlValue02
        '
        Me.ctrlValue02.BlindEnabled = True
        Me.ctrlValue02.BlindVisible = True
        Me.ctrlValue02.CaptionButton = "XXXX"
        Me.ctrlValue02.CaptionTitle = "lblTitle"
        Me.ctrlValue02.ChangeMessage = CType(0, Short)
        Me.ctrlValue02.ComboCount = 1
        Me.ctrlValue02.ComboPosition = CType(0, Short)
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
        Me.ctrlValue02.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue02.ItemType = AppExe.uEditIfControl.ITEM_TYPE.CONTROL_ITEM
        Me.ctrlValue02.LimitMessage = CType(0, Short)
        Me.ctrlValue02.LocationButtion = 176
        Me.ctrlValue02.Name = "ctrlValue02"
        Me.ctrlValue02.SelectEnabled = True
        Me.ctrlValue02.SelectVisible = True
        Me.ctrlValue02.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue02.SetValueEnabled = True
        Me.ctrlValue02.Tag = ""
        Me.ctrlValue02.TextLength = 32767
        '
        'ctrlValue00
        '
        Me.ctrlValue00.BlindEnabled = True
        Me.ctrlValue00.BlindVisible = True
        Me.ctrlValue00.CaptionButton = "XXXX"
        Me.ctrlValue00.CaptionTitle = "lblTitle"
        Me.ctrlValue00.ChangeMessage = CType(0, Short)
        Me.ctrlValue00.ComboCount = 0
        Me.ctrlValue00.ComboPosition = CType(0, Short)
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
        Me.ctrlValue00.IsUnit = "lblUnit"
        Me.ctrlValue00.IsUnits = New String() {"lblUnit1", "lblUnit2", "lblUnit3", "lblUnit4"}
        Me.ctrlValue00.ItemType = AppExe.uEditIfControl.ITEM_TYPE.NUMERIC_ITEM
        Me.ctrlValue00.LimitMessage = CType(0, Short)
        Me.ctrlValue00.LocationButtion = 176
        Me.ctrlValue00.Name = "ctrlValue00"
        Me.ctrlValue00.SelectEnabled = True
        Me.ctrlValue00.SelectVisible = True
        Me.ctrlValue00.SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
        Me.ctrlValue00.SetValueEnabled = True
        Me.ctrlValue00.Tag = ""
        Me.ctrlValue00.TextLength = 32767
        '
        'ctrlBlind
        '
        Me.ctrlBlind.IsBlindChecked = False
        Me.ctrlBlind.KeyLoc = CType(0, Short)
        resources.ApplyResources(Me.ctrlBlind, "ctrlBlind")
        Me.ctrlBlind.Name = "ctrlBlind"
        Me.ctrlBlind.SetNo = "22"
        '
        'ctrlFunction
        '
        Me.ctrlFunction.BlindVisible = True
        resources.ApplyResources(Me.ctrlFunction, "ctrlFunction")
        Me.ctrlFunction.Name = "ctrlFunction"
        Me.ctrlFunction.SelectVisible = True
        '
        'fWnd200SEt22
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "fWnd200SEt22"
        Me.pnlBase.ResumeLayout(False)
        Me.grpBase.ResumeLayout(False)
        Me.pnlEditIf.ResumeLayout(False)
        CType(Me.dgdStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgdBlind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents pnlEditIf As System.Windows.Forms.Panel
    Friend WithEvents ctrlValue01 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue02 As AppExe.uEditIfControl
    Friend WithEvents ctrlValue00 As AppExe.uEditIfControl
    Friend WithEvents ctrlBlind As AppExe.uCheckBlindControl
    Friend WithEvents ctrlFunction As AppExe.uFunctionControl
    Friend WithEvents dgdStep As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents dgdBlind As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ctrlValue03 As AppExe.uEditIfControl
    Friend WithEvents btnGridHelp As System.Windows.Forms.Button
    Friend WithEvents cboGridHelpSelect As System.Windows.Forms.ComboBox

End Class
