' Windows form for editing one program setting: the step count (SPN), the repeat start and end
' steps (RST, EST) and the run count (SC) in four uEditIfControl instances, plus up to eight step
' rows in dgdStep, each holding a bank index, a set value (SV) and an hour/minute time. The values
' are held in the cLimitParam200 object assigned through ClsLimitParam. The event handlers write
' user edits into that object, and RefleshValue reads them back through GetSEt22Param to redraw
' every control. The flags mblnInitialize and mblnRefleshFlg make the handlers ignore changes that
' the code makes itself while rows are rebuilt or redrawn. For communication, GetValue,
' SelectState and BlindState turn a command name into a fixed-width string or a 0/1 flag,
' ParamReceivedComplete loads received data, and the two mctrlMain error events colour the
' matching control or cell. ClsLimitParam must be set before InitDisplay or any refresh runs,
' because those paths use the object without a null check.
Imports ButtonControl
Imports MainControl
Imports SystemDef
Imports SystemDef.SystemDefWrap
Imports SystemDef.SystemDefWrap.cSystemDef

''' <summary>
''' The step grid's columns are, in order, SB select, SB bank, SB blind, SS select, SS value, SS
''' blind, ST select, ST hours, ST minutes and ST blind, which are indices 0 to 9 of the COL_
''' constants. dgdBlind has one row under three header columns. mstrStepCommand lists the step
''' commands row by row, so zero-based step r uses SB at index r*MAX_STEP_PARAM, SS at +1 and ST at
''' +2; for r = 2 that is 6, 7 and 8, namely SB3, SS3 and ST3. The IDX_ constants index both
''' mstrCommand and mctrlValue, so mctrlValue(IDX_EST) is the control that edits EST.
''' </summary>
Public Class fWnd200SEt22

    '-----------------------------------------------------------------------------------------------------------
    '  定数定義
    '-----------------------------------------------------------------------------------------------------------
    '***< Public定数 >================================================================================
    '< CONSTANTS >------------------------------------------------------------------------------------
    ''' <summary>[M]行数</summary>
    Private Const MAX_STEP As Integer = 8

    ''' <summary>[M]パラメータ数</summary>
    Private Const MAX_STEP_PARAM As Integer = 3

    ''' <summary>[M]BKHの行（０）位置</summary>
    Private Const IDX_ROW_BLIND As Integer = 0  '0~全体にかかる項目

    ''' <summary>[M]データのSPNの位置</summary>
    Private Const IDX_SPN As Integer = 0      'DATA SPN [SPN]
    ''' <summary>[M]データのRSTの位置</summary>
    Private Const IDX_RST As Integer = 1      'Repeat Step [RST]
    ''' <summary>[M]データのESTの位置</summary>
    Private Const IDX_EST As Integer = 2      'Repeat End Step [EST]
    ''' <summary>[M]データのScの位置</summary>
    Private Const IDX__SC As Integer = 3          'RuN Pattern [ SC]

    ''' <summary>[M]データのSBx配列の位置</summary>
    Private Const IDX_SBX As Integer = 0      'Step  Bank (SB) [SBx]
    ''' <summary>[M]データのSSx配列の位置</summary>
    Private Const IDX_SSX As Integer = 1      'Step  SeTTing Value [SSx]
    ''' <summary>[M]データのSTx配列の位置</summary>
    Private Const IDX_STX As Integer = 2      'Step  Time (ST) [STx]

    ''' <summary>[M]SB選択列</summary>
    Private Const COL_SBX_SELECT As Integer = 0
    ''' <summary>[M]SB設定値列</summary>
    Private Const COL_SBX_VALUE As Integer = 1
    ''' <summary>[M]SB指定パラメータブラインド列</summary>
    Private Const COL_SBX_BLIND As Integer = 2

    ''' <summary>[M]SS選択列</summary>
    Private Const COL_SSX_SELECT As Integer = 3
    ''' <summary>[M]SS設定値列</summary>
    Private Const COL_SSX_VALUE As Integer = 4
    ''' <summary>[M]SS指定パラメータブラインド列</summary>
    Private Const COL_SSX_BLIND As Integer = 5

    ''' <summary>[M]ST選択列</summary>
    Private Const COL_STX_SELECT As Integer = 6
    ''' <summary>[M]ST設定値列</summary>
    Private Const COL_STX_VALUE As Integer = 7
    ''' <summary>[M]ST分時パラメータ２列</summary>
    Private Const COL_STX_VALUE1 As Integer = 8
    ''' <summary>[M]ST指定パラメータブラインド列</summary>
    Private Const COL_STX_BLIND As Integer = 9


    '-----------------------------------------------------------------------------------------------------------
    '  変数宣言
    '-----------------------------------------------------------------------------------------------------------
    '***< Private変数 (アルファベット順) >=================================================================================

    ''' <summary>[M]GRID表示状態</summary>
    Private mblnGridVisible As Boolean = True

    ''' <summary>[M]通信コマンドの配列</summary>
    Private mstrCommand As String() = New String() {"SPN", "RST", "EST", " SC"}

    ''' <summary>[M]機能操作ボタン名称の配列</summary>
    Private mstrCaption As String() = New String() {"StEPN", "StRSt", "ENdSt", "RUNP"}

    ''' <summary>[M]機能設定ボタン名称の配列</summary>
    Private mstrSettingCaption As String() = New String() {"StEPN", "StRSt", "ENdSt", "RUNP", "STEP*"}

    ''' <summary>[M]パラメータ項目名称の配列</summary>
    Private mstrTitle(,) As String = New String(,) _
                                     {{"使用ステップ数設定", "繰り返しスタートステップ設定", _
                                       "繰り返しエンドステップ設定", "実行回数設定/実行回数モニタ"}, _
                                      {"Setting of no. of steps used", "Repeat Start Step Setting", _
                                       "Repeat End Step Setting", "No.of Execution Setting / No.of Execution Monitor"}}                      '項目名　

    ''' <summary>[M]単位の配列（機能設定毎）</summary>
    Private mstrUnit(,) As String = New String(,) _
                                    {{String.Empty, String.Empty, String.Empty, String.Empty}, _
                                     {String.Empty, String.Empty, String.Empty, String.Empty}}                       '単位

    ''' <summary>[M]ステップ通信コマンドの配列</summary>
    Private mstrStepCommand As String() = New String() _
                                          {"SB1", "SS1", "ST1", "SB2", "SS2", "ST2", _
                                           "SB3", "SS3", "ST3", "SB4", "SS4", "ST4", _
                                           "SB5", "SS5", "ST5", "SB6", "SS6", "ST6", _
                                           "SB7", "SS7", "ST7", "SB8", "SS8", "ST8"}

    ''' <summary>[M]ステップ項目名称の配列</summary>
    Private mstrStepTitle(,) As String = New String(,) _
                                         {{"ｽﾃｯﾌﾟ*指定ﾊﾞﾝｸ[St*bk]", "ｽﾃｯﾌﾟSV*[SV*]", "ｽﾃｯﾌﾟ時間*[tIM*]"}, _
                                          {"Step*Bank[St*bk]", "StepSV*[SV*]", "StepTime*[tIM*]"}}

    ''' <summary>[M]ステップ項目名称の配列</summary>
    Private mstrStepTitle1(,) As String = New String(,) _
                                          {{"選択", "設定値", "ﾌﾞﾗｲﾝﾄﾞ"}, _
                                           {"Select", "Value", "Blind"}}

    ''' <summary>[M]ステップグリッドブラインドの項目名称の配列</summary>
    Private mstrStepBlindTitle As String() = New String() {"ﾌﾞﾗｲﾝﾄﾞ", "Blind"}

    ''' <summary>[M]フォームキャプションの名称</summary>
    Private mstrFormCaption As String() = New String() {"プログラム設定(SEt22)", "PRGRAM SETTING (SEt22)"}

    ''' <summary>[M]ステップのSxパラメータの制限設定値の配列</summary>
    Private mudtSSxLimit As LIMIT_PARAM()

    ''' <summary>[M]ステップのSSxの単位</summary>
    Private mstrSSxUnit As String

    ''' <summary>[M]ステップのSSx編集中フラグ</summary>
    Private mblnSSxEditEnd As Boolean = False

    ''' <summary>[M]データ初期化中のフラグ</summary>
    Private mblnInitialize As Boolean = True

    ''' <summary>[M]表示更新中フラグ</summary>
    Private mblnRefleshFlg As Boolean = False

    ''' <summary>[M]コントロール配列</summary>
    Private mctrlValue() As uEditIfControl


    '***< Private変数 (アルファベット順) >=================================================================================
    '******< メインコントロール用変数 >=================================
    ''' <summary>
    ''' [M]メインコントロール用変数
    ''' </summary>
    Private WithEvents mctrlMain As uMainControl

    ''' <summary>
    ''' [M]リミット設定値クラス
    ''' </summary>
    Private mclsLimitParam As cLimitParam200

    ''' <summary>
    ''' [M]ファイル設定値クラス
    ''' </summary>
    Private WithEvents mclsTypeParam As cTypeParam200

    '******< メインフォーム用変数 >=================================
    ''' <summary>[M]メインフォーム変数</summary>
    Private WithEvents mfrmMdiMain As fMdiMain

    ''' <summary>[M]メモリーバンクフォーム</summary>
    Private WithEvents mfrmBank As fWnd200Bank

    ''' <summary>
    ''' Copy of the key-lock state (1 locked, 0 free). The key-lock handler sets it, and
    ''' dgdStep_Paint reads it to decide whether to shade the grid.
    ''' </summary>
    Private mintGridKeyLoc As Integer = 0

    ''' <summary>[C]繰り返しエンドステップのプルダウンリスト項目作成</summary>
    Private Class ComboItemSelecter

        ''' <summary>
        ''' Item strings for steps 1 to 8. GetESTComboItem takes a prefix of this list whose length
        ''' is the step count.
        ''' </summary>
        Private ReadOnly EST_STEP_ITEMS As String() = New String() _
                                         {"1:Step1", "2:Step2", "3:Step3", "4:Step4", _
                                          "5:Step5", "6:Step6", "7:Step7", "8:Step8" _
                                         }

        ''' <summary>
        ''' Appended after the step items in every list, so even a step count of zero yields one
        ''' selectable EST item.
        ''' </summary>
        Private Const EST_DEFAULT_ITEM As String = "9:StEPN"

        ''' <summary>
        ''' Example: decSPNValue 3 gives {"1:Step1", "2:Step2", "3:Step3", "9:StEPN"}. A count of 0
        ''' or less skips the loop and returns only "9:StEPN". Counts above 8 are capped at eight
        ''' step items by the i &lt; 8 test. Convert.ToInt32 rounds a fractional count to the
        ''' nearest integer before the loop.
        ''' </summary>
        Public Function GetESTComboItem(ByVal decSPNValue As Decimal) As String()
            Dim strESTItems As New List(Of String)
            Dim i As Integer
            For i = 0 To System.Convert.ToInt32(decSPNValue) - 1
                If (i < 8) Then
                    strESTItems.Add(EST_STEP_ITEMS(i))
                End If

            Next
            strESTItems.Add(EST_DEFAULT_ITEM)

            Return strESTItems.ToArray
        End Function
    End Class

    '''<summary>
    '''コンストラクタ
    '''</summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call InitControl()
    End Sub

    '''<summary>
    ''' コントロールの初期設定　　※クラス生成時に初期化
    '''</summary>
    Private Sub InitControl()

        ' gintOsLanguage selects the entry in every language table of this class; the first entry
        ' holds the Japanese text and the second the English text.
        grpBase.Text = mstrFormCaption(gintOsLanguage)                      'OS言語にあったキャプション設定
        Me.Text = grpBase.Text

        ' One limit entry per step. RefleshValue replaces each entry from GetSEt22Param; until
        ' then, the defaults below (0 to 1200, no decimals) drive the rounding and clamping of SV
        ' cells in dgdStep_CellValueChanged.
        ReDim mudtSSxLimit(MAX_STEP - 1)

        '***< 各パラメータ毎のリミットを設定する 各リミットパラメータデフォルト値 >************************************
        Const dblDefaultMax As Double = 1200
        Const dblDefaultMin As Double = 0

        '< ステップ内容SxSB選択まで持っていくための配列 >-----------------------
        With mudtSSxLimit(0)
            .decMax = dblDefaultMax                         ' パラメータ最大値（範囲）
            .decMin = dblDefaultMin                         ' パラメータ最小値（範囲）
            .intDecimalPlaces = 0                           ' パラメータ小数点表示（０：小数無、１：小数有）
        End With

        Dim inti As Integer
        ' Every step starts from the same defaults, because element 0 is assigned into each slot.
        For inti = 0 To mudtSSxLimit.Length - 1
            mudtSSxLimit(inti) = mudtSSxLimit(0)
        Next

        ' Unit suffix of the SV header until SetProgramSettings chooses one from the input type
        ' and ValCF.
        mstrSSxUnit = gstrUnitCFD(0)         'デフォルト値

        ' One edit control per system command, in mstrCommand order (SPN, RST, EST, SC), so the
        ' IDX_ constants index both arrays and ComboInfo can pair them by position.
        ReDim mctrlValue(mstrCaption.Length - 1)

        '< パラメータ項目オブジェクトの取得　※SPN,RST,EST,Sc >---------------------
        mctrlValue(0) = ctrlValue00
        mctrlValue(0).ComboCount = 0
        mctrlValue(1) = ctrlValue01
        mctrlValue(1).ComboCount = 0
        mctrlValue(2) = ctrlValue02
        ' EST is the only item edited through a combo box (ComboCount 1). Its items come from
        ' ComboItemSelecter and are rebuilt from the step count every time SetProgramSettings
        ' runs.
        mctrlValue(2).ComboCount = 1

        'RCMのESTのコンボボックス選択項目件数は最大9件
        CType(mctrlValue(2).cboValue1, ComboBox).MaxDropDownItems = 9

        mctrlValue(3) = ctrlValue03
        mctrlValue(3).ComboCount = 0

        Dim inti1 As Integer
        For inti1 = 0 To mstrCaption.Length - 1

            ' Each control gets its title, button caption, tab order and handlers. The help
            ' handler later parses the last two characters of the control's Name, so ctrlValue00
            ' to ctrlValue03 stand for indices 0 to 3.
            mctrlValue(inti1).CaptionTitle = mstrTitle(gintOsLanguage, inti1)
            mctrlValue(inti1).CaptionButton = mstrCaption(inti1)
            mctrlValue(inti1).IsUnit = ""
            mctrlValue(inti1).TabIndex = inti1
            mctrlValue(inti1).Height = 40

            'イベント結合
            AddHandler mctrlValue(inti1).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            ' The numeric and combo handlers store the new value in the limit class and then
            ' redraw through RefleshValue. The select handler does nothing, so select boxes only
            ' matter when SelectState, IsSelected or ParamReceivedComplete read them.
            AddHandler mctrlValue(inti1).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(inti1).OnSelectCheckedChanged, AddressOf mctrlValue_OnSelectCheckedChanged
            AddHandler mctrlValue(inti1).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked

        Next


        'データグリッドの設定（※Form1への登録は手動で）

        'ドラッグによる列の移動を禁止にする
        dgdBlind.AllowDrop = False
        '列の追加を禁止
        dgdBlind.AllowUserToAddRows = False
        '行を削除する命令を無効にする
        dgdBlind.AllowUserToDeleteRows = False
        '列の移動を禁止
        dgdBlind.AllowUserToOrderColumns = False
        'セルのひとつだけが選択されている状態にする
        dgdBlind.SelectionMode = DataGridViewSelectionMode.CellSelect
        '一度に複数のセルを操作できない
        dgdBlind.MultiSelect = False
        'リサイズできないようにする
        dgdBlind.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgdBlind.AllowUserToResizeRows = False
        dgdBlind.AllowUserToResizeColumns = False
        'RowHeadersインターフェース
        'http://msdn.microsoft.com/ja-jp/library/system.windows.forms.datagridview.rowheaders(v=VS.90).aspx
        '行ヘッダー幅を自動調整しない
        dgdBlind.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        '行ヘッダーテキスト中央揃え
        dgdBlind.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        '列ヘッダーテキスト中央揃え
        dgdBlind.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter

        'ドラッグによる列の移動を禁止にする
        dgdStep.AllowDrop = False
        '列の追加を禁止
        dgdStep.AllowUserToAddRows = False
        '行を削除する命令を無効にする
        dgdStep.AllowUserToDeleteRows = False
        '列の移動を禁止
        dgdStep.AllowUserToOrderColumns = False
        'セルのひとつだけが選択されている状態にする
        dgdStep.SelectionMode = DataGridViewSelectionMode.CellSelect
        '一度に複数のセルを操作できない
        dgdStep.MultiSelect = False
        'リサイズできないようにする
        dgdStep.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgdStep.AllowUserToResizeRows = False
        dgdStep.AllowUserToResizeColumns = False
        '行ヘッダー幅を自動調整しない
        dgdStep.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        '行ヘッダーテキスト中央揃え
        dgdStep.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        '列ヘッダーテキスト中央揃え
        dgdStep.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
        dgdStep.ColumnHeadersHeight = 21
        dgdStep.ScrollBars = System.Windows.Forms.ScrollBars.None
        '************************************************************************************
        '*** mstrStepTitleの中のSBxは別に表示する
        '************************************************************************************
        Dim intCol As Integer

        ' Both grids are rebuilt from zero columns, so the order of the Add calls below fixes the
        ' COL_ indices used throughout the class.
        dgdBlind.ColumnCount = 0            'BKH
        dgdStep.ColumnCount = 0             'Step1~Step8

        'step1Row == Blind
        intCol = 0
        ' dgdBlind takes the three step item titles (bank, SV, time) as headers. SetTitleSV later
        ' rewrites column 1's header to include the SV unit.
        dgdBlind.Columns.Add("col" & intCol.ToString, "")
        dgdBlind.Columns(intCol).HeaderText = mstrStepTitle(gintOsLanguage, intCol)
        dgdBlind.Columns(intCol).Width = 165

        'step2Row == Blind
        '***< ステップ内容 >===============================
        '< SVx >---------------------------
        intCol += 1
        dgdBlind.Columns.Add("col" & intCol.ToString, "")
        dgdBlind.Columns(intCol).HeaderText = mstrStepTitle(gintOsLanguage, intCol)
        dgdBlind.Columns(intCol).Width = 204

        'step3Row ==
        intCol += 1
        '< STx >---------------------------
        dgdBlind.Columns.Add("col" & intCol.ToString, "")
        dgdBlind.Columns(intCol).HeaderText = mstrStepTitle(gintOsLanguage, intCol)
        dgdBlind.Columns(intCol).Width = 230
        intCol += 1

        'ここから・・・ものステップ分Row増える
        intCol = 0
        'SBx 選択
        Dim step1Column As New DataGridViewCheckBoxColumn
        ' Checkbox column at COL_SBX_SELECT (0). Every checkbox column in this grid is read
        ' through late-bound Boolean conversion of the cell Value.
        dgdStep.Columns.Add(step1Column)
        dgdStep.Columns(intCol).Name = "col" & intCol.ToString
        dgdStep.Columns(intCol).HeaderText = mstrStepTitle1(gintOsLanguage, 0)      'SBx
        dgdStep.Columns(intCol).Width = 50

        'SBx 値
        intCol += 1
        ' Bank index column. The items 0 to 7 are only initial; SetProgramSettings replaces them
        ' with 0 up to ValBKH before any value is shown.
        Dim step2Column As New NotWheelDataGridViewComboBoxColumn
        Dim i As Integer
        For i = 0 To 7
            step2Column.Items.Add(i.ToString)
        Next
        dgdStep.Columns.Add(step2Column)
        dgdStep.Columns(intCol).Name = "col" & intCol.ToString
        dgdStep.Columns(intCol).HeaderText = mstrStepTitle1(gintOsLanguage, 1)      'SBx
        dgdStep.Columns(intCol).Width = 65

        'パラメータブラインド
        intCol += 1
        Dim step3Column As New DataGridViewCheckBoxColumn
        dgdStep.Columns.Add(step3Column)
        dgdStep.Columns(intCol).Name = "col" & intCol.ToString
        dgdStep.Columns(intCol).HeaderText = mstrStepTitle1(gintOsLanguage, 2)      'SBx
        dgdStep.Columns(intCol).Width = 50

        'SSx 選択
        intCol += 1
        Dim step4Column As New DataGridViewCheckBoxColumn
        dgdStep.Columns.Add(step4Column)
        dgdStep.Columns(intCol).Name = "col" & intCol.ToString
        dgdStep.Columns(intCol).HeaderText = mstrStepTitle1(gintOsLanguage, 0)      'SSx
        dgdStep.Columns(intCol).Width = 54

        'SSx 値
        intCol += 1
        ' The SV column is plain text, so any text can be typed. dgdStep_CellValidating rejects
        ' non-numeric input, and dgdStep_CellValueChanged rounds and clamps the value to the
        ' step's limits.
        dgdStep.Columns.Add("col" & intCol.ToString, "")
        dgdStep.Columns(intCol).Name = "col" & intCol.ToString
        dgdStep.Columns(intCol).HeaderText = mstrStepTitle1(gintOsLanguage, 1)      'SSx
        dgdStep.Columns(intCol).Width = 100

        '#21 パラメータブラインド
        intCol += 1
        Dim step6Column As New DataGridViewCheckBoxColumn
        dgdStep.Columns.Add(step6Column)
        dgdStep.Columns(intCol).Name = "col" & intCol.ToString
        dgdStep.Columns(intCol).HeaderText = mstrStepTitle1(gintOsLanguage, 2)      'SSx
        dgdStep.Columns(intCol).Width = 50


        'STxを複数に分割＝複数のテキストボックス
        'ST 選択
        intCol += 1
        Dim step7Column As New DataGridViewCheckBoxColumn
        dgdStep.Columns.Add(step7Column)
        dgdStep.Columns(intCol).Name = "col" & intCol.ToString
        dgdStep.Columns(intCol).HeaderText = mstrStepTitle1(gintOsLanguage, 0)      'STx
        dgdStep.Columns(intCol).Width = 50

        'ST 値
        intCol += 1
        ' Hour part of the step time, 00 to 99. Formatting with "00" keeps the item text identical
        ' to what RefleshValue writes into the cell.
        Dim step8Column As New NotWheelDataGridViewComboBoxColumn
        For i = 0 To 99
            step8Column.Items.Add(Format(i, "00"))
        Next
        dgdStep.Columns.Add(step8Column)
        dgdStep.Columns(intCol).Name = "col" & intCol.ToString
        dgdStep.Columns(intCol).HeaderText = mstrStepTitle1(gintOsLanguage, 1)      'STx
        dgdStep.Columns(intCol).Width = 65

        intCol += 1
        ' Minute part, 00 to 59. Its header is left empty here and set to the minute (or second)
        ' label further down and again in SetProgramSettings.
        Dim step9Column As New NotWheelDataGridViewComboBoxColumn
        For i = 0 To 59
            step9Column.Items.Add(Format(i, "00"))
        Next
        dgdStep.Columns.Add(step9Column)
        dgdStep.Columns(intCol).Name = "col" & intCol.ToString
        dgdStep.Columns(intCol).HeaderText = ""
        dgdStep.Columns(intCol).Width = 65

        'ST#41 パラメータブラインド
        intCol += 1
        Dim step10Column As New DataGridViewCheckBoxColumn
        dgdStep.Columns.Add(step10Column)
        dgdStep.Columns(intCol).Name = "col" & intCol.ToString
        dgdStep.Columns(intCol).HeaderText = mstrStepTitle1(gintOsLanguage, 2)      'STx
        dgdStep.Columns(intCol).Width = 50


        'Col_Index
        intCol += 1

        '各グリッドカラムのソート・リサイズ設定の解除（スマートデバイスプロジェクト用）
        For i = 0 To dgdBlind.ColumnCount - 1
            ' Sorting is disabled, so rows stay in step order and row index r keeps meaning step
            ' r+1 for GetValue, SelectState and the error handlers.
            dgdBlind.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            dgdBlind.Columns(i).Resizable = DataGridViewTriState.False
        Next
        For i = 0 To dgdStep.ColumnCount - 1
            dgdStep.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            dgdStep.Columns(i).Resizable = DataGridViewTriState.False
        Next

        dgdStep.RowHeadersWidth = 90                                        '行ヘッダー幅
        ' The header of row 0 is set while the grid has two rows, and the count is then cut to
        ' one, leaving the single blind row with its header text.
        dgdBlind.RowCount = 2                                              'BKH
        dgdBlind.Rows(0).HeaderCell.Value = mstrStepBlindTitle(gintOsLanguage)   'Step Blind
        dgdBlind.RowCount = 1                                               'BKH
        dgdBlind.RowHeadersWidth = 90                                        '行ヘッダー幅
        dgdBlind.ClearSelection()


        For inti = 0 To dgdBlind.ColumnCount - 1
            ' The single dgdBlind row starts with each of its three cells set to False.
            dgdBlind.Rows(0).Cells(inti).Value = False
        Next

        ' Puts the default unit chosen above into the SV header.
        SetTitleSV()

        '< 実行回数設定/実行回数モニタ時間表記設定 >-----------------------------
        cboGridHelpSelect.Items.AddRange(New String() {"St*bK", "SV*", "TIM*"})
        btnGridHelp.Text = IIf(gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN, "ヘルプ", "Help").ToString

        ' Selects the first help topic so the combo does not start empty.
        cboGridHelpSelect.SelectedIndex = 0

        Dim strHour As String = String.Empty
        Dim strMinute As String = String.Empty
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strHour = "時間"
            strMinute = "分"
        Else
            strHour = "Hour"
            strMinute = "Minute"
        End If
        ' Columns 7 and 8 are COL_STX_VALUE and COL_STX_VALUE1. These hour/minute labels hold
        ' until SetProgramSettings reads the time-unit index and may switch them to minute/second.
        CType(dgdStep.Columns(7), NotWheelDataGridViewComboBoxColumn).HeaderText = strHour
        CType(CType(dgdStep.Columns(8), NotWheelDataGridViewComboBoxColumn), NotWheelDataGridViewComboBoxColumn).HeaderText = strMinute

        ' mclsLimitParam can only be assigned through ClsLimitParam after the constructor has
        ' finished, so the Else branch runs here and the EST list holds only "9:StEPN" until the
        ' first refresh.
        Dim obj As New ComboItemSelecter
        If mclsLimitParam IsNot Nothing Then
            mctrlValue(2).ComboValue = obj.GetESTComboItem(mclsLimitParam.ValSPN)
        Else
            mctrlValue(2).ComboValue = obj.GetESTComboItem(0)
        End If

        '< グリッド最大行数に合わせてデータグリッドの高さを調節 >---------------
        Dim intHeight As Integer = dgdStep.ColumnHeadersHeight + _
                                      dgdStep.RowTemplate.Height * MAX_STEP + _
                                      5
        ' The height fits eight rows with no scroll bar: header (21) plus eight template rows plus
        ' 5. With a 22-pixel template row, that is 21 + 176 + 5 = 202 pixels.
        dgdStep.Height = intHeight

    End Sub

    '''<summary>
    '''データ初期化を行う
    '''</summary>
    Public Sub InitDisplay()

        '********************************************************************
        '** フォーム表示時に行の数を設定すると全部表示が一瞬になる。
        '** フォーム表示前にリセットしておけば心太式に表示される。
        '********************************************************************
        dgdStep.Rows.Clear()
        ' Assigning these WithEvents fields connects the key-lock, menu and bank-data handlers of
        ' this form to those objects.
        mfrmMdiMain = gfrmMdiMain
        mfrmBank = gfrmMdiChild(22)

        ' With the grid just emptied, its row count of 0 differs from any nonzero SPN value, so
        ' RefleshValue calls OnStepNumChanged to recreate the step rows from the limit class.
        Call RefleshValue()

        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False
    End Sub

    '''<summary>
    '''ステップ数変更時の取り扱い
    '''</summary>
    '''<param name="intStepNum">[I] STEP数</param>
    Private Sub OnStepNumChanged(intStepNum As Integer)
        ' Counts outside 0 to MAX_STEP are ignored. A count of 0 removes every row.
        If intStepNum < 0 Or intStepNum > MAX_STEP Then
            Exit Sub
        End If

        ' While this is True, CellValueChanged and CellValidating ignore the cell writes below,
        ' and the all-select and all-blind handlers do nothing. The flag starts True, so those
        ' handlers stay inactive until the first call of this method lowers it.
        mblnInitialize = True
        '***< 必要な行数だけにする >---------------------------------------------
        ' 表示データをコピー
        Dim lstRow As New List(Of DataGridViewRow)
        ' Existing row objects are kept so that their checkbox states survive. Example: going from
        ' 5 to 3 steps keeps rows 0 to 2, and going from 3 to 5 keeps all three rows and adds two
        ' empty rows in the loop below.
        For intIdx As Integer = 0 To dgdStep.Rows.Count - 1
            lstRow.Add(dgdStep.Rows(intIdx))
        Next

        '画面を一旦クリアする
        dgdStep.Rows.Clear()

        '元の表示データから必要なものだけコピー
        For intIdx As Integer = 0 To Math.Min(intStepNum - 1, lstRow.Count - 1)
            dgdStep.Rows.Add(lstRow(intIdx))
        Next

        ' 必要な行数にする
        '*** STエリアの設定を行う
        'ステップ時間の初期化
        For intIdx As Integer = 0 To intStepNum - 1
            ' 必要な行数にする
            If (dgdStep.Rows.Count < intStepNum) Then
                ' Adds at most one row per pass. Because the pass count equals intStepNum, row
                ' intIdx exists before it is written. Example: with 3 kept rows and intStepNum 5,
                ' rows are added on passes 3 and 4.
                dgdStep.Rows.Add()
            End If

            '先頭画面はRowHeaderを変更
            dgdStep.Rows(intIdx).HeaderCell.Value = "Step" & Format(intIdx + 1, "00")

            ' Bank index, SV and both time parts are copied from the limit class. The SV text uses
            ' the format that CreateFormatFilter builds from the step's decimal places.
            dgdStep.Rows(intIdx).Cells(COL_SBX_VALUE).Value = mclsLimitParam.IdxSBx(intIdx)
            dgdStep.Rows(intIdx).Cells(COL_SSX_VALUE).Value = Format(mclsLimitParam.ValSSx(intIdx), CreateFormatFilter(mudtSSxLimit(intIdx).intDecimalPlaces))
            dgdStep.Rows(intIdx).Cells(COL_STX_VALUE).Value = mclsLimitParam.IdxSTx(intIdx, 0)
            dgdStep.Rows(intIdx).Cells(COL_STX_VALUE1).Value = mclsLimitParam.IdxSTx(intIdx, 1)
        Next
        dgdStep.ClearSelection()

        mblnInitialize = False
    End Sub

    ''' <summary>
    ''' 各項目のSELECTを全て選択
    ''' </summary>
    Public Function SetSelectAll() As Integer
        '###########################################################
        ' 関数名     ： SetSelectAll
        ' 機能説明　　
        '   ■全て出力選択
        '###########################################################
        Dim i As Integer
        '< 全てのSELECTをセット >-----------------
        For i = 0 To mctrlValue.Length - 1
            ' Checks every system item and the three select boxes of each existing step row. No
            ' value is assigned to the result, so the function returns the Integer default 0.
            mctrlValue(i).IsSelectChecked = True
        Next

        '***< ｽﾃｯﾌﾟ* 設定値 >===============================
        For i = 0 To dgdStep.RowCount - 1
            dgdStep.Rows(i).Cells(COL_SBX_SELECT).Value = True
            dgdStep.Rows(i).Cells(COL_SSX_SELECT).Value = True
            dgdStep.Rows(i).Cells(COL_STX_SELECT).Value = True
        Next

    End Function

    ''' <summary>
    ''' SELECTテキストボックスの項目を全選択(未使用項目のチェックを行う)
    ''' </summary>
    Public Function SetSelectAll(strNotUse As List(Of String)) As Integer
        '###########################################################
        ' 関数名     ： SetSelectAll
        ' 機能説明　　
        '   ■全て出力選択
        '
        ' 備考       ：未使用のコマンドはチェック外す
        ' 作成       ：2014/04/09
        '###########################################################
        Dim i As Integer
        '< 全てのSELECTをセット >-----------------
        If strNotUse Is Nothing Then
            ' Without an exclusion list, this overload does the same as the parameterless one.
            For i = 0 To mctrlValue.Length - 1
                mctrlValue(i).IsSelectChecked = True
            Next

            '***< ｽﾃｯﾌﾟ* 設定値 >===============================
            For i = 0 To dgdStep.RowCount - 1
                dgdStep.Rows(i).Cells(COL_SBX_SELECT).Value = True
                dgdStep.Rows(i).Cells(COL_SSX_SELECT).Value = True
                dgdStep.Rows(i).Cells(COL_STX_SELECT).Value = True
            Next
        Else
            For i = 0 To mctrlValue.Length - 1
                ' System items are excluded by button caption (StEPN, StRSt, ENdSt, RUNP).
                ' List.IndexOf matches case-sensitively, so a caption must match exactly.
                If strNotUse.IndexOf(mctrlValue(i).CaptionButton) < 0 Then
                    mctrlValue(i).IsSelectChecked = True
                Else
                    mctrlValue(i).IsSelectChecked = False
                End If
            Next

            '***< ｽﾃｯﾌﾟ* 設定値 >===============================
            For i = 0 To dgdStep.RowCount - 1
                ' Step items are matched by names built from the one-based row: row 0 is checked
                ' against "St1bK", "SV1" and "TIM1". A listed name unchecks its box, and any name
                ' not listed checks it.
                If strNotUse.IndexOf("St" & (i + 1).ToString & "bK") < 0 Then
                    dgdStep.Rows(i).Cells(COL_SBX_SELECT).Value = True
                Else
                    dgdStep.Rows(i).Cells(COL_SBX_SELECT).Value = False
                End If

                If strNotUse.IndexOf("SV" & (i + 1).ToString) < 0 Then
                    dgdStep.Rows(i).Cells(COL_SSX_SELECT).Value = True
                Else
                    dgdStep.Rows(i).Cells(COL_SSX_SELECT).Value = False
                End If

                If strNotUse.IndexOf("TIM" & (i + 1).ToString) < 0 Then
                    dgdStep.Rows(i).Cells(COL_STX_SELECT).Value = True
                Else
                    dgdStep.Rows(i).Cells(COL_STX_SELECT).Value = False
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' The SV header of dgdBlind is the SV title followed by mstrSSxUnit, so this must be called
    ''' again whenever the unit changes, as SetProgramSettings does.
    ''' </summary>
    Private Sub SetTitleSV()
        dgdBlind.Columns(1).HeaderText = mstrStepTitle(gintOsLanguage, 1) & mstrSSxUnit  'SSx
    End Sub

    Private Sub SetGridStepCellBackColor(ByVal intRowIdx As Integer, _
                                         ByVal intColIdx As Integer, _
                                         ByVal intSendStatus As SEND_STATUS)
        '###########################################################
        ' 関数名     ： SetGridStepCellBackColor
        ' 機能説明　　
        '   ■送信状況に従って背景色を変更する
        ' 引数　　　　
        '   [I]intRowIdx    ：   行番号
        '   [I]intColIdx    ：   列番号
        '
        ' 変更履歴   2014/02/21
        '###########################################################
        Dim iGargetCol As Integer

        ' The column argument 0, 1 or 2 stands for SB, SS or ST and is mapped to that item's
        ' select column (0, 3 or 6). Any other value leaves the target at 0, the SB select column.
        Select Case intColIdx
            Case 0 '列番号から列の項目名で対象List<>を決定
                iGargetCol = COL_SBX_SELECT
            Case 1
                iGargetCol = COL_SSX_SELECT
            Case 2
                iGargetCol = COL_STX_SELECT
        End Select


        ' Only the select cell is coloured. IDLE gives yellow when the box is checked and white
        ' when it is not, GET_NG gives lime and SET_NG gives red. Any other status leaves the
        ' colour unchanged.
        Select Case intSendStatus
            Case SEND_STATUS.IDLE
                '送信していない
                '選択されていたら清録(Yellow)
                '選択されていなかったらWhite
                If dgdStep.Rows(intRowIdx).Cells(iGargetCol).Value Then
                    ' The cell Value is an Object converted to Boolean by late binding. A checkbox
                    ' that was never set holds Nothing, which converts to False and so gives
                    ' white.
                    dgdStep.Rows(intRowIdx).Cells(iGargetCol).Style.BackColor = Color.Yellow
                Else
                    dgdStep.Rows(intRowIdx).Cells(iGargetCol).Style.BackColor = Color.White
                End If
            Case SEND_STATUS.GET_NG
                '送信した、レスポンス成功、制御値
                '緑(Lime)
                dgdStep.Rows(intRowIdx).Cells(iGargetCol).Style.BackColor = Color.Lime
            Case SEND_STATUS.SET_NG
                '送信した、レスポンス失敗、制御値外
                '赤(Red)
                dgdStep.Rows(intRowIdx).Cells(iGargetCol).Style.BackColor = Color.Red
        End Select
    End Sub

#Region " プロパティ定義 "

    ''' <summary>
    ''' [W]メインコントロールを設定
    ''' </summary>
    Public WriteOnly Property CtrlMain() As uMainControl
        Set(ByVal value As uMainControl)
            ' Assigning the WithEvents field connects mctrlMain_OnGetParamError and
            ' mctrlMain_OnSetParamError to the new control.
            mctrlMain = value               'メインコントロール設定
        End Set
    End Property

    ''' <summary>
    ''' [W]リミットクラスを設定
    ''' </summary>
    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal value As cLimitParam200)
            ' Must be set before the form is shown or refreshed. RefleshValue, SetProgramSettings,
            ' OnStepNumChanged and the grid handlers use this object without a null check.
            mclsLimitParam = value
        End Set
    End Property

    ''' <summary>
    ''' [W]タイプファイルクラスを設定
    ''' </summary>
    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal value As cTypeParam200)
            ' Assigning the WithEvents field connects mclsTypeParam_OnValChanged_Ver, which
            ' enables or disables editing by version.
            mclsTypeParam = value
        End Set
    End Property

    ''' <summary>
    ''' [R]設定器からの通信設定コマンドの配列
    ''' </summary>
    Public ReadOnly Property CommandString As String()
        Get
            ' Returns the field itself. Arrays are reference types, so a caller that writes into
            ' the result changes the commands this form matches against.
            Return mstrCommand
        End Get
    End Property

    ''' <summary>
    ''' [R]機能ボタンに設定されている機能項目名
    ''' </summary>
    Public ReadOnly Property CaptionString As String()
        Get
            ' Five entries: the four system captions plus "STEP*", the menu caption that shows or
            ' hides the step grid (index 4 in mfrmMdiMain_OnMenuCheckedStatusChanged).
            Return mstrSettingCaption
        End Get
    End Property

    ''' <summary>
    ''' [W]コントロールの有効無効を設定
    ''' </summary>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(value As Boolean)
            Dim i As Integer
            Dim j As Integer

            ' grpBase is disabled for the duration of the update and re-enabled at the end
            ' whatever the value. Only ctrlBlind and ctrlFunction actually follow the value.
            grpBase.Enabled = False

            For i = 0 To mctrlValue.Length - 1
                If Not value Then
                    ' Disabling resets the status colour of every system control to IDLE.
                    mctrlValue(i).SendStatus = SEND_STATUS.IDLE
                End If
            Next

            'グリッドはStep数の初期化
            If Not value Then
                ' Step cells are reset for rows 0 to SPN-1, taking the SPN control's value as the
                ' row count. Example: SPN 3 recolours the three select cells in each of rows 0 to
                ' 2 to yellow or white.
                For i = 0 To Convert.ToInt32(mctrlValue(0).IsNumericValue) - 1
                    For j = 0 To 2
                        Call SetGridStepCellBackColor(i, j, SEND_STATUS.IDLE)
                    Next
                Next
            End If

            ctrlBlind.Enabled = value
            ctrlFunction.Enabled = value


            grpBase.Enabled = True
        End Set
    End Property

    ''' <summary>
    ''' [R]システムパラメータ																												
    ''' </summary>
    ''' <param name="strCmd">パラメータコマンド</param>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim intIndex As Integer
            Dim intVal As Integer
            Dim intstepNo As Integer
            Dim strValue As String = String.Empty

            ' The command is first matched against the four system commands. The match is exact,
            ' so SC needs its leading space (" SC"). Any other name is treated as a step command.
            intIndex = Array.IndexOf(mstrCommand, strCmd)
            If intIndex >= 0 Then
                '< 通常データの処理 >-----------------------
                Select Case intIndex
                    Case IDX_SPN, IDX_RST, IDX__SC
                        ' SPN, RST and SC are sent as five-digit zero-padded integers. Example:
                        ' RST 2 gives "00002".
                        intVal = Convert.ToInt32(mctrlValue(intIndex).IsNumericValue)
                        strValue = Format(intVal, "00000")
                    Case IDX_EST
                        ' EST is sent as four zeros followed by the first combo's value string.
                        strValue = "0000" & mctrlValue(intIndex).IsComboValueString(0)
                    Case Else
                        strValue = String.Empty
                End Select
            Else
                '< ステップデータの処理 >-----------------------
                Dim strStepNo As String = strCmd.Substring(strCmd.Length - 1, 1)
                ' The step number is the last character, so "SS3" means step 3. A name ending in a
                ' non-digit returns an empty string.
                If Not IsNumeric(strStepNo) Then
                    Return String.Empty
                End If
                intstepNo = strStepNo

                ' Step 0 and steps beyond the current SPN value return an empty string. A name
                ' with a valid step number that matches none of the cases below leaves strValue
                ' empty.
                If intstepNo < 1 Or intstepNo > Convert.ToInt32(mctrlValue(IDX_SPN).IsNumericValue) Then
                    Return String.Empty
                End If

                Dim strCmd2 As String = strCmd
                Select Case strCmd2
                    Case "SB1", "SB2", "SB3", "SB4", "SB5", "SB6", "SB7", "SB8"
                        ' Bank index cell, padded to five digits. Example: bank 3 gives "00003".
                        intVal = CInt(dgdStep.Item(COL_SBX_VALUE, intstepNo - 1).Value)
                        strValue = Format(intVal, "00000")
                    Case "SS1", "SS2", "SS3", "SS4", "SS5", "SS6", "SS7", "SS8"
                        '端数で０の時にカットされる為、全部の桁数に０を詰めて、後ろ桁の小数部分をカットして送信
                        intVal = CDec(dgdStep.Item(COL_SSX_VALUE, intstepNo - 1).Value) * 10 ^ mudtSSxLimit(intstepNo - 1).intDecimalPlaces
                        ' intVal holds the SV scaled to an integer by its decimal places;
                        ' assigning the product to an Integer rounds any remaining fraction.
                        ' Example: 12.3 with one place gives 123 and "00123". Negative values use
                        ' four digits plus the sign, so -5 gives "-0005", and both branches yield
                        ' five characters.
                        If intVal >= 0 Then
                            strValue = Format(intVal, "00000")
                        Else
                            strValue = Format(intVal, "0000")
                        End If
                    ' The time is sent as hours in three digits followed by minutes in two.
                    ' Example: 5 h 30 min gives "005" & "30" = "00530". ParamReceivedComplete
                    ' reads this back as 530 and pads it to "0530".
                    Case "ST1", "ST2", "ST3", "ST4", "ST5", "ST6", "ST7", "ST8" 'ＳＴは時間のため、１桁送り
                        '########################################
                        ' 実行時間は時、分２セグメント
                        '########################################
                        strValue = Format(Int32.Parse(dgdStep.Item(COL_STX_VALUE, intstepNo - 1).Value), "000")
                        strValue = strValue & Format(Int32.Parse(dgdStep.Item(COL_STX_VALUE1, intstepNo - 1).Value), "00")
                End Select
            End If

            Return strValue

        End Get
    End Property

    ''' <summary>
    ''' [R]システムパラメータの選択状態を取得する
    ''' </summary>
    ''' <param name="strCmd">パラメータコマンド</param>
    ''' <remarks>0:選択されていない  1:選択されている </remarks>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer
            intIdx = Array.IndexOf(mstrCommand, strCmd)
            ' A system item returns 1 when its select box is checked. A step item reads the SB, SS
            ' or ST select column of the step's row. Unparsable or out-of-range step names return
            ' 0, and a name that matches no case falls through to the Integer default 0.
            If intIdx >= 0 Then
                'システムパラメータ
                If mctrlValue(intIdx).IsSelectChecked Then _
                        Return 1 Else Return 0
            Else
                'ステップパラメータ
                Dim strStepNo As String = strCmd.Substring(strCmd.Length - 1, 1)
                If Not IsNumeric(strStepNo) Then _
                    Return 0

                Dim intstepNo As Integer
                intstepNo = strStepNo
                If intstepNo < 1 Or intstepNo > Convert.ToInt32(mctrlValue(IDX_SPN).IsNumericValue) _
                    Then Return 0

                Dim strCmd2 As String = strCmd
                Select Case strCmd2
                    Case "SB1", "SB2", "SB3", "SB4", "SB5", "SB6", "SB7", "SB8"
                        If dgdStep.Item(COL_SBX_SELECT, intstepNo - 1).Value Then _
                            Return 1 Else Return 0
                    Case "SS1", "SS2", "SS3", "SS4", "SS5", "SS6", "SS7", "SS8"
                        If dgdStep.Item(COL_SSX_SELECT, intstepNo - 1).Value Then _
                            Return 1 Else Return 0
                    Case "ST1", "ST2", "ST3", "ST4", "ST5", "ST6", "ST7", "ST8" 'ＳＴは時間のため、１桁送り
                        If dgdStep.Item(COL_STX_SELECT, intstepNo - 1).Value Then _
                            Return 1 Else Return 0
                End Select
            End If
        End Get
    End Property

    ''' <summary>
    ''' [R]システムパラメータのブラインド状態を取得する
    ''' </summary>
    ''' <param name="strCmd">パラメータコマンド</param>
    ''' <remarks>0:ブラインドしない  1:ブラインドする </remarks>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer
            intIdx = Array.IndexOf(mstrCommand, strCmd)
            ' The mapping is the reverse of SelectState: a checked blind box gives 0 and an
            ' unchecked one gives 1. Unparsable or out-of-range step names return 1, while a valid
            ' step name that matches no case falls through and returns the Integer default 0.
            If intIdx >= 0 Then
                'システムパラメータ
                If mctrlValue(intIdx).IsBlindChecked Then _
                        Return 0 Else Return 1
            Else
                'ステップパラメータ
                Dim strStepNo As String = strCmd.Substring(strCmd.Length - 1, 1)
                If Not IsNumeric(strStepNo) Then _
                    Return 1

                Dim intstepNo As Integer
                intstepNo = strStepNo
                If intstepNo < 1 Or intstepNo > Convert.ToInt32(mctrlValue(IDX_SPN).IsNumericValue) _
                    Then Return 1

                Dim strCmd2 As String = strCmd
                Select Case strCmd2
                    Case "SB1", "SB2", "SB3", "SB4", "SB5", "SB6", "SB7", "SB8"
                        If dgdStep.Item(COL_SBX_BLIND, intstepNo - 1).Value Then _
                            Return 0 Else Return 1
                    Case "SS1", "SS2", "SS3", "SS4", "SS5", "SS6", "SS7", "SS8"
                        If dgdStep.Item(COL_SSX_BLIND, intstepNo - 1).Value Then _
                            Return 0 Else Return 1
                    Case "ST1", "ST2", "ST3", "ST4", "ST5", "ST6", "ST7", "ST8" 'ＳＴは時間のため、１桁送り
                        If dgdStep.Item(COL_STX_BLIND, intstepNo - 1).Value Then _
                            Return 0 Else Return 1
                End Select
            End If
        End Get
    End Property

    ''' <summary>
    ''' [R]オブジェクトのコンボボックス内容
    ''' </summary>
    Public ReadOnly Property ComboInfo() As COMBO_INFO()
        Get
            Dim intIdx As Integer
            Dim intIdx2 As Integer
            ' One entry per system command, in mstrCommand order. Each entry copies the first four
            ' combo item lists, the four selected indices, the numeric value and the limit of the
            ' matching edit control.
            Dim objList(mstrCommand.Length - 1) As COMBO_INFO

            For intIdx = 0 To objList.Length - 1
                objList(intIdx).strCommand = mstrCommand(intIdx)
                objList(intIdx).strCaption = mstrCaption(intIdx)
                objList(intIdx).intComboCount = mctrlValue(intIdx).ComboCount
                objList(intIdx).strItems1 = mctrlValue(intIdx).ComboValue(0)
                objList(intIdx).strItems2 = mctrlValue(intIdx).ComboValue(1)
                objList(intIdx).strItems3 = mctrlValue(intIdx).ComboValue(2)
                objList(intIdx).strItems4 = mctrlValue(intIdx).ComboValue(3)

                ' Each entry gets its own four-slot index array (0 to 3), filled from the
                ' control's four combos.
                ReDim objList(intIdx).intSelectedIndex(3)
                For intIdx2 = 0 To 3
                    objList(intIdx).intSelectedIndex(intIdx2) = mctrlValue(intIdx).IsComboSelectedIndex(intIdx2)
                Next

                objList(intIdx).decNUDValue = mctrlValue(intIdx).IsNumericValue
                objList(intIdx).nudLimit = mctrlValue(intIdx).LimitParam
            Next
            Return objList
        End Get
    End Property

#End Region

#Region " メニュー・CONTROLBOX処理 "
    '''<summary>
    '''ASB,SS,STグリッドアイテムがクリックされたとき
    '''</summary>
    '''<param name="sender">[in]sender</param>
    '''<param name="e">[in]イベント引数</param>
    Private Sub dgdStep_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgdStep.CellClick
        If e.ColumnIndex >= 0 Then
            If e.RowIndex < 0 Then Exit Sub
            ' Combo columns (bank, hours, minutes) open their drop-down on the first click,
            ' instead of needing one click to enter edit mode and another to open the list.
            If TypeOf (dgdStep.Columns(e.ColumnIndex)) Is NotWheelDataGridViewComboBoxColumn Then
                'SBx
                dgdStep.BeginEdit(False)
                ' EditingControl is only of this type when the cell actually entered edit mode.
                ' BeginEdit does nothing on read-only columns, as during key lock, so the result
                ' can be Nothing.
                Dim comboBox As NotWheelDataGridViewComboBoxEditControl = TryCast(dgdStep.EditingControl, NotWheelDataGridViewComboBoxEditControl)
                If comboBox IsNot Nothing Then
                    ' ドロップダウンリストを表示する
                    comboBox.DroppedDown = True
                End If
            End If
        End If
    End Sub

    '''<summary>
    '''ASB,SS,STグリッドからフォーカスが離れたとき
    '''</summary>
    '''<param name="sender">[in]sender</param>
    '''<param name="e">[in]イベント引数</param>
    Private Sub dgdStep_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgdStep.LostFocus
        ' Removes the highlight so that no step cell looks selected once focus moves elsewhere.
        dgdStep.ClearSelection()
    End Sub

    '''<summary>
    '''ASBが項目チェック終了時の処理
    '''</summary>
    '''<param name="sender">[in]sender</param>
    '''<param name="e">[in]イベント引数</param>
    Private Sub dgdStep_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgdStep.CellValidating
        ' Writes made during RefleshValue and OnStepNumChanged are not validated, so reformatting
        ' a cell there cannot raise an input message.
        If mblnRefleshFlg = True Then
            Exit Sub
        End If
        If mblnInitialize Or e.ColumnIndex < 0 Or e.RowIndex < 0 Then
            Exit Sub
        End If
        Dim strItem As String = Convert.ToString(e.FormattedValue)
        '####################################################
        ' ASB1～ASB8の対象設定を行う
        ' ASB1～ASB8の数値入力を行う
        '####################################################
        Select Case e.ColumnIndex
            ' Only the SV text column needs checking; checkbox and combo cells can only hold their
            ' own values.
            Case COL_SSX_VALUE
                'SSx設定値
                Dim decItem As Decimal = New Decimal(111)
                ' Decimal.TryParse uses the current culture. Example: "12.5" fails to parse where
                ' the decimal separator is a comma.
                If Not Decimal.TryParse(strItem, decItem) Then
                    Dim strMsg As String
                    Dim strCaption As String
                    Dim objGrid As DataGridView = CType(sender, DataGridView)
                    strMsg = String.Empty
                    strCaption = String.Empty
                    If gintOsLanguage = OS_LANGUAGE.JPN Then
                        strMsg = objGrid.Rows(e.RowIndex).HeaderCell.Value.ToString + "," + "SVの入力値が不正です。"
                        strCaption = "入力確認"
                    Else
                        strMsg = objGrid.Rows(e.RowIndex).HeaderCell.Value.ToString + "," + "SV Configred data is incorrect."
                        strCaption = "Check input"
                    End If

                    'メッセージボックスを表示する
                    'アイコンは情報アイコン、ボタンは[OK]ボタン
                    MessageBox.Show(strMsg, strCaption, _
                        MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    ' Cancelling keeps the invalid text in the cell and keeps focus there, so
                    ' CellValueChanged does not receive unparsable SV text typed by the user.
                    e.Cancel = True

                    Exit Sub
                End If
        End Select
    End Sub

    '''<summary>
    '''ASB,SS,STグリッドの値が変わったとき（一度だけ発生）
    '''</summary>
    '''<param name="sender">[in]sender</param>
    '''<param name="e">[in]イベント引数</param>
    Private Sub dgdStep_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgdStep.CellValueChanged
        ' Same guards as CellValidating: changes made while redrawing or rebuilding rows are
        ' ignored here.
        If mblnRefleshFlg = True Then
            Exit Sub
        End If
        If mblnInitialize Or e.RowIndex < 0 Or e.ColumnIndex < 0 Then
            Exit Sub
        End If

        Dim decTemp As Decimal
        '####################################################
        ' ASB1～ASB8の対象設定を行う
        ' ASB1～ASB8の数値入力を行う
        '####################################################
        Select Case e.ColumnIndex
            ' Toggling a select box only recolours that cell yellow or white and returns without a
            ' refresh; the blind cases return the same way.
            Case COL_SBX_SELECT
                'SBx
                Call SetGridStepCellBackColor(e.RowIndex, 0, SEND_STATUS.IDLE)
                Exit Sub
            ' Bank index and both time parts are written into the limit class as strings.
            ' RefleshValue at the end of this method then redraws every control and cell from
            ' GetSEt22Param.
            Case COL_SBX_VALUE
                'SBx
                mclsLimitParam.IdxSBx(e.RowIndex) = dgdStep.Item(COL_SBX_VALUE, e.RowIndex).Value.ToString
            Case COL_SBX_BLIND
                'SBxブラインド
                Exit Sub
            ' The SV is rounded to the step's decimal places and clamped to its limits, with a
            ' message. Example with the defaults (0 to 1200, no decimals): typing 1500.4 rounds to
            ' 1500, is cut to 1200 and shows the upper-limit message.
            Case COL_SSX_VALUE
                'SSx設定値
                decTemp = Math.Round(Decimal.Parse(dgdStep.Item(COL_SSX_VALUE, e.RowIndex).Value.ToString) _
                                                              , mudtSSxLimit(e.RowIndex).intDecimalPlaces)

                If decTemp > mudtSSxLimit(e.RowIndex).decMax Then
                    decTemp = mudtSSxLimit(e.RowIndex).decMax
                    Dim strMsg As String = String.Empty
                    Dim strCaption As String = String.Empty
                    If gintOsLanguage = OS_LANGUAGE.JPN Then
                        ' Under late binding, e.RowIndex + CStr(1) adds the string "1" as a
                        ' number, so row 0 reports "SV1".
                        strMsg = "SV" & CStr(e.RowIndex + CStr(1).ToString) & "の範囲が上限" & mudtSSxLimit(e.RowIndex).decMax.ToString() & "を超えました。"
                        strCaption = "編集"
                    Else
                        strMsg = "The range of the SV" & CStr(e.RowIndex + CStr(1).ToString) & " had exceeded the upper " & mudtSSxLimit(e.RowIndex).decMax.ToString() & " limit."
                        strCaption = "Edit"
                    End If
                    MessageBox.Show(strMsg, strCaption,
                       MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ElseIf decTemp < mudtSSxLimit(e.RowIndex).decMin Then
                    decTemp = mudtSSxLimit(e.RowIndex).decMin
                    Dim strMsg As String = String.Empty
                    Dim strCaption As String = String.Empty
                    If gintOsLanguage = OS_LANGUAGE.JPN Then
                        strMsg = "SV" & CStr(e.RowIndex + CStr(1).ToString) & "の範囲が下限" & mudtSSxLimit(e.RowIndex).decMin.ToString() & "を超えました。"
                        strCaption = "編集"
                    Else
                        strMsg = "The range of the SV" & CStr(e.RowIndex + CStr(1).ToString) & " had exceeded the lower " & mudtSSxLimit(e.RowIndex).decMin.ToString() & " limit."
                        strCaption = "Edit"
                    End If
                    MessageBox.Show(strMsg, strCaption,
                       MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If


                '２重に実行されない事
                If mblnSSxEditEnd = True Then
                    Exit Sub
                End If
                ' Writing the formatted value back two lines below raises CellValueChanged again
                ' for the same cell. In that nested call the value is re-rounded and already in
                ' range, and this flag makes it leave before storing or writing a second time.
                mblnSSxEditEnd = True

                ' The clamped value is stored and then shown again in the step's format, e.g.
                ' "1200".
                mclsLimitParam.ValSSx(e.RowIndex) = decTemp
                dgdStep.Item(COL_SSX_VALUE, e.RowIndex).Value = Format(decTemp, CreateFormatFilter(mudtSSxLimit(e.RowIndex).intDecimalPlaces))

                mblnSSxEditEnd = False
            Case COL_SSX_SELECT
                'SSx
                Call SetGridStepCellBackColor(e.RowIndex, 1, SEND_STATUS.IDLE)
                Exit Sub
            Case COL_SSX_BLIND
                'SSxブラインド
                Exit Sub
            Case COL_STX_SELECT
                'STx
                Call SetGridStepCellBackColor(e.RowIndex, 2, SEND_STATUS.IDLE)
                Exit Sub
            Case COL_STX_VALUE
                'STx
                mclsLimitParam.IdxSTx(e.RowIndex, 0) = dgdStep.Item(COL_STX_VALUE, e.RowIndex).Value.ToString
            Case COL_STX_VALUE1
                mclsLimitParam.IdxSTx(e.RowIndex, 1) = dgdStep.Item(COL_STX_VALUE1, e.RowIndex).Value.ToString
            Case COL_STX_BLIND
                'STxブラインド
                Exit Sub
        End Select
        ' Reached only after bank, SV or time changes. Every control and cell is redrawn from the
        ' values now held in the limit class.
        Call RefleshValue()
        Return
    End Sub

    '''<summary>
    '''フォームの使用可能プロパティが変更されたとき
    '''</summary>
    '''<param name="sender">[in]sender</param>
    '''<param name="e">[in]イベント引数</param>
    Private Sub fWnd200SEt23_EnabledChanged(sender As Object, e As System.EventArgs) Handles Me.EnabledChanged
        ' Enabling or disabling the form passes the same state to the blind and function controls
        ' through ControlEnabled; disabling also resets the status colours.
        ControlEnabled = Me.Enabled
    End Sub

    '''<summary>
    '''フォームロード時処理
    '''</summary>
    '''<param name="sender">[in]sender</param>
    '''<param name="e">[in]イベント引数</param>
    Private Sub fWnd200SEt23_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'OS言語にあったキャプション設定
        Me.Text = grpBase.Text
        ' Tells the blind control which setting number it belongs to.
        ctrlBlind.SetNo = "22"                                      'ブラインドコントロールにSetNo登録
    End Sub

    '''<summary>
    '''キーロック状態が変更されたとき
    '''</summary>
    '''<param name="intKeyLoc">[in]キーロック状態</param>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        ' Only the value 1 locks, and any other value unlocks. Locking clears the edit controls'
        ' KeyLockEnabled, disables dgdBlind, makes every step column read-only and records the
        ' state for the grey overlay in dgdStep_Paint.
        Dim blnVal As Boolean
        Dim i As Integer

        'キーロックにより操作を禁止
        For i = 0 To mctrlValue.Length - 1
            'キーロックの時（１）
            If intKeyLoc = 1 Then
                'キーロック設定
                mctrlValue(i).KeyLockEnabled = False
            Else
                'キーロック解除
                mctrlValue(i).KeyLockEnabled = True
            End If
        Next

        'キーロックによりデータグリッドを禁止
        If intKeyLoc = 1 Then
            'キーロック
            dgdBlind.Enabled = False
            For Each objCol As DataGridViewColumn In dgdStep.Columns
                ' The all-blind and all-select handlers test these read-only flags. Under key lock
                ' they leave step blind boxes untouched and set step select boxes to False.
                objCol.ReadOnly = True
            Next
            mintGridKeyLoc = 1
        Else
            'キーロック解除
            dgdBlind.Enabled = True
            For Each objCol As DataGridViewColumn In dgdStep.Columns
                objCol.ReadOnly = False
            Next
            mintGridKeyLoc = 0
        End If

        'キーロック解除の時（０）のとき、ブラインドを有効
        blnVal = IIf(intKeyLoc = 1, False, True)

        '機能ボタン制御
        ctrlFunction.KeyLoc = blnVal

        '全ブラインド制御
        ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    '''<summary>
    '''メニューのチェック状態が変わったとき
    '''</summary>
    '''<param name="strCaption">[in]メニューのキャプション</param>
    '''<param name="blnChecked">[in]チェック値</param>
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, _
                                                        ByVal blnChecked As Boolean) _
                                                        Handles mfrmMdiMain.OnMenuCheckedStatusChanged

        Dim intIdx As Integer

        ' Menu captions are matched against mstrSettingCaption. Index 4 ("STEP*") shows or hides
        ' the step grids, and the other captions show or hide one system control each.
        intIdx = Array.IndexOf(mstrSettingCaption, strCaption)

        If intIdx = 4 Then
            Dim i As Integer
            ' Hiding the step grid also unchecks every step select box, so SelectState and
            ' IsSelected report hidden steps as not selected.
            If blnChecked = False Then

                For i = 0 To dgdStep.Rows.Count - 1
                    If dgdStep.Item(COL_SBX_SELECT, i).Value Then
                        dgdStep.Item(COL_SBX_SELECT, i).Value = False
                    End If

                    If dgdStep.Item(COL_SSX_SELECT, i).Value Then
                        dgdStep.Item(COL_SSX_SELECT, i).Value = False
                    End If

                    If dgdStep.Item(COL_STX_SELECT, i).Value Then
                        dgdStep.Item(COL_STX_SELECT, i).Value = False
                    End If
                Next

            End If
            dgdBlind.Visible = blnChecked
            dgdStep.Visible = blnChecked
            dgdStep.BringToFront()
            btnGridHelp.Visible = blnChecked
            ' mblnGridVisible decides whether the all-select and all-blind handlers touch the grid
            ' at all.
            mblnGridVisible = blnChecked
        Else
            ' Unknown captions give index -1 and are ignored.
            If intIdx >= 0 Then
                mctrlValue(intIdx).ControlVisible = blnChecked

                Call EditIfVisebled(mctrlValue)
            End If
        End If
    End Sub

#End Region

#Region " パラメータ値変更処理 "
    '''<summary>
    '''コンボ選択が変更されたとき
    '''</summary>
    '''<param name="sender">[in]sender</param>
    '''<param name="e">[in]イベント引数</param>
    '''<param name="intComboIndex">[in]コンボ番号</param>
    '''<param name="intSelectedIndex">[in]選択値インデックス</param>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As System.Object, _
                                                       ByVal e As System.EventArgs, _
                                                       ByVal intComboIndex As Integer, _
                                                       ByVal intSelectedIndex As Integer)
        ' Ignored during RefleshValue, whose own combo assignments would otherwise come back here
        ' and start another refresh.
        If mblnRefleshFlg = True Then
            Exit Sub
        End If
        Dim objEditIf As uEditIfControl
        Dim intNo As Integer
        Dim objController As New cSystemDef

        objEditIf = sender

        intNo = objController.IsContorlNo(objEditIf.Name)

        '選択されているコントロールにより処理分岐
        If Not mclsLimitParam Is Nothing Then
            ' Only the EST control carries a combo. Its selected value string is stored in the
            ' limit class before the redraw.
            Select Case objController.IsContorlNo(objEditIf.Name)
                Case IDX_EST
                    'EST
                    mclsLimitParam.IdxEST = mctrlValue(IDX_EST).IsComboValueString
            End Select
        End If


        Call RefleshValue()
        Return
    End Sub

    '''<summary>
    '''数値が変更されたとき
    '''</summary>
    '''<param name="sender">[in]sender</param>
    '''<param name="e">[in]イベント引数</param>
    '''<param name="decValue">[in]値</param>
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs, _
                                                    ByVal decValue As Decimal)
        ' Ignored during RefleshValue, which sets these numeric values itself through
        ' SetNumericValue and IsNumericValue.
        If mblnRefleshFlg = True Then
            Exit Sub
        End If
        Dim objEditIf As uEditIfControl
        Dim intNo As Integer
        Dim objController As New cSystemDef

        objEditIf = sender
        intNo = objController.IsContorlNo(objEditIf.Name)

        '選択されているコントロールにより処理分岐
        If Not mclsLimitParam Is Nothing Then
            Select Case objController.IsContorlNo(objEditIf.Name)
                ' A new SPN changes the step count. RefleshValue then resizes the grid through
                ' OnStepNumChanged and rebuilds the EST list from the new count. RST and SC are
                ' only stored.
                Case IDX_SPN
                    'SPN
                    mclsLimitParam.ValSPN = mctrlValue(IDX_SPN).IsNumericValue
                Case IDX_RST
                    'RST
                    mclsLimitParam.ValRST = mctrlValue(IDX_RST).IsNumericValue
                Case IDX__SC
                    'SC
                    mclsLimitParam.ValSC = mctrlValue(IDX__SC).IsNumericValue
            End Select
        End If
        Call RefleshValue()
        Return
    End Sub

    '''<summary>
    '''機能選択チェックが変更されたとき
    '''</summary>
    '''<param name="sender">[in]sender</param>
    '''<param name="e">[in]イベント引数</param>
    Private Sub mctrlValue_OnSelectCheckedChanged(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs)
    End Sub

    '''<summary>
    '''ブラインドチェックが変更されたとき
    '''</summary>
    '''<param name="sender">[in]sender</param>
    '''<param name="e">[in]イベント引数</param>
    Private Sub mctrlValue_OnBlindCheckedChanged(ByVal sender As System.Object, _
                                                  ByVal e As System.EventArgs)
    End Sub

    '''<summary>
    '''ヘルプボタンがクリックされたとき
    '''</summary>
    '''<param name="sender">[in]sender</param>
    '''<param name="e">[in]イベント引数</param>
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As System.Object, _
                                                      ByVal e As System.EventArgs)
        Dim strCtrlName As String
        Dim intNo As Integer
        Dim intPageNo As Integer
        Dim intScrollPoint As Integer

        strCtrlName = CType(sender, uEditIfControl).Name
        ' The control number comes from the last two characters of its Name; e.g. ctrlValue02
        ' gives 2. Number 0 (SPN) opens page 76, and 1 to 3 (RST, EST, SC) open page 78.
        intNo = CType(strCtrlName.Substring(strCtrlName.Length - 2, 2), Integer)

        'ページナンバー割り振り
        intPageNo = 76
        intScrollPoint = 0

        If intNo >= 1 And intNo <= 3 Then
            intPageNo = intPageNo + 2
        End If

        'ヘルプフォーム初期化>ページ指定・表示
        gdlgHelp.Hide()
        gdlgHelp.PageNo = intPageNo
        gdlgHelp.ScrollPoint = intScrollPoint
        gdlgHelp.Show()
    End Sub

    '''<summary>
    '''データDPが変わったとき
    '''</summary>
    '''<param name="intValDP">[in]データ配列</param>
    Private Sub mfrmBank_OnValDPChanged(ByVal intValDP() As Integer) Handles mfrmBank.OnValDPChanged
        ' The bank form's decimal-place array is stored here. ParamReceivedComplete uses it to
        ' scale received SV values by the bank each step selects.
        mclsLimitParam.BnkDP = intValDP
    End Sub

    '''<summary>
    '''データINP1が変わったとき
    '''</summary>
    '''<param name="intValINP1">[in]データ配列</param>
    Private Sub mfrmBank_OnValINP1Changed(ByVal intValINP1() As Integer) Handles mfrmBank.OnValINP1Changed
        ' Like the other bank handlers, this passes the array from the bank form to the limit
        ' class as received.
        mclsLimitParam.BnkINP1 = intValINP1
    End Sub

    '''<summary>
    '''データSLHが変わったとき
    '''</summary>
    '''<param name="decValSLH">[in]データ配列</param>
    Private Sub mfrmBank_OnValSLHChanged(ByVal decValSLH() As Decimal) Handles mfrmBank.OnValSLHChanged
        mclsLimitParam.BnkSLH = decValSLH
    End Sub

    '''<summary>
    '''データSLLが変わったとき
    '''</summary>
    '''<param name="decValSLL">[in]データ配列</param>
    Private Sub mfrmBank_OnValSLLChanged(ByVal decValSLL() As Decimal) Handles mfrmBank.OnValSLLChanged
        mclsLimitParam.BnkSLL = decValSLL
    End Sub

    '''<summary>
    '''Verが変わったとき
    '''</summary>
    '''<param name="intWorkVer">[in]バージョン</param>
    Private Sub mclsTypeParam_OnValChanged_Ver(ByVal intWorkVer As WORK_VER) Handles mclsTypeParam.OnValChanged_Ver
        Dim blnEnabled As Boolean = True
        Dim intIdx As Integer

        ' Only Ver3_xxUpper enables editing. Any other version disables all four system controls
        ' and both grids, clears every step select and blind box, and unchecks the overall blind
        ' control.
        If intWorkVer <> WORK_VER.Ver3_xxUpper Then
            blnEnabled = False
        End If

        For intIdx = 0 To mctrlValue.Length - 1
            mctrlValue(intIdx).Enabled = blnEnabled
        Next
        GridEnabled = blnEnabled
        If Not blnEnabled Then
            ctrlBlind.IsBlindChecked = blnEnabled
        End If

    End Sub

    Private Property GridEnabled As Boolean
        Get
            Return dgdStep.Enabled
        End Get
        Set(value As Boolean)
            ' Disabling first clears the six checkbox columns of every row, so a disabled grid
            ' reports nothing selected or blinded. Enabling leaves the boxes as they are.
            If Not value Then
                For iCnt As Integer = 0 To dgdStep.Rows.Count - 1
                    dgdStep(COL_SBX_SELECT, iCnt).Value = False
                    dgdStep(COL_SBX_BLIND, iCnt).Value = False
                    dgdStep(COL_SSX_SELECT, iCnt).Value = False
                    dgdStep(COL_SSX_BLIND, iCnt).Value = False
                    dgdStep(COL_STX_SELECT, iCnt).Value = False
                    dgdStep(COL_STX_BLIND, iCnt).Value = False
                Next
            End If
            dgdBlind.Enabled = value
            dgdStep.Enabled = value

        End Set

    End Property

    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) _
     Handles ctrlFunction.OnAllBlindFunction_Click
        Dim i As Integer

        ' Ignored while mblnInitialize is True, which includes the period before the first
        ' OnStepNumChanged call.
        If mblnInitialize Then
            Exit Sub
        End If

        '***< カスタムコントロール群に操作を行う >--------------
        For i = 0 To mctrlValue.Length - 1
            ' Only controls that are visible and whose select box is enabled are changed.
            If mctrlValue(i).ControlVisible Then
                If mctrlValue(i).SelectEnabled Then
                    mctrlValue(i).IsBlindChecked = blnChecked
                End If
            End If
        Next

        '***< Gridに操作を行う >--------------
        If mblnGridVisible Then
            For i = 0 To dgdStep.Rows.Count - 1
                ' Blind columns 2, 5 and 9 are skipped while read-only, that is, under key lock. A
                ' hidden grid (mblnGridVisible False) is not touched at all.
                If dgdStep.Columns(2).ReadOnly = False Then
                    dgdStep.Item(COL_SBX_BLIND, i).Value = blnChecked
                End If

                If dgdStep.Columns(5).ReadOnly = False Then
                    dgdStep.Item(COL_SSX_BLIND, i).Value = blnChecked
                End If

                If dgdStep.Columns(9).ReadOnly = False Then
                    dgdStep.Item(COL_STX_BLIND, i).Value = blnChecked
                End If
            Next
        End If

        '***< すべてブラインドの操作を行う >--------------
        ctrlBlind.IsBlindChecked = blnChecked
    End Sub

    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) _
     Handles ctrlFunction.OnAllSelectFunction_Click
        Dim i As Integer

        If mblnInitialize Then
            Exit Sub
        End If

        '***< カスタムコントロール群に操作を行う >--------------
        If Not mctrlValue Is Nothing Then
            For i = 0 To mctrlValue.Length - 1
                If mctrlValue(i).ControlVisible Then
                    If mctrlValue(i).SelectEnabled Then
                        mctrlValue(i).IsSelectChecked = blnChecked
                    Else
                        mctrlValue(i).IsSelectChecked = False
                    End If
                End If
            Next
        End If

        '***< Gridに操作を行う >--------------
        If mblnGridVisible Then
            ' A disabled grid (wrong version) cannot be selected, but it can still be cleared.
            If blnChecked AndAlso dgdStep.Enabled = False Then
                Exit Sub
            End If

            For i = 0 To dgdStep.Rows.Count - 1
                ' Writable select columns take the new state, and read-only ones (key lock) are
                ' forced to False. Example: under key lock, selecting all leaves every step
                ' unselected.
                If dgdStep.Columns(0).ReadOnly = False Then
                    dgdStep.Item(COL_SBX_SELECT, i).Value = blnChecked
                Else
                    dgdStep.Item(COL_SBX_SELECT, i).Value = False
                End If

                If dgdStep.Columns(3).ReadOnly = False Then
                    dgdStep.Item(COL_SSX_SELECT, i).Value = blnChecked
                Else
                    dgdStep.Item(COL_SSX_SELECT, i).Value = False
                End If

                If dgdStep.Columns(6).ReadOnly = False Then
                    dgdStep.Item(COL_STX_SELECT, i).Value = blnChecked
                Else
                    dgdStep.Item(COL_STX_SELECT, i).Value = False
                End If
            Next
        End If
    End Sub

    '''<summary>
    '''通信結果通知（成功表示）
    '''</summary>
    '''<param name="strCommand">[in]コマンド</param>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError

        Dim intIdx As Integer

        ' The command is looked up first among the system commands, whose control shows the status
        ' itself, and then among the 24 step commands.
        intIdx = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            'システムパラメータ
            mctrlValue(intIdx).SendStatus = SEND_STATUS.GET_NG
        Else
            intIdx = Array.IndexOf(mstrStepCommand, strCommand)
            'ステップパラメータ
            If intIdx >= 0 Then
                ' The third character is the step digit; e.g. "SS3" gives row 2. The item letters
                ' pick the SB, SS or ST select cell to colour lime.
                intIdx = CType(strCommand.Substring(2, 1), Integer) - 1
                Select Case strCommand
                    Case "SB1", "SB2", "SB3", "SB4", "SB5", "SB6", "SB7", "SB8"
                        Call SetGridStepCellBackColor(intIdx, 0, SEND_STATUS.GET_NG)
                    Case "SS1", "SS2", "SS3", "SS4", "SS5", "SS6", "SS7", "SS8"
                        Call SetGridStepCellBackColor(intIdx, 1, SEND_STATUS.GET_NG)
                    Case "ST1", "ST2", "ST3", "ST4", "ST5", "ST6", "ST7", "ST8" 'ＳＴは時間のため、１桁送り
                        Call SetGridStepCellBackColor(intIdx, 2, SEND_STATUS.GET_NG)
                End Select
            End If
        End If

    End Sub

    '''<summary>
    '''通信結果通知（失敗表示）
    '''</summary>
    '''<param name="strCommand">[in]コマンド</param>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError

        Dim intIdx As Integer

        intIdx = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            'システムパラメータ
            mctrlValue(intIdx).SendStatus = SEND_STATUS.SET_NG
        Else
            intIdx = Array.IndexOf(mstrStepCommand, strCommand)
            'ステップパラメータ
            If intIdx >= 0 Then
                ' Same mapping as in mctrlMain_OnGetParamError, but the cell is coloured red.
                intIdx = CType(strCommand.Substring(2, 1), Integer) - 1
                Select Case strCommand
                    Case "SB1", "SB2", "SB3", "SB4", "SB5", "SB6", "SB7", "SB8"
                        Call SetGridStepCellBackColor(intIdx, 0, SEND_STATUS.SET_NG)
                    Case "SS1", "SS2", "SS3", "SS4", "SS5", "SS6", "SS7", "SS8"
                        Call SetGridStepCellBackColor(intIdx, 1, SEND_STATUS.SET_NG)
                    Case "ST1", "ST2", "ST3", "ST4", "ST5", "ST6", "ST7", "ST8" 'ＳＴは時間のため、１桁送り
                        Call SetGridStepCellBackColor(intIdx, 2, SEND_STATUS.SET_NG)
                End Select
            End If
        End If
    End Sub
#End Region

#Region " パラメータ表示処理 "

    '''<summary>
    '''全パラメータを設定する
    '''</summary>
    '''<param name="strData">[in]データ配列</param>
    '''<param name="intBlind">[in]ブラインドフラグ配列</param>
    '''<param name="intExec">[in]実行フラグ配列</param>
    Public Sub ParamReceivedComplete(ByVal strData() As String, _
                                     ByVal intBlind() As Integer, _
                                     ByVal intExec() As Integer)
        Dim clsCommonte As New cSystemDef
        Dim intRow As Integer
        Dim intIdx As Integer
        Dim strMsg As String
        Dim strCaption As String
        Dim sb As Text.StringBuilder
        Dim strHex As String

        ' The three arrays run in parallel and are indexed by the position that
        ' mctrlMain.IsSendCommandIndex reports for each command. Only items whose select box is
        ' checked are read.
        Try

            '########################################
            ' SPNはデータ数を確定するため、最初に設定
            '########################################
            '***< SPN >--------------------------------------------------------------------------------
            '< データ >--------------------------------------------------
            If mctrlValue(IDX_SPN).IsSelectChecked Then
                ' SPN is read first because its new value bounds the step loop below.
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_SPN))
                ' After each read, the blind box takes ConvBoolean of the blind flag, and the
                ' select box takes the negation of ConvBoolean of the execution flag. The same
                ' pattern repeats for every item below.
                mclsLimitParam.ValSPN = Decimal.Parse(strData(intIdx))

                '< ブラインド >-----------------------------------------------
                mctrlValue(IDX_SPN).IsBlindChecked = clsCommonte.ConvBoolean(intBlind(intIdx))
                '< 実行状況(SELECT) >-----------------------------------------------
                mctrlValue(IDX_SPN).IsSelectChecked = Not clsCommonte.ConvBoolean(intExec(intIdx))
            End If
            '***< その他パラメータを設定 >-------------------------------------------------------------
            '***< RST >--------------------------------------------------------------------------------
            '< データ >--------------------------------------------------
            If mctrlValue(IDX_RST).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_RST))
                mclsLimitParam.ValRST = Decimal.Parse(strData(intIdx))
                '< ブラインド >-----------------------------------------------
                mctrlValue(IDX_RST).IsBlindChecked = clsCommonte.ConvBoolean(intBlind(intIdx))
                '< 実行状況(SELECT) >-----------------------------------------------
                mctrlValue(IDX_RST).IsSelectChecked = Not clsCommonte.ConvBoolean(intExec(intIdx))
            End If

            '***< EST >--------------------------------------------------------------------------------
            '< データ >--------------------------------------------------
            If mctrlValue(IDX_EST).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_EST))
                ' EST arrives as a number and is stored as its plain integer text; e.g. "00003"
                ' becomes "3".
                mclsLimitParam.IdxEST = Integer.Parse(strData(intIdx)).ToString
                '< ブラインド >-----------------------------------------------
                mctrlValue(IDX_EST).IsBlindChecked = clsCommonte.ConvBoolean(intBlind(intIdx))
                '< 実行状況(SELECT) >-----------------------------------------------
                mctrlValue(IDX_EST).IsSelectChecked = Not clsCommonte.ConvBoolean(intExec(intIdx))
            End If


            '***< Sc >--------------------------------------------------------------------------------
            '< データ >--------------------------------------------------
            If mctrlValue(IDX__SC).IsSelectChecked Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__SC))
                mclsLimitParam.ValSC = Decimal.Parse(strData(intIdx))
                '< ブラインド >-----------------------------------------------
                mctrlValue(IDX__SC).IsBlindChecked = clsCommonte.ConvBoolean(intBlind(intIdx))
                '< 実行状況(SELECT) >-----------------------------------------------
                mctrlValue(IDX__SC).IsSelectChecked = Not clsCommonte.ConvBoolean(intExec(intIdx))
            End If

            '********************************************************************************************
            '***< ステップ内容 >-------------------------------------------------------------------
            '********************************************************************************************
            For intRow = 0 To mclsLimitParam.ValSPN - 1
                ' The loop runs to SPN-1 but stops early at the grid's row count, because no rows
                ' are added here.
                If dgdStep.RowCount - 1 < intRow Then Exit For
                '先頭画面はRowHeaderを変更
                dgdStep.Rows(intRow).HeaderCell.Value = "Step" & Format(intRow + 1, "00")

                '***< SBx >--------------------------------------------------------------------------------
                '< データ >--------------------------------------------------
                If dgdStep.Item(COL_SBX_SELECT, intRow).Value Then
                    ' Step r's commands sit at r*3, r*3+1 and r*3+2 in mstrStepCommand; e.g. row 1
                    ' uses SB2, SS2 and ST2 at 3, 4 and 5.
                    intIdx = mctrlMain.IsSendCommandIndex(mstrStepCommand(intRow * MAX_STEP_PARAM))

                    dgdStep.Item(COL_SBX_SELECT, intRow).Value = Not clsCommonte.ConvBoolean(intExec(intIdx))
                    ' The bank index is stored as plain integer text; e.g. "00002" becomes "2".
                    mclsLimitParam.IdxSBx(intRow) = Integer.Parse(strData(intIdx)).ToString

                    '< ブラインド >-----------------------------------------------
                    dgdStep.Item(COL_SBX_BLIND, intRow).Value = clsCommonte.ConvBoolean(intBlind(intIdx))

                    '送信失敗SBX結果色を白にする
                    Call SetGridStepCellBackColor(intRow, 0, SEND_STATUS.IDLE)
                End If

                '***< SSx >--------------------------------------------------------------------------------
                '< データ >--------------------------------------------------
                If dgdStep.Item(COL_SSX_SELECT, intRow).Value Then

                    intIdx = mctrlMain.IsSendCommandIndex(mstrStepCommand(intRow * MAX_STEP_PARAM + 1))

                    dgdStep.Item(COL_SSX_SELECT, intRow).Value = Not clsCommonte.ConvBoolean(intExec(intIdx))

                    If strData(intIdx).Equals(String.Empty) = False Then
                        If mclsLimitParam.BnkDP Is Nothing Then
                            ' A received SV is an integer scaled by decimal places. Without
                            ' per-bank data it is multiplied by 10^-ValDP; otherwise it uses the
                            ' decimal places of the bank in IdxSBx for this row, which may have
                            ' just been updated above. Example: "00123" with one place gives 12.3.
                            mclsLimitParam.ValSSx(intRow) = Decimal.Parse(strData(intIdx)) * (10 ^ (mclsLimitParam.ValDP * -1))
                        Else
                            mclsLimitParam.ValSSx(intRow) = Decimal.Parse(strData(intIdx)) * (10 ^ (mclsLimitParam.BnkDP(Integer.Parse(mclsLimitParam.IdxSBx(intRow))) * -1))
                        End If
                    Else
                        ' An empty field leaves the stored SV unchanged and shows a read error for
                        ' that step. The blind flag and the colour below are still applied.
                        sb = New System.Text.StringBuilder
                        strCaption = String.Empty
                        If gintOsLanguage = OS_LANGUAGE.JPN Then
                            sb.AppendLine("SEt22ステップSV" & (intRow + 1).ToString & "の読込に失敗しました。")
                            strCaption = "読込エラー"
                        Else
                            sb.AppendLine("SEt22　StepSV" & (intRow + 1).ToString & "read error.")
                            strCaption = "read error"
                        End If
                        MessageBox.Show(sb.ToString, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If


                    '< ブラインド >-----------------------------------------------
                    dgdStep.Item(COL_SSX_BLIND, intRow).Value = clsCommonte.ConvBoolean(intBlind(intIdx))

                    '送信失敗SSx結果色を白にする
                    Call SetGridStepCellBackColor(intRow, 1, SEND_STATUS.IDLE)
                End If

                '***< STx >--------------------------------------------------------------------------------
                '< データ >--------------------------------------------------
                If dgdStep.Item(COL_STX_SELECT, intRow).Value Then

                    intIdx = mctrlMain.IsSendCommandIndex(mstrStepCommand(intRow * MAX_STEP_PARAM + 2))
                    ' The time arrives as hours and minutes in one number. Padding it to four
                    ' digits and splitting the result in two gives the parts: "00530" → 530 →
                    ' "0530" → hours 5, minutes 30, which matches what GetValue sends.
                    strHex = Format(Int32.Parse(strData(intIdx)), "0000")

                    dgdStep.Item(COL_STX_SELECT, intRow).Value = Not clsCommonte.ConvBoolean(intExec(intIdx))

                    mclsLimitParam.IdxSTx(intRow, 0) = Integer.Parse(strHex.Substring(0, 2)).ToString
                    mclsLimitParam.IdxSTx(intRow, 1) = Integer.Parse(strHex.Substring(2, 2)).ToString

                    '< ブラインド >-----------------------------------------------
                    dgdStep.Item(COL_STX_BLIND, intRow).Value = clsCommonte.ConvBoolean(intBlind(intIdx))

                    '送信失敗STx結果色を白にする
                    Call SetGridStepCellBackColor(intRow, 2, SEND_STATUS.IDLE)
                End If

            Next

            '***< ＢＫH系 >--------------------------------------------------------------------------------
            '***< その他パラメータを設定 >-------------------------------------------------------------
            '< データ >--------------------------------------------------
            intIdx = mctrlMain.IsSendCommandIndex("022")
            ' The overall blind box follows the blind flag of the "022" command.
            ctrlBlind.IsBlindChecked = clsCommonte.ConvBoolean(intBlind(intIdx))

        Catch ex As Exception
            ' Any exception, such as an unparsable field or an index outside the arrays, stops the
            ' load where it occurred and shows one message with the exception text and the form
            ' name. Values already stored stay in the limit class.
            If gintOsLanguage = OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" + vbCrLf + _
                                            "表示の更新ができません。" + vbCrLf + _
                                            ex.Message + vbCrLf + _
                                            Me.Name
                strCaption = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " + vbCrLf + _
                                          "Unable to update display." + vbCrLf + _
                                          ex.Message + vbCrLf + _
                                          Me.Name
                strCaption = "Display update error"
            End If
            MessageBox.Show(strMsg, strCaption,
                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
    End Sub

    '''<summary>
    '''データを表示する
    '''</summary>
    '''<param name="intShowMsg">[in]メッセージ表示</param>
    Public Sub RefleshValue(Optional ByVal intShowMsg As Integer = 0)
        ' While this is True, the grid and edit-control handlers ignore the changes this method
        ' makes. This keeps a redraw from writing back into the limit class or calling itself
        ' again.
        mblnRefleshFlg = True

        '***< 項目位置，値設定  >-----------------------------------------------------------------
        Dim strFilterCMD As String() = New String() {"SPN", "SB1", "SB2", "SB3", "SB4", "SB5", "SB6", "SB7", "SB8", _
                                            "SS1", "SS2", "SS3", "SS4", "SS5", "SS6", "SS7", "SS8", _
                                            "ST1", "ST2", "ST3", "ST4", "ST5", "ST6", "ST7", "ST8", _
                                            "RST", "EST", " SC"}

        ' SPN comes first in strFilterCMD, so the row count is fixed before any step cell is
        ' written. The step commands follow in three blocks, giving the index ranges 1–8 (SB),
        ' 9–16 (SS) and 17–24 (ST) used by the Case ranges below.
        Dim intSPNIdx As Integer = Array.IndexOf(strFilterCMD, "SPN")
        Dim intSB1Idx As Integer = Array.IndexOf(strFilterCMD, "SB1")
        Dim intSB8Idx As Integer = Array.IndexOf(strFilterCMD, "SB8")
        Dim intSS1Idx As Integer = Array.IndexOf(strFilterCMD, "SS1")
        Dim intSS8Idx As Integer = Array.IndexOf(strFilterCMD, "SS8")
        Dim intST1Idx As Integer = Array.IndexOf(strFilterCMD, "ST1")
        Dim intST8Idx As Integer = Array.IndexOf(strFilterCMD, "ST8")

        Dim intRSTIdx As Integer = Array.IndexOf(strFilterCMD, "RST")
        Dim intESTIdx As Integer = Array.IndexOf(strFilterCMD, "EST")
        Dim intSCIdx As Integer = Array.IndexOf(strFilterCMD, " SC")

        ' The bank list, time labels, SV unit and EST items are refreshed before any value is
        ' written, so bank indices and EST strings are set against the current lists.
        Call SetProgramSettings()

        ' intShowMsg is passed to SetLimitMessageState before the values below are written, and 1
        ' is passed after them.
        Dim objController As New cSystemDef

        'メッセージ表示状態の設定
        objController.SetLimitMessageState(CType(mctrlValue, Object()), intShowMsg)

        Try
            Dim tblData As Hashtable
            ' Returns a table of ITEM_INFO entries keyed by command; commands missing from the
            ' table are skipped.
            tblData = mclsLimitParam.GetSEt22Param()

            Dim i As Integer
            For i = 0 To strFilterCMD.Length - 1
                If tblData.Contains(strFilterCMD(i)) Then
                    Dim udtData As ITEM_INFO
                    udtData = tblData(strFilterCMD(i))

                    Dim intRow As Integer, strMsg As String, strCaption As String

                    Select Case i
                        Case intSPNIdx 'SPN
                            ' The value returned by SetNumericValue is stored back into the limit
                            ' class. If the control's value now differs from the grid's row count,
                            ' the rows are rebuilt for the new step count.
                            mclsLimitParam.ValSPN = mctrlValue(0).SetNumericValue(udtData.EditValue.decParam, udtData.LimitParam)
                            If mctrlValue(0).IsNumericValue <> dgdStep.Rows.Count Then
                                'Step数変更
                                Call OnStepNumChanged(udtData.EditValue.decParam)
                            End If
                        Case intSB1Idx To intSB8Idx 'SBx
                            intRow = Integer.Parse(strFilterCMD(i).Replace("SB", "")) - 1
                            ' A bank index above ValBKH is reset to 0 with a message; e.g. with
                            ' ValBKH 2, index 3 becomes 0. Rows at or beyond the current SPN value
                            ' are not written.
                            If Decimal.Parse(udtData.EditValue.strIdx(0)) > mclsLimitParam.ValBKH Then
                                mclsLimitParam.IdxSBx(intRow) = "0"
                                udtData.EditValue.strIdx(0) = mclsLimitParam.IdxSBx(intRow)

                                If gintOsLanguage = OS_LANGUAGE.JPN Then
                                    strMsg = "St" & CStr(intRow + CStr(1).ToString) & "bKの選択が変更されました。"
                                    strCaption = "編集"
                                Else
                                    strMsg = "Selection  of St" & CStr(intRow + CStr(1).ToString) & "bK was changed."
                                    strCaption = "Edit"
                                End If

                                MessageBox.Show(strMsg, strCaption,
                                    MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            End If
                            If intRow < mctrlValue(0).IsNumericValue Then
                                dgdStep.Item(COL_SBX_VALUE, intRow).Value = udtData.EditValue.strIdx(0)
                            End If

                        Case intSS1Idx To intSS8Idx 'SSx
                            intRow = Integer.Parse(strFilterCMD(i).Replace("SS", "")) - 1
                            ' The step's limits are saved for the clamping in CellValueChanged.
                            ' With intShowMsg 0, the stored SV is shown as it is. Otherwise, the
                            ' text currently in the cell is compared numerically with the new
                            ' limits by late binding; if it crosses one (e.g. "1500" against
                            ' 1200), a message is shown and the cell gets that limit.
                            If intRow < mctrlValue(0).IsNumericValue Then
                                mudtSSxLimit(intRow) = udtData.LimitParam
                                If intShowMsg = 0 Then
                                    dgdStep.Item(COL_SSX_VALUE, intRow).Value = Format(udtData.EditValue.decParam, CreateFormatFilter(mudtSSxLimit(intRow).intDecimalPlaces))
                                ElseIf dgdStep.Item(COL_SSX_VALUE, intRow).Value < udtData.LimitParam.decMin Then
                                    If gintOsLanguage = OS_LANGUAGE.JPN Then
                                        strMsg = strFilterCMD(i) & "の範囲が下限" + CStr(udtData.LimitParam.decMin) + "を超えました。"
                                        strCaption = "編集"
                                    Else
                                        strMsg = "The range of the " + strFilterCMD(i) + " had exceeded the lower " + CStr(udtData.LimitParam.decMin) + " limit."
                                        strCaption = "Edit"
                                    End If
                                    MessageBox.Show(strMsg, strCaption,
                                        MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                    dgdStep.Item(COL_SSX_VALUE, intRow).Value = Format(udtData.LimitParam.decMin, CreateFormatFilter(mudtSSxLimit(intRow).intDecimalPlaces))

                                ElseIf dgdStep.Item(COL_SSX_VALUE, intRow).Value > udtData.LimitParam.decMax Then
                                    If gintOsLanguage = OS_LANGUAGE.JPN Then
                                        strMsg = strFilterCMD(i) & "の範囲が上限" + CStr(udtData.LimitParam.decMax) + "を超えました。"
                                        strCaption = "編集"
                                    Else
                                        strMsg = "The range of the " + strFilterCMD(i) + " had exceeded the upper " + CStr(udtData.LimitParam.decMax) + " limit."
                                        strCaption = "Edit"
                                    End If
                                    MessageBox.Show(strMsg, strCaption,
                                       MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                    dgdStep.Item(COL_SSX_VALUE, intRow).Value = Format(udtData.LimitParam.decMax, CreateFormatFilter(mudtSSxLimit(intRow).intDecimalPlaces))
                                Else
                                    dgdStep.Item(COL_SSX_VALUE, intRow).Value = Format(udtData.EditValue.decParam, CreateFormatFilter(mudtSSxLimit(intRow).intDecimalPlaces))
                                End If
                            End If

                        Case intST1Idx To intST8Idx 'STx
                            intRow = Integer.Parse(strFilterCMD(i).Replace("ST", "")) - 1
                            If intRow < mctrlValue(0).IsNumericValue Then
                                ' Time parts are shown as two-digit strings so they match the
                                ' combo items "00" to "99" and "00" to "59".
                                dgdStep.Item(COL_STX_VALUE, intRow).Value = Format(Integer.Parse(udtData.EditValue.strIdx(0)), "00")
                                dgdStep.Item(COL_STX_VALUE1, intRow).Value = Format(Integer.Parse(udtData.EditValue.strIdx(1)), "00")
                            End If

                        Case intRSTIdx 'RST
                            ' As with SPN, the value that SetNumericValue returns is stored back
                            ' into the limit class.
                            mclsLimitParam.ValRST = mctrlValue(1).SetNumericValue(udtData.EditValue.decParam, udtData.LimitParam)

                        Case intESTIdx 'EST
                            ' The combo is asked to show the stored EST string. If the read-back
                            ' differs, the combo did not take it, and the string the combo now
                            ' shows is stored in the limit class instead.
                            mctrlValue(2).IsComboValueString(0) = udtData.EditValue.strIdx(0)
                            If mctrlValue(2).IsComboValueString(0) <> udtData.EditValue.strIdx(0) Then
                                mclsLimitParam.IdxEST = mctrlValue(2).IsComboValueString(0)
                            End If

                        Case intSCIdx 'Sc
                            ' The limit is assigned before the value.
                            mctrlValue(3).LimitParam = udtData.LimitParam
                            mctrlValue(3).IsNumericValue = udtData.EditValue.decParam
                    End Select
                End If
            Next

        Catch ex As Exception

        End Try

        '以下項目のメッセージ表示を行える
        'メッセージ表示
        objController.SetLimitMessageState(CType(mctrlValue, Object()), 1)
        ' Handlers respond again from here on. This line runs even when the loop ended in an
        ' exception, which the empty Catch swallows without a message.
        mblnRefleshFlg = False
    End Sub

    Private Sub SetProgramSettings()
        Dim listStepSelect As New List(Of String)

        'データグリッドのバンク選択コンボボックスリスト作成
        Dim i As Integer
        ' Bank choices run from 0 to ValBKH inclusive; e.g. ValBKH 3 gives "0" to "3".
        For i = 0 To mclsLimitParam.ValBKH
            listStepSelect.Add(i.ToString)
        Next

        '選択されたバンクNo.をリセット
        For i = 0 To dgdStep.Rows.Count - 1
            ' Cells whose bank is no longer offered are reset to "0" before the item list is
            ' replaced. This keeps every cell's value within the new items; a DataGridView combo
            ' cell holding a value not among its items raises a DataError.
            If listStepSelect.IndexOf(dgdStep.Item(1, i).Value) < 0 Then
                dgdStep.Item(1, i).Value = listStepSelect(0)
            End If
        Next

        '選択したBKHに対するバンク番号をデータグリッドにセット
        Dim objColumn As NotWheelDataGridViewComboBoxColumn
        objColumn = TryCast(dgdStep.Columns(1), NotWheelDataGridViewComboBoxColumn)
        If objColumn IsNot Nothing Then
            objColumn.Items.Clear()
            objColumn.Items.AddRange(listStepSelect.ToArray)
        End If

        Dim strHour As String = String.Empty
        Dim strMinute As String = String.Empty
        '時間単位の方を取得
        Select Case Int32.Parse(mclsLimitParam.IdxHMP)
            ' Time-unit index 0–2 labels the columns hours/minutes, and 3–5 labels them
            ' minutes/seconds. Any other value leaves both headers empty.
            Case 0, 1, 2 '時分
                If gintOsLanguage = OS_LANGUAGE.JPN Then
                    strHour = "時間"
                    strMinute = "分"
                Else
                    strHour = "Hour"
                    strMinute = "Minute"
                End If
            Case 3, 4, 5  '分秒
                If gintOsLanguage = OS_LANGUAGE.JPN Then
                    strHour = "分"
                    strMinute = "秒"
                Else
                    strHour = "Minute"
                    strMinute = "Second"
                End If
        End Select
        dgdStep.Columns(7).HeaderText = strHour
        dgdStep.Columns(8).HeaderText = strMinute

        Dim intUnitNo As Integer
        ' The unit index is ValCF when IsInpType(-1) is 0, and 2 otherwise. gstrUnitCFD maps the
        ' index to the text appended to the SV header.
        intUnitNo = IIf(mclsLimitParam.IsInpType(-1) = 0, mclsLimitParam.ValCF, 2)

        mstrSSxUnit = gstrUnitCFD(intUnitNo)
        SetTitleSV()

        Dim obj As New ComboItemSelecter
        If mclsLimitParam IsNot Nothing Then
            ' The EST items follow the current step count; e.g. SPN 2 offers "1:Step1", "2:Step2"
            ' and "9:StEPN".
            mctrlValue(2).ComboValue = obj.GetESTComboItem(mclsLimitParam.ValSPN)
        Else
            mctrlValue(2).ComboValue = obj.GetESTComboItem(0)
        End If
    End Sub

    ''' <summary>
    ''' フォーム表示変更時の処理
    ''' </summary>
    Private Sub fWnd200SEt22_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Each time the form is shown, its controls are redrawn from the limit class. Hiding the
        ' form does nothing.
        If (CType(sender, Form).Visible = True) Then
            Call RefleshValue()
        End If
    End Sub
#End Region

#Region "[M]Gridの行数を変更する場合、必要な行数をSelectedIndexChangedから呼ぶ"
    Private Sub btnGridHelp_Click(sender As System.Object, e As System.EventArgs) Handles btnGridHelp.Click
        Dim intPageNo As Integer                        'PageNoセット
        Dim intScroll As Integer                        '開始ポジションセット

        ' Step-grid help opens page 76, the same page as the SPN item's help button.
        intPageNo = 76
        intScroll = 0

        'ヘルプフォーム初期化>ページ指定
        gdlgHelp.Hide()
        gdlgHelp.PageNo = intPageNo
        gdlgHelp.ScrollPoint = intScroll
        gdlgHelp.Show()
    End Sub

    Public Sub InitGridRowCount()
        ' Sets eight rows directly without filling in values. OnStepNumChanged later trims or
        ' fills them when the SPN value is applied.
        dgdStep.RowCount = MAX_STEP
    End Sub
#End Region

    Public Function IsSelected() As Boolean()
        Dim lstBoolean As New List(Of Boolean)

        ' Result order: the four system items (SPN, RST, EST, SC), then SB, SS and ST for each
        ' grid row. Example: three rows give 4 + 9 = 13 flags.
        For intIdx = 0 To mctrlValue.Length - 1
            lstBoolean.Add(mctrlValue(intIdx).IsSelectChecked)
        Next intIdx

        For intIdx = 0 To dgdStep.RowCount - 1
            ' Cell values convert to Boolean by late binding, and an unset checkbox (Nothing)
            ' gives False.
            lstBoolean.Add(dgdStep(COL_SBX_SELECT, intIdx).Value)
            lstBoolean.Add(dgdStep(COL_SSX_SELECT, intIdx).Value)
            lstBoolean.Add(dgdStep(COL_STX_SELECT, intIdx).Value)
        Next

        Return lstBoolean.ToArray

    End Function

    Private Sub dgdStep_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles dgdStep.Paint
        ' After the grid has painted, a half-transparent light grey layer (alpha 128 of 255)
        ' covers the visible area while key lock is on, marking the grid as not editable.
        If mintGridKeyLoc = 1 Then
            Using objBrush As New SolidBrush(Color.FromArgb(128, Color.LightGray))
                e.Graphics.FillRectangle(objBrush, e.Graphics.VisibleClipBounds)
            End Using
        End If
    End Sub
End Class
