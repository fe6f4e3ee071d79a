' Declares the controls, dialogs, draw timer and private fields of a trend-graph window form, and
' supplies its Dispose override. Two System.Threading.Thread fields are each declared next to a
' field of a matching class type, mThreadDataSave and mThreadMeasure. Other state covers a
' mouse-down flag, a rate flag, a graph start time, a zoom and scroll factor table, a public
' bitmap and two message strings. Dispose releases the components container before the base form.
Option Strict Off
Option Explicit On
Partial Public Class fWndTrend
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for the form's non-control components; Dispose releases it, and it may stay
    ''' Nothing if none were added.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnLeft2 As System.Windows.Forms.Button
    Friend WithEvents btnLeft3 As System.Windows.Forms.Button
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClip As System.Windows.Forms.Button
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents btnZoomIn As System.Windows.Forms.Button
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents btnZoomOut As System.Windows.Forms.Button
    Friend WithEvents dteDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents mnuClip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPeriod As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tmrDraw As System.Windows.Forms.Timer
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents cboHour As SystemDef.NotWheelComboBox
    Friend WithEvents cboXInterval As SystemDef.NotWheelComboBox
    Friend WithEvents cboMin As SystemDef.NotWheelComboBox
    '------------------------------------------------------------------------------
    Private mTDataSaveClass As mThreadDataSave
    Private mTDataSave As System.Threading.Thread
    Private mTMeasureClass As mThreadMeasure
    Private mTMeasure As System.Threading.Thread


    Private Const AI_YAXIS_MAJORNUM As Integer = 10
    Private mblnMouseDownFlag As Boolean
    Private mblnGraphRateFlag As Boolean
    Private mdteGraphStartTime As Date

    ''' <summary>
    ''' Factor per mChangeGraph type: 1 zooms out, 2 zooms in, 3/4 move right by half and a whole
    ''' span, 6/7 move left by the same.
    ''' </summary>
    Private mGraphRate() As Double = {1, 2, 0.5, 0.5, 1, 1, -0.5, -1}

    '============================================================================*
    Private Const MAX_ERROR As Integer = 5

    Public bitmapImage As Bitmap

    Private mstrInitMsg As String
    Private mstrSaveMsg As String


    ''' <summary>
    ''' Base disposal sits in Finally so the form's own resources are released even if disposing the
    ''' components container throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False (finalizer path), managed components are left alone and only
            ' the base class cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
