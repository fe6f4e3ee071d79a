' Shows sixteen bank rows on an MDI child form, each an uEditIfControl with a combo box, and moves
' their values to and from mclsLimitParam. InitControl places the designer controls into
' mctrlValue in the same order as mstrCommand and mstrCaption, so index i in all three arrays
' means the same row; every command or caption lookup here depends on that alignment. RefleshValue
' copies memory values into the combos while mblnRefleshFlg is set, so the combo-change handler
' skips its validation. User edits and ParamReceivedComplete write back into
' mclsLimitParam.ValBxx. SetComboItem casts fixed gfrmMdiChild slots, so those child forms must
' exist first.
Imports System.Text
Public Class fWnd200SEt20

    ''' <summary>
    ''' Row indices 0 to 15: positions in mctrlValue and mstrCommand, and column indices into
    ''' mstrTitle and mstrUnit.
    ''' </summary>
    Private Const IDX_B01 As Integer = 0
    Private Const IDX_B02 As Integer = 1
    Private Const IDX_B03 As Integer = 2
    Private Const IDX_B04 As Integer = 3
    Private Const IDX_B05 As Integer = 4
    Private Const IDX_B06 As Integer = 5
    Private Const IDX_B07 As Integer = 6
    Private Const IDX_B08 As Integer = 7
    Private Const IDX_B09 As Integer = 8
    Private Const IDX_B10 As Integer = 9
    Private Const IDX_B11 As Integer = 10
    Private Const IDX_B12 As Integer = 11
    Private Const IDX_B13 As Integer = 12
    Private Const IDX_B14 As Integer = 13
    Private Const IDX_B15 As Integer = 14
    Private Const IDX_B16 As Integer = 15

    '利用しないコマンド用定数.
    Private ReadOnly NOT_BANK_CAPTION() As String = New String() {"bANK", "bANkH", "At", _
                                                                  "CM1", "CM2", "tIA1", _
                                                                  "tIA2", "tIA3", "PRt", _
                                                                  "CoM", "bPS", "AdR", _
                                                                  "Mod"}

    ''' <summary>
    ''' Command code for each row, in row order; Array.IndexOf on this array turns a command into a
    ''' row index and returns -1 for a code that is not listed.
    ''' </summary>
    Private mstrCommand() As String = New String() {"B01", "B02", "B03", _
                                                    "B04", "B05", "B06", _
                                                    "B07", "B08", "B09", _
                                                    "B10", "B11", "B12", _
                                                    "B13", "B14", "B15", _
                                                    "B16"}
    ''' <summary>
    ''' Button caption for each row, in row order; the menu visibility handler and
    ''' SetSelectAll(list) match rows by these strings.
    ''' </summary>
    Private mstrCaption() As String = New String() {"bNK01", "bNK02", "bNK03", _
                                                    "bNK04", "bNK05", "bNK06", _
                                                    "bNK07", "bNK08", "bNK09", _
                                                    "bNK10", "bNK11", "bNK12", _
                                                    "bNK13", "bNK14", "bNK15", _
                                                    "bNK16"}
    ''' <summary>
    ''' First index is the language (gintOsLanguage as Integer), second is the row; row 0 of the
    ''' first index holds Japanese text and row 1 English, so every language value used must have a
    ''' row here.
    ''' </summary>
    Private mstrTitle(,) As String = New String(,) {{"バンク１設定", "バンク２設定", "バンク３設定", _
                                                     "バンク４設定", "バンク５設定", "バンク６設定", _
                                                     "バンク７設定", "バンク８設定", "バンク９設定", _
                                                     "バンク１０設定", "バンク１１設定", "バンク１２設定", _
                                                     "バンク１３設定", "バンク１４設定", "バンク１５設定", _
                                                     "バンク１６設定"}, _
                                                    {"Banks 1 setting", "Banks 2 setting", "Banks 3 setting", _
                                                     "Banks 4 setting", "Banks 5 setting", "Banks 6 setting", _
                                                     "Banks 7 setting", "Banks 8 setting", "Banks 9 setting", _
                                                     "Banks 10 setting", "Banks 11 setting", "Banks 12 setting", _
                                                     "Banks 13 setting", "Banks 14 setting", "Banks 15 setting", _
                                                     "Banks 16 setting"}}

    ''' <summary>
    ''' Same shape as mstrTitle; every entry is empty, so no row shows unit text in either language.
    ''' </summary>
    Private mstrUnit(,) As String = New String(,) {{String.Empty, String.Empty, String.Empty, _
                                                    String.Empty, String.Empty, String.Empty, _
                                                    String.Empty, String.Empty, String.Empty, _
                                                    String.Empty, String.Empty, String.Empty, _
                                                    String.Empty, String.Empty, String.Empty, _
                                                    String.Empty}, _
                                                   {String.Empty, String.Empty, String.Empty, _
                                                    String.Empty, String.Empty, String.Empty, _
                                                    String.Empty, String.Empty, String.Empty, _
                                                    String.Empty, String.Empty, String.Empty, _
                                                    String.Empty, String.Empty, String.Empty, _
                                                    String.Empty}}

    Private mstrValue() As String
    ''' <summary>
    ''' Filled in InitControl with ctrlValue00 to ctrlValue15; its order defines the row index used
    ''' throughout the form.
    ''' </summary>
    Private mctrlValue() As uEditIfControl
    Private WithEvents mctrlMain As MainControl.uMainControl
    Private WithEvents mclsLimitParam As cLimitParam200
    ''' <summary>
    ''' True only while RefleshValue is loading values, so combo changes made by the program are not
    ''' checked against the bAF setting.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False
    Private WithEvents mclsTypeParam As cTypeParam200
    Private WithEvents mfrmMdiMain As fMdiMain

    ''' <summary>
    ''' InitControl must follow InitializeComponent because it reads the designer controls
    ''' ctrlValue00 to ctrlValue15.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call InitControl()

    End Sub

    Private Sub InitControl()

        Dim clsSystemDef As New SystemDef.SystemDefWrap.cSystemDef

        ' ReDim with upper bound 15 gives 16 elements, indices 0 to 15, one per command.
        ReDim mctrlValue(15)

        mctrlValue(IDX_B01) = Me.ctrlValue00
        ' The language value selects the row of mstrTitle, so a value outside 0 or 1 would raise
        ' an index error here.
        mctrlValue(IDX_B01).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B01)
        mctrlValue(IDX_B01).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B01)

        mctrlValue(IDX_B02) = Me.ctrlValue01
        mctrlValue(IDX_B02).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B02)
        mctrlValue(IDX_B02).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B02)

        mctrlValue(IDX_B03) = Me.ctrlValue02
        mctrlValue(IDX_B03).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B03)
        mctrlValue(IDX_B03).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B03)

        mctrlValue(IDX_B04) = Me.ctrlValue03
        mctrlValue(IDX_B04).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B04)
        mctrlValue(IDX_B04).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B04)

        mctrlValue(IDX_B05) = Me.ctrlValue04
        mctrlValue(IDX_B05).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B05)
        mctrlValue(IDX_B05).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B05)

        mctrlValue(IDX_B06) = Me.ctrlValue05
        mctrlValue(IDX_B06).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B06)
        mctrlValue(IDX_B06).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B06)

        mctrlValue(IDX_B07) = Me.ctrlValue06
        mctrlValue(IDX_B07).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B07)
        mctrlValue(IDX_B07).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B07)

        mctrlValue(IDX_B08) = Me.ctrlValue07
        mctrlValue(IDX_B08).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B08)
        mctrlValue(IDX_B08).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B08)

        mctrlValue(IDX_B09) = Me.ctrlValue08
        mctrlValue(IDX_B09).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B09)
        mctrlValue(IDX_B09).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B09)

        mctrlValue(IDX_B10) = Me.ctrlValue09
        mctrlValue(IDX_B10).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B10)
        mctrlValue(IDX_B10).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B10)

        mctrlValue(IDX_B11) = Me.ctrlValue10
        mctrlValue(IDX_B11).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B11)
        mctrlValue(IDX_B11).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B11)

        mctrlValue(IDX_B12) = Me.ctrlValue11
        mctrlValue(IDX_B12).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B12)
        mctrlValue(IDX_B12).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B12)

        mctrlValue(IDX_B13) = Me.ctrlValue12
        mctrlValue(IDX_B13).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B13)
        mctrlValue(IDX_B13).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B13)

        mctrlValue(IDX_B14) = Me.ctrlValue13
        mctrlValue(IDX_B14).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B14)
        mctrlValue(IDX_B14).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B14)

        mctrlValue(IDX_B15) = Me.ctrlValue14
        mctrlValue(IDX_B15).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B15)
        mctrlValue(IDX_B15).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B15)

        mctrlValue(IDX_B16) = Me.ctrlValue15
        mctrlValue(IDX_B16).CaptionTitle = mstrTitle(CInt(gintOsLanguage), IDX_B16)
        mctrlValue(IDX_B16).IsUnit = mstrUnit(CInt(gintOsLanguage), IDX_B16)

        ' All rows share the same four handlers, so each handler finds its row through the sender
        ' or a command string.
        For intCnt As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(intCnt).CaptionButton = mstrCaption(intCnt)
            mctrlValue(intCnt).Height = 40
            'イベント設定.
            AddHandler mctrlValue(intCnt).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(intCnt).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(intCnt).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(intCnt).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next

        'イベント設定
        Me.mfrmMdiMain = gfrmMdiMain

    End Sub

    ''' <summary>
    ''' コンボボックスの選択項目設定.
    ''' </summary>
    Public Sub SetComboItem()
        ' Slots 2 to 18 of gfrmMdiChild are cast to fixed form types; CType throws if a slot holds
        ' a form of another type.
        Dim frmSet01 As fWnd200SEt01 = CType(gfrmMdiChild(2), fWnd200SEt01)
        Dim frmSet02 As fWnd200SEt02 = CType(gfrmMdiChild(3), fWnd200SEt02)
        Dim frmSet03 As fWnd200SEt03 = CType(gfrmMdiChild(4), fWnd200SEt03)
        Dim frmSet04 As fWnd200SEt04 = CType(gfrmMdiChild(5), fWnd200SEt04)
        Dim frmSet05_s1 As fWnd200SEt05 = CType(gfrmMdiChild(6), fWnd200SEt05)
        Dim frmSet05_s2 As fWnd200SEt05 = CType(gfrmMdiChild(7), fWnd200SEt05)
        Dim frmSet07_input1 As fWnd200SEt07 = CType(gfrmMdiChild(8), fWnd200SEt07)
        Dim frmSet07_input2 As fWnd200SEt07 = CType(gfrmMdiChild(9), fWnd200SEt07)
        Dim frmSet07_input3 As fWnd200SEt07 = CType(gfrmMdiChild(10), fWnd200SEt07)
        Dim frmSet07_input4 As fWnd200SEt07 = CType(gfrmMdiChild(11), fWnd200SEt07)
        Dim frmSet07_input5 As fWnd200SEt07 = CType(gfrmMdiChild(12), fWnd200SEt07)
        Dim frmSet12 As fWnd200SEt12 = CType(gfrmMdiChild(13), fWnd200SEt12)
        Dim frmSet13 As fWnd200SEt13 = CType(gfrmMdiChild(14), fWnd200SEt13)
        Dim frmSet14_cm1 As fWnd200SEt14 = CType(gfrmMdiChild(15), fWnd200SEt14)
        Dim frmSet14_cm2 As fWnd200SEt14 = CType(gfrmMdiChild(16), fWnd200SEt14)
        Dim frmSet14_cm3 As fWnd200SEt14 = CType(gfrmMdiChild(17), fWnd200SEt14)
        Dim frmSet17 As fWnd200SEt17 = CType(gfrmMdiChild(18), fWnd200SEt17)
        ' The caption and command lists are kept parallel: the same index in both describes one
        ' combo entry.
        Dim arrListCaption As New List(Of String)
        Dim arrListCommand As New List(Of String)

        ' "oFF" is always added first, so it is combo index 0; ClearBankSetting and the bAF check
        ' both select index 0 to mean off.
        arrListCaption.Add("oFF")
        arrListCommand.Add("oFF")

        'コンボボックスの項目を初期化.
        arrListCaption.AddRange(frmSet01.CaptionString)
        ' Captions are appended in the same form order as the commands below, which keeps both
        ' lists aligned.
        arrListCaption.AddRange(frmSet02.CaptionString)
        arrListCaption.AddRange(frmSet03.CaptionString)
        arrListCaption.AddRange(frmSet04.CaptionString)
        arrListCaption.AddRange(frmSet05_s1.CaptionString)
        arrListCaption.AddRange(frmSet05_s2.CaptionString)
        arrListCaption.AddRange(frmSet07_input1.CaptionString)
        arrListCaption.AddRange(frmSet07_input2.CaptionString)
        arrListCaption.AddRange(frmSet07_input3.CaptionString)
        arrListCaption.AddRange(frmSet07_input4.CaptionString)
        arrListCaption.AddRange(frmSet07_input5.CaptionString)
        arrListCaption.AddRange(frmSet12.CaptionString)
        arrListCaption.AddRange(frmSet13.CaptionString)
        arrListCaption.AddRange(frmSet14_cm1.CaptionString)
        arrListCaption.AddRange(frmSet14_cm2.CaptionString)
        arrListCaption.AddRange(frmSet14_cm3.CaptionString)
        arrListCaption.AddRange(frmSet17.CaptionString)

        arrListCommand.AddRange(frmSet01.CommandString)
        arrListCommand.AddRange(frmSet02.CommandString)
        arrListCommand.AddRange(frmSet03.CommandString)
        arrListCommand.AddRange(frmSet04.CommandString)
        arrListCommand.AddRange(frmSet05_s1.CommandString)
        arrListCommand.AddRange(frmSet05_s2.CommandString)
        arrListCommand.AddRange(frmSet07_input1.CommandString)
        arrListCommand.AddRange(frmSet07_input2.CommandString)
        arrListCommand.AddRange(frmSet07_input3.CommandString)
        arrListCommand.AddRange(frmSet07_input4.CommandString)
        arrListCommand.AddRange(frmSet07_input5.CommandString)
        arrListCommand.AddRange(frmSet12.CommandString)
        arrListCommand.AddRange(frmSet13.CommandString)
        arrListCommand.AddRange(frmSet14_cm1.CommandString)
        arrListCommand.AddRange(frmSet14_cm2.CommandString)
        arrListCommand.AddRange(frmSet14_cm3.CommandString)
        arrListCommand.AddRange(frmSet17.CommandString)

        '利用しないコマンドをリストから除外.
        For Each strCaption As String In NOT_BANK_CAPTION
            ' IndexOf is read before Remove so that the command at the same position can be
            ' removed too; only the first occurrence of each excluded caption is removed. For
            ' example, if "CM1" sits at index 7, caption 7 and command 7 are both dropped.
            If arrListCaption.Contains(strCaption) Then
                Dim idx As Integer = arrListCaption.IndexOf(strCaption)
                arrListCaption.Remove(strCaption)
                arrListCommand.RemoveAt(idx)

            End If

        Next

        'リストを配列に変換.
        Dim strArray As String() = arrListCaption.ToArray

        '項目設定.
        For Each childCtrl As uEditIfControl In mctrlValue
            ' Every row receives the same list of captions, so all sixteen combos offer identical
            ' choices.
            childCtrl.ComboValue = strArray
        Next

    End Sub

    ''' <summary>
    ''' 表示初期化処理を実行します.
    ''' </summary>
    Public Sub InitDisplay()

        ' Loads the stored values first, then resets both the all-blind and all-select buttons to
        ' off.
        Call Me.RefleshValue()

        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False

    End Sub

    ''' <summary>
    ''' 全選択ボタン押下時の処理を行います.
    ''' </summary>
    Public Function SetSelectAll() As Integer

        ' Checks every row, whether it is visible or not.
        For intCnt As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(intCnt).IsSelectChecked = True
        Next

    End Function

    ''' <summary>
    ''' 項目毎の全選択処理を行います.
    ''' </summary>
    ''' <param name="strNotUse">選択を解除するパラメータを設定します.</param>
    ''' <remarks>全選択ボタン押下時に、未使用の項目選択を解除するために使用します.</remarks>
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer

        ' With no list, every row is checked. Otherwise a row is unchecked when its button caption
        ' is in the list. For example, the list {"bNK03"} unchecks row 2 and checks the other
        ' fifteen.
        For intCnt As Integer = 0 To mctrlValue.Length - 1

            If strNotUse Is Nothing Then
                mctrlValue(intCnt).IsSelectChecked = True

            ElseIf strNotUse.IndexOf(mctrlValue(intCnt).CaptionButton) < 0 Then
                mctrlValue(intCnt).IsSelectChecked = True

            Else
                mctrlValue(intCnt).IsSelectChecked = False

            End If

        Next

    End Function

    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal value As MainControl.uMainControl)
            ' The field is replaced only when the reference differs; because the field is
            ' WithEvents, replacing it moves the event handlers to the new object.
            If Not Me.mctrlMain Is value Then Me.mctrlMain = value
        End Set
    End Property

    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal value As cLimitParam200)
            If Not Me.mclsLimitParam Is value Then Me.mclsLimitParam = value
        End Set
    End Property

    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal value As cTypeParam200)
            If Not Me.mclsTypeParam Is value Then Me.mclsTypeParam = value
        End Set
    End Property

    Public ReadOnly Property CommandString() As String()
        Get
            ' Returns the field array itself, so a change made by a caller would also change this
            ' form's command lookups.
            Return mstrCommand
        End Get
    End Property

    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)


            ' The group is disabled while the controls are updated and enabled again at the end,
            ' whatever value is set.
            Me.grpBase.Enabled = False

            For intCnt As Integer = 0 To mctrlValue.Length - 1

                If Not value Then
                    ' When disabling, each row's send status is reset to IDLE; enabling leaves the
                    ' statuses as they are.
                    mctrlValue(intCnt).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
                End If

            Next

            Me.ctrlBlind.Enabled = value
            Me.ctrlFunction.Enabled = value

            Me.grpBase.Enabled = True

        End Set
    End Property

    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Try
                ' An unknown command gives index -1; the array access then throws, and the Catch
                ' returns an empty string.
                Dim idx As Integer = Array.IndexOf(mstrCommand, strCmd)
                ' Prepends five spaces and keeps the last five characters, giving a right-aligned
                ' width of 5. For example, "ON" becomes "   ON", and "ABCDEFG" is cut to "CDEFG".
                Dim strVal As String = Microsoft.VisualBasic.Space(5) + CType(mctrlValue(idx).cboValue1, ComboBox).Text
                strVal = strVal.Substring(strVal.Length - 5, 5)
                Return strVal
            Catch ex As Exception
                Return String.Empty
            End Try
        End Get
    End Property

    Public ReadOnly Property GetmctrlValue() As uEditIfControl()
        Get
            ' Returns the row array itself, not a copy.
            Return mctrlValue
        End Get
    End Property

    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            ' There is no guard here, so an unknown command gives index -1 and the array access
            ' raises an exception.
            Dim idx As Integer = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(idx).IsSelectChecked Then
                Return 1
            Else
                Return 0
            End If

        End Get
    End Property

    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim idx As Integer = Array.IndexOf(mstrCommand, strCmd)

            ' The mapping is inverted: a checked blind returns 0 and an unchecked one returns 1.
            If mctrlValue(idx).IsBlindChecked Then
                Return 0
            Else
                Return 1
            End If

        End Get
    End Property

    ''' <summary>
    ''' Keeps the row controls in step with the form's Enabled state through ControlEnabled.
    ''' </summary>
    Private Sub fWnd200SEt20_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        '表示カスタム処理

        Me.ControlEnabled = Me.Enabled

    End Sub

    Private Sub fWnd200SEt20_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'クローズ完了時の処理


    End Sub

    Private Sub fWnd200SEt20_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'クローズ時の処理


    End Sub

    ''' <summary>
    ''' SetNo "20" identifies this set to the blind control; the select-all menu handler compares
    ''' incoming captions against the same value.
    ''' </summary>
    Private Sub fWnd200SEt20_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '画面ロード時の処理

        'フォームタイトルを設定
        Me.Text = Me.grpBase.Text

        'ブラインド制御更新
        Me.ctrlBlind.SetNo = "20"

    End Sub

    Private Sub fWnd200SEt20_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize


    End Sub

    Private Sub fWnd200SEt20_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Any size change maximizes the form again, so it always fills the MDI area.
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    End Sub

    Private Sub fWnd200SEt20_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        ' Reloads values from memory each time the form becomes visible, so the rows show current
        ' data on every display.
        If CType(sender, fWnd200SEt20).Visible Then

            '表示処理をコール.
            Call Me.RefleshValue()

        End If

    End Sub

    '''--------------------------------------------------------------------
    ''' <summary>
    '''     全ブラインドボタン押下時の処理 </summary>
    ''' <param name="blnChecked">
    '''     ブラインドチェック状態　True:ON False:OFF </param>
    '''--------------------------------------------------------------------
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click

        '自アプリケーションの全選択ボタンが押された場合.
        For intCnt As Integer = 0 To mctrlValue.Length - 1

            ' Only rows that are visible and select-enabled follow the all-blind button; hidden or
            ' disabled rows keep their state.
            If mctrlValue(intCnt).ControlVisible AndAlso mctrlValue(intCnt).SelectEnabled Then
                mctrlValue(intCnt).IsBlindChecked = blnChecked
            End If

        Next

        ' The set-level blind control follows the same state as the rows.
        Me.ctrlBlind.IsBlindChecked = blnChecked

    End Sub

    '''--------------------------------------------------------------------
    ''' <summary>
    '''     全選択ボタン押下時の処理 </summary>
    ''' <param name="blnChecked">
    '''     選択チェック Ture:選択 False:解除 </param>
    '''--------------------------------------------------------------------
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click

        ' Guards against a call made before InitControl has created the row array.
        If mctrlValue Is Nothing Then Exit Sub

        '全選択チェックボックスが操作された場合、各項目の全選択チェックボックスを設定する.
        For intCnt As Integer = 0 To mctrlValue.Length - 1

            ' Hidden rows are left untouched. A visible row that cannot be selected is always
            ' unchecked, even when select-all is on.
            If mctrlValue(intCnt).ControlVisible Then

                If mctrlValue(intCnt).SelectEnabled Then
                    mctrlValue(intCnt).IsSelectChecked = blnChecked
                Else
                    mctrlValue(intCnt).IsSelectChecked = False
                End If

            End If

        Next

    End Sub

    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError

        ' Maps the failed command back to its row; commands that do not belong to this form give
        ' -1 and are ignored.
        Dim idx As Integer = Array.IndexOf(mstrCommand, strCommand)

        If idx >= 0 Then
            mctrlValue(idx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.GET_NG
        End If

    End Sub

    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError

        Dim idx As Integer = Array.IndexOf(mstrCommand, strCommand)

        If idx >= 0 Then
            mctrlValue(idx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.SET_NG
        End If

    End Sub

    ''' <summary>
    ''' For each selected row, IsSendCommandIndex finds where that row's command sits in the
    ''' received arrays, and the value, blind flag and exec flag are read at that position. Any
    ''' exception stops processing, and rows already handled keep their updates.
    ''' </summary>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)


        Dim clsSystemDef As New SystemDef.SystemDefWrap.cSystemDef
        Dim intCmdIndex As Integer
        Dim intIndex As Integer

        Try

            For intCnt As Integer = 0 To mctrlValue.Length - 1

                If mctrlValue(intCnt).IsSelectChecked Then
                    intIndex = Me.mctrlMain.IsSendCommandIndex(mstrCommand(intCnt).ToString)

                    '機種別パラメータをセットする
                    Me.mclsLimitParam.ValBxx(intCnt) = strData(intIndex).Trim

                    mctrlValue(intCnt).IsBlindChecked = clsSystemDef.ConvBoolean(intBlind(intIndex))
                    ' A row whose exec flag converts to True becomes unselected, so it is not
                    ' handled again on a later receive.
                    mctrlValue(intCnt).IsSelectChecked = Not clsSystemDef.ConvBoolean(intExec(intIndex))

                End If

            Next

            ' "020" is the set-level entry whose blind flag drives ctrlBlind.
            intIndex = Me.mctrlMain.IsSendCommandIndex("020")

            Me.ctrlBlind.IsBlindChecked = clsSystemDef.ConvBoolean(intBlind(intIndex))

        Catch ex As Exception
            Dim strMsg As String
            Dim strCaption As String
            ' Picks the message language from the OS language setting; the exception text and form
            ' name are added so the failing form can be identified.
            If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" + vbCrLf + "表示の更新ができません。" + vbCrLf + ex.Message + vbCrLf + Me.Name
                strCaption = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " + vbCrLf + "Unable to update display." + vbCrLf + ex.Message + vbCrLf + Me.Name
                strCaption = "Display update error"
            End If
            MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' Every combo change sends the selected index of all sixteen rows to the bank form in slot 22
    ''' and writes the row's combo text into memory. Only after that does it exit during a refresh,
    ''' so these updates also happen while RefleshValue is loading values.
    ''' </summary>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)


        Dim clsSystemDef As New SystemDef.SystemDefWrap.cSystemDef
        Dim intNo As Integer
        Dim intIndex As Integer
        Dim intCntrlVal() As Integer
        Dim frmCHild As fWnd200Bank = CType(gfrmMdiChild(22), fWnd200Bank)
        Dim strName As String
        Dim objCtrl As uEditIfControl

        strName = CType(sender, uEditIfControl).Name
        ' intNo is used as a row index into both mctrlValue and ValBxx, so the number taken from
        ' the control name must match the row's position in mctrlValue.
        intNo = clsSystemDef.IsContorlNo(strName)

        'バンク表示情報をセット
        ReDim intCntrlVal(mctrlValue.Length - 1)

        ' Collects the selected indices in row order, so element i of BankParam belongs to row i.
        For intIndex = 0 To intCntrlVal.Length - 1
            intCntrlVal(intIndex) = mctrlValue(intIndex).IsComboSelectedIndex
        Next intIndex

        frmCHild.BankParam = intCntrlVal

        '値をメモリデータにセット
        mclsLimitParam.ValBxx(intNo) = mctrlValue(intNo).IsComboText

        '演算チェック.
        If mblnRefleshFlg Then Exit Sub
        objCtrl = CType(sender, uEditIfControl)

        ' The check runs only when the bAF value is the string "1"; any other value accepts every
        ' choice.
        Select Case mclsLimitParam.IdxBAF

            Case "1"

                ' SV, SLH and SLL are rejected while bAF is 1.
                If CType(objCtrl.cboValue1, ComboBox).SelectedItem = "SV" OrElse _
                    CType(objCtrl.cboValue1, ComboBox).SelectedItem = "SLH" OrElse _
                        CType(objCtrl.cboValue1, ComboBox).SelectedItem = "SLL" Then

                    Dim strMsg As New Text.StringBuilder
                    Dim strCaption As String = String.Empty

                    If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                        strMsg.Append("SEt23[bAF] = 1 の時、SEt20[")
                        strMsg.Append(CType(objCtrl.cboValue1, ComboBox).SelectedItem)
                        strMsg.Append("]の設定は無効です。")
                        strCaption = "設定エラー"
                    Else
                        strMsg.Append("When SEt23[bAF] = 1, the setting ")
                        strMsg.Append("of SEt20[")
                        strMsg.Append(CType(objCtrl.cboValue1, ComboBox).SelectedItem)
                        strMsg.Append("] is invalid.")
                        strCaption = "SettingError"
                    End If

                    ' The row is reset to index 0 ("oFF") before the message is shown, so the
                    ' rejected choice is not kept.
                    objCtrl.IsComboSelectedIndex = 0

                    MessageBox.Show(strMsg.ToString, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Hand)

                End If


        End Select

    End Sub

    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)


    End Sub

    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        'ヘルプボタンOnClick


        gdlgHelp.Hide()
        ' The help dialog is hidden first, then shown again at page 71, scrolled to the top.
        gdlgHelp.PageNo = 71
        gdlgHelp.ScrollPoint = 0
        gdlgHelp.Show()

    End Sub

    ''' <summary>
    ''' Moves focus to the panel when a row reports a user click.
    ''' </summary>
    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)

        'ユーザークリック
        Me.pnlEditIf.Focus()

    End Sub

    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        'キーロック状態が変わった

        For intCnt As Integer = 0 To mctrlValue.Length - 1

            ' A key lock value of 1 disables editing on every row; any other value enables it.
            If intKeyLoc = 1 Then
                mctrlValue(intCnt).KeyLockEnabled = False
            Else
                mctrlValue(intCnt).KeyLockEnabled = True
            End If

        Next

        ' The function bar gets the same mapping as a Boolean, while the blind control receives
        ' the raw integer.
        Me.ctrlFunction.KeyLoc = CBool(IIf(intKeyLoc = 1, False, True))
        Me.ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged


        ' Only captions that belong to this form's rows match; for example, "bNK05" shows or hides
        ' row 4, and other captions are ignored.
        Dim idx As Integer = Array.IndexOf(mstrCaption, strCaption)

        If idx >= 0 Then

            ' ControlVisible is set together with Visible because the all-select and all-blind
            ' handlers test ControlVisible to skip hidden rows.
            mctrlValue(idx).ControlVisible = blnChecked
            mctrlValue(idx).Visible = blnChecked

        End If

    End Sub

    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged

        ' Only a menu event whose caption equals this form's set number "20" updates the
        ' all-select button.
        If strCaption = Me.ctrlBlind.SetNo Then
            Me.ctrlFunction.btnAllSelectChange = blnChecked
        End If

    End Sub

    ''' <summary>
    ''' 機種別パラメータを画面に表示します。
    ''' </summary>
    Public Sub RefleshValue()

        ' Set before any combo is changed so the combo-change handler skips the bAF check while
        ' values are loaded.
        mblnRefleshFlg = True

        'メモリデータより表示データを取り出す

        Dim hashMem As Hashtable = mclsLimitParam.GetSEt20Param

        For intCnt As Integer = 0 To mstrCommand.Length - 1

            ' A command missing from the memory table leaves that row's combo as it was.
            If hashMem.Contains(mstrCommand(intCnt)) Then
                Dim clsMem As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = CType(hashMem.Item(mstrCommand(intCnt)), SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO)
                ' The stored parameter string is matched against the combo items, so it must equal
                ' one of the captions given by SetComboItem.
                CType(mctrlValue(intCnt).cboValue1, ComboBox).SelectedItem = clsMem.EditValue.strParam
            End If

        Next

        mblnRefleshFlg = False

    End Sub

    ''' <summary>
    ''' 選択状態を確認します.
    ''' </summary>
    ''' <returns>選択しているパラメータを含んだBool型の配列に返します.</returns>
    Public Function IsSelected() As Boolean()

        Dim lstSelect As New List(Of Boolean)

        For intCnt As Integer = 0 To mctrlValue.Length - 1
            ' The result is in row order, so element i matches mstrCommand(i).
            lstSelect.Add(mctrlValue(intCnt).IsSelectChecked)
        Next

        Return lstSelect.ToArray

    End Function

    ''' <summary>
    ''' バンク設定している項目を初期化する.
    ''' </summary>
    Friend Sub ClearBankSetting()

        '項目の明示.
        For intIndex As Integer = 0 To mctrlValue.Length - 1

            ' Index 0 is "oFF" when the items were set by SetComboItem, so every row is returned
            ' to off.
            mctrlValue(intIndex).IsComboSelectedIndex = 0

        Next

    End Sub
End Class
