' A user control of check boxes, held in panels inside a group box, lets the user choose which
' display items are hidden, and two buttons raise an event asking for all items to be shown or
' hidden. The constructor fixes the caption language, and InitControl then wires one shared
' CheckedChanged handler to every check box and sets their unchecked captions. That handler swaps
' each caption between its unchecked and checked text and keeps SV and PV mutually exclusive.
' Setting WorkTypeSetting or WorkVerSetting, or a change of visibility, runs ReSizeFrame, which
' hides, clears or disables panels by machine type and version and recomputes the control's
' height. The remaining properties give the host read/write access to each check box, and
' KeyLockEnabled switches the panels on and off.
Option Explicit On 
Option Strict On

Imports SystemDef.SystemDefWrap

Public Class uBlindSelecter

    ''' <summary>
    ''' Both constants do double duty: as the first index of a caption table they pick the language
    ''' row, and as the second index they pick the caption for the unchecked (0) or checked (1)
    ''' state.
    ''' </summary>
    Private Const FALSE_IDX As Integer = 0          '全角表示用
    Private Const TRUE_IDX As Integer = 1

    ''' <summary>
    ''' Language row for every caption lookup; set once in the constructor and never changed
    ''' afterwards.
    ''' </summary>
    Private mintOsIdx As Integer = FALSE_IDX

    Private mstrAllCaption As String(,) = {{"全表示", "全非表示"}, {"All B.on", "All B.off"}}
    ''' <summary>
    ''' Every caption table has the same layout: row 0 is Japanese, row 1 is English; column 0 is
    ''' shown while the box is unchecked and column 1 while it is checked. For example,
    ''' mstrSVCaption(1, 1) is "SV All B.off".
    ''' </summary>
    Private mstrSVCaption As String(,) = {{"SV表示", "SV非表示"}, {"SV All B.on", "SV All B.off"}}
    Private mstrPVCaption As String(,) = {{"PV表示", "PV非表示"}, {"PV All B.on", "PV All B.off"}}
    ''' <summary>
    ''' vbCrLf breaks the caption over several lines inside the check box, which is why some
    ''' captions need a smaller font in English.
    ''' </summary>
    Private mstrTimer1Caption As String(,) = {{"ﾀｲﾏ1" & vbCrLf & "表示", "ﾀｲﾏ1" & vbCrLf & "非表示"}, _
                                              {"Timer1" & vbCrLf & "B.on", "Timer1" & vbCrLf & "B.off"}}
    Private mstrTimer2Caption As String(,) = {{"ﾀｲﾏ2" & vbCrLf & "表示", "ﾀｲﾏ2" & vbCrLf & "非表示"}, _
                                              {"Timer2" & vbCrLf & "B.on", "Timer2" & vbCrLf & "B.off"}}
    Private mstrTimer3Caption As String(,) = {{"ﾀｲﾏ3" & vbCrLf & "表示", "ﾀｲﾏ3" & vbCrLf & "非表示"}, _
                                              {"Timer3" & vbCrLf & "B.on", "Timer3" & vbCrLf & "B.off"}}
    Private mstrProgramCaption As String(,) = {{"ﾌﾟﾛｸﾞﾗﾑ運転表示", "ﾌﾟﾛｸﾞﾗﾑ運転非表示"}, _
                                               {"ProgramRun B.on", "ProgramRun B.off"}}
    Private mstrStepSVCaption As String(,) = {{"ｽﾃｯﾌﾟSV" & vbCrLf & "表示", "ｽﾃｯﾌﾟSV" & vbCrLf & "非表示"}, _
                                               {"Step SV" & vbCrLf & "B.on", "Step SV" & vbCrLf & "B.off"}}
    Private mstrStepTimeCaption As String(,) = {{"ｽﾃｯﾌﾟ" & vbCrLf & "時間ﾓﾆﾀ" & vbCrLf & "表示", "ｽﾃｯﾌﾟ" & vbCrLf & "時間ﾓﾆﾀ" & vbCrLf & "非表示"}, _
                                               {"StepTime" & vbCrLf & "Monitor" & vbCrLf & "B.on", "StepTime" & vbCrLf & "Monitor" & vbCrLf & "B.off"}}
    Private mstrPrgStartStopCaption As String(,) = {{"ﾌﾟﾛｸﾞﾗﾑ運転" & vbCrLf & "開始/停止" & vbCrLf & "表示", "ﾌﾟﾛｸﾞﾗﾑ運転" & vbCrLf & "開始/停止" & vbCrLf & "非表示"}, _
                                               {"Program" & vbCrLf & "Start/Stop" & vbCrLf & "B.on", "Program" & vbCrLf & "Start/Stop" & vbCrLf & "B.off"}}

    ''' <summary>
    ''' Starting values for ReSizeFrame; with TTM200 and Ver3_xxUpper both panels stay visible and
    ''' the procon check boxes are enabled.
    ''' </summary>
    Private mintWorkType As cSystemDef.WORK_TYPE = cSystemDef.WORK_TYPE.TTM200
    Private mintWorkVer As cSystemDef.WORK_VER = cSystemDef.WORK_VER.Ver3_xxUpper

#Region " Delegate "

    ''' <summary>
    ''' Carries False when btnAllBon was clicked and True for btnAllBoff; the control changes no
    ''' check box itself, so the subscriber decides what to do.
    ''' </summary>
    Public Event OnAllBlind_Click(ByVal blnClickFlg As Boolean)

#End Region

    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    '□PARAM:IN               NONE
    '□PARAM:OUT              NONE
    '□PARAM:INOUT            NONE
    '□OUTLINE                コンストラクター
    '□RETURN                 NONE
    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub New()

        ' Must run before InitControl, which reads mintOsIdx; any language other than JPN falls
        ' through to the English row.
        Select Case gintOsLanguage
            Case cSystemDef.OS_LANGUAGE.JPN
                mintOsIdx = FALSE_IDX
            Case Else
                mintOsIdx = TRUE_IDX
        End Select

    
        ' Windows フォーム デザイナでコンポーネントを使用するため、この呼び出しが必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しを初期化処理の後に追加してください。
        Call InitControl()

    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    '□PARAM:IN               NONE
    '□PARAM:OUT              NONE
    '□PARAM:INOUT            NONE
    '□OUTLINE                機種・仕様に合わせてコントロールを更新する
    '□RETURN                 NONE
    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub InitControl()

        ' Only check boxes that sit directly in a panel directly inside grpBlindDisplay get the
        ' handler; a check box nested deeper, or added after construction, keeps its designer
        ' caption and never switches it.
        For Each bar As Object In grpBlindDisplay.Controls
            If TypeOf bar Is Panel Then
                For Each chk As Object In DirectCast(bar, Panel).Controls
                    If TypeOf chk Is CheckBox Then
                        AddHandler DirectCast(chk, CheckBox).CheckedChanged, AddressOf CheckBox_CheckedChanged
                    End If
                Next
            End If
        Next

        ' Each box gets its unchecked caption here; a box that starts checked would keep this text
        ' until its state next changes, since assigning Text does not raise CheckedChanged.
        chkBlindSv.Text = mstrSVCaption(mintOsIdx, FALSE_IDX)
        chkBlindPv.Text = mstrPVCaption(mintOsIdx, FALSE_IDX)
        chkBlindTimer1.Text = mstrTimer1Caption(mintOsIdx, FALSE_IDX)
        chkBlindTimer2.Text = mstrTimer2Caption(mintOsIdx, FALSE_IDX)
        chkBlindTimer3.Text = mstrTimer3Caption(mintOsIdx, FALSE_IDX)
        chkBlindStepSv.Text = mstrStepSVCaption(mintOsIdx, FALSE_IDX)

        ' The English three-line captions need more room: the margin is pulled in by one pixel on
        ' every side and both fonts drop to 7 points while keeping their family.
        If mintOsIdx = TRUE_IDX Then
            chkBlindStepTime.Margin = New Padding(-1)
            chkBlindStepTime.Font = New System.Drawing.Font(chkBlindStepTime.Font.FontFamily, 7)
            chkBlindPrgStartStop.Font = New System.Drawing.Font(chkBlindPrgStartStop.Font.FontFamily, 7)
        End If

        ' Assigned after the font change so the text is laid out with the smaller font.
        chkBlindStepTime.Text = mstrStepTimeCaption(mintOsIdx, FALSE_IDX)
        chkBlindPrgStartStop.Text = mstrPrgStartStopCaption(mintOsIdx, FALSE_IDX)

    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    '□PARAM:IN               NONE
    '□PARAM:OUT              NONE
    '□PARAM:INOUT            NONE
    '□OUTLINE                機種タイプの設定
    '□RETURN                 NONE
    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    <System.ComponentModel.DefaultValue(GetType(cSystemDef.WORK_TYPE), "NORMAL")> _
    Public Property WorkTypeSetting() As cSystemDef.WORK_TYPE
        Get
            Return mintWorkType
        End Get
        Set(ByVal value As cSystemDef.WORK_TYPE)
            ' The setter resizes at once, so the layout follows every assignment, including the
            ' one the designer code makes.
            mintWorkType = value
            Call ReSizeFrame()
        End Set
    End Property

    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    '□PARAM:IN               NONE
    '□PARAM:OUT              NONE
    '□PARAM:INOUT            NONE
    '□OUTLINE                制御版バージョンの設定
    '□RETURN                 NONE
    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    <System.ComponentModel.DefaultValue(GetType(cSystemDef.WORK_VER), "Ver1")> _
    Public Property WorkVerSetting() As cSystemDef.WORK_VER
        Get
            Return mintWorkVer
        End Get
        Set(ByVal value As cSystemDef.WORK_VER)
            mintWorkVer = value
            Call ReSizeFrame()
        End Set
    End Property

    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    '□PARAM:IN               NONE
    '□PARAM:OUT              NONE
    '□PARAM:INOUT            NONE
    '□OUTLINE                表示領域の大きさを調整する
    '□RETURN                 NONE
    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ReSizeFrame()

        ' For TTM04SP the timer and procon panels are hidden; their boxes are unchecked first so
        ' no hidden item stays selected, and each uncheck runs the handler to restore its caption.
        ' These loops cast every child to CheckBox, so both panels must hold only check boxes.
        If mintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            For Each chk As CheckBox In pnlBlindTimer.Controls
                If chk.Checked Then chk.Checked = False
            Next
            For Each chk As CheckBox In pnlBlindProcon.Controls
                If chk.Checked Then chk.Checked = False
            Next
            pnlBlindTimer.Visible = False
            pnlBlindProcon.Visible = False
        Else
            pnlBlindTimer.Visible = True
            pnlBlindProcon.Visible = True
        End If

        ' On TTM200 below Ver3_xxUpper the procon boxes are cleared and disabled; on Ver3_xxUpper
        ' they are enabled again. For any other type their Enabled state is left as it was.
        If mintWorkType = cSystemDef.WORK_TYPE.TTM200 AndAlso mintWorkVer <> cSystemDef.WORK_VER.Ver3_xxUpper Then
            For Each chk As CheckBox In pnlBlindProcon.Controls
                If chk.Checked Then chk.Checked = False
                chk.Enabled = False
            Next
        ElseIf mintWorkType = cSystemDef.WORK_TYPE.TTM200 AndAlso mintWorkVer = cSystemDef.WORK_VER.Ver3_xxUpper Then
            For Each chk As CheckBox In pnlBlindProcon.Controls
                chk.Enabled = True
            Next
        End If

        ' Height starts at 80 and grows by each visible panel. For example, with a 60-pixel timer
        ' panel and a 40-pixel procon panel the result is 350 x 180; for TTM04SP it stays 350 x
        ' 80.
        Dim mSize As New Size(350, 80)
        If pnlBlindTimer.Visible = True Then
            mSize.Height += pnlBlindTimer.Height
        End If
        If pnlBlindProcon.Visible = True Then
            mSize.Height += pnlBlindProcon.Height
        End If
        Me.Size = mSize

    End Sub

    ''' <summary>
    ''' Passes straight through to the check box; setting a different value raises CheckedChanged,
    ''' so the caption swap and the SV/PV exclusion follow. The properties below work the same way
    ''' for their own boxes.
    ''' </summary>
    <ComponentModel.DefaultValue(GetType(Boolean), "False")> _
    Property chkBlindSV_Checked() As Boolean
        Get
            Return chkBlindSv.Checked
        End Get
        Set(ByVal value As Boolean)
            chkBlindSv.Checked = value
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Boolean), "False")> _
    Property chkBlindPV_Checked() As Boolean
        Get
            Return chkBlindPv.Checked
        End Get
        Set(ByVal value As Boolean)
            chkBlindPv.Checked = value
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Boolean), "false")> _
    Property chkBlindTimer1_Checked() As Boolean
        Get
            Return chkBlindTimer1.Checked
        End Get
        Set(ByVal value As Boolean)
            chkBlindTimer1.Checked = value
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Boolean), "False")> _
    Property chkBlindTimer2_Checked() As Boolean
        Get
            Return chkBlindTimer2.Checked
        End Get
        Set(ByVal value As Boolean)
            chkBlindTimer2.Checked = value
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Boolean), "False")> _
    Property chkBlindTimer3_Checked() As Boolean
        Get
            Return chkBlindTimer3.Checked
        End Get
        Set(ByVal value As Boolean)
            chkBlindTimer3.Checked = value
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Boolean), "false")> _
    Property chkBlindStepSV_Checked() As Boolean
        Get
            Return chkBlindStepSv.Checked
        End Get
        Set(ByVal value As Boolean)
            chkBlindStepSv.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps chkBlindStepTime despite the longer property name.
    ''' </summary>
    <ComponentModel.DefaultValue(GetType(Boolean), "False")> _
    Property chkBlindStepTimeMonitor_Checked() As Boolean
        Get
            Return chkBlindStepTime.Checked
        End Get
        Set(ByVal value As Boolean)
            chkBlindStepTime.Checked = value
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Boolean), "False")> _
    Property chkBlindPrgStartStop_Checked() As Boolean
        Get
            Return chkBlindPrgStartStop.Checked
        End Get
        Set(ByVal value As Boolean)
            chkBlindPrgStartStop.Checked = value
        End Set
    End Property

    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    '□PARAM:IN               NONE
    '□PARAM:OUT              NONE
    '□PARAM:INOUT            NONE
    '□OUTLINE                画面項目に対し、チェック状態を初期化する
    '□RETURN                 NONE
    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub Clear()

        ' Clears every directly held check box, including those in hidden or disabled panels; only
        ' boxes that are checked are written, and each write runs the handler so its caption
        ' returns to the unchecked text.
        For Each bar As Object In grpBlindDisplay.Controls
            If TypeOf bar Is Panel Then
                For Each chk As Object In DirectCast(bar, Panel).Controls
                    If TypeOf chk Is CheckBox Then
                        If DirectCast(chk, CheckBox).Checked Then DirectCast(chk, CheckBox).Checked = False
                    End If
                Next
            End If
        Next

    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    '□PARAM:IN               ByVal Sender As System.Object
    '□PARAM:IN               ByVal e As System.EventArgs)
    '□PARAM:OUT              NONE
    '□PARAM:INOUT            NONE
    '□OUTLINE                チェック状態によってキャプションに一部情報を表示する
    '□RETURN                 NONE
    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub CheckBox_CheckedChanged(ByVal Sender As Object, ByVal e As System.EventArgs)

        ' The handler is attached only to check boxes in InitControl, so the cast holds for every
        ' sender it receives.
        Dim chk As CheckBox = DirectCast(Sender, CheckBox)

        Dim arrOnOffCaption As String(,) = Nothing
        ' Matching is by control Name. An unlisted box falls to Case Else and gets an empty
        ' caption in both states.
        Select Case chk.Name
            Case chkBlindSv.Name
                arrOnOffCaption = mstrSVCaption
                ' Checking SV unchecks PV. That assignment re-enters this handler for PV, which
                ' sets PV's unchecked caption; since PV is then unchecked, it does not touch SV,
                ' so the recursion stops after one level. The PV case mirrors this.
                If chk.Checked AndAlso chkBlindPv.Checked Then chkBlindPv.Checked = False

            Case chkBlindPv.Name
                arrOnOffCaption = mstrPVCaption
                If chk.Checked AndAlso chkBlindSv.Checked Then chkBlindSv.Checked = False

            Case chkBlindTimer1.Name
                arrOnOffCaption = mstrTimer1Caption
            Case chkBlindTimer2.Name
                arrOnOffCaption = mstrTimer2Caption
            Case chkBlindTimer3.Name
                arrOnOffCaption = mstrTimer3Caption
            Case chkBlindStepSv.Name
                arrOnOffCaption = mstrStepSVCaption
            Case chkBlindStepTime.Name
                arrOnOffCaption = mstrStepTimeCaption
            Case chkBlindPrgStartStop.Name
                arrOnOffCaption = mstrPrgStartStopCaption

            Case Else
                arrOnOffCaption = New String(,) {{String.Empty, String.Empty}, {String.Empty, String.Empty}}
        End Select

        ' Caption comes from the language row and the new state. For example, in English with Step
        ' SV checked, the text becomes "Step SV", line break, "B.off".
        If chk.Checked Then
            chk.Text = arrOnOffCaption(mintOsIdx, TRUE_IDX)
        Else
            chk.Text = arrOnOffCaption(mintOsIdx, FALSE_IDX)
        End If

    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    '□PARAM:IN               ByVal sender As System.Object
    '□PARAM:IN               ByVal e As System.EventArgs
    '□PARAM:OUT              NONE
    '□PARAM:INOUT            NONE
    '□OUTLINE                可視changed-表示領域の大きさを自動調整する
    '□RETURN                 NONE
    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub uBlindSelecter_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Control.Visible reads False while any parent is hidden, so a resize done while this
        ' control was hidden counted no panel heights and left it at 80 pixels high; running
        ' ReSizeFrame again on each visibility change sizes it with the real panel states.
        Call ReSizeFrame()
    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    '□PARAM:IN               ByVal sender As System.Object
    '□PARAM:IN               ByVal e As System.EventArgs
    '□PARAM:OUT              NONE
    '□PARAM:INOUT            NONE
    '□OUTLINE                クリック-全チェックOn/Off
    '□RETURN                 NONE
    '--------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub btnAllB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllBon.Click, btnAllBoff.Click

        Dim btn As Button = DirectCast(sender, Button)
        Dim blnClickFlg As Boolean = False

        ' The mapping is fixed: the "on" button sends False and the "off" button sends True. Any
        ' other sender would send False.
        Select Case btn.Name
            Case btnAllBon.Name
                blnClickFlg = False
            Case btnAllBoff.Name
                blnClickFlg = True
        End Select

        RaiseEvent OnAllBlind_Click(blnClickFlg)
    End Sub

#Region " KeyLock "

    ''' <summary>
    ''' The getter reports only pnlBlindBasic, while the setter switches every panel in the group
    ''' box. Panel Enabled and the per-box Enabled set by ReSizeFrame are separate, so enabling a
    ''' panel here does not re-enable procon boxes that ReSizeFrame disabled.
    ''' </summary>
    <ComponentModel.DefaultValue(GetType(Boolean), "true")> _
    Property KeyLockEnabled() As Boolean
        Get
            Return pnlBlindBasic.Enabled
        End Get
        Set(ByVal value As Boolean)
            For Each bar As Control In grpBlindDisplay.Controls
                ' Compares type names, so only controls whose class is named "Panel" are switched;
                ' a class derived from Panel would be skipped.
                If bar.GetType.Name = GetType(System.Windows.Forms.Panel).Name Then
                    CType(bar, System.Windows.Forms.Panel).Enabled = value
                End If
            Next
        End Set
    End Property

#End Region


End Class
