' Presents ten settings as an array of uEditIfControl boxes: a bank auto-switching function
' choice, a pair of source/mode choices, seven zone thresholds and a switching sensitivity width.
' It moves their values between those boxes, the shared cLimitParam200 object and fixed-width
' digit strings used for bulk communication. The parallel arrays mstrCommand, mstrCaption,
' mstrTitle and mstrUnit share one index order with the IDX constants, so one index picks the same
' setting everywhere. RefleshValue copies values from mclsLimitParam into the boxes while
' mblnRefleshFlg is raised, and the change handlers copy user edits back. GetValue encodes a box
' for sending, and ParamReceivedComplete decodes received strings back into mclsLimitParam. The
' CtrlMain, ClsLimitParam and ClsTypeParam setters must run first, since several of these paths
' use those objects without a null check.
Imports SystemDef.SystemDefWrap
Imports SystemDef.SystemDefWrap.cSystemDef
Public Class fWnd200SEt23
#Region "定数"
    ''' <summary>バンク自動切替機能選択 </summary>
    Private Const IDX_BAF As Integer = 0
    ''' <summary>バンク自動切替ソース設定</summary>
    Private Const IDX_BAS As Integer = 1
    ''' <summary>ゾーン閾値1設定</summary>
    Private Const IDX_PM1 As Integer = IDX_BAS + 1
    ''' <summary>ゾーン閾値2設定</summary>
    Private Const IDX_PM2 As Integer = IDX_PM1 + 1
    ''' <summary>ゾーン閾値3設定</summary>
    Private Const IDX_PM3 As Integer = IDX_PM2 + 1
    ''' <summary>ゾーン閾値4設定</summary>
    Private Const IDX_PM4 As Integer = IDX_PM3 + 1
    ''' <summary>ゾーン閾値5設定</summary>
    Private Const IDX_PM5 As Integer = IDX_PM4 + 1
    ''' <summary>ゾーン閾値6設定</summary>
    Private Const IDX_PM6 As Integer = IDX_PM5 + 1
    ''' <summary>ゾーン閾値7設定</summary>
    Private Const IDX_PM7 As Integer = IDX_PM6 + 1
    ''' <summary>ゾーン閾値切替感度幅設定</summary>
    Private Const IDX_ASC As Integer = IDX_PM7 + 1

#End Region
    'コマンド文字
    Private mstrCommand() As String = { _
                        "BAF", _
                        "BAS", _
                        "PM1", _
                        "PM2", _
                        "PM3", _
                        "PM4", _
                        "PM5", _
                        "PM6", _
                        "PM7", _
                        "ASC" _
                        }
    'キャプション
    Private mstrCaption() As String = { _
                        "bAF", _
                        "bAS", _
                        "PM1", _
                        "PM2", _
                        "PM3", _
                        "PM4", _
                        "PM5", _
                        "PM6", _
                        "PM7", _
                        "ASC" _
                        }
    ''' <summary>タイトル配列(表示言語)</summary>
    Private mstrTitle(,) As String = {{ _
        "バンク自動切替機能選択", _
        "バンク自動切替ソース設定", _
        "ゾーン閾値1設定", _
        "ゾーン閾値2設定", _
        "ゾーン閾値3設定", _
        "ゾーン閾値4設定", _
        "ゾーン閾値5設定", _
        "ゾーン閾値6設定", _
        "ゾーン閾値7設定", _
        "ゾーン閾値切替感度幅設定" _
    }, _
     { _
        "Bank Automatic Switching Function Selection", _
        "Bank Automatic Switching Source Setting", _
        "Zone Threshold 1 Setting", _
        "Zone Threshold 2 Setting", _
        "Zone Threshold 3 Setting", _
        "Zone Threshold 4 Setting", _
        "Zone Threshold 5 Setting", _
        "Zone Threshold 6 Setting", _
        "Zone Threshold 7 Setting", _
        "Zone Threshold Switiching Sensitivity Range Setting" _
    }}
    ''' <summary>単位(工業値)</summary>
    Private mstrUnit(,) As String = {{ _
        String.Empty, _
        String.Empty, _
        "[°C]", _
        "[°C]", _
        "[°C]", _
        "[°C]", _
        "[°C]", _
        "[°C]", _
        "[°C]", _
        "[°C]" _
      }, { _
         String.Empty, _
         String.Empty, _
         "[°C]", _
         "[°C]", _
         "[°C]", _
         "[°C]", _
         "[°C]", _
         "[°C]", _
         "[°C]", _
         "[°C]" _
     }}
    ''' <summary>グループボックスキャプション</summary>
    Private mstrFormCaption() As String = { _
        "バンク自動切替機能設定(SEt23)", _
        "BANK AUTOMATIC SWITCHING FUNCTION SETTING (SEt23)" _
        }

    ''' <summary>
    ''' Holds the ten edit boxes in IDX order; InitControl fills it from ctrlValue00 to ctrlValue09,
    ''' and every loop over it assumes its length equals that of mstrCommand and mstrCaption.
    ''' </summary>
    Private mctrlValue() As uEditIfControl

    Private mintValDP As Integer

    ''' <summary>
    ''' Supplies IsSendCommandIndex for locating rows in bulk replies, and raises the get/set error
    ''' events that mark a box's send status.
    ''' </summary>
    Private WithEvents mctrlMain As MainControl.uMainControl
    ''' <summary>
    ''' Shared store of the edited values: RefleshValue reads it through GetSEt23Param, the change
    ''' handlers and ParamReceivedComplete write to it, and its ValDP sets the decimal scaling used
    ''' in both directions.
    ''' </summary>
    Private WithEvents mclsLimitParam As cLimitParam200
    ''' <summary>画面更新中フラグ</summary>
    Private mblnRefleshFlg As Boolean = False

    ''' <summary>
    ''' Raises OnValChanged_Ver, which enables or disables every box, and supplies WorkVerType for
    ''' SelectState.
    ''' </summary>
    Private WithEvents mclsTypeParam As cTypeParam200
    ''' <summary>各コントロール表示設定値</summary>
    Private WithEvents mfrmMdiMain As fMdiMain

    ''' <summary>新パラメータSV上下限用デリゲート</summary>
    Private Delegate Sub OnValSLHChangedDelegate(ByVal intData As Decimal)

    ''' <summary>新パラメータSV上下限用デリゲート</summary>
    Private Delegate Sub OnValSLLChangedDelegate(ByVal intData As Decimal)

#Region "初期化処理"
    ''' <summary>
    ''' InitControl must follow InitializeComponent because it reads the designer-created ctrlValue
    ''' boxes and group box.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()
    End Sub

    ''' <summary>コントロール配列生成・イベントハンドラ関連付け</summary>
    ''' <remarks></remarks>
    Private Sub InitControl()
        Dim clsSystem As New cSystemDef
        grpBase.Text = mstrFormCaption(gintOsLanguage)
        Me.Text = grpBase.Text

        ' ReDim to IDX_ASC gives ten slots, indexes 0 to 9. Each slot is filled with its designer
        ' box and titled from the same index of mstrTitle, where gintOsLanguage picks the language
        ' row.
        ReDim mctrlValue(IDX_ASC)
        mctrlValue(IDX_BAF) = ctrlValue00
        mctrlValue(IDX_BAF).CaptionTitle = clsSystem.ConvNarrow(mstrTitle(gintOsLanguage, IDX_BAF))
        mctrlValue(IDX_BAS) = ctrlValue01
        mctrlValue(IDX_BAS).CaptionTitle = clsSystem.ConvNarrow(mstrTitle(gintOsLanguage, IDX_BAS))
        mctrlValue(IDX_PM1) = ctrlValue02
        mctrlValue(IDX_PM1).CaptionTitle = clsSystem.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PM1))
        mctrlValue(IDX_PM2) = ctrlValue03
        mctrlValue(IDX_PM2).CaptionTitle = clsSystem.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PM2))
        mctrlValue(IDX_PM3) = ctrlValue04
        mctrlValue(IDX_PM3).CaptionTitle = clsSystem.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PM3))
        mctrlValue(IDX_PM4) = ctrlValue05
        mctrlValue(IDX_PM4).CaptionTitle = clsSystem.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PM4))
        mctrlValue(IDX_PM5) = ctrlValue06
        mctrlValue(IDX_PM5).CaptionTitle = clsSystem.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PM5))
        mctrlValue(IDX_PM6) = ctrlValue07
        mctrlValue(IDX_PM6).CaptionTitle = clsSystem.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PM6))
        mctrlValue(IDX_PM7) = ctrlValue08
        mctrlValue(IDX_PM7).CaptionTitle = clsSystem.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PM7))
        mctrlValue(IDX_ASC) = ctrlValue09
        mctrlValue(IDX_ASC).CaptionTitle = clsSystem.ConvNarrow(mstrTitle(gintOsLanguage, IDX_ASC))

        ' Every box gets its caption button text, a fixed height of 40 and the same four handlers.
        ' The handlers tell boxes apart by their sender, so one handler serves all ten.
        For intCnt As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(intCnt).CaptionButton = mstrCaption(intCnt)
            mctrlValue(intCnt).Height = 40
            AddHandler mctrlValue(intCnt).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(intCnt).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(intCnt).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(intCnt).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next intCnt


        'コンボボックス項目設定(各設定部操作ボックスの宣言時にコンボ表示項目共通としたほうが望ましい)
        SetComboItem()


        ' Assigning the WithEvents field attaches the key-lock and menu handlers, both of which
        ' walk mctrlValue, so this assignment comes after the array is built.
        mfrmMdiMain = gfrmMdiMain
    End Sub

    ''' <summary>コンボボックス項目設定</summary>
    ''' <remarks></remarks>
    Private Sub SetComboItem()
        Dim clsSystem As New cSystemDef
        Dim strCmb() As String
        'コンボボックス項目設定(各設定部操作ボックスの宣言時にコンボ表示項目共通としたほうが望ましい)
        If gintOsLanguage = OS_LANGUAGE.JPN Then
            ' The function box takes a single list, so its selection becomes one digit in
            ' GetValue.
            strCmb = New String() {"0:バンク自動切替運転OFF", _
                              "1:バンク自動切替運転ON" _
                              }
        Else
            strCmb = New String() {"0:Bank Auto-Switching Operation OFF", _
                              "1:Bank Auto-Switching Operation ON" _
                              }
        End If
        mctrlValue(IDX_BAF).ComboValue = strCmb

        If gintOsLanguage = OS_LANGUAGE.JPN Then
            strCmb = New String() {"0:SV値を選択", _
                              "1:ランプSV値を選択", _
                              "2:PV値を選択" _
                              }
        Else
            strCmb = New String() {"0:Select SV value", _
                              "1:Select ramp SV value", _
                              "2:Select PV value" _
                              }
        End If
        ' BAS carries two combo lists, addressed through the box's default indexer. List 1 picks
        ' the source (SV, ramp SV or PV), and list 0 below picks the operating modes. GetValue and
        ' ParamReceivedComplete place list 0's digit before list 1's.
        mctrlValue(IDX_BAS)(1) = strCmb

        If gintOsLanguage = OS_LANGUAGE.JPN Then
            strCmb = New String() {"0:全モード", _
                              "1:RUN/MANモードのみ", _
                              "2:RUNモードのみ" _
                              }
        Else
            strCmb = New String() {"0:All Mode", _
                              "1:RUN/MAN Mode Only", _
                              "2:RUN Mode Only" _
                              }
        End If
        mctrlValue(IDX_BAS)(0) = strCmb
    End Sub

    ''' <summary>画面表示の初期化をする</summary>
    ''' <remarks>フォーム初期化、モード変更時に使用</remarks>
    Public Sub InitDisplay()
        ' Auto-scroll is off while the boxes are restacked from Y = 0 and is turned back on
        ' afterwards.
        pnlEditIf.AutoScroll = False
        EditIfVisebled(True)
        pnlEditIf.AutoScroll = True
        ' Values are reloaded with message mode 0, then the all-blind and all-select buttons are
        ' reset to their off state.
        RefleshValue(0)
        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False
    End Sub
    ''' <summary>ゾーンテーブルの全項目を選択状態にする</summary>
    Public Function SetSelectAll() As Integer
        ' Marks every box selected, whether or not it is visible.
        For intCnt As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(intCnt).IsSelectChecked = True
        Next intCnt
    End Function
    ''' <summary>
    ''' A box whose caption appears in strNotUse is unselected, and Nothing selects all, as the
    ''' parameterless form does. Example: passing a list holding "PM3" checks nine boxes and clears
    ''' PM3.
    ''' </summary>
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer
        For intCnt As Integer = 0 To mctrlValue.Length - 1
            If strNotUse Is Nothing Then
                mctrlValue(intCnt).IsSelectChecked = True
            Else
                If strNotUse.IndexOf(mctrlValue(intCnt).CaptionButton) < 0 Then
                    mctrlValue(intCnt).IsSelectChecked = True
                Else
                    mctrlValue(intCnt).IsSelectChecked = False
                End If
            End If
        Next intCnt
    End Function
    ''' <summary>表示面内の操作ボックスの位置を再設定する</summary>
    ''' <remarks></remarks>
    Public Sub EditIfVisebled(Optional ByVal blnSetLocation As Boolean = True)
        Dim intTerm As Integer
        Dim intIdx As Integer
        Dim intArray() As Integer
        Dim intHeigth As Integer

        ' The gap between boxes is 40 minus the first box's height. With the height of 40 set in
        ' InitControl the gap is 0, and a box taller than 40 gives a negative gap that is replaced
        ' by 16.
        intTerm = 40 - mctrlValue(0).Height
        If intTerm < 0 Then intTerm = 16
        intHeigth = mctrlValue(0).Height

        ' Stacking keeps the first box's X and starts at Y = 0.
        Dim dtpLocation As Point = mctrlValue(0).Location
        dtpLocation.Y = 0
        mctrlValue(0).Location = dtpLocation

        ' Display order lists the zone boxes from PM7 down to PM1, between BAS at the top and ASC
        ' at the bottom, matching CaptionStringFunctionMenu.
        intArray = New Integer() {0, 1, 8, 7, 6, 5, 4, 3, 2, 9}

        ' Only visible boxes take a slot, so hiding one pulls the boxes below it up. With height
        ' 40, gap 0 and all visible, BAF sits at 0, BAS at 40, PM7 at 80 and so on down to PM1 at
        ' 320 and ASC at 360. With blnSetLocation False only visibility changes and positions stay
        ' as they were.
        For Each intIdx In intArray
            If mctrlValue(intIdx).ControlVisible = True Then
                mctrlValue(intIdx).Visible = True
                If blnSetLocation = True Then
                    mctrlValue(intIdx).Location = dtpLocation
                    intHeigth = mctrlValue(intIdx).Height
                    dtpLocation.Y = dtpLocation.Y + (intTerm + intHeigth)
                End If
            Else
                mctrlValue(intIdx).Visible = False
            End If
        Next
    End Sub


#End Region
#Region "プロパティ"

    ''' <summary>
    ''' These write-only setters hand in the shared objects. Because the fields are WithEvents,
    ''' assigning one also attaches its event handlers, and assigning a different object moves the
    ''' handlers to it.
    ''' </summary>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal value As MainControl.uMainControl)
            mctrlMain = value
        End Set
    End Property

    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal value As cLimitParam200)
            mclsLimitParam = value
        End Set
    End Property
    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal value As cTypeParam200)
            mclsTypeParam = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the field's own array, in the order the IDX constants define.
    ''' </summary>
    Public ReadOnly Property CommandString() As String()
        Get
            Return mstrCommand
        End Get
    End Property
    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property
    ''' <summary>
    ''' Builds a new array in the on-screen order of EditIfVisebled, with the thresholds listed from
    ''' PM7 down to PM1 between BAS and ASC.
    ''' </summary>
    Public ReadOnly Property CaptionStringFunctionMenu() As String()
        Get
            'パラメータミニマップ表示設定コマンド配列
            Dim strMinimap() As String = New String(mstrCaption.Length - 1) {}

            'ゾーン閾値1～7の配列の並び変えを実施する
            strMinimap(0) = mstrCaption(IDX_BAF)
            strMinimap(1) = mstrCaption(IDX_BAS)
            strMinimap(2) = mstrCaption(IDX_PM7)
            strMinimap(3) = mstrCaption(IDX_PM6)
            strMinimap(4) = mstrCaption(IDX_PM5)
            strMinimap(5) = mstrCaption(IDX_PM4)
            strMinimap(6) = mstrCaption(IDX_PM3)
            strMinimap(7) = mstrCaption(IDX_PM2)
            strMinimap(8) = mstrCaption(IDX_PM1)
            strMinimap(9) = mstrCaption(IDX_ASC)
            Return strMinimap
        End Get
    End Property
    ''' <summary> ラップから呼ばれる、ユーザー操作可能に設定する</summary>
    ''' <value>True:利用可能,False:利用不可</value>
    ''' <remarks>
    ''' 一括通信の時に使用</remarks>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)
            ' The group box is disabled while the boxes are updated and re-enabled at the end,
            ' whatever value is passed. Only a False value resets every box's send status to IDLE,
            ' while ctrlBlind and ctrlFunction follow the value.
            grpBase.Enabled = False
            For intCnt As Integer = 0 To mctrlValue.Length - 1
                If value = False Then
                    mctrlValue(intCnt).SendStatus = SEND_STATUS.IDLE
                End If
            Next
            ctrlBlind.Enabled = value
            ctrlFunction.Enabled = value
            grpBase.Enabled = True
        End Set
    End Property

    ''' <summary>各コマンドから設定値を取得する</summary>
    ''' <value>各コマンド</value>
    ''' <returns>対象コントロールの設定値</returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim intWork As Integer
            Dim strResult As String = String.Empty

            '変数の値の設定
            Dim Index As Integer = Array.IndexOf(mstrCommand, strCmd)
            ' A command not found in mstrCommand gives index -1 and falls to the empty result.
            ' Every other case produces a digit string padded to at least five characters.
            Select Case Index
                Case IDX_BAF
                    ' The single selection is padded to five digits, so selection 1 gives "00001".
                    strResult = Format(mctrlValue(Index).IsComboValue, "00000")
                Case IDX_BAS
                    ' Three zeros come first, then the mode digit from list 0 and the source digit
                    ' from list 1. Mode 2 with source 1 gives "00021", which ParamReceivedComplete
                    ' splits again at positions 3 and 4.
                    strResult = "000" & mctrlValue(Index).IsComboValue(0).ToString & _
                                mctrlValue(Index).IsComboValue(1).ToString
                Case IDX_PM1 To IDX_PM7
                    ' The decimal value is shifted left by ValDP places into an Integer. With
                    ' ValDP 1, 12.5 becomes 125 and then "00125". Storing into the Integer rounds
                    ' with ties to even, so 12.25 becomes 122.
                    intWork = Convert.ToDouble(mctrlValue(Index).IsNumericValue) * (10 ^ (mclsLimitParam.ValDP))
                    strResult = Format(intWork, "00000")
                Case IDX_ASC
                    ' ASC uses the same ValDP scaling and padding as the thresholds.
                    intWork = Convert.ToDouble(mctrlValue(Index).IsNumericValue) * (10 ^ (mclsLimitParam.ValDP))
                    strResult = Format(intWork, "00000")
                Case Else
                    strResult = String.Empty

            End Select
            Return strResult
        End Get
    End Property
    ''' <summary>コマンドから選択中かどうかを取得する</summary>
    ''' <value>コマンド</value>
    ''' <returns>0:未選択1:選択中2:不明</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            ' Outside WorkVerType 2 every command reports 0. Otherwise a hidden box also reports 0
            ' even if its check is on.
            If mclsTypeParam.WorkVerType <> 2 Then
                Return 0
            End If
            Dim Index As Integer = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(Index).ControlVisible = False Then
                Return 0
            Else
                If mctrlValue(Index).IsSelectChecked = True Then
                    Return 1
                Else
                    Return 0
                End If
            End If
        End Get
    End Property
    ''' <summary>コマンドからブラインド中かどうかを取得する</summary>
    ''' <param name="strCmd">コマンド</param>
    ''' <returns>0:ブラインドOFF 1:ブラインドON</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim Index As Integer = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(Index).IsBlindChecked = True Then
                Return 0
            Else
                Return 1
            End If
        End Get
    End Property

    ''' <summary>コンボボックスの各項目リストを取得する</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ComboInfo() As cSystemDef.COMBO_INFO()
        Get
            ' One entry is built per command, in mstrCommand order. Every box is asked for four
            ' combo lists and four selected indexes (0 to 3) whether it uses them or not, plus its
            ' numeric value and limits.
            Dim ComboList(mstrCommand.Length - 1) As cSystemDef.COMBO_INFO
            Dim j As Integer   '任意の添え字
            Dim i As Integer   '任意の添え字

            For i = 0 To ComboList.Length - 1
                ComboList(i).strCommand = mstrCommand(i)
                ComboList(i).strCaption = mstrCaption(i)
                ComboList(i).intComboCount = mctrlValue(i).ComboCount
                ComboList(i).strItems1 = mctrlValue(i).ComboValue(0)
                ComboList(i).strItems2 = mctrlValue(i).ComboValue(1)
                ComboList(i).strItems3 = mctrlValue(i).ComboValue(2)
                ComboList(i).strItems4 = mctrlValue(i).ComboValue(3)
                ReDim ComboList(i).intSelectedIndex(3)
                For j = 0 To 3
                    ComboList(i).intSelectedIndex(j) = mctrlValue(i).IsComboSelectedIndex(j)
                Next

                ComboList(i).decNUDValue = mctrlValue(i).IsNumericValue
                ComboList(i).nudLimit = mctrlValue(i).LimitParam
            Next
            Return ComboList
        End Get
    End Property

#End Region
#Region "フォームイベント"
    Private Sub fWnd200SEt23_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' Any change to the form's own Enabled state is passed on through ControlEnabled, so the
        ' send statuses and the function and blind controls follow it.
        ControlEnabled = Me.Enabled
    End Sub

    Private Sub fWnd200SEt23_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'タイトル設定
        Me.Text = grpBase.Text
        ' Gives the blind control the set number of this screen.
        ctrlBlind.SetNo = "23"
    End Sub


#End Region

    Private Sub fWnd200SEt23_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Each time the form becomes visible, the values are reloaded with the default message
        ' mode NONE.
        If CType(sender, System.Windows.Forms.Form).Visible = True Then
            RefleshValue()
        End If
    End Sub

    Public Sub RefleshValue(Optional ByVal intShowMsg As Integer = uEditIfControl.LIMIT_MESSAGE.NONE)
        ' While this flag is set, the combo and numeric change handlers return at once. Loading
        ' values here is therefore not taken as a user edit, and it does not recurse through
        ' OnNumericValueChanged, which calls this method.
        mblnRefleshFlg = True
        Dim clsSystem As New cSystemDef
        '上下限設定のメッセージ表示設定
        clsSystem.SetLimitMessageState(mctrlValue, intShowMsg)

        ' Zone units follow ValCF only when IsInpType is -1. Any other input type uses the
        ' CF_WIDE unit.
        Dim intMode As Integer = IIf(mclsLimitParam.IsInpType = -1, mclsLimitParam.ValCF, CF_WIDE)

        '各コマンドの最新値を表示
        For intCnt As Integer = 0 To mstrCommand.Length - 1

            ' The table is fetched for each command, and a command missing from it leaves its box
            ' unchanged.
            Dim dic As Hashtable = mclsLimitParam.GetSEt23Param()
            If dic.Contains(mstrCommand(intCnt)) Then
                Dim ctrlInfo As cSystemDef.ITEM_INFO = dic(mstrCommand(intCnt))
                Select Case intCnt
                    Case IDX_BAF
                        mctrlValue(IDX_BAF).IsComboValueString = ctrlInfo.EditValue.strIdx(0)
                    Case IDX_BAS
                        mctrlValue(IDX_BAS).IsComboValueString(0) = ctrlInfo.EditValue.strIdx(0)
                        mctrlValue(IDX_BAS).IsComboValueString(1) = ctrlInfo.EditValue.strIdx(1)
                    Case IDX_PM1
                        mctrlValue(IDX_PM1).LimitParam = ctrlInfo.LimitParam
                        ' SetNumericValue applies the new limits first, and its return value, not
                        ' the raw table value, is stored back into ValPMx. PM1 to PM7 use slots 0
                        ' to 6.
                        mclsLimitParam.ValPMx(0) = mctrlValue(IDX_PM1).SetNumericValue(ctrlInfo.EditValue.decParam, ctrlInfo.LimitParam)
                        mctrlValue(IDX_PM1).IsUnit = gstrUnitCFD(intMode)
                    Case IDX_PM2
                        mctrlValue(IDX_PM2).LimitParam = ctrlInfo.LimitParam
                        mclsLimitParam.ValPMx(1) = mctrlValue(IDX_PM2).SetNumericValue(ctrlInfo.EditValue.decParam, ctrlInfo.LimitParam)
                        mctrlValue(IDX_PM2).IsUnit = gstrUnitCFD(intMode)
                    Case IDX_PM3
                        mctrlValue(IDX_PM3).LimitParam = ctrlInfo.LimitParam
                        mclsLimitParam.ValPMx(2) = mctrlValue(IDX_PM3).SetNumericValue(ctrlInfo.EditValue.decParam, ctrlInfo.LimitParam)
                        mctrlValue(IDX_PM3).IsUnit = gstrUnitCFD(intMode)
                    Case IDX_PM4
                        mctrlValue(IDX_PM4).LimitParam = ctrlInfo.LimitParam
                        mclsLimitParam.ValPMx(3) = mctrlValue(IDX_PM4).SetNumericValue(ctrlInfo.EditValue.decParam, ctrlInfo.LimitParam)
                        mctrlValue(IDX_PM4).IsUnit = gstrUnitCFD(intMode)
                    Case IDX_PM5
                        mctrlValue(IDX_PM5).LimitParam = ctrlInfo.LimitParam
                        mclsLimitParam.ValPMx(4) = mctrlValue(IDX_PM5).SetNumericValue(ctrlInfo.EditValue.decParam, ctrlInfo.LimitParam)
                        mctrlValue(IDX_PM5).IsUnit = gstrUnitCFD(intMode)
                    Case IDX_PM6
                        mctrlValue(IDX_PM6).LimitParam = ctrlInfo.LimitParam
                        mclsLimitParam.ValPMx(5) = mctrlValue(IDX_PM6).SetNumericValue(ctrlInfo.EditValue.decParam, ctrlInfo.LimitParam)
                        mctrlValue(IDX_PM6).IsUnit = gstrUnitCFD(intMode)
                    Case IDX_PM7
                        mctrlValue(IDX_PM7).LimitParam = ctrlInfo.LimitParam
                        mclsLimitParam.ValPMx(6) = mctrlValue(IDX_PM7).SetNumericValue(ctrlInfo.EditValue.decParam, ctrlInfo.LimitParam)
                        mctrlValue(IDX_PM7).IsUnit = gstrUnitCFD(intMode)
                    Case IDX_ASC
                        mctrlValue(IDX_ASC).LimitParam = ctrlInfo.LimitParam
                        ' ASC is assigned directly, without SetNumericValue, and nothing is
                        ' written back to mclsLimitParam for it.
                        mctrlValue(IDX_ASC).IsNumericValue = ctrlInfo.EditValue.decParam
                        mctrlValue(IDX_ASC).IsUnit = gstrUnitCFD(intMode)
                End Select
            End If
        Next

        ' The flag is cleared before the final message setting, so later user edits reach the
        ' handlers again.
        mblnRefleshFlg = False

        '上下限設定のメッセージ表示設定
        clsSystem.SetLimitMessageState(mctrlValue, 1)
    End Sub

    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        If mblnRefleshFlg = True Then
            Exit Sub
        End If
        Dim clsSystem As New cSystemDef

        ' The changed box is identified from its name through IsContorlNo. Only BAF and BAS
        ' selections are stored, and the box's current value strings are copied rather than the
        ' index arguments of the event.
        Dim strName As String = CType(sender, uEditIfControl).Name

        If mclsLimitParam Is Nothing = False Then
            Select Case clsSystem.IsContorlNo(strName)
                Case IDX_BAF
                    mclsLimitParam.IdxBAF = mctrlValue(IDX_BAF).IsComboValueString
                Case IDX_BAS
                    mclsLimitParam.IdxBAS(0) = mctrlValue(IDX_BAS).IsComboValueString(0)
                    mclsLimitParam.IdxBAS(1) = mctrlValue(IDX_BAS).IsComboValueString(1)
            End Select
        End If

    End Sub

    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)
        If mblnRefleshFlg = True Then
            Exit Sub
        End If
        Dim clsSystem As New cSystemDef
        Dim strName As String = CType(sender, uEditIfControl).Name
        ' The event argument is replaced by the box's own current value before it is stored.
        decValue = CType(sender, uEditIfControl).IsNumericValue
        If Not (mclsLimitParam Is Nothing) Then
            ' The thresholds go to ValPMx slots 0 to 6 in order PM1 to PM7, and ASC goes to
            ' ValASC. Any other box's value is not stored.
            Select Case clsSystem.IsContorlNo(strName)
                Case IDX_PM1
                    mclsLimitParam.ValPMx(0) = decValue
                Case IDX_PM2
                    mclsLimitParam.ValPMx(1) = decValue
                Case IDX_PM3
                    mclsLimitParam.ValPMx(2) = decValue

                Case IDX_PM4
                    mclsLimitParam.ValPMx(3) = decValue

                Case IDX_PM5
                    mclsLimitParam.ValPMx(4) = decValue

                Case IDX_PM6
                    mclsLimitParam.ValPMx(5) = decValue

                Case IDX_PM7
                    mclsLimitParam.ValPMx(6) = decValue
                Case IDX_ASC
                    mclsLimitParam.ValASC = decValue
            End Select
            ' Reloading after every stored edit reapplies limits and units to all boxes. The flag
            ' raised inside RefleshValue stops the changes it makes from re-entering this handler.
            RefleshValue()
        End If
    End Sub

    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strName As String = CType(sender, uEditIfControl).Name
        ' The last two characters of the box name give its index, so ctrlValue05 gives 5.
        Dim intSearchPosition As Integer = CInt(strName.Substring(strName.Length - 2, 2))
        'helpページ位置，画面内移動位置
        Dim intPage As Integer = 105 - 26
        Dim intFlg As Integer = 0
        If intSearchPosition = 0 Then
            intFlg = 0
        End If
        If intSearchPosition = 1 Then
            intPage = intPage + 1
        End If
        If intSearchPosition >= 2 And intSearchPosition <= 8 Then
            intPage = intPage + 2
        End If
        If intSearchPosition = 9 Then
            intPage = intPage + 3
        End If

        ' The dialog is hidden before its page and scroll point change, then shown again.
        gdlgHelp.Hide()
        gdlgHelp.PageNo = intPage
        gdlgHelp.ScrollPoint = intFlg
        gdlgHelp.Show()
    End Sub

    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'フォームにフォーカスを移す
        Me.pnlEditIf.Focus()
    End Sub

    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        ' With the key lock on, every box gets KeyLockEnabled False and ctrlFunction gets False.
        ' ctrlBlind receives the raw key-lock value rather than a Boolean.
        For intCnt As Integer = 0 To mctrlValue.Length - 1
            If intKeyLoc = KEYLOCK.KEY_ON Then
                mctrlValue(intCnt).KeyLockEnabled = False
            Else
                mctrlValue(intCnt).KeyLockEnabled = True
            End If
        Next
        Dim blnAllCtlEnb As Boolean = CType(IIf(intKeyLoc = KEYLOCK.KEY_ON, False, True), Boolean)
        ctrlFunction.KeyLoc = blnAllCtlEnb
        ctrlBlind.KeyLoc = intKeyLoc
    End Sub

    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        ' Menu captions are matched against mstrCaption to pick the box. An unknown caption
        ' changes nothing, but the picture is still repainted so its red lines follow the visible
        ' threshold boxes. Only visibility is updated here; positions stay where they are.
        Dim intIdx As Integer = Array.IndexOf(mstrCaption, strCaption)
        If intIdx >= 0 Then
            mctrlValue(intIdx).ControlVisible = blnChecked
            EditIfVisebled(False)
        End If
        pctPMx.Refresh()
    End Sub

    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        ' Only visible boxes whose SelectEnabled is true take the new blind state, and the group
        ' blind check follows in every case.
        For intCnt As Integer = 0 To mctrlValue.Length - 1
            If mctrlValue(intCnt).ControlVisible = True AndAlso mctrlValue(intCnt).SelectEnabled Then
                mctrlValue(intCnt).IsBlindChecked = blnChecked
            End If
        Next
        ctrlBlind.IsBlindChecked = blnChecked
    End Sub

    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        ' A visible box takes the new state only when SelectEnabled is true and is cleared
        ' otherwise. Hidden boxes keep their current check.
        If mctrlValue Is Nothing = False Then
            For intCnt As Integer = 0 To mctrlValue.Length - 1
                If mctrlValue(intCnt).ControlVisible = True Then
                    If mctrlValue(intCnt).SelectEnabled Then
                        mctrlValue(intCnt).IsSelectChecked = blnChecked
                    Else
                        mctrlValue(intCnt).IsSelectChecked = False
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>操作可能、不可能を設定する</summary>
    ''' <param name="intWorkVer">各作業内容</param>
    ''' <remarks>各作業毎にコントロールの操作可能、不可能の設定を行う
    ''' 作業内容に応じ、個別に設定</remarks>
    Private Sub mclsTypeParam_OnValChanged_Ver(ByVal intWorkVer As cSystemDef.WORK_VER) Handles mclsTypeParam.OnValChanged_Ver
        ' Boxes are enabled only for WORK_VER.Ver3_xxUpper. Any other version disables all ten and
        ' clears the group blind check, while entering that version leaves the blind check as it
        ' was.
        Dim blnEnb As Boolean = True
        If intWorkVer <> cSystemDef.WORK_VER.Ver3_xxUpper Then
            blnEnb = False
        End If

        For intCnt As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(intCnt).Enabled = blnEnb
        Next intCnt

        If blnEnb = False Then
            ctrlBlind.IsBlindChecked = blnEnb
        End If

    End Sub


    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        ' An error for a command not in mstrCommand is ignored; otherwise that box is marked
        ' GET_NG.
        Dim intCnt As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intCnt >= 0 Then
            mctrlValue(intCnt).SendStatus = SEND_STATUS.GET_NG
        End If
    End Sub

    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        ' An error for a command not in mstrCommand is ignored; otherwise that box is marked
        ' SET_NG.
        Dim intCnt As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intCnt >= 0 Then
            mctrlValue(intCnt).SendStatus = SEND_STATUS.SET_NG
        End If
    End Sub

#Region "一括通信処理"
    ''' <summary>
    ''' strData, intBlind and intExec are parallel arrays, indexed by the row position
    ''' mctrlMain.IsSendCommandIndex returns for a command. Only boxes still selected are decoded. A
    ''' decoded box stays selected only when its exec flag converts to False, so rows that executed
    ''' leave the selection.
    ''' </summary>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)
        Dim clsSystem As New cSystemDef
        Try


            Dim i As Integer
            Dim intIdx As Integer

            'バンク自動切替機能設定
            If mctrlValue(IDX_BAF).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_BAF))
                ' Integer.Parse followed by ToString drops the leading zeros, so "00001" is stored
                ' as "1".
                mclsLimitParam.IdxBAF = Integer.Parse(strData(intIdx)).ToString
                mctrlValue(IDX_BAF).IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_BAF).IsSelectChecked = Not clsSystem.ConvBoolean(intExec(intIdx))
            End If
            'バンク自動切替ソース設定
            If mctrlValue(IDX_BAS).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_BAS))
                ' Characters 3 and 4 hold the mode and source digits that GetValue writes, so
                ' "00021" gives mode 2 and source 1.
                mclsLimitParam.IdxBAS(0) = Integer.Parse(strData(intIdx).Substring(3, 1)).ToString
                mclsLimitParam.IdxBAS(1) = Integer.Parse(strData(intIdx).Substring(4, 1)).ToString
                mctrlValue(IDX_BAS).IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_BAS).IsSelectChecked = Not clsSystem.ConvBoolean(intExec(intIdx))
            End If
            Dim ad(6) As Decimal
            Dim intCounter As Integer = 0
            For i = IDX_PM1 To IDX_PM7
                If mctrlValue(i).IsSelectChecked Then
                    intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(i))
                    ' The received integer is scaled down by ValDP places, so "00125" with ValDP 1
                    ' gives 12.5. The loop index minus IDX_PM1 picks ValPMx slots 0 to 6.
                    mclsLimitParam.ValPMx(i - IDX_PM1) = CInt(strData(intIdx)) * 10 ^ -mclsLimitParam.ValDP
                    mctrlValue(i).IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIdx))
                    mctrlValue(i).IsSelectChecked = Not clsSystem.ConvBoolean(intExec(intIdx))
                    intCounter += 1
                End If
            Next
            If mctrlValue(IDX_ASC).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ASC))
                ' ASC is parsed as a Decimal and scaled down by ValDP in the same way.
                mclsLimitParam.ValASC = Decimal.Parse(strData(intIdx)) * 10 ^ -mclsLimitParam.ValDP
                mctrlValue(IDX_ASC).IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_ASC).IsSelectChecked = Not clsSystem.ConvBoolean(intExec(intIdx))
            End If
            ' The group blind state comes from the row registered under "023".
            intIdx = mctrlMain.IsSendCommandIndex("023")
            ctrlBlind.IsBlindChecked = clsSystem.ConvBoolean(intBlind(intIdx))

        Catch ex As Exception
            ' Any failure to find or parse a row stops decoding there. Values already written to
            ' mclsLimitParam stay, and a message in the current language, naming this form,
            ' reports the failure.
            Dim strMessage As String
            Dim strTitle As String
            If gintOsLanguage = OS_LANGUAGE.JPN Then
                strMessage = String.Concat("設定データが不正です。", vbCrLf, _
                                           "表示の更新ができません。", vbCrLf, _
                                           ex.Message, vbCrLf, _
                                           Me.Name)
                strTitle = "表示更新エラー"
            Else
                strMessage = String.Concat("Configured data is incorrect. ", vbCrLf, _
                                           "Unable to update display.", vbCrLf, _
                                           ex.Message, vbCrLf, _
                                           Me.Name)
                strTitle = "Display update error"
            End If
            MessageBox.Show(strMessage, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

    Private Sub pctPMx_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPMx.Paint
        Dim ctrlList As List(Of uEditIfControl)

        ' The drawing height leaves a 10-pixel margin at the bottom. The width is cut into 26
        ' steps and the height into 7 levels, with integer results.
        Dim inty As Integer = CType(sender, PictureBox).Height - 10
        Dim yint As Integer
        Dim intx As Integer = CType(sender, PictureBox).Width
        Dim xint As Integer

        Dim intOffset As Integer
        Dim intHeigth As Integer
        yint = inty / 7
        xint = intx / 26
        intHeigth = ctrlValue08.Height / 2
        intOffset = mctrlValue(IDX_PM2).Location.Y - mctrlValue(IDX_PM3).Location.Y

        '描画
        Dim dtpLines(27) As Point
        ' The 28 points trace a stepped outline that climbs one level every two steps, reaches the
        ' top at steps 13 and 14, and descends symmetrically. For a 260 by 150 box, xint is 10,
        ' inty 140 and yint 20, so the path runs (0,140), (10,120), (20,120), (30,100) ...
        ' (130,0), (140,0) ... (250,120), (260,120), (260,140).
        dtpLines(0) = New Point(0, inty)
        dtpLines(1) = New Point(xint * 1, inty - yint * 1)
        dtpLines(2) = New Point(xint * 2, inty - yint * 1)
        dtpLines(3) = New Point(xint * 3, inty - yint * 2)
        dtpLines(4) = New Point(xint * 4, inty - yint * 2)
        dtpLines(5) = New Point(xint * 5, inty - yint * 3)
        dtpLines(6) = New Point(xint * 6, inty - yint * 3)
        dtpLines(7) = New Point(xint * 7, inty - yint * 4)
        dtpLines(8) = New Point(xint * 8, inty - yint * 4)
        dtpLines(9) = New Point(xint * 9, inty - yint * 5)
        dtpLines(10) = New Point(xint * 10, inty - yint * 5)
        dtpLines(11) = New Point(xint * 11, inty - yint * 6)
        dtpLines(12) = New Point(xint * 12, inty - yint * 6)
        dtpLines(13) = New Point(xint * 13, inty - yint * 7)
        dtpLines(14) = New Point(xint * 14, inty - yint * 7)
        dtpLines(15) = New Point(xint * 15, inty - yint * 6)
        dtpLines(16) = New Point(xint * 16, inty - yint * 6)
        dtpLines(17) = New Point(xint * 17, inty - yint * 5)
        dtpLines(18) = New Point(xint * 18, inty - yint * 5)
        dtpLines(19) = New Point(xint * 19, inty - yint * 4)
        dtpLines(20) = New Point(xint * 20, inty - yint * 4)
        dtpLines(21) = New Point(xint * 21, inty - yint * 3)
        dtpLines(22) = New Point(xint * 22, inty - yint * 3)
        dtpLines(23) = New Point(xint * 23, inty - yint * 2)
        dtpLines(24) = New Point(xint * 24, inty - yint * 2)
        dtpLines(25) = New Point(xint * 25, inty - yint * 1)
        dtpLines(26) = New Point(xint * 26, inty - yint * 1)
        dtpLines(27) = New Point(intx, inty)
        e.Graphics.DrawLines(Pens.Black, dtpLines)
        ' For each visible threshold box, a red horizontal line is drawn across the picture at the
        ' box's vertical middle. The position is converted to picture coordinates by subtracting
        ' the picture's own top, which is why menu visibility changes repaint pctPMx.
        ctrlList = New List(Of uEditIfControl)
        ctrlList.Add(mctrlValue(IDX_PM1))
        ctrlList.Add(mctrlValue(IDX_PM2))
        ctrlList.Add(mctrlValue(IDX_PM3))
        ctrlList.Add(mctrlValue(IDX_PM4))
        ctrlList.Add(mctrlValue(IDX_PM5))
        ctrlList.Add(mctrlValue(IDX_PM6))
        ctrlList.Add(mctrlValue(IDX_PM7))


        For intCnt As Integer = 0 To ctrlList.Count - 1
            If ctrlList(intCnt).ControlVisible = True Then
                Dim ポイント2A As Point = New Point(0, ctrlList(intCnt).Location.Y + ctrlList(intCnt).Height \ 2 - pctPMx.Location.Y)
                Dim ポイント2B As Point = New Point(pctPMx.Width, ctrlList(intCnt).Location.Y + ctrlList(intCnt).Height \ 2 - pctPMx.Location.Y)
                Dim dtpLine1(1) As Point
                dtpLine1(0) = ポイント2A
                dtpLine1(1) = ポイント2B

                e.Graphics.DrawLines(Pens.Red, dtpLine1)

            End If
        Next
    End Sub

    ''' <summary>表示状態を取得する</summary>
    ''' <returns>bolean配列</returns>
    ''' <remarks>選択状態の取得に使用</remarks>
    Public Function IsSelected() As Boolean()
        ' One entry per box in IDX order, taken from the check alone without regard to visibility
        ' or SelectEnabled.
        Dim LstSelected As New List(Of Boolean)
        For intCount As Integer = 0 To mctrlValue.Length - 1
            LstSelected.Add(mctrlValue(intCount).IsSelectChecked)
        Next
        Return LstSelected.ToArray
    End Function
End Class
