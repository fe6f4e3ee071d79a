<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fMdiMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, so other managed objects
            ' must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                ' Only objects created with Me.components, here tmrLoad, are released by this
                ' call; child controls in Controls are disposed by the base form instead.
                components.Dispose()
            End If
        Finally
            ' Finally ensures the base form is always disposed, even if disposing the components
            ' container throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMdiMain))
        Me.tmrLoad = New System.Windows.Forms.Timer(Me.components)
        Me.mnuBase = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuComSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFunction = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllFunction = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectAuto = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectTrend = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInitLoader = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInitWork = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDebug = New System.Windows.Forms.ToolStripMenuItem
        Me.stbMain = New System.Windows.Forms.StatusStrip
        Me.prgStatus = New System.Windows.Forms.ToolStripProgressBar
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblTitle = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblFileName = New System.Windows.Forms.ToolStripStatusLabel
        Me.tspMain = New System.Windows.Forms.ToolStrip
        Me.btnFileOpen = New System.Windows.Forms.ToolStripButton
        Me.btnFileSave = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnRead = New System.Windows.Forms.ToolStripButton
        Me.btnWrite = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnAtStart = New System.Windows.Forms.ToolStripButton
        Me.btnAtStop = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnHelp = New System.Windows.Forms.ToolStripButton
        Me.pnlFunction = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlRadio = New System.Windows.Forms.Panel
        Me.ctrlMain = New MainControl.uMainControl
        Me.mnuBase.SuspendLayout()
        Me.stbMain.SuspendLayout()
        Me.tspMain.SuspendLayout()
        Me.pnlFunction.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuBase
        '
        Me.mnuBase.AccessibleDescription = Nothing
        Me.mnuBase.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuBase, "mnuBase")
        Me.mnuBase.BackgroundImage = Nothing
        Me.mnuBase.Font = Nothing
        Me.mnuBase.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuCom, Me.mnuFunction, Me.mnuAllFunction, Me.mnuSelect, Me.mnuInit, Me.mnuEnd, Me.mnuDebug})
        Me.mnuBase.Name = "mnuBase"
        '
        'mnuFile
        '
        Me.mnuFile.AccessibleDescription = Nothing
        Me.mnuFile.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuFile, "mnuFile")
        Me.mnuFile.BackgroundImage = Nothing
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFileSaveAs})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.ShortcutKeyDisplayString = Nothing
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.AccessibleDescription = Nothing
        Me.mnuFileOpen.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuFileOpen, "mnuFileOpen")
        Me.mnuFileOpen.BackgroundImage = Nothing
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeyDisplayString = Nothing
        '
        'mnuFileSave
        '
        Me.mnuFileSave.AccessibleDescription = Nothing
        Me.mnuFileSave.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuFileSave, "mnuFileSave")
        Me.mnuFileSave.BackgroundImage = Nothing
        Me.mnuFileSave.Image = My.Resources.Resources.saveHS
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeyDisplayString = Nothing
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.AccessibleDescription = Nothing
        Me.mnuFileSaveAs.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuFileSaveAs, "mnuFileSaveAs")
        Me.mnuFileSaveAs.BackgroundImage = Nothing
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.ShortcutKeyDisplayString = Nothing
        '
        'mnuCom
        '
        Me.mnuCom.AccessibleDescription = Nothing
        Me.mnuCom.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuCom, "mnuCom")
        Me.mnuCom.BackgroundImage = Nothing
        Me.mnuCom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuComSettings})
        Me.mnuCom.Name = "mnuCom"
        Me.mnuCom.ShortcutKeyDisplayString = Nothing
        '
        'mnuComSettings
        '
        Me.mnuComSettings.AccessibleDescription = Nothing
        Me.mnuComSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuComSettings, "mnuComSettings")
        Me.mnuComSettings.BackgroundImage = Nothing
        Me.mnuComSettings.Name = "mnuComSettings"
        Me.mnuComSettings.ShortcutKeyDisplayString = Nothing
        '
        'mnuFunction
        '
        Me.mnuFunction.AccessibleDescription = Nothing
        Me.mnuFunction.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuFunction, "mnuFunction")
        Me.mnuFunction.BackgroundImage = Nothing
        Me.mnuFunction.Name = "mnuFunction"
        Me.mnuFunction.ShortcutKeyDisplayString = Nothing
        '
        'mnuAllFunction
        '
        Me.mnuAllFunction.AccessibleDescription = Nothing
        Me.mnuAllFunction.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuAllFunction, "mnuAllFunction")
        Me.mnuAllFunction.BackgroundImage = Nothing
        Me.mnuAllFunction.Name = "mnuAllFunction"
        Me.mnuAllFunction.ShortcutKeyDisplayString = Nothing
        '
        'mnuSelect
        '
        Me.mnuSelect.AccessibleDescription = Nothing
        Me.mnuSelect.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuSelect, "mnuSelect")
        Me.mnuSelect.BackgroundImage = Nothing
        Me.mnuSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAuto, Me.mnuSelectTrend})
        Me.mnuSelect.Name = "mnuSelect"
        Me.mnuSelect.ShortcutKeyDisplayString = Nothing
        '
        'mnuSelectAuto
        '
        Me.mnuSelectAuto.AccessibleDescription = Nothing
        Me.mnuSelectAuto.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuSelectAuto, "mnuSelectAuto")
        Me.mnuSelectAuto.BackgroundImage = Nothing
        Me.mnuSelectAuto.Name = "mnuSelectAuto"
        Me.mnuSelectAuto.ShortcutKeyDisplayString = Nothing
        '
        'mnuSelectTrend
        '
        Me.mnuSelectTrend.AccessibleDescription = Nothing
        Me.mnuSelectTrend.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuSelectTrend, "mnuSelectTrend")
        Me.mnuSelectTrend.BackgroundImage = Nothing
        Me.mnuSelectTrend.Name = "mnuSelectTrend"
        Me.mnuSelectTrend.ShortcutKeyDisplayString = Nothing
        '
        'mnuInit
        '
        Me.mnuInit.AccessibleDescription = Nothing
        Me.mnuInit.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuInit, "mnuInit")
        Me.mnuInit.BackgroundImage = Nothing
        Me.mnuInit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInitLoader, Me.mnuInitWork})
        Me.mnuInit.Name = "mnuInit"
        Me.mnuInit.ShortcutKeyDisplayString = Nothing
        '
        'mnuInitLoader
        '
        Me.mnuInitLoader.AccessibleDescription = Nothing
        Me.mnuInitLoader.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuInitLoader, "mnuInitLoader")
        Me.mnuInitLoader.BackgroundImage = Nothing
        Me.mnuInitLoader.Name = "mnuInitLoader"
        Me.mnuInitLoader.ShortcutKeyDisplayString = Nothing
        '
        'mnuInitWork
        '
        Me.mnuInitWork.AccessibleDescription = Nothing
        Me.mnuInitWork.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuInitWork, "mnuInitWork")
        Me.mnuInitWork.BackgroundImage = Nothing
        Me.mnuInitWork.Name = "mnuInitWork"
        Me.mnuInitWork.ShortcutKeyDisplayString = Nothing
        '
        'mnuEnd
        '
        Me.mnuEnd.AccessibleDescription = Nothing
        Me.mnuEnd.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuEnd, "mnuEnd")
        Me.mnuEnd.BackgroundImage = Nothing
        Me.mnuEnd.Name = "mnuEnd"
        Me.mnuEnd.ShortcutKeyDisplayString = Nothing
        '
        'mnuDebug
        '
        Me.mnuDebug.AccessibleDescription = Nothing
        Me.mnuDebug.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuDebug, "mnuDebug")
        Me.mnuDebug.BackgroundImage = Nothing
        Me.mnuDebug.Name = "mnuDebug"
        Me.mnuDebug.ShortcutKeyDisplayString = Nothing
        '
        'stbMain
        '
        Me.stbMain.AccessibleDescription = Nothing
        Me.stbMain.AccessibleName = Nothing
        resources.ApplyResources(Me.stbMain, "stbMain")
        Me.stbMain.BackgroundImage = Nothing
        Me.stbMain.Font = Nothing
        Me.stbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.prgStatus, Me.lblStatus, Me.lblTitle, Me.lblFileName})
        Me.stbMain.Name = "stbMain"
        '
        'prgStatus
        '
        Me.prgStatus.AccessibleDescription = Nothing
        Me.prgStatus.AccessibleName = Nothing
        resources.ApplyResources(Me.prgStatus, "prgStatus")
        Me.prgStatus.Name = "prgStatus"
        Me.prgStatus.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.prgStatus.Value = 50
        '
        'lblStatus
        '
        Me.lblStatus.AccessibleDescription = Nothing
        Me.lblStatus.AccessibleName = Nothing
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.BackgroundImage = Nothing
        Me.lblStatus.Name = "lblStatus"
        '
        'lblTitle
        '
        Me.lblTitle.AccessibleDescription = Nothing
        Me.lblTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.BackgroundImage = Nothing
        Me.lblTitle.Name = "lblTitle"
        '
        'lblFileName
        '
        Me.lblFileName.AccessibleDescription = Nothing
        Me.lblFileName.AccessibleName = Nothing
        resources.ApplyResources(Me.lblFileName, "lblFileName")
        Me.lblFileName.BackgroundImage = Nothing
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Spring = True
        '
        'tspMain
        '
        Me.tspMain.AccessibleDescription = Nothing
        Me.tspMain.AccessibleName = Nothing
        resources.ApplyResources(Me.tspMain, "tspMain")
        Me.tspMain.BackgroundImage = Nothing
        Me.tspMain.Font = Nothing
        Me.tspMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFileOpen, Me.btnFileSave, Me.toolStripSeparator1, Me.btnRead, Me.btnWrite, Me.toolStripSeparator2, Me.btnAtStart, Me.btnAtStop, Me.ToolStripSeparator3, Me.btnHelp})
        Me.tspMain.Name = "tspMain"
        '
        'btnFileOpen
        '
        Me.btnFileOpen.AccessibleDescription = Nothing
        Me.btnFileOpen.AccessibleName = Nothing
        resources.ApplyResources(Me.btnFileOpen, "btnFileOpen")
        Me.btnFileOpen.BackgroundImage = Nothing
        Me.btnFileOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFileOpen.Name = "btnFileOpen"
        '
        'btnFileSave
        '
        Me.btnFileSave.AccessibleDescription = Nothing
        Me.btnFileSave.AccessibleName = Nothing
        resources.ApplyResources(Me.btnFileSave, "btnFileSave")
        Me.btnFileSave.BackgroundImage = Nothing
        Me.btnFileSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFileSave.Name = "btnFileSave"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.AccessibleDescription = Nothing
        Me.toolStripSeparator1.AccessibleName = Nothing
        resources.ApplyResources(Me.toolStripSeparator1, "toolStripSeparator1")
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        '
        'btnRead
        '
        Me.btnRead.AccessibleDescription = Nothing
        Me.btnRead.AccessibleName = Nothing
        resources.ApplyResources(Me.btnRead, "btnRead")
        Me.btnRead.BackgroundImage = Nothing
        Me.btnRead.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRead.Image = My.Resources.Resources.ARW09DN
        Me.btnRead.Name = "btnRead"
        '
        'btnWrite
        '
        Me.btnWrite.AccessibleDescription = Nothing
        Me.btnWrite.AccessibleName = Nothing
        resources.ApplyResources(Me.btnWrite, "btnWrite")
        Me.btnWrite.BackgroundImage = Nothing
        Me.btnWrite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnWrite.Image = My.Resources.Resources.ARW09UP
        Me.btnWrite.Name = "btnWrite"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.AccessibleDescription = Nothing
        Me.toolStripSeparator2.AccessibleName = Nothing
        resources.ApplyResources(Me.toolStripSeparator2, "toolStripSeparator2")
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        '
        'btnAtStart
        '
        Me.btnAtStart.AccessibleDescription = Nothing
        Me.btnAtStart.AccessibleName = Nothing
        resources.ApplyResources(Me.btnAtStart, "btnAtStart")
        Me.btnAtStart.BackgroundImage = Nothing
        Me.btnAtStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAtStart.Image = My.Resources.Resources.iStart
        Me.btnAtStart.Name = "btnAtStart"
        '
        'btnAtStop
        '
        Me.btnAtStop.AccessibleDescription = Nothing
        Me.btnAtStop.AccessibleName = Nothing
        resources.ApplyResources(Me.btnAtStop, "btnAtStop")
        Me.btnAtStop.BackgroundImage = Nothing
        Me.btnAtStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAtStop.Image = My.Resources.Resources.iStop
        Me.btnAtStop.Name = "btnAtStop"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.AccessibleDescription = Nothing
        Me.ToolStripSeparator3.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'btnHelp
        '
        Me.btnHelp.AccessibleDescription = Nothing
        Me.btnHelp.AccessibleName = Nothing
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.BackgroundImage = Nothing
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = My.Resources.Resources.help
        Me.btnHelp.Name = "btnHelp"
        '
        'pnlFunction
        '
        Me.pnlFunction.AccessibleDescription = Nothing
        Me.pnlFunction.AccessibleName = Nothing
        resources.ApplyResources(Me.pnlFunction, "pnlFunction")
        Me.pnlFunction.BackgroundImage = Nothing
        Me.pnlFunction.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlFunction.Controls.Add(Me.pnlRadio)
        Me.pnlFunction.Font = Nothing
        Me.pnlFunction.Name = "pnlFunction"
        '
        'pnlRadio
        '
        Me.pnlRadio.AccessibleDescription = Nothing
        Me.pnlRadio.AccessibleName = Nothing
        resources.ApplyResources(Me.pnlRadio, "pnlRadio")
        Me.pnlRadio.BackgroundImage = Nothing
        Me.pnlRadio.Font = Nothing
        Me.pnlRadio.Name = "pnlRadio"
        '
        'ctrlMain
        '
        Me.ctrlMain.AccessibleDescription = Nothing
        Me.ctrlMain.AccessibleName = Nothing
        resources.ApplyResources(Me.ctrlMain, "ctrlMain")
        Me.ctrlMain.BankData = Nothing
        Me.ctrlMain.BankReadWrite = False
        Me.ctrlMain.CtrlEnabled = False
        Me.ctrlMain.Font = Nothing
        Me.ctrlMain.Name = "ctrlMain"
        Me.ctrlMain.OsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN
        Me.ctrlMain.PoolingEnabled = False
        Me.ctrlMain.PoolingInterval = 1000
        Me.ctrlMain.SendCaption = Nothing
        Me.ctrlMain.SendCommand = Nothing
        Me.ctrlMain.SubWorkType = SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM200
        Me.ctrlMain.UseLDW = True
        Me.ctrlMain.WorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200
        '
        'fMdiMain
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.pnlFunction)
        Me.Controls.Add(Me.tspMain)
        Me.Controls.Add(Me.stbMain)
        Me.Controls.Add(Me.ctrlMain)
        Me.Controls.Add(Me.mnuBase)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnuBase
        Me.Name = "fMdiMain"
        Me.mnuBase.ResumeLayout(False)
        Me.mnuBase.PerformLayout()
        Me.stbMain.ResumeLayout(False)
        Me.stbMain.PerformLayout()
        Me.tspMain.ResumeLayout(False)
        Me.tspMain.PerformLayout()
        Me.pnlFunction.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' Created with the components container, so it is released by Dispose; a timer is not in
    ''' Controls and would otherwise not be disposed with the form.
    ''' </summary>
    Friend WithEvents tmrLoad As System.Windows.Forms.Timer

    ''' <summary>
    ''' The six command codes run from 0 through 5 with no gaps or repeats, so any new code should
    ''' take the next free value, 6, to stay distinct from the others.
    ''' </summary>
    Private Const CMD_SEND As Integer = 0
    Private Const CMD_RECV As Integer = 1
    Private Const CMD_WRIT As Integer = 2
    Private Const CMD_READ As Integer = 3
    Private Const CMD_TRND As Integer = 4
    Private Const CMD_PORT As Integer = 5

    Private Const CMD_WIDTH As Integer = 80

    ' Const for a default filename
    Private Const DEFAULT_FILE As String = "Default.csv"

    ' Array for radio button array
    Private mrdoFunc() As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Nothing until code creates it.
    ''' </summary>
    Private mbtnCancel As System.Windows.Forms.Button

    ' Class for function condition parameter
    Private mclsLimitParam As Object

    ' Class for parameter type

    ' Form for trend cturve window

    ' Class for file operation

    ' Declare for evnet

    ' Type of working
End Class
