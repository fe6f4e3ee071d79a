Imports AppCommon
Imports MainControl

Partial Class fMdiMain
	Inherits System.Windows.Forms.Form

    Friend WithEvents ctrlMain As uMainControl
	Friend WithEvents mnuBase As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFunction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectTrend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stbMain As System.Windows.Forms.StatusStrip
    Friend WithEvents prgStatus As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tspMain As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRead As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnWrite As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFileOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFileSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnlFunction As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlRadio As System.Windows.Forms.Panel

    Friend WithEvents mnuInit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInitLoader As ToolStripMenuItem
    Friend WithEvents mnuInitWork As ToolStripMenuItem
    Friend WithEvents mnuEnd As ToolStripMenuItem
    Friend WithEvents btnHelp As ToolStripButton
    Friend WithEvents btnAtStart As ToolStripButton
    Friend WithEvents btnAtStop As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents lblTitle As ToolStripStatusLabel
    Friend WithEvents mnuFileSaveAs As ToolStripMenuItem
    Friend WithEvents mnuDebug As ToolStripMenuItem
    Friend WithEvents mnuAllFunction As ToolStripMenuItem
    Friend WithEvents lblFileName As ToolStripStatusLabel

    Private WithEvents mclsTypeParam As cTypeParam200
    Private WithEvents mfrmTrend As Trend.fWndTrend

    Public Event OnMenuCheckedStatusChanged As OnMenuCheckedStatusChangedEventHandler
    Public Event OnKeyLocStatusChanged As OnKeyLocStatusChangedEventHandler
    Public Event OnMenuSelectAllStatusChanged As OnMenuSelectAllStatusChangedEventHandler
End Class
