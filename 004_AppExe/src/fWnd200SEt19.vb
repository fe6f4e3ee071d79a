' Shows sixteen priority-screen settings, each tied to one send command (PR1 to PRG) and one menu
' caption (PRI01 to PRI16), and keeps them in step with a shared limit-parameter object. Data
' comes in through ParamReceivedComplete from arrays the main control fills. RefleshValue pushes
' the form's hashtable from mclsLimitParam into the combo boxes, and a user's combo choice is
' written back to mclsLimitParam. The main form's events drive key lock, row visibility and
' select-all. CtrlMain and ClsLimitParam must be set before the form is first shown, because
' becoming visible calls RefleshValue. SetComboItem needs the other settings forms already sitting
' in mMemo.gfrmMdiChild.
Imports SystemDef.SystemDefWrap
Imports SystemDef.SystemDefWrap.cSystemDef

Public Class fWnd200SEt19

#Region "定数"
    ''' <summary>項目インデックスの定数を定義</summary>
    Private Const IDX_PR1 As Integer = 0
    Private Const IDX_PR2 As Integer = 1
    Private Const IDX_PR3 As Integer = 2
    Private Const IDX_PR4 As Integer = 3
    Private Const IDX_PR5 As Integer = 4
    Private Const IDX_PR6 As Integer = 5
    Private Const IDX_PR7 As Integer = 6
    Private Const IDX_PR8 As Integer = 7
    Private Const IDX_PR9 As Integer = 8
    Private Const IDX_PRA As Integer = 9
    Private Const IDX_PRB As Integer = 10
    Private Const IDX_PRC As Integer = 11
    Private Const IDX_PRD As Integer = 12
    Private Const IDX_PRE As Integer = 13
    Private Const IDX_PRF As Integer = 14
    Private Const IDX_PRG As Integer = 15
#End Region

#Region "变数定义 "
    ''' <summary>送信コマンド保管項目</summary>
    Private mstrCommand() As String = {"PR1", "PR2", "PR3", "PR4", "PR5", "PR6", "PR7", "PR8", _
                                       "PR9", "PRA", "PRB", "PRC", "PRD", "PRE", "PRF", "PRG"}
    ''' <summary>キャプション項目</summary>
    Private mstrCaption() As String = {"PRI01", "PRI02", "PRI03", "PRI04", "PRI05", "PRI06", "PRI07", "PRI08", _
                                       "PRI09", "PRI10", "PRI11", "PRI12", "PRI13", "PRI14", "PRI15", "PRI16"}
    ''' <summary>タイトル項目</summary>
    Private mstrTitle(,) As String = {{"優先画面１設定", "優先画面２設定", "優先画面３設定", "優先画面４設定", _
                                       "優先画面５設定", "優先画面６設定", "優先画面７設定", "優先画面８設定", _
                                       "優先画面９設定", "優先画面１０設定", "優先画面１１設定", "優先画面１２設定", _
                                       "優先画面１３設定", "優先画面１４設定", "優先画面１５設定", "優先画面１６設定"}, _
                                      {"Priority screen 1 setting", "Priority screen 2 setting", "Priority screen 3 setting", "Priority screen 4 setting", _
                                       "Priority screen 5 setting", "Priority screen 6 setting", "Priority screen 7 setting", "Priority screen 8 setting", _
                                       "Priority screen 9 setting", "Priority screen 10 setting", "Priority screen 11 setting", "Priority screen 12 setting", _
                                       "Priority screen 13 setting", "Priority screen 14 setting", "Priority screen 15 setting", "Priority screen 16 setting"}}
    ''' <summary>単位保管項目</summary>
    Private mstrUnit(,) As String = {{String.Empty, String.Empty, String.Empty, String.Empty, _
                                      String.Empty, String.Empty, String.Empty, String.Empty, _
                                      String.Empty, String.Empty, String.Empty, String.Empty, _
                                      String.Empty, String.Empty, String.Empty, String.Empty}, _
                                     {String.Empty, String.Empty, String.Empty, String.Empty, _
                                      String.Empty, String.Empty, String.Empty, String.Empty, _
                                      String.Empty, String.Empty, String.Empty, String.Empty, _
                                      String.Empty, String.Empty, String.Empty, String.Empty}}

    ''' <summary>マニピュレータコントロール用配列</summary>
    Private mctrlValue() As uEditIfControl

    ''' <summary>メイン制御にアクセスする唯一のコントロール</summary>
    Private WithEvents mctrlMain As MainControl.uMainControl

    ''' <summary>上下限値データクラス</summary>
    Private WithEvents mclsLimitParam As cLimitParam200

    ''' <summary>表示更新中フラグ("1"：更新中 "0"：更新中ではない)</summary>
    Private mblnRefleshFlg As Boolean = False

    ''' <summary>属性情報データクラス</summary>
    Private WithEvents mclsTypeParam As cTypeParam200

    ''' <summary> メイン画面 </summary>
    Private WithEvents mfrmMdiMain As fMdiMain

#End Region

    ''' <summary>コンストラクタ</summary>
    Public Sub New()
        InitializeComponent()
        ' InitControl reads the designer controls ctrlValue00 to ctrlValue15. It must therefore
        ' run after InitializeComponent has created them, or every array slot would be Nothing.
        InitControl()
    End Sub

    ''' <summary>コントロール初期化処理</summary>
    ''' <remarks>
    ''' コントロール配列の設定とイベントの登録を行う。
    ''' </remarks>
    Private Sub InitControl()
        Dim clsSysDef As New cSystemDef
        Dim i As Integer

        ' A VB upper bound is inclusive, so ReDim with 15 gives sixteen slots, 0 to 15, one per
        ' command.
        ReDim mctrlValue(IDX_PRG)

        ' Each designer control is put in its slot and given its title and unit from row
        ' mMemo.gintOsLanguage of the two-row tables. That value must be 0 or 1, or the lookup
        ' throws. Both unit rows hold only empty strings.
        mctrlValue(IDX_PR1) = ctrlValue00
        mctrlValue(IDX_PR1).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PR1)
        mctrlValue(IDX_PR1).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PR1)
        mctrlValue(IDX_PR2) = ctrlValue01
        mctrlValue(IDX_PR2).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PR2)
        mctrlValue(IDX_PR2).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PR2)
        mctrlValue(IDX_PR3) = ctrlValue02
        mctrlValue(IDX_PR3).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PR3)
        mctrlValue(IDX_PR3).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PR3)
        mctrlValue(IDX_PR4) = ctrlValue03
        mctrlValue(IDX_PR4).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PR4)
        mctrlValue(IDX_PR4).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PR4)
        mctrlValue(IDX_PR5) = ctrlValue04
        mctrlValue(IDX_PR5).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PR5)
        mctrlValue(IDX_PR5).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PR5)
        mctrlValue(IDX_PR6) = ctrlValue05
        mctrlValue(IDX_PR6).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PR6)
        mctrlValue(IDX_PR6).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PR6)
        mctrlValue(IDX_PR7) = ctrlValue06
        mctrlValue(IDX_PR7).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PR7)
        mctrlValue(IDX_PR7).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PR7)
        mctrlValue(IDX_PR8) = ctrlValue07
        mctrlValue(IDX_PR8).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PR8)
        mctrlValue(IDX_PR8).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PR8)
        mctrlValue(IDX_PR9) = ctrlValue08
        mctrlValue(IDX_PR9).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PR9)
        mctrlValue(IDX_PR9).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PR9)
        mctrlValue(IDX_PRA) = ctrlValue09
        mctrlValue(IDX_PRA).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PRA)
        mctrlValue(IDX_PRA).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PRA)
        mctrlValue(IDX_PRB) = ctrlValue10
        mctrlValue(IDX_PRB).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PRB)
        mctrlValue(IDX_PRB).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PRB)
        mctrlValue(IDX_PRC) = ctrlValue11
        mctrlValue(IDX_PRC).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PRC)
        mctrlValue(IDX_PRC).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PRC)
        mctrlValue(IDX_PRD) = ctrlValue12
        mctrlValue(IDX_PRD).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PRD)
        mctrlValue(IDX_PRD).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PRD)
        mctrlValue(IDX_PRE) = ctrlValue13
        mctrlValue(IDX_PRE).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PRE)
        mctrlValue(IDX_PRE).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PRE)
        mctrlValue(IDX_PRF) = ctrlValue14
        mctrlValue(IDX_PRF).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PRF)
        mctrlValue(IDX_PRF).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PRF)
        mctrlValue(IDX_PRG) = ctrlValue15
        mctrlValue(IDX_PRG).CaptionTitle = mstrTitle(mMemo.gintOsLanguage, IDX_PRG)
        mctrlValue(IDX_PRG).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_PRG)

        ' Button captions PRI01 to PRI16 are what SetSelectAll(strNotUse) and
        ' OnMenuCheckedStatusChanged match against. Array elements cannot use Handles, so all
        ' sixteen controls share the same four handlers through AddHandler, and the handlers tell
        ' the rows apart by sender.
        For i = 0 To mctrlValue.Length - 1
            mctrlValue(i).CaptionButton = mstrCaption(i)
            mctrlValue(i).Height = 40
            AddHandler mctrlValue(i).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(i).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(i).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(i).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next

        ' Assigning the WithEvents field is what connects the key-lock, menu-visibility and
        ' select-all handlers below. CType throws if the stored main form is not an fMdiMain.
        mfrmMdiMain = CType(mMemo.gfrmMdiMain, fMdiMain)
    End Sub

    ''' <summary>コンボ項目設定処理</summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub SetComboItem()
        ' Builds one item list for every combo box out of captions published by the other settings
        ' forms.
        Dim list As New System.Collections.Generic.List(Of String)
        Dim item() As String
        Dim ctrlItem As uEditIfControl

        ' コンボボックスに入れる連結データのセット
        Dim frmSet01 As fWnd200SEt01 = CType(mMemo.gfrmMdiChild(2), fWnd200SEt01)
        ' Fixed slots 2 to 18 of mMemo.gfrmMdiChild are cast to set types. Slots 6 and 7 share
        ' fWnd200SEt05, slots 8 to 12 share fWnd200SEt07, and slots 15 to 17 share fWnd200SEt14.
        ' If a slot holds a different type, CType throws before any combo is changed.
        Dim frmSet02 As fWnd200SEt02 = CType(mMemo.gfrmMdiChild(3), fWnd200SEt02)
        Dim frmSet03 As fWnd200SEt03 = CType(mMemo.gfrmMdiChild(4), fWnd200SEt03)
        Dim frmSet04 As fWnd200SEt04 = CType(mMemo.gfrmMdiChild(5), fWnd200SEt04)
        Dim frmSet05_1 As fWnd200SEt05 = CType(mMemo.gfrmMdiChild(6), fWnd200SEt05)
        Dim frmSet05_2 As fWnd200SEt05 = CType(mMemo.gfrmMdiChild(7), fWnd200SEt05)
        Dim frmSet07_1 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(8), fWnd200SEt07)
        Dim frmSet07_2 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(9), fWnd200SEt07)
        Dim frmSet07_3 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(10), fWnd200SEt07)
        Dim frmSet07_4 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(11), fWnd200SEt07)
        Dim frmSet07_5 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(12), fWnd200SEt07)
        Dim frmSet12 As fWnd200SEt12 = CType(mMemo.gfrmMdiChild(13), fWnd200SEt12)
        Dim frmSet13 As fWnd200SEt13 = CType(mMemo.gfrmMdiChild(14), fWnd200SEt13)
        Dim frmSet14 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(15), fWnd200SEt14)
        Dim frmSet15 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(16), fWnd200SEt14)
        Dim frmSet16 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(17), fWnd200SEt14)
        Dim frmSet17 As fWnd200SEt17 = CType(mMemo.gfrmMdiChild(18), fWnd200SEt17)

        ' "oFF" is always entry 0, and the captions follow in the order of the AddRange calls. A
        ' combo position therefore depends on how many captions each earlier form exposes. For
        ' example, if frmSet01 gives three captions, frmSet02's first caption lands at index 4.
        list.Add("oFF")
        list.AddRange(frmSet01.CaptionString)
        list.AddRange(frmSet02.CaptionString)
        list.AddRange(frmSet03.CaptionString)
        list.AddRange(frmSet04.CaptionString)
        list.AddRange(frmSet05_1.CaptionString)
        list.AddRange(frmSet05_2.CaptionString)
        list.AddRange(frmSet07_1.CaptionString)
        list.AddRange(frmSet07_2.CaptionString)
        list.AddRange(frmSet07_3.CaptionString)
        list.AddRange(frmSet07_4.CaptionString)
        list.AddRange(frmSet07_5.CaptionString)
        list.AddRange(frmSet12.CaptionString)
        list.AddRange(frmSet13.CaptionString)
        list.AddRange(frmSet14.CaptionString)
        list.AddRange(frmSet15.CaptionString)
        list.AddRange(frmSet16.CaptionString)
        list.AddRange(frmSet17.CaptionString)

        ' The finished array is handed to all sixteen controls, so every row offers the same
        ' choices.
        item = list.ToArray

        For Each ctrlItem In mctrlValue
            ctrlItem.ComboValue = item
        Next

    End Sub

    ''' <summary>表示初期化処理</summary>
    ''' <remarks>
    ''' 各ラジオボタンの初期設定を行う。
    ''' </remarks>
    Public Sub InitDisplay()
        ' Reloads the combo texts from mclsLimitParam, then clears both all-toggle buttons of the
        ' function bar.
        RefleshValue()
        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False
    End Sub

    ''' <summary>全項目選択処理</summary>
    ''' <remarks>
    ''' 全項目が選択された状態にする
    ''' </remarks>
    Public Function SetSelectAll() As Integer
        ' Ticks the select box of every row, whatever its visibility or SelectEnabled state.
        Dim i As Integer

        For i = 0 To mctrlValue.Length - 1
            mctrlValue(i).IsSelectChecked = True
        Next

    End Function

    ''' <summary>全項目選択処理</summary>
    ''' <param name="strNotUse">常に非選択となるの項目のタイトルを格納したリスト</param>
    ''' <remarks>
    ''' 全項目が選択、または非選択状態にする
    ''' </remarks>
    Public Function SetSelectAll(ByVal strNotUse As Generic.List(Of String)) As Integer
        ' If strNotUse is Nothing, every row is ticked. Otherwise a row whose button caption
        ' appears in the list is cleared, and every other row is ticked. For example, {"PRI03"}
        ' clears index 2 and ticks the other fifteen. The match is exact and case-sensitive.
        Dim i As Integer

        For i = 0 To mctrlValue.Length - 1
            If strNotUse Is Nothing Then
                mctrlValue(i).IsSelectChecked = True
            Else
                If strNotUse.IndexOf(mctrlValue(i).CaptionButton) < 0 Then
                    mctrlValue(i).IsSelectChecked = True
                Else
                    mctrlValue(i).IsSelectChecked = False
                End If
            End If
        Next

    End Function

    ''' <summary>メイン制御プロパティ</summary>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal value As MainControl.uMainControl)
            ' Setting the WithEvents field connects OnGetParamError and OnSetParamError.
            ' ParamReceivedComplete also needs it, to find where each command sits in the received
            ' arrays.
            mctrlMain = value
        End Set
    End Property

    ''' <summary>上下限値データクラスプロパティ</summary>
    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal value As cLimitParam200)
            ' RefleshValue, ParamReceivedComplete and the combo handler all use this object with
            ' no Nothing check, so it must be set before the form is shown.
            mclsLimitParam = value
        End Set
    End Property

    ''' <summary>属性情報データクラスプロパティ</summary>
    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal value As cTypeParam200)
            ' Only stored here. Setting it connects any WithEvents handlers for it.
            mclsTypeParam = value
        End Set
    End Property

    ''' <summary>送信コマンドプロパティ</summary>
    ReadOnly Property CommandString() As String()
        Get
            ' The field array itself is returned, not a copy, so a caller who changes its elements
            ' changes the command names every lookup in this form uses.
            CommandString = mstrCommand
        End Get
    End Property

    ''' <summary>キャプションプロパティ</summary>
    ReadOnly Property CaptionString() As String()
        Get
            CaptionString = mstrCaption
        End Get
    End Property

    ''' <summary>コントロールの制御状態</summary>
    ''' <value>設定する場合はTrue。それ以外False</value>
    ''' <remarks>コントロールの使用可／不可を設定する。</remarks>
    WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)
            ' grpBase is disabled while rows change and is always turned back on at the end,
            ' whatever value is given. Only the function and blind bars actually follow value.
            ' Disabling also resets every row's send status to IDLE.
            Dim i As Integer
            '-- メインパネル
            grpBase.Enabled = False
            For i = 0 To mctrlValue.Length - 1
                If value = False Then
                    mctrlValue(i).SendStatus = SEND_STATUS.IDLE
                End If
            Next
            ctrlBlind.Enabled = value
            ctrlFunction.Enabled = value
            '-- 再開処理
            grpBase.Enabled = True
        End Set
    End Property

    ''' <summary>値格納プロパティ</summary>
    ''' <param name="strCmd">コマンド名</param>
    ''' <value>設定する値文字列を設定すること</value>
    ''' <remarks></remarks>
    Default ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            ' Array.IndexOf returns -1 for a command not in mstrCommand, so mctrlValue(-1) throws
            ' and the Catch returns an empty string. "{0,5}" right-aligns to width 5: "oFF"
            ' becomes "  oFF". Longer text is not cut.
            Dim i As Integer

            Try
                i = Array.IndexOf(mstrCommand, strCmd)
                GetValue = String.Format("{0,5}", mctrlValue(i).cboValue1.Text)

            Catch ex As Exception
                GetValue = String.Empty

            End Try

        End Get
    End Property

    ''' <summary>選択状態取得処理</summary>
    ''' <param name="strCmd">コマンド名</param>
    ''' <remarks>
    ''' 選択状態を表す値を返す。
    ''' </remarks>
    ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            ' No Try here. An unknown command gives index -1, and the resulting exception reaches
            ' the caller. Returns 1 when the row is ticked.
            Dim idx As Integer

            ' データ用インデックスの取得
            idx = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(idx).IsSelectChecked Then
                Return 1
            Else
                Return 0
            End If

        End Get
    End Property

    ''' <summary>ブラインド状態取得処理</summary>
    ''' <param name="strCmd">コマンド名</param>
    ''' <remarks>
    ''' ブラインドを表す値を返す。
    ''' </remarks>
    ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            ' The result is inverted: a ticked blind box gives 0 and an unticked one gives 1. An
            ' unknown command throws, as in SelectState.
            Dim idx As Integer

            ' データ用インデックスの取得
            idx = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(idx).IsBlindChecked Then
                Return 0
            Else
                Return 1
            End If

        End Get
    End Property

#Region "フォーム系イベント"

    ''' <summary>コントロールの制御状態が変更されたとき発生する</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks>
    ''' ・更新中フラグが［１］(更新中)の場合
    '''   下記コントロールの制御を行う
    '''   ・ソースの構成部品
    '''     パネル
    ''' </remarks>
    Private Sub fWnd200SEt19_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        '-- コントロールの制御状態
        ControlEnabled = Me.Enabled
    End Sub

    ''' <summary>フォームが閉じた直後に発生</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt19_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    ''' <summary>フォームが閉じるとき発生</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt19_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    ''' <summary>フォームロード時処理</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt19_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' タイトルの設定
        Me.Text = grpBase.Text
        ' ブラインドコントロールの文言設定
        ctrlBlind.SetNo = "19"
    End Sub

    ''' <summary>フォームリサイズ時処理</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt19_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    End Sub

    ''' <summary>フォームサイズ変更時処理</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt19_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        'サイズ変更の禁止
        Me.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Each time the form becomes visible, the combos are reloaded from mclsLimitParam, so the form
    ''' always shows the current shared values.
    ''' </summary>
    Private Sub fWnd200SEt19_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If DirectCast(sender, fWnd200SEt19).Visible Then
            Call RefleshValue()
        End If
    End Sub

#End Region

#Region "コントロールイベント"
    ''' <summary>ブラインドチェックボックス切換え通知時</summary>
    ''' <param name="blnChecked">チェックボックス状態</param>
    ''' <remarks>
    ''' 全てのブラインドチェックボックスに引数の状態を設定する。
    ''' </remarks>
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        ' Only rows that are both visible and select-enabled take the new blind state. Hidden rows
        ' keep theirs. The form-level blind box always follows.
        Dim i As Integer

        For i = 0 To mctrlValue.Length - 1
            If mctrlValue(i).ControlVisible = True AndAlso _
               mctrlValue(i).SelectEnabled = True Then _
                mctrlValue(i).IsBlindChecked = blnChecked
        Next

        ctrlBlind.IsBlindChecked = blnChecked

    End Sub

    ''' <summary>選択チェックボックス切換え通知時</summary>
    ''' <param name="blnChecked">チェックボックス状態</param>
    ''' <remarks></remarks>
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        Dim i As Integer

        ' Visible rows that are select-enabled follow blnChecked. Visible rows that cannot be
        ' selected are forced off. Hidden rows keep their state.
        If Not mctrlValue Is Nothing Then
            For i = 0 To mctrlValue.Length - 1
                If mctrlValue(i).ControlVisible = True Then
                    If mctrlValue(i).SelectEnabled = True Then
                        mctrlValue(i).IsSelectChecked = blnChecked
                    Else
                        mctrlValue(i).IsSelectChecked = False
                    End If
                End If
            Next
        End If
    End Sub

#End Region

#Region "オリジナルコントロールのイベント"
    ''' <summary>受信エラー通知</summary>
    ''' <param name="strCommand">送信コマンド名</param>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        Dim i As Integer

        ' Errors for commands that belong to other forms give -1 and are ignored here. Only this
        ' form's rows are marked GET_NG.
        i = Array.IndexOf(mstrCommand, strCommand)

        If i >= 0 Then
            mctrlValue(i).SendStatus = SEND_STATUS.GET_NG
        End If
    End Sub

    ''' <summary>送信エラー通知</summary>
    ''' <param name="strCommand">送信コマンド名</param>
    ''' <remarks></remarks>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        Dim i As Integer

        ' Same lookup as the receive error. Only a matching row is marked SET_NG.
        i = Array.IndexOf(mstrCommand, strCommand)

        If i >= 0 Then
            mctrlValue(i).SendStatus = SEND_STATUS.SET_NG
        End If
    End Sub
#End Region

    ''' <summary>指定コマンド受信完了通知処理</summary>
    ''' <param name="strData">送信データ</param>
    ''' <param name="intBlind">受信ブラインド値配列</param>
    ''' <param name="intExec">受信実行値配列</param>
    ''' <remarks>
    ''' 指定されたコマンドグループの受信が完了した時に発生する
    ''' </remarks>
    Public Sub ParamReceivedComplete(ByVal strData() As String, _
                                     ByVal intBlind() As Integer, _
                                     ByVal intExec() As Integer)

        Dim idx As Integer          ' インデックス
        Dim tmpIdx As Integer       ' 送信データクラスのインデックス
        Dim title As String         ' エラーメッセージタイトル
        Dim stMessage As String     ' エラーメッセージ
        Dim clsSysDef As New cSystemDef

        Try

            ' Only rows ticked for selection are updated. The other rows keep their earlier values
            ' in mclsLimitParam and on screen.
            For idx = 0 To mctrlValue.Length - 1
                If mctrlValue(idx).IsSelectChecked Then
                    ' tmpIdx is the command's position in the main control's send list. It indexes
                    ' the three parallel arrays strData, intBlind and intExec. A position outside
                    ' them throws, which goes to the message box below, and rows already processed
                    ' stay updated.
                    tmpIdx = mctrlMain.IsSendCommandIndex(mstrCommand(idx).ToString)

                    ' 上下限値クラスに設定
                    mclsLimitParam.ValPRx(idx) = strData(tmpIdx).Trim

                    mctrlValue(idx).IsBlindChecked = clsSysDef.ConvBoolean(intBlind(tmpIdx))
                    ' The select box is set to the negation of the converted exec flag, so after a
                    ' receive a row is ticked exactly when that converted flag is False.
                    mctrlValue(idx).IsSelectChecked = Not clsSysDef.ConvBoolean(intExec(tmpIdx))

                End If
            Next

            ' The form-level blind box is read from the entry for cCommand.CMD5_19, not from any
            ' single row.
            tmpIdx = mctrlMain.IsSendCommandIndex(cCommand.CMD5_19)
            ctrlBlind.IsBlindChecked = clsSysDef.ConvBoolean(intBlind(tmpIdx))

        Catch ex As Exception

            ' The message language follows the OS language setting: JPN gives Japanese text and
            ' anything else gives English. Both versions add the exception text and the form name,
            ' so the failing form can be identified.
            If gintOsLanguage = OS_LANGUAGE.JPN Then

                stMessage = "設定データが不正です。" & vbCrLf & _
                            "表示の更新ができません。" & vbCrLf & _
                            ex.Message & vbCrLf & Me.Name
                title = "表示更新エラー"
            Else

                stMessage = "Configured data is incorrect. " & vbCrLf & _
                            "Unable to update display." & vbCrLf & _
                            ex.Message & vbCrLf & Me.Name
                title = "Display update error"
            End If

            ' Reports the error and then returns. Nothing processed so far is rolled back.
            MessageBox.Show(stMessage, _
                            title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>比較対象の変更通知時</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, _
                                                       ByVal e As System.EventArgs, _
                                                       ByVal intComboIndex As Integer, _
                                                       ByVal intSelectedIndex As Integer)

        Dim i As Integer
        Dim ctrlName As String
        Dim cs As New cSystemDef

        ' RefleshValue sets IsComboText on every row, which raises this event. Returning here
        ' stops those programmatic changes from being written straight back into mclsLimitParam.
        If mblnRefleshFlg Then Return

        ' コントロール名より値格納用配列上のインデックスを求める
        ctrlName = CType(sender, uEditIfControl).Name
        ' The index comes from the sender's control name and is used directly on mctrlValue and
        ' ValPRx. It must therefore match the slot InitControl gave that control.
        i = cs.IsContorlNo(ctrlName)

        'クラスに値の設定
        mclsLimitParam.ValPRx(i) = mctrlValue(i).IsComboText

    End Sub

    ''' <summary>数値コントロールの値変更通知時</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <param name="decValue">数値</param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs, _
                                                 ByVal decValue As Decimal)

    End Sub

    ''' <summary>ヘルプボタンクリック通知時</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>ヘルプボタンクリック時処理</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' The dialog is hidden before PageNo and ScrollPoint change and shown again afterwards, so
        ' it opens at page 70 scrolled to the top.
        mMemo.gdlgHelp.Hide()
        mMemo.gdlgHelp.PageNo = 70
        mMemo.gdlgHelp.ScrollPoint = 0
        mMemo.gdlgHelp.Show()
    End Sub

    ''' <summary>ユーザーコントロールをクリックしたら発生</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' フォーカスの設定
        pnlEditIf.Focus()

    End Sub

    ''' <summary>キー状態表示変更通知処理</summary>
    ''' <param name="intKeyLoc">キー状態番号</param>
    ''' <remarks>メインフォームでキー状態の表示の変更通知を送信</remarks>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged

        ' A key state of 1 turns KeyLockEnabled off on every row and on the function bar. Any
        ' other value, such as 0 or 2, turns it on. The blind bar receives the raw integer.
        Dim i As Integer
        Dim intKeyLockEnabled As Boolean

        'エディット以外のコントロールの使用許可
        For i = 0 To mctrlValue.Length - 1
            If intKeyLoc = 1 Then
                mctrlValue(i).KeyLockEnabled = False
            Else
                mctrlValue(i).KeyLockEnabled = True
            End If
        Next

        ' IIf returns Object, which is converted back to Boolean when it is assigned.
        intKeyLockEnabled = IIf(intKeyLoc = 1, False, True)

        ctrlFunction.KeyLoc = intKeyLockEnabled
        ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    ''' <summary>メニューの表示・非表示設定通知処理</summary>
    ''' <param name="strCaption">表示・非表示の設定するキャプション情報</param>
    ''' <param name="blnChecked">表示設定</param>
    ''' <remarks></remarks>
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, _
                                                       ByVal blnChecked As Boolean) _
                                               Handles mfrmMdiMain.OnMenuCheckedStatusChanged

        Dim i As Integer

        ' Menu captions are matched against PRI01 to PRI16, so items belonging to other forms give
        ' -1 and are ignored. ControlVisible is the flag that the all-blind and all-select loops
        ' check, so it is set together with Visible.
        i = Array.IndexOf(mstrCaption, strCaption)

        If i >= 0 Then
            mctrlValue(i).ControlVisible = blnChecked
            mctrlValue(i).Visible = blnChecked
        End If

    End Sub

    ''' <summary>全選択設定通知</summary>
    ''' <param name="strCaption">キャプション</param>
    ''' <param name="blnChecked">選択状態</param>
    ''' <remarks></remarks>
    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, _
                                                         ByVal blnChecked As Boolean) _
                                               Handles mfrmMdiMain.OnMenuSelectAllStatusChanged

        ' The caption is compared with the blind bar's set number, which Load sets to "19". Only
        ' select-all requests addressed to this form change the button.
        If strCaption = ctrlBlind.SetNo Then ctrlFunction.btnAllSelectChange = blnChecked

    End Sub

    ''' <summary>表示内容更新処理</summary>
    ''' <remarks>
    ''' 表示の更新時に呼び出される。
    ''' </remarks>
    Public Sub RefleshValue()
        Dim idx As Integer
        Dim itmInfo As cSystemDef.ITEM_INFO
        Dim hstParam As Hashtable

        ' This flag makes the combo handler ignore the changes made below. It is cleared again at
        ' the end.
        mblnRefleshFlg = True

        ' Only commands present as keys in the returned hashtable are updated. A missing key
        ' leaves that row's current text unchanged.
        hstParam = mclsLimitParam.GetSEt19Param()

        For idx = 0 To mstrCommand.Length - 1
            If hstParam.Contains(mstrCommand(idx)) Then
                itmInfo = CType(hstParam(mstrCommand(idx)), cSystemDef.ITEM_INFO)
                ' The stored parameter string is put into the combo box as text, so the display
                ' follows whatever the shared object holds.
                mctrlValue(idx).IsComboText = itmInfo.EditValue.strParam
            End If
        Next

        mblnRefleshFlg = False
    End Sub

    ''' <summary>コントロールの選択状態を返す</summary>
    ''' <returns>選択の場合Trueを返す</returns>
    ''' <remarks></remarks>
    Public Function IsSelected() As Boolean()
        ' Returns sixteen flags in index order, PR1 first. Hidden rows are included.
        Dim selectList As New Generic.List(Of Boolean)
        Dim i As Integer

        For i = 0 To mctrlValue.Length - 1
            selectList.Add(mctrlValue(i).IsSelectChecked)
        Next

        Return selectList.ToArray

    End Function
End Class
