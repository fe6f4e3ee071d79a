' Presents one settings page with six parameters: five function-key assignments (FU1 to FU5) and a
' key-lock mode (LOC). Each parameter is shown in a uEditIfControl and kept in step with a
' cLimitParam200 model. RefleshValue rebuilds the combo lists and copies the model's values into
' the controls; a user's combo change writes the new value into the model and then refreshes
' again. GetValue turns the controls into command strings, and ParamReceivedComplete parses
' received strings back into the model. Events from the main control, the MDI main form and the
' type-parameter object update send status, key lock, visibility and enabled state. CtrlMain,
' ClsLimitParam and ClsTypeParam must be set before InitDisplay is called or the form becomes
' visible, because RefleshValue uses the model objects without checking them.
Option Explicit On
Imports MainControl.uMainControl
Imports SystemDef.SystemDefWrap
Imports CtrlLimitParam200
Imports CtrlTypeParam200
Imports Trend.cTrendConst
Imports System.Collections.Generic
Imports Rs232cControl.Rs232cWrap

Public Class fWnd200SEt03
    Inherits System.Windows.Forms.Form

#Region "定数"
    ''' <summary>
    ''' Shared index constants for mstrCommand, mstrCaption, the columns of mstrTitle, and
    ''' mctrlValue. Positions 0 to 4 are the function keys and 5 is key lock, so all of these tables
    ''' must keep this order. mstrCommand's first entry is " FU" with a leading space, and IndexOf
    ''' lookups must match it exactly.
    ''' </summary>
    Private Const IDX_FU1 As Integer = 0
    Private Const IDX_FU2 As Integer = 1
    Private Const IDX_FU3 As Integer = 2
    Private Const IDX_FU4 As Integer = 3
    Private Const IDX_FU5 As Integer = 4
    Private Const IDX_LOC As Integer = 5
#End Region
#Region "変数"

    ''' <summary>
    ''' 各コマンド 
    ''' </summary>
    ''' <remarks></remarks>
    Private mstrCommand As String() = New String() {" FU", "FU2", "FU3", "FU4", _
                                                    "FU5", "LOC"}
    ''' <summary>
    ''' 各コマンドキャプション
    ''' </summary>
    ''' <remarks></remarks>
    Private mstrCaption As String() = New String() {"FU1", "FU2", "FU3", "FU4", _
                                                    "FU5", "LoC"}
    ''' <summary>
    ''' 各パラメータタイトル
    ''' </summary>
    ''' <remarks></remarks>
    Private mstrTitle As String(,) = New String(,) {
        {"ファンクションキー１機能設定", "ファンクションキー２機能設定", "ファンクションキー３機能設定", "ファンクションキー４機能設定", "ファンクションキー５機能設定", "キーロック設定"},
        {"Function setting for function key 1", "Function setting for function key 2", "Function setting for function key 3", "Function setting for function key 4", "Function setting for function key 5", "Key Lock Setting"}}

    ''' <summary>
    ''' 各パラメータ単位
    ''' </summary>
    ''' <remarks></remarks>
    Private mstrUnit As String(,) = New String(1, 5) {
        {String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty},
        {String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}}


    ''' <summary>EditIfControl配列</summary>
    ''' <remarks></remarks>
    Private mctrlValue As uEditIfControl()
    ''' <summary>MainControl コントロール</summary>
    ''' <remarks></remarks>
    Private WithEvents mctrlMain As MainControl.uMainControl
    ''' <summary>LimitParamクラス</summary>
    ''' <remarks></remarks>
    Private WithEvents mclsLimitParam As cLimitParam200
    ''' <summary>
    ''' Set to True while RefleshValue writes into the combos, so the selection-changed handler
    ''' ignores the events those writes raise instead of writing back into the model and starting
    ''' another refresh.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False
    ''' <summary>TypeParamクラス</summary>
    ''' <remarks></remarks>
    Private WithEvents mclsTypeParam As cTypeParam200

    ''' <summary>
    ''' Assigned from gfrmMdiMain at the end of InitControl; through WithEvents it receives key-lock
    ''' and menu notifications from the MDI main form.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain

#End Region
#Region "コンストラクタ 他"
    ''' <summary>
    ''' コンストラクタ 他
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Must run after InitializeComponent because it collects the designer-created ctrlValue00
        ' to ctrlValue05 controls.
        InitControl()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    ''' <summary>
    ''' コントロールの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()
        ' cSystemDef is created here only for ConvNarrow on the caption titles.
        Dim gcls As New cSystemDef
        ' ReDim(5) gives six elements, 0 to 5, one for each entry in mstrCommand.
        ReDim mctrlValue(5)
        'Wndコントロールのタイトルを設定
        Me.mctrlValue(0) = Me.ctrlValue00
        ' gintOsLanguage is used directly as the row index into mstrTitle, so its value must be 0
        ' (Japanese row) or 1 (English row).
        Me.mctrlValue(0).CaptionTitle = gcls.ConvNarrow(mstrTitle(gintOsLanguage, 0))
        Me.mctrlValue(1) = Me.ctrlValue01
        Me.mctrlValue(1).CaptionTitle = gcls.ConvNarrow(mstrTitle(gintOsLanguage, 1))
        Me.mctrlValue(2) = Me.ctrlValue02
        Me.mctrlValue(2).CaptionTitle = gcls.ConvNarrow(mstrTitle(gintOsLanguage, 2))
        Me.mctrlValue(3) = Me.ctrlValue03
        Me.mctrlValue(3).CaptionTitle = gcls.ConvNarrow(mstrTitle(gintOsLanguage, 3))
        Me.mctrlValue(4) = Me.ctrlValue04
        Me.mctrlValue(4).CaptionTitle = gcls.ConvNarrow(mstrTitle(gintOsLanguage, 4))
        Me.mctrlValue(5) = Me.ctrlValue05
        Me.mctrlValue(5).CaptionTitle = gcls.ConvNarrow(mstrTitle(gintOsLanguage, 5))

        ' All six controls get the same caption source, height and handlers. The handlers later
        ' tell the controls apart by the sender's control name.
        For ii As Integer = 0 To Me.mctrlValue.Length - 1
            Me.mctrlValue(ii).CaptionButton = mstrCaption(ii)
            Me.mctrlValue(ii).Height = 40
            AddHandler Me.mctrlValue(ii).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler Me.mctrlValue(ii).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler Me.mctrlValue(ii).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler Me.mctrlValue(ii).OnUserClick, AddressOf mctrlValue_OnUserClick
            ' The Japanese layout places the button further right (145) than the other-language
            ' layout (110).
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                Me.mctrlValue(ii).LocationButtion = 145

            Else
                Me.mctrlValue(ii).LocationButtion = 110
            End If
        Next
        ' Fills the combo lists; it needs mctrlValue populated by the steps above.
        SetComboItem()
        Me.mfrmMdiMain = gfrmMdiMain
    End Sub
    ''' <summary>
    ''' コンボボックスアイテム設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetComboItem()
        ' The gcls instance is not used in this method.
        Dim gcls As New cSystemDef
        Dim strItems As String()
        ' The first combo of each function key offers a press time of 0 to 5 seconds; the same
        ' six-item list goes to all five keys.
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strItems = New String() {"0:無し", "1:押し時間1秒", "2:押し時間2秒", "3:押し時間3秒", "4:押し時間4秒", "5:押し時間5秒"}

        Else
            strItems = New String() {"0: None", "1: Pressing time 1 second", "2: Pressing time 2 seconds", "3: Pressing time 3 seconds", "4: Pressing time 4 seconds", "5: Pressing time 5 seconds"}

        End If

        Me.mctrlValue(0).ComboValue(0) = strItems
        Me.mctrlValue(1).ComboValue(0) = strItems
        Me.mctrlValue(2).ComboValue(0) = strItems
        Me.mctrlValue(3).ComboValue(0) = strItems
        Me.mctrlValue(4).ComboValue(0) = strItems

        Dim lstItem As New List(Of String)
        Dim ciSet01 As New ComboItemSelecter


        ' Initial second-combo list for Ver3_xxUpper and Normal_Mode: the 9 normal items with item
        ' 2 replaced by the edit text, then 5 extra items, 14 in all. ChangeComboBoxItem replaces
        ' it later from the actual model values.
        lstItem.AddRange(ciSet01.GetFunItemText(gintOsLanguage, cSystemDef.WORK_VER.Ver3_xxUpper, cLimitParam200.CP_TYPE.Normal_Mode))

        Me.mctrlValue(0).ComboValue(1) = lstItem.ToArray
        Me.mctrlValue(1).ComboValue(1) = lstItem.ToArray
        Me.mctrlValue(2).ComboValue(1) = lstItem.ToArray
        Me.mctrlValue(3).ComboValue(1) = lstItem.ToArray
        Me.mctrlValue(4).ComboValue(1) = lstItem.ToArray

        lstItem.Clear()
        ' Initial key-lock list with both flags False: 4 normal items plus 4 run-only items, minus
        ' the last, giving 7 items.
        lstItem.AddRange(ciSet01.GetLocItemText(gintOsLanguage, cSystemDef.WORK_VER.Ver3_xxUpper, False, False))
        Me.mctrlValue(5).ComboValue(0) = lstItem.ToArray
    End Sub


    ''' <summary>
    ''' Loads the current model values into the controls and resets the all-blind and all-select
    ''' buttons to unchecked.
    ''' </summary>
    Public Sub InitDisplay()

        RefleshValue()

        Me.ctrlFunction.btnAllBlindChange = False
        Me.ctrlFunction.btnAllSelectChange = False
    End Sub
    ''' <summary>
    ''' [全てセレクト]選択時のデフォルトチェック項目を全てセレクトにする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>項目数の変更等があった場合には都度修正が必要</remarks>
    Public Function SetSelectAll() As Integer
        ' Checks every control; the function never assigns a return value, so callers get 0.
        For i As Integer = 0 To Me.mctrlValue.Length - 1
            mctrlValue(i).IsSelectChecked = True
        Next
    End Function

    ''' <summary>
    ''' [全てセレクト]選択時のデフォルトチェック項目を全てセレクトにする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>項目数の変更等があった場合には都度修正が必要</remarks>
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer
        ' Captions listed in strNotUse are unchecked and all others checked; a Nothing list checks
        ' all. For example, {"FU2"} unchecks only index 1. Matching is exact, so key lock must be
        ' given as "LoC".
        For i As Integer = 0 To Me.mctrlValue.Length - 1
            If strNotUse Is Nothing Then
                mctrlValue(i).IsSelectChecked = True

            ElseIf strNotUse.IndexOf(mctrlValue(i).CaptionButton) < 0 Then
                mctrlValue(i).IsSelectChecked = True
            Else
                mctrlValue(i).IsSelectChecked = False

            End If

        Next

    End Function
#End Region

#Region "Set/Getプロパティ"
    ''' <summary>
    ''' メインコントロールSet
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal Value As MainControl.uMainControl)
            ' Stored WithEvents so this form receives OnGetParamError and OnSetParamError from the
            ' main control; ParamReceivedComplete also calls it to find command indexes.
            Me.mctrlMain = Value
        End Set
    End Property
    ''' <summary>
    ''' LimitParamクラスのSet
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal Value As cLimitParam200)
            ' The model read by RefleshValue and written by the combo handler and
            ' ParamReceivedComplete; it must be set before either runs.
            Me.mclsLimitParam = Value
        End Set
    End Property
    ''' <summary>
    ''' TypeParamクラスのSet
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal Value As cTypeParam200)
            ' Supplies WorkVerType for the combo lists and raises OnValChanged_SizeTTM204.
            Me.mclsTypeParam = Value
        End Set
    End Property
    ''' <summary>
    ''' 全コマンドGet
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CommandString() As String()
        Get
            ' Returns the field array itself, not a copy, so callers see the same instance.
            Return Me.mstrCommand
        End Get
    End Property
    ''' <summary>
    ''' 全キャプション
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionString() As String()
        Get
            Return Me.mstrCaption
        End Get
    End Property

    ''' <summary>
    ''' コントロール有効無効プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal Value As Boolean)
            ' The group box is disabled while the controls are updated and re-enabled at the end
            ' whatever Value is; only ctrlBlind and ctrlFunction follow Value.
            Me.grpBase.Enabled = False

            For ii As Integer = 0 To Me.mctrlValue.Length - 1
                ' Disabling resets each control's send status to IDLE; enabling leaves the status
                ' unchanged.
                If Value = False Then Me.mctrlValue(ii).SendStatus = cSystemDef.SEND_STATUS.IDLE
            Next

            Me.ctrlBlind.Enabled = Value
            Me.ctrlFunction.Enabled = Value
            Me.grpBase.Enabled = True
        End Set
    End Property
    ''' <summary>
    ''' 値プロパティ
    ''' </summary>
    ''' <param name="strCmd"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            ' Uses the same layout that ParamReceivedComplete parses.
            Dim intComboCount As Integer
            Dim strReturn As String = String.Empty
            ' Exact-match lookup; a command not in mstrCommand gives -1, which falls to Case Else
            ' and returns an empty string.
            intComboCount = Array.IndexOf(mstrCommand, strCmd)
            Select Case intComboCount
                Case IDX_FU1, IDX_FU2, IDX_FU3, IDX_FU4, IDX_FU5
                    ' A function key becomes "000", then the first combo value, then the second
                    ' combo value, with only "b" or "d" uppercased. For example, first "3" and
                    ' second "b" gives "0003B", while "C" passes unchanged to give "0003C".
                    strReturn = "000" & _
                        Me.mctrlValue(intComboCount).IsComboValueString(0) & _
                        CType(IIf((Me.mctrlValue(intComboCount).IsComboValueString(1) = "b") Or _
                                  (Me.mctrlValue(intComboCount).IsComboValueString(1) = "d"), _
                        Me.mctrlValue(intComboCount).IsComboValueString(1).ToUpper, _
                        Me.mctrlValue(intComboCount).IsComboValueString(1)), String).ToString

                Case IDX_LOC
                    ' Key lock is the numeric combo value zero-padded to five digits, so 2 becomes
                    ' "00002".
                    strReturn = Format(Me.mctrlValue(intComboCount).IsComboValue, "00000")
                Case Else
                    strReturn = String.Empty
            End Select
            Return strReturn
        End Get
    End Property
    ''' <summary>
    ''' セレクト状態プロパティ
    ''' </summary>
    ''' <param name="strCmd"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intComboCount As Integer
            ' strCmd must be one of mstrCommand; an unknown command gives -1 and indexes outside
            ' the array.
            intComboCount = Array.IndexOf(mstrCommand, strCmd)
            If Me.mctrlValue(intComboCount).IsSelectChecked = True Then
                Return 1
            Else
                Return 0
            End If

        End Get
    End Property
    ''' <summary>
    ''' ブラインドプロパティ
    ''' </summary>
    ''' <param name="strCmd"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            ' strCmd must be a known command, as in SelectState.
            Dim intComboCount As Integer
            intComboCount = Array.IndexOf(mstrCommand, strCmd)
            ' The encoding is inverted compared with SelectState: a checked blind returns 0 and an
            ' unchecked one returns 1.
            If Me.mctrlValue(intComboCount).IsBlindChecked = True Then
                Return 0
            Else
                Return 1
            End If

        End Get
    End Property
    ''' <summary>
    ''' コンボボックス情報プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ComboInfo() As cSystemDef.COMBO_INFO()
        Get
            Dim intSIdx As Integer
            Dim intComboInfo As cSystemDef.COMBO_INFO()
            ' One entry per command, in mstrCommand order.
            ReDim intComboInfo(mstrCommand.Length - 1)

            For ii As Integer = 0 To intComboInfo.Length - 1
                intComboInfo(ii).strCommand = mstrCommand(ii)
                intComboInfo(ii).strCaption = mstrCaption(ii)

                intComboInfo(ii).intComboCount = Me.mctrlValue(ii).ComboCount
                ' Copies the lists of combo slots 0 to 3 for this control.
                intComboInfo(ii).strItems1 = Me.mctrlValue(ii).ComboValue(0)
                intComboInfo(ii).strItems2 = Me.mctrlValue(ii).ComboValue(1)
                intComboInfo(ii).strItems3 = Me.mctrlValue(ii).ComboValue(2)
                intComboInfo(ii).strItems4 = Me.mctrlValue(ii).ComboValue(3)

                ' Four selected-index slots, one for each of combo slots 0 to 3, filled from the
                ' control.
                ReDim intComboInfo(ii).intSelectedIndex(3)
                For jj As Integer = 0 To 3

                    intComboInfo(ii).intSelectedIndex(jj) = Me.mctrlValue(ii).IsComboSelectedIndex(jj)

                Next

                intComboInfo(ii).decNUDValue = Me.mctrlValue(ii).IsNumericValue

                ' Carries the control's numeric value and limit parameters along with the combo
                ' data.
                intComboInfo(ii).nudLimit = Me.mctrlValue(ii).LimitParam
            Next
            Return intComboInfo
        End Get

    End Property

    ''' <summary>
    ''' コントロール配列アクセサ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CtrlValue() As uEditIfControl()
        Get
            Return Me.mctrlValue
        End Get
    End Property

#End Region
#Region "イベント"
    ''' <summary>
    ''' EnabledChangedイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt03_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' Applies the form's own enabled state to the child controls through ControlEnabled.
        Me.ControlEnabled = Me.Enabled
    End Sub
    ''' <summary>
    ''' 閉じるイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt03_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub
    ''' <summary>
    ''' 閉じる時のイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt03_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    ''' <summary>
    ''' ロード時のイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt03_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The window title follows the group box text set by the designer.
        Me.Text = Me.grpBase.Text
        ' "03" identifies this page; mfrmMdiMain_OnMenuSelectAllStatusChanged compares incoming
        ' captions against it.
        Me.ctrlBlind.SetNo = "03"
    End Sub
    ''' <summary>
    ''' リサイズイベントの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt03_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize


    End Sub
    ''' <summary>
    ''' SizeChangedイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt03_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Any size change forces the form back to maximized.
        Me.WindowState = FormWindowState.Maximized
    End Sub
    ''' <summary>
    ''' [全てブラインド]イベント処理
    ''' </summary>
    ''' <param name="blnChecked"></param>
    ''' <remarks></remarks>
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        ' Only controls that are visible and select-enabled take the new blind state; the
        ' page-level blind check always follows it.
        For ii As Integer = 0 To Me.mctrlValue.Length - 1
            If Me.mctrlValue(ii).ControlVisible = True And Me.mctrlValue(ii).SelectEnabled = True Then
                Me.mctrlValue(ii).IsBlindChecked = blnChecked
            End If
        Next
        Me.ctrlBlind.IsBlindChecked = blnChecked
    End Sub
    ''' <summary>
    ''' [全てセレクト]イベント
    ''' </summary>
    ''' <param name="blnChecked"></param>
    ''' <remarks></remarks>
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        ' Guards against the event arriving before InitControl has created the array.
        If Me.mctrlValue Is Nothing Then Return
        For ii As Integer = 0 To Me.mctrlValue.Length - 1
            ' Hidden controls are left untouched; visible controls that cannot be selected are
            ' forced unchecked rather than given blnChecked.
            If Me.mctrlValue(ii).ControlVisible = True Then

                If mctrlValue(ii).SelectEnabled Then
                    Me.mctrlValue(ii).IsSelectChecked = blnChecked
                Else
                    Me.mctrlValue(ii).IsSelectChecked = False
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' メインコントロール側でデータ取得失敗した場合の処理
    ''' </summary>
    ''' <param name="strCommand"></param>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        ' Maps the failed command back to its control; commands from other pages give -1 and are
        ' ignored.
        Dim intIdx As Integer = Array.IndexOf(Me.mstrCommand, strCommand)
        If intIdx >= 0 Then
            Me.mctrlValue(intIdx).SendStatus = cSystemDef.SEND_STATUS.GET_NG

        End If
    End Sub
    ''' <summary>
    ''' メインコントロールで設定失敗した場合の処理
    ''' </summary>
    ''' <param name="strCommand"></param>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        ' Same mapping as the get-error handler, but marks SET_NG.
        Dim intIdx As Integer = Array.IndexOf(Me.mstrCommand, strCommand)
        If intIdx >= 0 Then
            Me.mctrlValue(intIdx).SendStatus = cSystemDef.SEND_STATUS.SET_NG

        End If
    End Sub
    ''' <summary>
    ''' 取得完了時
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <remarks></remarks>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)
        ' gcls converts the blind and exec flags to Boolean below.
        Dim gcls As New cSystemDef
        Try
            Dim intIdx As Integer
            ' Only selected controls are updated. strData, intBlind and intExec share one index,
            ' which mctrlMain gives for each command.
            For ii As Integer = IDX_FU1 To IDX_FU5
                If Me.mctrlValue(ii).IsSelectChecked Then

                    ' The received string for a function key uses GetValue's layout, so character
                    ' 3 is the first combo value and character 4 is the second. For "0003B", 3
                    ' goes to slot 0 and B, after ConvertALRELIACharacter, goes to slot 1.
                    intIdx = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(ii))
                    '取得したデータをクラスに設定する


                    mclsLimitParam.IdxFUx(ii, 0) = strData(intIdx).Substring(3, 1)
                    mclsLimitParam.IdxFUx(ii, 1) = SystemDef.SystemDefWrap.cSystemDef.ConvertALRELIACharacter(strData(intIdx).Substring(4, 1))

                    Me.mctrlValue(ii).IsBlindChecked = gcls.ConvBoolean(intBlind(intIdx))
                    ' The select check is set to the inverse of the converted exec flag.
                    Me.mctrlValue(ii).IsSelectChecked = Not gcls.ConvBoolean(intExec(intIdx))

                End If
            Next
            If Me.mctrlValue(IDX_LOC).IsSelectChecked Then
                intIdx = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(IDX_LOC))
                ' Parsing then formatting drops leading zeros, so "00002" is stored as "2"; a
                ' non-numeric string throws and is reported by the Catch block.
                mclsLimitParam.IdxLOC = Integer.Parse(strData(intIdx)).ToString
                Me.mctrlValue(IDX_LOC).IsBlindChecked = gcls.ConvBoolean(intBlind(intIdx))
                Me.mctrlValue(IDX_LOC).IsSelectChecked = Not gcls.ConvBoolean(intExec(intIdx))

            End If

            ' The page-level blind state is read from the entry for command "003".
            intIdx = Me.mctrlMain.IsSendCommandIndex("003")
            Me.ctrlBlind.IsBlindChecked = gcls.ConvBoolean(intBlind(intIdx))

        Catch ex As Exception
            ' Any failure (a short string, a failed parse, or an index of -1) stops the update
            ' part way, and the message includes the exception text and the form name.
            Dim strMsg As String
            Dim strTitle As String
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" & vbCrLf & _
                         "表示の更新ができません。" & vbCrLf & ex.Message & vbCrLf & Me.Name
                strTitle = "表示更新エラー"

            Else
                strMsg = "Configured data is incorrect. " & vbCrLf & _
                         "Unable to update display." & vbCrLf & ex.Message & vbCrLf & Me.Name
                strTitle = "Display update error"

            End If

            MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
    End Sub

    ''' <summary>
    ''' コンボアイテム選択変更イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        ' Skips events raised by RefleshValue's own writes; see mblnRefleshFlg.
        If mblnRefleshFlg Then
            Exit Sub
        End If

        Dim gcls As New cSystemDef
        Dim strName As String = CType(sender, uEditIfControl).Name
        If Me.mclsLimitParam Is Nothing Then
        Else
            ' IsContorlNo turns the sender's name into one of the IDX constants. The matching
            ' control's current combo values are copied into the model.
            Select Case gcls.IsContorlNo(strName)
                Case IDX_FU1
                    mclsLimitParam.IdxFUx(IDX_FU1, 0) = mctrlValue(IDX_FU1).IsComboValueString(0)
                    mclsLimitParam.IdxFUx(IDX_FU1, 1) = mctrlValue(IDX_FU1).IsComboValueString(1)
                Case IDX_FU2
                    mclsLimitParam.IdxFUx(IDX_FU2, 0) = mctrlValue(IDX_FU2).IsComboValueString(0)
                    mclsLimitParam.IdxFUx(IDX_FU2, 1) = mctrlValue(IDX_FU2).IsComboValueString(1)
                Case IDX_FU3
                    mclsLimitParam.IdxFUx(IDX_FU3, 0) = mctrlValue(IDX_FU3).IsComboValueString(0)
                    mclsLimitParam.IdxFUx(IDX_FU3, 1) = mctrlValue(IDX_FU3).IsComboValueString(1)
                Case IDX_FU4
                    mclsLimitParam.IdxFUx(IDX_FU4, 0) = mctrlValue(IDX_FU4).IsComboValueString(0)
                    mclsLimitParam.IdxFUx(IDX_FU4, 1) = mctrlValue(IDX_FU4).IsComboValueString(1)
                Case IDX_FU5
                    mclsLimitParam.IdxFUx(IDX_FU5, 0) = mctrlValue(IDX_FU5).IsComboValueString(0)
                    mclsLimitParam.IdxFUx(IDX_FU5, 1) = mctrlValue(IDX_FU5).IsComboValueString(1)
                Case IDX_LOC
                    ' Key lock has a single combo, so the value string is read without a slot
                    ' index.
                    mclsLimitParam.IdxLOC = mctrlValue(IDX_LOC).IsComboValueString


                Case Else
            End Select
        End If
        ' Runs even when the model is Nothing. RefleshValue rebuilds the item lists, which depend
        ' on model values such as ValTypeCP, then reloads the values from the model.
        RefleshValue()
    End Sub
    ''' <summary>
    ''' テキスト変更イベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <param name="decValue"></param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)
        Dim gcls As New cSystemDef
        Dim strName As String = CType(sender, uEditIfControl).Name
        If Me.mclsLimitParam Is Nothing Then
        Else
            Select Case gcls.IsContorlNo(strName)
                Case IDX_FU1
                Case IDX_FU2
                Case IDX_FU3
                Case IDX_FU4
                Case IDX_FU5
                Case IDX_LOC

                Case Else
            End Select
        End If

    End Sub
    ''' <summary>
    ''' ヘルプボタン押下時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strName As String = CType(sender, uEditIfControl).Name
        ' The control number is the last two characters of the control name, so "ctrlValue05"
        ' gives 5, which is IDX_LOC; a name not ending in two digits throws.
        Dim ControlNo As Integer = CType(strName.Substring(strName.Length - 2, 2), Integer)
        ' Function keys open help page 11 at the top; key lock opens page 12 scrolled to 500.
        Dim PageNo As Integer = 11
        Dim ScrollPoint As Integer = 0
        If ControlNo >= IDX_FU1 AndAlso ControlNo <= IDX_FU5 Then
            ScrollPoint = 0
        End If
        If ControlNo = IDX_LOC Then
            PageNo += 1
            ScrollPoint = 500
        End If

        ' The dialog is hidden before its page and scroll are changed and then shown again, so a
        ' dialog that is already open moves to the new position.
        gdlgHelp.Hide()
        gdlgHelp.PageNo = PageNo
        gdlgHelp.ScrollPoint = ScrollPoint
        gdlgHelp.Show()

    End Sub

    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Moves focus to the panel whenever a control reports a user click.
        Me.pnlEditIf.Focus()
    End Sub
    ''' <summary>
    ''' モータータイプ変更したときの処理
    ''' </summary>
    ''' <param name="blnVal"></param>
    ''' <remarks></remarks>
    Private Sub mclsTypeParam_OnValChanged_SizeTTM204(ByVal blnVal As Boolean) Handles mclsTypeParam.OnValChanged_SizeTTM204
        ' True disables FU2 to FU5 (indexes 1 to 4); FU1 and key lock always stay enabled here.
        If blnVal Then
            Me.mctrlValue(1).Enabled = False
            Me.mctrlValue(2).Enabled = False
            Me.mctrlValue(3).Enabled = False
            Me.mctrlValue(4).Enabled = False
        Else
            Me.mctrlValue(1).Enabled = True
            Me.mctrlValue(2).Enabled = True
            Me.mctrlValue(3).Enabled = True
            Me.mctrlValue(4).Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Only the value 1 turns key lock on: the edit controls and ctrlFunction get KeyLockEnabled or
    ''' KeyLoc False. Any other value enables them. ctrlBlind receives the raw integer.
    ''' </summary>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        For ii As Integer = 0 To Me.mctrlValue.Length - 1
            If intKeyLoc = 1 Then
                Me.mctrlValue(ii).KeyLockEnabled = False
            Else
                Me.mctrlValue(ii).KeyLockEnabled = True
            End If
        Next
        Dim Ekey As Boolean = CType(IIf(intKeyLoc = 1, False, True), Boolean)
        Me.ctrlFunction.KeyLoc = Ekey
        Me.ctrlBlind.KeyLoc = intKeyLoc
    End Sub

    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        Dim index As Integer
        ' Matches the menu caption against mstrCaption exactly, so key lock must arrive as "LoC";
        ' unknown captions are ignored.
        index = Array.IndexOf(Me.mstrCaption, strCaption)
        If index >= 0 Then
            Me.mctrlValue(index).ControlVisible = blnChecked
            ' After the visibility change, the whole control array is passed to
            ' mMain.EditIfVisebled.
            mMain.EditIfVisebled(Me.mctrlValue)
        End If
    End Sub

    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged
        ' Reacts only when the caption equals this page's SetNo, "03", set in Load.
        If strCaption = Me.ctrlBlind.SetNo Then
            Me.ctrlFunction.btnAllSelectChange = blnChecked
        End If
    End Sub
    ''' <summary>
    ''' 値の更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefleshValue()
        ' Set before ChangeComboBoxItem, because replacing item lists can also raise selection
        ' events.
        mblnRefleshFlg = True
        '値の設定
        ChangeComboBoxItem()

        Dim tmp As cSystemDef.ITEM_INFO
        ' GetSEt03Param returns a table keyed by command string. Commands missing from it keep
        ' their current control values.
        Dim hash As Hashtable = Me.mclsLimitParam.GetSEt03Param
        For ii As Integer = 0 To Me.mstrCommand.Length - 1
            If hash.Contains(mstrCommand(ii)) Then
                tmp = CType(hash(mstrCommand(ii)), cSystemDef.ITEM_INFO)
                Select Case ii
                    Case IDX_FU1
                        ' Each value is written to the control and then read back from the control
                        ' into the model. The model therefore holds what the control accepted, for
                        ' example after list changes.
                        Me.mctrlValue(IDX_FU1).IsComboValueString(0) = tmp.EditValue.strIdx(0)
                        mclsLimitParam.IdxFUx(IDX_FU1, 0) = mctrlValue(IDX_FU1).IsComboValueString(0)
                        Me.mctrlValue(IDX_FU1).IsComboValueString(1) = tmp.EditValue.strIdx(1)
                        mclsLimitParam.IdxFUx(IDX_FU1, 1) = mctrlValue(IDX_FU1).IsComboValueString(1)
                    Case IDX_FU2
                        Me.mctrlValue(IDX_FU2).IsComboValueString(0) = tmp.EditValue.strIdx(0)
                        mclsLimitParam.IdxFUx(IDX_FU2, 0) = mctrlValue(IDX_FU2).IsComboValueString(0)
                        Me.mctrlValue(IDX_FU2).IsComboValueString(1) = tmp.EditValue.strIdx(1)
                        mclsLimitParam.IdxFUx(IDX_FU2, 1) = mctrlValue(IDX_FU2).IsComboValueString(1)

                    Case IDX_FU3
                        Me.mctrlValue(IDX_FU3).IsComboValueString(0) = tmp.EditValue.strIdx(0)
                        mclsLimitParam.IdxFUx(IDX_FU3, 0) = mctrlValue(IDX_FU3).IsComboValueString(0)
                        Me.mctrlValue(IDX_FU3).IsComboValueString(1) = tmp.EditValue.strIdx(1)
                        mclsLimitParam.IdxFUx(IDX_FU3, 1) = mctrlValue(IDX_FU3).IsComboValueString(1)

                    Case IDX_FU4
                        Me.mctrlValue(IDX_FU4).IsComboValueString(0) = tmp.EditValue.strIdx(0)
                        mclsLimitParam.IdxFUx(IDX_FU4, 0) = mctrlValue(IDX_FU4).IsComboValueString(0)
                        Me.mctrlValue(IDX_FU4).IsComboValueString(1) = tmp.EditValue.strIdx(1)
                        mclsLimitParam.IdxFUx(IDX_FU4, 1) = mctrlValue(IDX_FU4).IsComboValueString(1)

                    Case IDX_FU5
                        Me.mctrlValue(IDX_FU5).IsComboValueString(0) = tmp.EditValue.strIdx(0)
                        mclsLimitParam.IdxFUx(IDX_FU5, 0) = mctrlValue(IDX_FU5).IsComboValueString(0)
                        Me.mctrlValue(IDX_FU5).IsComboValueString(1) = tmp.EditValue.strIdx(1)
                        mclsLimitParam.IdxFUx(IDX_FU5, 1) = mctrlValue(IDX_FU5).IsComboValueString(1)

                    Case IDX_LOC

                        ' Key lock takes only slot 0 of strIdx.
                        Me.mctrlValue(IDX_LOC).IsComboValueString = tmp.EditValue.strIdx(0)
                        mclsLimitParam.IdxLOC = mctrlValue(IDX_LOC).IsComboValueString

                    Case Else
                End Select


            End If

        Next ii
        ' Cleared only at the end; an exception above would leave the flag set and the combo
        ' handler would keep ignoring changes.
        mblnRefleshFlg = False

    End Sub


    Private Sub fWnd200SEt03_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Each time the form is shown, the controls are reloaded from the model.
        If CType(sender, fWnd200SEt03).Visible Then
            '値の設定
            RefleshValue()

        End If
    End Sub


    ''' <summary>
    ''' One flag per control, in mstrCommand order.
    ''' </summary>
    Public Function IsSelected() As Boolean()

        Dim lstBln As New List(Of Boolean)
        For i As Integer = 0 To Me.mctrlValue.Length - 1
            lstBln.Add(mctrlValue(i).IsSelectChecked)
        Next
        Return lstBln.ToArray()
    End Function

    ''' <summary>
    ''' コンボアイテムの値を変更する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeComboBoxItem()
        Dim lstItem As New List(Of String)
        Dim ciSet01 As New ComboItemSelecter


        ' The function list depends on the work version and the model's CP type, so it can change
        ' whenever the model changes.
        lstItem.AddRange(ciSet01.GetFunItemText(gintOsLanguage, Me.mclsTypeParam.WorkVerType, Me.mclsLimitParam.ValTypeCP))
        ' Lists are reassigned only when their contents differ. All five function keys share one
        ' list, and control 0 is used for the comparison.
        If Not cSystemDef.ArrayEquals(Me.mctrlValue(0).ComboValue(1), lstItem.ToArray()) Then
            Me.mctrlValue(0).ComboValue(1) = lstItem.ToArray
            Me.mctrlValue(1).ComboValue(1) = lstItem.ToArray
            Me.mctrlValue(2).ComboValue(1) = lstItem.ToArray
            Me.mctrlValue(3).ComboValue(1) = lstItem.ToArray
            Me.mctrlValue(4).ComboValue(1) = lstItem.ToArray
        End If

        lstItem.Clear()
        ' Both flags only decide whether the last run-only item stays, and either being True keeps
        ' it, so the order in which the two are passed does not change the result.
        lstItem.AddRange(ciSet01.GetLocItemText(gintOsLanguage, Me.mclsTypeParam.WorkVerType, Me.mclsLimitParam.AllDIFTo2, Me.mclsLimitParam.AllFUxTo2))
        If Not cSystemDef.ArrayEquals(Me.mctrlValue(5).ComboValue(0), lstItem.ToArray) Then
            Me.mctrlValue(5).ComboValue(0) = lstItem.ToArray
        End If

    End Sub

#End Region
#Region "クラス"
    ''' <summary>
    ''' コンボボックスアイテム選択クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private Class ComboItemSelecter

#Region "メンバー変数"
        ''' <summary>
        ''' Nine base function items, codes 0 to 8.
        ''' </summary>
        Private mstrFunNormal As String(,) = New String(,) { _
        {"0:機能無し", "1:桁移動", "2:制御ﾓｰﾄﾞ/制御停止", "3:AT開始/AT停止", "4:ﾀｲﾏ ｽﾀｰﾄ/ﾘｾｯﾄ", "5:画面逆送り", "6:ENT", "7:ﾊﾞﾝｸ切り替え", "8:制御モード(MD)/マニュアル(MANUAL)"}, _
        {"0:No function", "1:Digit shift", "2:Control start/control stop", "3:AT start/AT stop", "4:Timer start/reset", "5:Screen reverse feed", "6:ENT", "7:Bank switchover", "8:Control mode/manual"}}
        ''' <summary>
        ''' Replacements for item 2 in Ver3_xxUpper: column 0 for Normal_Mode, column 1 for any
        ''' other CP type.
        ''' </summary>
        Private mstrFunEdit As String(,) = New String(,) { _
        {"2:定値運転ﾓｰﾄﾞ→制御ﾓｰﾄﾞ(MD)/制御停止(RdY)", "2:ﾌﾟﾛｸﾞﾗﾑﾓｰﾄﾞ→ﾌﾟﾛｸﾞﾗﾑｽﾀｰﾄ/ｽﾄｯﾌﾟ"}, _
        {"2:Control Mode(MD)/Control Stop(RdY)", "2:Progtam Start/Stop"}}
        ''' <summary>
        ''' Extra items 9, A, b, C and d added for Ver3_xxUpper and above; b and d are lowercase,
        ''' which is why GetValue uppercases them.
        ''' </summary>
        Private mstrFUNProcon As String(,) = New String(,) { _
         {"9:SV/MV画面切り替え", "A:定値運転ﾓｰﾄﾞ/ﾌﾟﾛｸﾞﾗﾑﾓｰﾄﾞ切替", "b:ステップ送り", "C:一時停止", "d:SET22呼び出し機能(SET22ショートカット機能)"}, _
         {"9:SV/MV Display Switchover", "A:Constant Operation Mode /Program Mode switchover", "b:Step Forward", "C:Pause", "d:SET22 Call-out Function(SET22 Short-cut)"}}
        ''' <summary>
        ''' Four base key-lock items, codes 0 to 3.
        ''' </summary>
        Private mstrLocNormal As String(,) = New String(,) { _
        {"0:ﾛｯｸoff", "1:全ﾛｯｸ", "2:運転ﾓｰﾄﾞﾛｯｸ", "3:運転ﾓｰﾄﾞ以外ﾛｯｸ"}, _
        {"0:Lock OFF", "1:All Lock", "2:Operation Mode Lock", "3:Lock except Operation Mode"}}
        ''' <summary>
        ''' Run-only key-lock items 4 to 7, added only for Ver3_xxUpper; item 7 is removed unless a
        ''' flag allows it.
        ''' </summary>
        Private mstrLocProcon As String(,) = New String(,) { _
      {"4:全ﾛｯｸ(RUN中のみ)", "5:運転ﾓｰﾄﾞﾛｯｸ(RUN中のみ)", "6:運転ﾓｰﾄﾞ以外ﾛｯｸ(RUN中のみ)", "7:ﾊﾟﾗﾒｰﾀﾓｰﾄﾞﾛｯｸ(RUN中のみ)"}, _
      {"4:All Lock(during RUN only)", "5:Operation Mode Lock(during RUN only)", "6:Lock except operation mode lock(during RUN only)", "7:Parameter Mode Lock(during RUN only)"}}
#End Region
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Any language other than JPN selects the English row.
        ''' </summary>
        Public Function GetFunItemText(ByVal intOsLanguage As cSystemDef.OS_LANGUAGE, ByVal WorkVer As cSystemDef.WORK_VER, ByVal TypeCP As cLimitParam200.CP_TYPE) As String()
            Dim iChoose = 0
            If intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                iChoose = 1
            End If
            Dim lstItem As New List(Of String)

            ' Item 2 is replaced only when WorkVer equals Ver3_xxUpper, while the extras below are
            ' added for any version at or above it. A higher version therefore keeps the base item
            ' 2 but still gets the extras. The result has 9 items, or 14 with the extras.
            For ii As Integer = 0 To mstrFunNormal.GetLength(1) - 1
                If ii = 2 AndAlso WorkVer = cSystemDef.WORK_VER.Ver3_xxUpper Then
                    lstItem.Add(mstrFunEdit(iChoose, IIf(TypeCP = cLimitParam200.CP_TYPE.Normal_Mode, 0, 1)))
                Else
                    lstItem.Add(mstrFunNormal(iChoose, ii))
                End If
            Next
            If WorkVer >= cSystemDef.WORK_VER.Ver3_xxUpper Then
                For ii As Integer = 0 To mstrFUNProcon.GetLength(1) - 1
                    lstItem.Add(mstrFUNProcon(iChoose, ii))
                Next

            End If
            Return lstItem.ToArray
        End Function

        ''' <summary>
        ''' Returns 4 items below Ver3_xxUpper. At Ver3_xxUpper it returns 8, or 7 when both flags
        ''' are False, because the last run-only item is then dropped.
        ''' </summary>
        Public Function GetLocItemText(ByVal intOsLanguage As cSystemDef.OS_LANGUAGE, ByVal WorkVer As cSystemDef.WORK_VER, ByVal AllFUto2Flg As Boolean, Optional ByVal AllDIFto2Flg As Boolean = False) As String()
            Dim iChoose = 0
            If intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                iChoose = 1
            End If
            Dim lstItem As New List(Of String)

            For ii As Integer = 0 To mstrLocNormal.GetLength(1) - 1
                lstItem.Add(mstrLocNormal(iChoose, ii))
            Next
            If WorkVer = cSystemDef.WORK_VER.Ver3_xxUpper Then
                For ii As Integer = 0 To mstrLocProcon.GetLength(1) - 1
                    lstItem.Add(mstrLocProcon(iChoose, ii))
                Next
                ' Removes the last run-only item ("7: Parameter Mode Lock") unless at least one
                ' flag is True.
                If AllFUto2Flg = False AndAlso AllDIFto2Flg = False Then lstItem.RemoveAt(lstItem.Count - 1)
            End If

            Return lstItem.ToArray
        End Function


    End Class
#End Region
End Class
