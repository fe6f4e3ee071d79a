' Presents the thirteen display, blind, backup and initialization settings of set 18 as rows of
' uEditIfControl, and moves their values between those rows, a shared cLimitParam200 and the
' uMainControl that talks to the device. RefleshValue copies stored values into the rows while a
' flag mutes the rows' change events; once the flag clears, edits in the rows are written back to
' the parameter object. The indexer turns row values into five-digit strings for sending, and
' ParamReceivedComplete parses replies back into the parameter object and the row checkboxes.
' ClsLimitParam must be set before the form becomes visible, and CtrlMain before replies, errors
' or execute clicks arrive.
Imports ButtonControl
Imports MainControl
Imports SystemDef.SystemDefWrap
Imports SystemDef.SystemDefWrap.cSystemDef

''' <summary>
''' Settings form for set 18, whose rows are addressed everywhere by the IDX constants below.
''' </summary>
Public Class fWnd200SEt18
#Region "定数"
    ''' <summary>
    ''' Row indexes shared by mctrlValue, mstrCommand, mstrCaption and the last dimension of
    ''' mstrTitle; the password row is 0, so it comes first in each of them.
    ''' </summary>
    Private Const IDX_NDS As Integer = 1
    Private Const IDX_ADL As Integer = 2
    Private Const IDX_ADM As Integer = 3
    Private Const IDX_ADH As Integer = 4
    Private Const IDX_PVC As Integer = 5
    Private Const IDX_E1D As Integer = 6
    Private Const IDX_E2D As Integer = 7
    Private Const IDX_E3D As Integer = 8
    Private Const IDX_E4D As Integer = 9
    Private Const IDX_BLD As Integer = 10
    Private Const IDX_BKU As Integer = 11
    Private Const IDX_RES As Integer = 12
    Private Const IDX_PAS As Integer = 0
#End Region

#Region "変数"
    ''' <summary>
    ''' Command codes by row index; Array.IndexOf on this array is how commands from uMainControl or
    ''' callers are mapped back to a row, so its order must match the IDX constants.
    ''' </summary>
    Private mstrCommand As String() = {"PAS", "NDS", "ADL", "ADM", "ADH", "PVC", "E1D", "E2D", "E3D", "E4D", "BLD", "BKU", "RES"}
    ''' <summary>
    ''' Button captions by row index; they become each row's CaptionButton and are the keys the
    ''' change handlers and main-menu events search to find a row, so each must be distinct.
    ''' </summary>
    Private mstrCaption As String() = {"PASS", "NdSP", "AdSL", "AdSM", "AdSH", "PVC", "E1dSP", "E2dSP", "E3dSP", "E4dSP", "bLd", "bKUP", "RESEt"}
    ''' <summary>
    ''' Titles indexed as (gintSubWorkType, gintOsLanguage, row); the first two dimensions have only
    ''' two entries each, so both globals must be 0 or 1 when InitControl reads them.
    ''' </summary>
    Private mstrTitle As String(,,) = {{{"パスワード解除",
                                        "ＰＶ通常状態表示色",
                                        "ＰＶ色自動表示ロウ",
                                        "ＰＶ色自動表示ミドル",
                                        "ＰＶ色自動表示ハイ",
                                        "ＰＶ表示色用切り替え幅",
                                        "ＰＶイベント時表示色",
                                        "ＰＶ異常時表示色",
                                        "ＣＴ異常時表示色",
                                        "ループ異常時表示色",
                                        "ブラインド機能設定",
                                        "設定値のバックアップ",
                                        "設定値の初期化"},
                                       {"Password input",
                                        "PV normal display color",
                                        "PV color auto-display low",
                                        "PV color auto-display middle",
                                        "PV color auto-display high",
                                        "Switchover range for PV display color",
                                        "PV at-event display color",
                                        "PV at-abnormality display color",
                                        "CT at-abnormality display color",
                                        "Loop at-abnormality display color",
                                        "Blind function effective/ineffective setting",
                                        "Backup of the setting value",
                                        "Initialization of setting values"}},
                                       {{"パスワード解除",
                                        "ＰＶ通常状態表示設定",
                                        "ＰＶ表示設定自動表示ロウ",
                                        "ＰＶ表示設定自動表示ミドル",
                                        "ＰＶ表示設定自動表示ハイ",
                                        "ＰＶ表示設定用切り替え幅",
                                        "ＰＶイベント時表示設定",
                                        "ＰＶ異常時表示設定",
                                        "ＣＴ異常時表示設定",
                                        "ループ異常時表示設定",
                                        "ブラインド機能設定",
                                        "設定値のバックアップ",
                                        "設定値の初期化"},
                                       {"Password input",
                                        "PV normal indication setting",
                                        "PV indication auto-switching:Low",
                                        "PV indication auto-switching:Mid",
                                        "PV indication auto-switching:High",
                                        "PV indication auto-switching:Switching range",
                                        "Indication setting at PV event output",
                                        "Indication setting at PV fault",
                                        "Indication setting at CT fault",
                                        "Indication setting at Loop fault",
                                        "Blind function effective/ineffective setting",
                                        "Backup of the setting value",
                                        "Initialization of setting values"}}}

    ''' <summary>
    ''' Rows indexed by the IDX constants and filled in InitControl; its length of 13 is what every
    ''' loop in this form walks.
    ''' </summary>
    Private mctrlValue() As uEditIfControl
    Private mintValDP As Integer
    Private mudtLimit As LIMIT_PARAM
    Private mintChkInpFlg As Integer
    Private WithEvents mctrlMain As uMainControl
    Private WithEvents mclsLimitParam As cLimitParam200
    ''' <summary>
    ''' True only while RefleshValue is pushing stored values into the rows, so the combo and
    ''' numeric change handlers skip writing those same values back into mclsLimitParam.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False
    Private WithEvents mclsTypeParam As cTypeParam200
    ''' <summary>
    ''' Held WithEvents to receive key-lock and menu events from the main window, and used to
    ''' disable that window while a backup or initialization runs.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Binds and wires the rows right after the designer layout, so they exist before Load runs or
    ''' any external property is set.
    ''' </summary>
    Public Sub New()
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()

    End Sub
#End Region

#Region "基画面関連"
    ''' <summary>
    ''' Binds designer controls to row slots and gives each its title. The designer suffix is one
    ''' less than the row index for ctrlValue00 to ctrlValue11, while ctrlValue12 becomes the
    ''' password row 0; the help handler relies on that suffix-plus-one mapping. Titles come from
    ''' mstrTitle, so the work type and language globals must already be set at construction.
    ''' </summary>
    Private Sub InitControl()
        Dim cls As New cSystemDef

        ReDim mctrlValue(0 To 12)
        '***** [１２]
        mctrlValue(IDX_NDS) = ctrlValue00
        mctrlValue(IDX_NDS).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_NDS)
        mctrlValue(IDX_NDS).IsUnit = String.Empty
        '***** [１３]
        mctrlValue(IDX_ADL) = ctrlValue01
        mctrlValue(IDX_ADL).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_ADL)
        mctrlValue(IDX_ADL).IsUnit = String.Empty
        '***** [１４]
        mctrlValue(IDX_ADM) = ctrlValue02
        mctrlValue(IDX_ADM).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_ADM)
        mctrlValue(IDX_ADM).IsUnit = String.Empty
        '***** [１５]
        mctrlValue(IDX_ADH) = ctrlValue03
        mctrlValue(IDX_ADH).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_ADH)
        mctrlValue(IDX_ADH).IsUnit = String.Empty
        '***** [１６]
        mctrlValue(IDX_PVC) = ctrlValue04
        mctrlValue(IDX_PVC).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_PVC)
        mctrlValue(IDX_PVC).IsUnit = String.Empty
        '***** [１７]
        mctrlValue(IDX_E1D) = ctrlValue05
        mctrlValue(IDX_E1D).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_E1D)
        mctrlValue(IDX_E1D).IsUnit = String.Empty
        '***** [１８]
        mctrlValue(IDX_E2D) = ctrlValue06
        mctrlValue(IDX_E2D).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_E2D)
        mctrlValue(IDX_E2D).IsUnit = String.Empty
        '***** [１９]
        mctrlValue(IDX_E3D) = ctrlValue07
        mctrlValue(IDX_E3D).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_E3D)
        mctrlValue(IDX_E3D).IsUnit = String.Empty
        '***** [１１０]
        mctrlValue(IDX_E4D) = ctrlValue08
        mctrlValue(IDX_E4D).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_E4D)
        mctrlValue(IDX_E4D).IsUnit = String.Empty
        '***** [１１１]
        mctrlValue(IDX_BLD) = ctrlValue09
        mctrlValue(IDX_BLD).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_BLD)
        mctrlValue(IDX_BLD).IsUnit = String.Empty
        '***** [１１３]
        mctrlValue(IDX_BKU) = ctrlValue10
        mctrlValue(IDX_BKU).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_BKU)
        mctrlValue(IDX_BKU).IsUnit = String.Empty
        '***** [１１４]
        mctrlValue(IDX_RES) = ctrlValue11
        mctrlValue(IDX_RES).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_RES)
        mctrlValue(IDX_RES).IsUnit = String.Empty
        '***** [１１２]
        mctrlValue(IDX_PAS) = ctrlValue12
        mctrlValue(IDX_PAS).CaptionTitle = mstrTitle(gintSubWorkType, gintOsLanguage, IDX_PAS)
        mctrlValue(IDX_PAS).IsUnit = String.Empty

        ' Every row gets its caption button from mstrCaption at the same index and shares the same
        ' six handlers; the handlers later identify the sending row by that caption, not by the
        ' control object.
        For intCount As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(intCount).CaptionButton = mstrCaption(intCount)
            AddHandler mctrlValue(intCount).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(intCount).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(intCount).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(intCount).OnSelectCheckedChanged, AddressOf mctrlValue_OnSelectCheckedChanged
            AddHandler mctrlValue(intCount).OnUserMouseHover, AddressOf mctrlValue_OnUserMouseHover
            AddHandler mctrlValue(intCount).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next

        ' Combo lists are filled only after the rows are bound, because SetComboItem writes
        ' through mctrlValue.
        SetComboItem()

        ' Assigning the WithEvents field is what connects this form's key-lock and menu handlers
        ' to the main window.
        mfrmMdiMain = gfrmMdiMain
    End Sub

    ''' <summary>
    ''' Fills each combo row's choices by work type and language. TTM210 gets colour choices and
    ''' other types get lighting or flashing modes. NdSP alone has a fourth, automatic choice; the
    ''' AdSL, AdSM, AdSH and E1dSP to E4dSP rows share the three-item list. PVC, bKUP and the
    ''' password row get no combo list.
    ''' </summary>
    Private Sub SetComboItem()
        Dim cls As New cSystemDef
        Dim strComboValue(-1) As String

        If gintSubWorkType = cSystemDef.SUBWORK_TYPE.TTM210 Then
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strComboValue = {"0:緑", "1:赤", "2:橙", "3:自動(NdSPのみ)"}
            Else
                strComboValue = {"0:Green", "1:Red", "2:Orange", "3:Automatic (NdSP only)"}
            End If
        Else
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strComboValue = {"0:点灯", "1:点滅(高速)", "2:点滅(低速)", "3:自動"}
            Else
                strComboValue = {"0:Lighting", "1:Flashing (fast)", "2:Flashing (slow)", "3:Auto"}
            End If
        End If
        mctrlValue(IDX_NDS).ComboValue = strComboValue

        ' This three-item list is assigned to seven rows below, so those rows always offer
        ' identical choices.
        If gintSubWorkType = cSystemDef.SUBWORK_TYPE.TTM210 Then
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strComboValue = {"0:緑", "1:赤", "2:橙"}
            Else
                strComboValue = {"0:Green", "1:Red", "2:Orange"}
            End If
        Else
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strComboValue = {"0:点灯", "1:点滅(高速)", "2:点滅(低速)"}
            Else
                strComboValue = {"0:Lighting", "1:Flashing (fast)", "2:Flashing (slow)"}
            End If
        End If
        mctrlValue(IDX_ADL).ComboValue = strComboValue
        mctrlValue(IDX_ADM).ComboValue = strComboValue
        mctrlValue(IDX_ADH).ComboValue = strComboValue

        mctrlValue(IDX_E1D).ComboValue = strComboValue
        mctrlValue(IDX_E2D).ComboValue = strComboValue
        mctrlValue(IDX_E3D).ComboValue = strComboValue
        mctrlValue(IDX_E4D).ComboValue = strComboValue

        ' Blind and reset lists depend only on language, not on work type.
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strComboValue = {"0:ブラインド機能無し", "1:ブラインド機能有り"}
        Else
            strComboValue = {"0:Blind function nonexistent", "1:Blind function existent"}
        End If
        mctrlValue(IDX_BLD).ComboValue = strComboValue


        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strComboValue = {"0:工場出荷時設定", "1:バックアップ設定"}
        Else
            strComboValue = {"0:Setting at factory shipment", "1:Backup setting"}
        End If
        mctrlValue(IDX_RES).ComboValue = strComboValue

    End Sub

    ''' <summary>
    ''' Prepares the form for a new session: resets the password text to "0000", reloads every row
    ''' from mclsLimitParam, and turns off the all-blind and all-select buttons.
    ''' </summary>
    Public Sub InitDisplay()
        mctrlValue(IDX_PAS).IsTextValue = "0000"
        Call RefleshValue()
        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False
    End Sub

    ''' <summary>
    ''' Ticks the select box of every row, the password row included.
    ''' </summary>
    Public Function SetSelectAll() As Integer
        For i As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(i).IsSelectChecked = True
        Next

    End Function
    ''' <summary>
    ''' Ticks every row except those whose caption button appears in strNotUse, which are unticked;
    ''' a Nothing list ticks them all. Matching is by exact caption, e.g. passing {"bKUP"} leaves
    ''' only the backup row unticked.
    ''' </summary>
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer
        For i As Integer = 0 To mctrlValue.Length - 1
            If strNotUse Is Nothing Then
                mctrlValue(i).IsSelectChecked = True
            Else
                If (strNotUse.IndexOf(mctrlValue(i).CaptionButton) < 0) Then
                    mctrlValue(i).IsSelectChecked = True
                Else
                    mctrlValue(i).IsSelectChecked = False
                End If
            End If
        Next

    End Function
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Must be set before replies, errors or execute-button clicks reach this form, since those
    ''' paths call it or listen to its events.
    ''' </summary>
    Public WriteOnly Property CtrlMain() As uMainControl
        Set(ByVal value As uMainControl)
            mctrlMain = value
        End Set
    End Property
    ''' <summary>
    ''' The parameter store that RefleshValue reads, the change handlers write and
    ''' ParamReceivedComplete updates; it must be set before the form is first shown, because
    ''' VisibleChanged refreshes from it.
    ''' </summary>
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
    ''' Exposes the command array in row order, so callers can iterate the commands this form owns
    ''' and use them with the indexer, SelectState and BlindState.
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
    ''' Disables the group box while child states change and re-enables it afterwards whatever value
    ''' is given; only the blind and function controls take the value itself. Turning off also
    ''' resets every row's send status to IDLE, so earlier GET_NG or SET_NG marks do not remain.
    ''' </summary>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)
            grpBase.Enabled = False

            For i As Integer = 0 To mctrlValue.Length - 1
                If value = False Then
                    mctrlValue(i).SendStatus = SEND_STATUS.IDLE
                End If
            Next
            ctrlBlind.Enabled = value
            ctrlFunction.Enabled = value

            grpBase.Enabled = True
        End Set
    End Property
#End Region

#Region "インデックサ"
    ''' <summary>
    ''' Default indexer returning the value to send for a command. Combo rows give their value
    ''' padded to five digits, e.g. value 2 gives "00002". PVC is scaled by 10 to the power ValDP
    ''' before padding, so 12.5 with ValDP 1 gives "00125". The password row returns its text as
    ''' typed, and bKUP or an unknown command returns an empty string.
    ''' </summary>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim intIndex As Integer
            Dim strValue As String = String.Empty

            intIndex = Array.IndexOf(mstrCommand, strCmd)
            Select Case intIndex
                Case IDX_NDS, IDX_ADL, IDX_ADM, IDX_ADH, IDX_E1D, IDX_E2D, IDX_E3D, IDX_E4D, IDX_BLD, IDX_RES
                    strValue = Format(mctrlValue(intIndex).IsComboValue, "00000")

                Case IDX_PVC
                    ' Format rounds any fraction left after scaling, so 12.56 with ValDP 1 becomes
                    ' 125.6 and then "00126".
                    strValue = Format(Convert.ToDouble(mctrlValue(intIndex).IsNumericValue) * (10 ^ (mclsLimitParam.ValDP)), "00000")
                Case IDX_PAS
                    strValue = mctrlValue(intIndex).IsTextValue
                Case Else
                    strValue = String.Empty
            End Select

            Return strValue

        End Get
    End Property

#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Returns 1 when the command's row is ticked and 0 otherwise; strCmd must be one of
    ''' mstrCommand, because a missing command gives index -1 and the array access throws.
    ''' </summary>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intIndex As Integer

            intIndex = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(intIndex).IsSelectChecked Then
                Return 1
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Inverted relative to SelectState: a blind-checked row reports 0 and an unchecked row reports
    ''' 1; the same precondition on strCmd applies.
    ''' </summary>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim intIndex As Integer

            intIndex = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(intIndex).IsBlindChecked Then
                Return 0
            Else
                Return 1
            End If

        End Get
    End Property
#End Region

#Region "イベント定義"
    ''' <summary>
    ''' Keeps the children in step with the form's own Enabled state by routing it through
    ''' ControlEnabled.
    ''' </summary>
    Private Sub fWnd200SEt18_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ControlEnabled = Me.Enabled
    End Sub

    Private Sub fWnd200SEt18_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub fWnd200SEt18_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Uses the group box text as the window caption and sets the set number "18" that
    ''' OnMenuSelectAllStatusChanged later compares against.
    ''' </summary>
    Private Sub fWnd200SEt18_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = grpBase.Text
        ctrlBlind.SetNo = "18"
    End Sub

    Private Sub fWnd200SEt18_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' Forces the window back to maximized on every size change, so it cannot stay restored or
    ''' resized.
    ''' </summary>
    Private Sub fWnd200SEt18_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Me.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Reloads the rows each time the form becomes visible, so they reflect mclsLimitParam as it
    ''' stands at that moment; hiding does nothing.
    ''' </summary>
    Private Sub fWnd200SEt18_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If CType(sender, fWnd200SEt18).Visible Then
            Call RefleshValue()
        End If
    End Sub
#End Region

#Region "ファンクションイベント"
    ''' <summary>
    ''' Applies the all-blind button only to rows that are both visible and selectable; other rows
    ''' keep their own blind state, while the set-level blind checkbox always follows the button.
    ''' </summary>
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        For i As Integer = 0 To mctrlValue.Length - 1
            If mctrlValue(i).ControlVisible AndAlso mctrlValue(i).SelectEnabled Then
                mctrlValue(i).IsBlindChecked = blnChecked
            End If
        Next

        ctrlBlind.IsBlindChecked = blnChecked

    End Sub

    ''' <summary>
    ''' Applies the all-select button only to visible rows; a visible row whose select box is
    ''' disabled is forced to unticked instead, and hidden rows keep whatever they had.
    ''' </summary>
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click

        If mctrlValue IsNot Nothing Then
            For i As Integer = 0 To mctrlValue.Length - 1
                If mctrlValue(i).ControlVisible Then
                    If mctrlValue(i).SelectEnabled Then
                        mctrlValue(i).IsSelectChecked = blnChecked
                    Else
                        mctrlValue(i).IsSelectChecked = False
                    End If
                End If
            Next
        End If

    End Sub

#End Region

#Region "Main制御イベント"
    ''' <summary>
    ''' Raised when uMainControl reports the backup finished; shows the notice and re-enables the
    ''' main window that btnBackup_Click disabled.
    ''' </summary>
    Private Sub mctrlMain_OnBackupComplete() Handles mctrlMain.OnBackupComplete
        Dim strMsg As String = "バックアップ実行完了。"
        Dim strCaption As String = "バックアップ"

        If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
            strMsg = "Backup completed."
            strCaption = "Backup"
        End If

        MessageBox.Show(strMsg, strCaption, _
                         MessageBoxButtons.OK, MessageBoxIcon.Information)

        mfrmMdiMain.ControlEnabled = True

    End Sub

    ''' <summary>
    ''' Raised when initialization finishes; shows the notice and re-enables the main window that
    ''' btnInitialize_Click disabled.
    ''' </summary>
    Private Sub mctrlMain_OnInitializeComplete() Handles mctrlMain.OnInitializeComplete
        Dim strMsg As String = "初期化実行完了"
        Dim strCaption As String = "初期化"

        If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
            strMsg = "Initialization completed."
            strCaption = "Initialize"
        End If

        MessageBox.Show(strMsg, strCaption, _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)

        mfrmMdiMain.ControlEnabled = True

    End Sub

    ''' <summary>
    ''' Marks the row of a command whose read failed with GET_NG; a command not in mstrCommand gives
    ''' -1 and is ignored.
    ''' </summary>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        Dim intIndex As Integer
        intIndex = Array.IndexOf(mstrCommand, strCommand)
        If intIndex >= 0 Then
            mctrlValue(intIndex).SendStatus = SEND_STATUS.GET_NG
        End If
    End Sub

    ''' <summary>
    ''' Marks the row of a command whose write failed with SET_NG, ignoring commands this form does
    ''' not own.
    ''' </summary>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        Dim intIndex As Integer
        intIndex = Array.IndexOf(mstrCommand, strCommand)
        If intIndex >= 0 Then
            mctrlValue(intIndex).SendStatus = SEND_STATUS.SET_NG
        End If
    End Sub

    ''' <summary>
    ''' Applies a batch of device replies. For each ticked row, IsSendCommandIndex gives that
    ''' command's position in the three parallel arrays; the reply is parsed into mclsLimitParam,
    ''' the blind flag is copied from intBlind, and the select box is set from intExec. Unticked
    ''' rows are left alone, so only rows ticked when the batch was sent are updated.
    ''' </summary>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)
        Dim cls As New cSystemDef
        Dim intIndex As Integer
        Dim strMsg, strCaption As String

        Try
            If mctrlValue(IDX_NDS).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_NDS))
                ' Parsing to Integer and back drops leading zeros, e.g. "00002" is stored as "2";
                ' non-numeric text throws and jumps to the Catch block.
                mclsLimitParam.IdxNDS = Integer.Parse(strData(intIndex)).ToString
                mctrlValue(IDX_NDS).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                ' Inverted so that a command reported as executed is unticked, while one not
                ' executed stays ticked.
                mctrlValue(IDX_NDS).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            If mctrlValue(IDX_ADL).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ADL))
                mclsLimitParam.IdxADL = Integer.Parse(strData(intIndex)).ToString
                mctrlValue(IDX_ADL).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_ADL).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            If mctrlValue(IDX_ADM).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ADM))
                mclsLimitParam.IdxADM = Integer.Parse(strData(intIndex)).ToString
                mctrlValue(IDX_ADM).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_ADM).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            If mctrlValue(IDX_ADH).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ADH))
                mclsLimitParam.IdxADH = Integer.Parse(strData(intIndex)).ToString
                mctrlValue(IDX_ADH).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_ADH).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            If mctrlValue(IDX_PVC).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PVC))
                ' Reverses the scaling in the indexer: "00125" with ValDP 1 gives 125 × 10^-1 =
                ' 12.5.
                mclsLimitParam.ValPVC = Decimal.Parse(strData(intIndex)) * 10 ^ -mclsLimitParam.ValDP
                mctrlValue(IDX_PVC).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_PVC).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            If mctrlValue(IDX_E1D).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_E1D))
                mclsLimitParam.IdxE1D = Integer.Parse(strData(intIndex)).ToString
                mctrlValue(IDX_E1D).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_E1D).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            If mctrlValue(IDX_E2D).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_E2D))
                mclsLimitParam.IdxE2D = Integer.Parse(strData(intIndex)).ToString
                mctrlValue(IDX_E2D).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_E2D).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            If mctrlValue(IDX_E3D).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_E3D))
                mclsLimitParam.IdxE3D = Integer.Parse(strData(intIndex)).ToString
                mctrlValue(IDX_E3D).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_E3D).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            If mctrlValue(IDX_E4D).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_E4D))
                mclsLimitParam.IdxE4D = Integer.Parse(strData(intIndex)).ToString
                mctrlValue(IDX_E4D).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_E4D).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            If mctrlValue(IDX_BLD).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_BLD))
                mclsLimitParam.IdxBLD = Integer.Parse(strData(intIndex)).ToString
                mctrlValue(IDX_BLD).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_BLD).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            ' Backup has no stored value, so only its blind and select state are updated.
            If mctrlValue(IDX_BKU).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_BKU))
                mctrlValue(IDX_BKU).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_BKU).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            If mctrlValue(IDX_PAS).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PAS))
                ' The password keeps its previously stored value when no reply text came back.
                If strData(intIndex) IsNot Nothing Then
                    mclsLimitParam.ValPAS = strData(intIndex)
                End If
                mctrlValue(IDX_PAS).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_PAS).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            If mctrlValue(IDX_RES).IsSelectChecked Then
                intIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_RES))
                mclsLimitParam.IdxRES = Integer.Parse(strData(intIndex)).ToString
                mctrlValue(IDX_RES).IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
                mctrlValue(IDX_RES).IsSelectChecked = Not cls.ConvBoolean(intExec(intIndex))
            End If
            ' The set's own blind flag arrives under the key "018" rather than under a row
            ' command, and drives the set-level blind checkbox.
            intIndex = mctrlMain.IsSendCommandIndex("018")
            ctrlBlind.IsBlindChecked = cls.ConvBoolean(intBlind(intIndex))
        Catch ex As Exception
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" & vbCrLf _
                        & "表示の更新ができません。" & vbCrLf _
                        & ex.Message & vbCrLf _
                        & Me.Name
                strCaption = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " & vbCrLf _
                        & "Unable to update display." & vbCrLf _
                        & ex.Message & vbCrLf _
                        & Me.Name
                strCaption = "Display update error"
            End If
            MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try


    End Sub
#End Region

#Region "UserControl内のイベント"
    ''' <summary>
    ''' Writes a combo change back into mclsLimitParam, choosing the target by the sender's caption
    ''' index rather than by control name. Rows with nothing to store here (password, PVC, backup)
    ''' fall into empty cases. Nothing happens during RefleshValue or before mclsLimitParam is set.
    ''' </summary>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        If Not mblnRefleshFlg Then
            Dim strName As String
            Dim cls As New cSystemDef

            strName = CType(sender, uEditIfControl).Name

            If mclsLimitParam IsNot Nothing Then
                Select Case Array.IndexOf(mstrCaption, CType(sender, uEditIfControl).CaptionButton)
                    Case 0
                    Case 1
                        mclsLimitParam.IdxNDS = mctrlValue(IDX_NDS).IsComboValueString
                    Case 2
                        mclsLimitParam.IdxADL = mctrlValue(IDX_ADL).IsComboValueString
                    Case 3
                        mclsLimitParam.IdxADM = mctrlValue(IDX_ADM).IsComboValueString
                    Case 4
                        mclsLimitParam.IdxADH = mctrlValue(IDX_ADH).IsComboValueString
                    Case 5
                    Case 6
                        mclsLimitParam.IdxE1D = mctrlValue(IDX_E1D).IsComboValueString
                    Case 7
                        mclsLimitParam.IdxE2D = mctrlValue(IDX_E2D).IsComboValueString
                    Case 8
                        mclsLimitParam.IdxE3D = mctrlValue(IDX_E3D).IsComboValueString
                    Case 9
                        mclsLimitParam.IdxE4D = mctrlValue(IDX_E4D).IsComboValueString
                    Case 10
                        mclsLimitParam.IdxBLD = mctrlValue(IDX_BLD).IsComboValueString
                    Case 11
                    Case 12
                        mclsLimitParam.IdxRES = mctrlValue(IDX_RES).IsComboValueString
                End Select
            End If

        End If
    End Sub
    ''' <summary>
    ''' Writes numeric or text edits back: PVC stores its number unscaled and the password row
    ''' stores its text. The cases compare IDX constants with the caption index, which works because
    ''' mstrCaption follows the same order.
    ''' </summary>
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)

        If Not mblnRefleshFlg Then
            Dim strName As String
            Dim cls As New cSystemDef

            strName = CType(sender, uEditIfControl).Name

            If mclsLimitParam IsNot Nothing Then
                Select Case Array.IndexOf(mstrCaption, CType(sender, uEditIfControl).CaptionButton)
                    Case IDX_NDS
                    Case IDX_ADL
                    Case IDX_ADM
                    Case IDX_ADH
                    Case IDX_PVC
                        mclsLimitParam.ValPVC = mctrlValue(IDX_PVC).IsNumericValue
                    Case IDX_E1D
                    Case IDX_E2D
                    Case IDX_E3D
                    Case IDX_E4D
                    Case IDX_BLD
                    Case IDX_BKU
                    Case IDX_RES
                    Case IDX_PAS
                        mclsLimitParam.ValPAS = mctrlValue(IDX_PAS).IsTextValue
                End Select
            End If

        End If

    End Sub
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strName As String

        Dim intPage As Integer, int1Line As Integer
        Dim intPageNo As Integer
        Dim intTopPoint As Integer

        'コントロール名から設定値の連番を取得する
        strName = CType(sender, uEditIfControl).Name
        intPage = CType(strName.Substring(strName.Length - 2, 2), Integer) + 1


        int1Line = 66   'ページの１行目
        intTopPoint = 0 'ヘルプ内の表示する場所へスクロールバーの位置を移動する

        '*******************************************************************************
        If intPage = 1 Then
            intTopPoint = 300
        End If

        '*******************************************************************************
        If intPage = 2 Then
            intTopPoint = 500
        End If

        '*******************************************************************************
        If intPage = 3 Then
            intTopPoint = 500
        End If

        '*******************************************************************************
        If intPage = 4 Then
            intTopPoint = 500
        End If

        '*******************************************************************************
        If intPage = 6 Then
            intTopPoint = 500
        End If

        '*******************************************************************************
        If intPage = 7 Then
            intTopPoint = 500
        End If

        '*******************************************************************************
        If intPage = 10 Then
            intTopPoint = 350
        End If

        '*******************************************************************************
        If intPage = 11 Then
            intTopPoint = 500
        End If

        ' Later groups of rows start further on in the help: pages 5 to 7 add one line, 8 to 11
        ' add two, and 12 adds three.
        If intPage >= 5 And intPage <= 7 Then
            int1Line = int1Line + 1
        End If

        If intPage >= 8 And intPage <= 11 Then
            int1Line = int1Line + 2
        End If

        If intPage = 12 Then
            int1Line = int1Line + 3
        End If

        'ヘルプが表示されているので一度消す
        gdlgHelp.Hide()

        ' PageNo takes the computed line and ScrollPoint the offset, both set while the dialog is
        ' hidden and before it is shown again.
        gdlgHelp.PageNo = int1Line

        gdlgHelp.ScrollPoint = intTopPoint

        gdlgHelp.Show()

    End Sub
    ''' <summary>
    ''' Keeps the password row ticked whenever any other row is. The sender is cast to CheckBox, so
    ''' the event must come from a row's checkbox. Ticking any box ticks the password row; unticking
    ''' scans rows 1 to 12 and keeps PASS ticked only if one still is, e.g. unticking NdSP while
    ''' AdSL is ticked keeps PASS. Unticking PASS itself while other rows are ticked sets it
    ''' straight back.
    ''' </summary>
    Private Sub mctrlValue_OnSelectCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim blnChk As Boolean

        Dim ctrlChk As CheckBox = DirectCast(sender, CheckBox)
        blnChk = CType(False, Boolean)

        If ctrlChk.Checked Then
            mctrlValue(IDX_PAS).IsSelectChecked = True
        Else
            For i As Integer = 0 To mctrlValue.Length - 1
                If mctrlValue(i).IsSelectChecked And i <> 0 Then
                    blnChk = True
                    Exit For
                End If

            Next
            mctrlValue(IDX_PAS).IsSelectChecked = blnChk
        End If

    End Sub


    ''' <summary>
    ''' Moves focus to the scrolling panel on hover only when no editor inside any row has it, so
    ''' hovering does not pull focus away from a value being typed or chosen.
    ''' </summary>
    Private Sub mctrlValue_OnUserMouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        For i As Integer = 0 To mctrlValue.Length - 1
            If mctrlValue(i).nudValue.Focused Then
                Exit Sub
            ElseIf mctrlValue(i).txtValue.Focused Then
                Exit Sub
            ElseIf mctrlValue(i).cboValue1.Focused Then
                Exit Sub
            ElseIf mctrlValue(i).cboValue2.Focused Then
                Exit Sub
            ElseIf mctrlValue(i).cboValue3.Focused Then
                Exit Sub
            ElseIf mctrlValue(i).cboValue4.Focused Then
                Exit Sub
            End If
        Next
        '他はフォーカスがないならpnlEditIfを選択する
        pnlEditIf.Focus()
    End Sub

    ''' <summary>
    ''' Any click on a row sends focus to the panel.
    ''' </summary>
    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)
        pnlEditIf.Focus()
    End Sub

#End Region
    
#Region "[実行]ボタンイベント定義"
    ''' <summary>
    ''' Asks for confirmation, then starts a backup through uMainControl, passing the password row's
    ''' text. A result of 1 disables the main window until OnBackupComplete re-enables it; any other
    ''' result shows a failure warning and leaves the window enabled.
    ''' </summary>
    Private Sub btnBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        Dim strMsgText As String = "バックアップを実行しますか？"
        Dim strCaption As String = "バックアップ"
        Dim strUnitNo As String = mctrlValue(IDX_PAS).IsTextValue
        Dim intRes As Integer

        If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
            strMsgText = "Execute backup?"
            strCaption = "Backup"
        End If

        If MessageBox.Show(strMsgText, strCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            intRes = mctrlMain.ExecBackup(strUnitNo)
            If intRes = 1 Then
                mfrmMdiMain.ControlEnabled = False
            Else
                'Count = 0の時、コマンドを送信していないので失敗と判断する
                If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                    strMsgText = "バックアップ処理実行に失敗しました。"
                Else
                    strMsgText = "Backup process failed."
                End If
                MessageBox.Show(strMsgText, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Asks for confirmation, then starts an initialization with the reset type taken from the RES
    ''' combo at click time and the password row's text. A result of 1 disables the main window
    ''' until OnInitializeComplete re-enables it; any other result shows a failure warning.
    ''' </summary>
    Private Sub btnInitialize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInitialize.Click
        Dim strMsgText As String = "初期化を実行しますか？"
        Dim strCaption As String = "初期化"
        Dim strUnitNo As String = mctrlValue(IDX_PAS).IsTextValue
        Dim intResType As Integer = mctrlValue(IDX_RES).IsComboValue
        Dim intRes As Integer

        If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
            strMsgText = "Initialize?"
            strCaption = "Initialize"
        End If

        If MessageBox.Show(strMsgText, strCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            intRes = mctrlMain.ExecInitialize(intResType, strUnitNo)
            If intRes = 1 Then
                mfrmMdiMain.ControlEnabled = False
            Else
                'Count = 0の時、コマンドを送信していないので失敗と判断する
                If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                    strMsgText = "初期化処理実行に失敗しました。"
                Else
                    strMsgText = "Initialization failed."
                End If

                MessageBox.Show(strMsgText, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If
        End If

    End Sub
#End Region

#Region "pnlEditIf制御"
    ''' <summary>
    ''' Restores a Point stored in the panel's Tag as the scroll position, then clears Tag so it is
    ''' applied only once; with no Tag the move is ignored, and any Tag that is not a Point makes
    ''' the cast throw.
    ''' </summary>
    Private Sub pnlEditIf_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlEditIf.LocationChanged
        Dim ctrlPanel As Control = CType(sender, Control)
        Dim ctrlPoint As Point

        If ctrlPanel.Tag IsNot Nothing Then
            ctrlPoint = CType(ctrlPanel.Tag, Point)
            ctrlPanel.Tag = Nothing
            pnlEditIf.AutoScrollPosition = ctrlPoint
        End If

    End Sub

    ''' <summary>
    ''' Same focus rule as the rows' hover handler, but only the numeric editors are checked, so a
    ''' focused text box or combo loses focus to the panel.
    ''' </summary>
    Private Sub pnlEditIf_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlEditIf.MouseHover
        For i As Integer = 0 To mctrlValue.Length - 1
            If mctrlValue(i).nudValue.Focused Then
                Exit Sub
            End If
        Next

        pnlEditIf.Focus()
    End Sub

    ''' <summary>
    ''' Scrolling moves focus to the panel, away from any row editor.
    ''' </summary>
    Private Sub pnlEditIf_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles pnlEditIf.Scroll
        pnlEditIf.Focus()

    End Sub
#End Region

#Region "共通イベント"
    ''' <summary>
    ''' Key-lock value 1 clears KeyLockEnabled on every row and passes False to the function bar;
    ''' any other value sets both to True. The blind control receives the raw integer.
    ''' </summary>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged

        For i As Integer = 0 To mctrlValue.Length - 1
            If intKeyLoc = 1 Then
                mctrlValue(i).KeyLockEnabled = False
            Else
                mctrlValue(i).KeyLockEnabled = True
            End If
        Next

        Dim blnLoc As Boolean = IIf(intKeyLoc = 1, False, True)
        ctrlFunction.KeyLoc = blnLoc
        ctrlBlind.KeyLoc = intKeyLoc
    End Sub

    ''' <summary>
    ''' Shows or hides the row whose caption matches the menu item; AutoScroll is off while
    ''' EditIfVisebled lays the rows out again and is switched back on afterwards. Captions from
    ''' other forms give -1 and are ignored.
    ''' </summary>
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        Dim intCount As Integer

        intCount = Array.IndexOf(mstrCaption, strCaption)
        If intCount >= 0 Then
            mctrlValue(intCount).ControlVisible = blnChecked
            pnlEditIf.AutoScroll = False
            Call EditIfVisebled(mctrlValue)
            pnlEditIf.AutoScroll = True

        End If

    End Sub
    ''' <summary>
    ''' Reacts only when the event carries this form's set number "18", syncing the all-select
    ''' button to the menu state.
    ''' </summary>
    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged
        If strCaption = ctrlBlind.SetNo Then
            ctrlFunction.btnAllSelectChange = blnChecked
        End If
    End Sub
#End Region

#Region "メソッド"

    ''' <summary>
    ''' Copies stored values from mclsLimitParam into the rows. The flag and SetLimitMessageState
    ''' with 0 are set first and undone last, so change events raised by these writes do not write
    ''' back. PVC's unit is gstrUnitCFD(ValCF) when IsInpType(-1) is 0, otherwise gstrUnitCFD(2).
    ''' Only commands present in the table from GetSEt18Param are touched; the rest keep their
    ''' current display.
    ''' </summary>
    Public Sub RefleshValue()
        Dim intComboValue As Integer, intSelectValue As Integer
        Dim intAutoAdj As Integer, intComboCount As Integer
        Dim intType As Integer
        Dim intSelIndex As Integer

        Dim cls As New cSystemDef
        Dim ItemInfo As new cSystemDef.ITEM_INFO

        mblnRefleshFlg = True
        cls.SetLimitMessageState(CType(mctrlValue, Object()), 0)

        '対象すべて
        Dim tbl As Hashtable = mclsLimitParam.GetSEt18Param

        intType = IIf(mclsLimitParam.IsInpType(-1) = 0, mclsLimitParam.ValCF, 2)
        mctrlValue(IDX_PVC).IsUnit = gstrUnitCFD(intType)

        For i As Integer = 0 To mstrCommand.Length - 1
            If tbl.Contains(mstrCommand(i)) Then
                ItemInfo = CType(tbl.Item(mstrCommand(i)), ITEM_INFO)

                Select Case i
                    Case IDX_NDS
                        mctrlValue(IDX_NDS).IsComboValueString(0) = ItemInfo.EditValue.strIdx(0)
                    Case IDX_ADL
                        mctrlValue(IDX_ADL).IsComboValueString(0) = ItemInfo.EditValue.strIdx(0)
                    Case IDX_ADM
                        mctrlValue(IDX_ADM).IsComboValueString(0) = ItemInfo.EditValue.strIdx(0)
                    Case IDX_ADH
                        mctrlValue(IDX_ADH).IsComboValueString(0) = ItemInfo.EditValue.strIdx(0)
                    Case IDX_PVC
                        ' The PVC range is applied before its value is written.
                        mctrlValue(IDX_PVC).LimitParam = ItemInfo.LimitParam
                        mctrlValue(IDX_PVC).IsNumericValue = ItemInfo.EditValue.decParam
                        mctrlValue(IDX_PVC).IsUnit = gstrUnitCFD(intType)
                    Case IDX_E1D
                        mctrlValue(IDX_E1D).IsComboValueString(0) = ItemInfo.EditValue.strIdx(0)
                    Case IDX_E2D
                        mctrlValue(IDX_E2D).IsComboValueString(0) = ItemInfo.EditValue.strIdx(0)
                    Case IDX_E3D
                        mctrlValue(IDX_E3D).IsComboValueString(0) = ItemInfo.EditValue.strIdx(0)
                    Case IDX_E4D
                        mctrlValue(IDX_E4D).IsComboValueString(0) = ItemInfo.EditValue.strIdx(0)
                    Case IDX_BLD
                        mctrlValue(IDX_BLD).IsComboValueString(0) = ItemInfo.EditValue.strIdx(0)

                        'しない
                    Case IDX_BKU
                    Case IDX_RES
                        mctrlValue(IDX_RES).IsComboValueString(0) = ItemInfo.EditValue.strIdx(0)

                End Select
            End If
        Next

        mblnRefleshFlg = False
        cls.SetLimitMessageState(CType(mctrlValue, Object()), 1)


    End Sub

    ''' <summary>
    ''' Returns the select state of all 13 rows in row order, so element 0 is the password row.
    ''' </summary>
    Public Function IsSelected() As Boolean()
        Dim blnList As New List(Of Boolean)

        For i As Integer = 0 To mctrlValue.Length - 1
            blnList.Add(mctrlValue(i).IsSelectChecked)
        Next

        Return blnList.ToArray
    End Function

#End Region

    
End Class
