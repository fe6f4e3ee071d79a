' Provides a form page that edits one output terminal's settings: the connection target, four
' event-function selectors, upper and lower limits, sensitivity, delay time and polarity, each
' shown in one of ten uEditIfControl items. OutputNumber builds the command codes, captions and
' titles for that output, and RefleshValue copies values from the shared cLimitParam200 into the
' items. User edits flow back into that object through the item event handlers, and mblnRefleshFlg
' keeps RefleshValue's own writes from echoing back. GetValue encodes item values as
' five-character strings for sending, and ParamReceivedComplete decodes received strings into the
' object. CtrlMain, ClsLimitParam, ClsTypeParam and OutputNumber must be set before the form is
' shown or refreshed.
Imports SystemDef.SystemDefWrap
Imports SystemDef.SystemDefWrap.cSystemDef
Imports MainControl
Imports ButtonControl
Imports Trend
Imports Rs232cControl


Public Class fWnd200SEt07

#Region "コントロール配列　定数"

    ''' <summary>
    ''' Positions of the ten items. The same index is used for mctrlValue, mstrCommand, mstrCaption,
    ''' the columns of mstrTitle and mstrUnit, and the Select Case numbers in GetValue and
    ''' RefleshValue, so all of these must keep this order.
    ''' </summary>
    Private Const IDX_OxF As Integer = 0
    Private Const IDX_Ex1 As Integer = 1
    Private Const IDX_ExH As Integer = 2
    Private Const IDX_ExL As Integer = 3
    Private Const IDX_ExC As Integer = 4
    Private Const IDX_ExT As Integer = 5
    Private Const IDX_Ex2 As Integer = 6
    Private Const IDX_Ex3 As Integer = 7
    Private Const IDX_Ex4 As Integer = 8
    Private Const IDX_ExP As Integer = 9

#End Region

#Region "変数　定義"


    Private strParam_oxFCombox() As String
    Private mctrlValue() As uEditIfControl
    Private mintValDP As Integer
    Private mudtLimit() As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM
    Private mintChkInpFlg As Integer
    Private mstrCommand() As String
    Private mstrCaption() As String
    Private mstrTitle(,) As String
    ''' <summary>
    ''' Unit labels, with one row per language and one column per IDX_ constant. The row is picked
    ''' by mMemo.gintOsLanguage used directly as the index. Only the limit, sensitivity and time
    ''' columns carry text. SetFunctionSettings later replaces the three temperature columns with
    ''' the current PV unit.
    ''' </summary>
    Private mstrUnit(,) As String = {{String.Empty, String.Empty, "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "[秒]", String.Empty, String.Empty, String.Empty, String.Empty},
                                     {String.Empty, String.Empty, "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "[sec]", String.Empty, String.Empty, String.Empty, String.Empty}}
    ''' <summary>
    ''' Output terminal number set through OutputNumber. It is 1-based: methods that index
    ''' per-output arrays in mclsLimitParam subtract 1, so output 1 uses slot 0.
    ''' </summary>
    Private mintOutpNo As Integer

#End Region 'メンバ変数用定義

#Region "フォームＩＦ　（メンバ変数用定義）"

    ''' <summary>
    ''' WithEvents fields, so the Handles clauses below attach to whatever object is assigned
    ''' through the matching write-only property or in InitControl.
    ''' </summary>
    Private WithEvents mctrlMain As uMainControl
    Private WithEvents mclsLimitParam As cLimitParam200
    ''' <summary>
    ''' True while RefleshValue is pushing model values into the controls. The combo and numeric
    ''' change handlers return at once while it is set, so a refresh does not write the same values
    ''' back or start another refresh.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False
    Private WithEvents mclsTypeParam As cTypeParam200
    Private WithEvents mfrmMdiMain As fMdiMain

#End Region

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()
    End Sub

    ''' <summary>
    ''' Collects the designer controls into mctrlValue in IDX_ order and wires their events. Then it
    ''' fills the combo item lists, which need the array to exist first.
    ''' </summary>
    Private Sub InitControl()

        Me.mctrlValue = New uEditIfControl(9) {ctrlValue00, _
                                               ctrlValue01, _
                                               ctrlValue02, _
                                               ctrlValue03, _
                                               ctrlValue04, _
                                               ctrlValue05, _
                                               ctrlValue06, _
                                               ctrlValue07, _
                                               ctrlValue08, _
                                               ctrlValue09}

        For idx As Integer = 0 To mctrlValue.Length - 1
            ' Gives each item a minimum height of 40 pixels; taller items are left as they are.
            If Me.mctrlValue(idx).Height < 40 Then
                Me.mctrlValue(idx).Height = 40
            End If

            ' All ten items share these handlers. The handlers tell items apart by control name,
            ' or by reading the sender's name.
            AddHandler mctrlValue(idx).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(idx).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(idx).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(idx).OnUserMouseHover, AddressOf mctrlValue_OnUserMouseHover

            AddHandler mctrlValue(idx).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next

        ' SetComboItem needs mctrlValue already built, because it assigns item lists through the
        ' array.
        SetComboItem()

        ' Assigning to the WithEvents field attaches the key-lock and menu handlers at the end of
        ' this file to the main MDI window.
        mfrmMdiMain = DirectCast(mMemo.gfrmMdiMain, fMdiMain)

    End Sub

    ''' <summary>
    ''' コンボボックスのアイテムをセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetComboItem()

        ' Fills every combo list from fixed tables in the current OS language. The number before
        ' each colon is the digit that GetValue sends for that choice, and the digit read back in
        ' ParamReceivedComplete.
        Dim clsSysDef As New cSystemDef

        Dim lst_oxFCombox As New List(Of String)
        Dim clsCombo As New ComboItemSelecter

        ' Builds the output-connection list through the nested ComboItemSelecter.
        lst_oxFCombox.AddRange(clsCombo.GetOxFItemText( _
                               mMemo.gintOsLanguage _
                           , WORK_VER.Ver3_xxUpper _
                           , cLimitParam200.CP_TYPE.Normal_Mode)
                    )
        ' The first list always uses WORK_VER.Ver3_xxUpper, so the extra entry is present until
        ' ChangeComboBoxItem rebuilds the list on the first refresh.
        mctrlValue(IDX_OxF).ComboValue = clsSysDef.ConvNarrow(lst_oxFCombox.ToArray())


        '--- Ex_(1) ----------------- Start

        Dim Ex_1_0_Items() As String
        ' Items with more than one combo are filled through the item's default indexer, one list
        ' per combo position. Event function 1 has three combos: operating mode (3 choices),
        ' hold/standby/delay combination (8 choices) and limit type (9 choices).
        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            Ex_1_0_Items = New String() {"0:全モード", _
                                         "1:RUN/MANモードのみ", _
                                         "2:RUNモードのみ"}
        Else
            Ex_1_0_Items = New String() {"0:All modes", _
                                         "1:RUN/MAN mode only", _
                                         "2:RUN mode only"}
        End If
        ' Combo 0 of event function 1. Its selected digit becomes the third character of the E?1
        ' command value in GetValue.
        mctrlValue(IDX_Ex1)(0) = clsSysDef.ConvNarrow(Ex_1_0_Items)

        Dim Ex_1_1_Items() As String

        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            Ex_1_1_Items = New String() {"0:無し", _
                                         "1:保持", _
                                         "2:待機", _
                                         "3:ディレイ", _
                                         "4:保持+待機", _
                                         "5:保持＋ディレイ", _
                                         "6:待機＋ディレイ", _
                                         "7:保持+待機＋ディレイ"}
        Else
            Ex_1_1_Items = New String() {"0:None", _
                                         "1:Hold", _
                                         "2:Standby", _
                                         "3:Delay", _
                                         "4:Hold + standby", _
                                         "5:Hold + delay", _
                                         "6:Standby + delay", _
                                         "7:Hold + standby + delay"}
        End If

        ' Combo 1 of event function 1, fourth character of the command value.
        mctrlValue(IDX_Ex1)(1) = clsSysDef.ConvNarrow(Ex_1_1_Items)

        Dim Ex_1_2_Items() As String

        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            Ex_1_2_Items = New String() {"0:無し", _
                                         "1:偏差上下限", _
                                         "2:偏差上限", _
                                         "3:偏差下限", _
                                         "4:偏差範囲", _
                                         "5:絶対値上下限", _
                                         "6:絶対値上限", _
                                         "7:絶対値下限", _
                                         "8:絶対値範囲"}
        Else
            Ex_1_2_Items = New String() {"0:None", _
                                         "1:Deviation upper and lower limits", _
                                         "2:Deviation upper limit", _
                                         "3:Deviation lower limit", _
                                         "4:Deviation range", _
                                         "5:Absolute value upper and lower limits", _
                                         "6:Absolute value upper limit", _
                                         "7:Absolute value lower limit", _
                                         "8:Absolute value range"}
        End If

        ' Combo 2 of event function 1, fifth character of the command value.
        mctrlValue(IDX_Ex1)(2) = clsSysDef.ConvNarrow(Ex_1_2_Items)

        '--- Ex_(1) ----------------- End
        '--- Ex_(2) ----------------- Start

        Dim Ex_2_0_Items() As String

        ' Event function 2 uses the same three-combo layout as function 1, with smaller lists: 3
        ' modes, 4 hold/delay choices and a 2-way yes/no.
        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            Ex_2_0_Items = New String() {"0:全モード", _
                                         "1:RUN/MANモードのみ", _
                                         "2:RUNモードのみ"}
        Else
            Ex_2_0_Items = New String() {"0:All modes", _
                                         "1:RUN/MAN mode only", _
                                         "2:RUN mode only"}
        End If
        mctrlValue(IDX_Ex2)(0) = clsSysDef.ConvNarrow(Ex_2_0_Items)

        Dim Ex_2_1_Items() As String


        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            Ex_2_1_Items = New String() {"0:無し", _
                                         "1:保持", _
                                         "2:ディレイ", _
                                         "3:保持＋ディレイ"}
        Else
            Ex_2_1_Items = New String() {"0:None", _
                                         "1:Hold", _
                                         "2:Delay", _
                                         "3:Hold + delay"}
        End If
        ' Unlike event function 1, there is no standby option here, so the values run 0 to 3.
        mctrlValue(IDX_Ex2)(1) = clsSysDef.ConvNarrow(Ex_2_1_Items)

        Dim Ex_2_2_Items() As String
        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            Ex_2_2_Items = New String() {"0:無し", _
                                         "1:有り"}
        Else
            Ex_2_2_Items = New String() {"0:Nonexistent", _
                                         "1:Existent"}
        End If
        ' Last combo of event function 2, fifth character of the E?2 command value.
        mctrlValue(IDX_Ex2)(2) = clsSysDef.ConvNarrow(Ex_2_2_Items)

        '--- Ex_(2) ----------------- End
        '--- Ex_(3) ----------------- Start

        Dim Ex_3_0_Items() As String

        ' Event function 3 again has three combos. Its last combo selects which CT abnormality
        ' triggers: none, CT1, CT2 or both.
        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            Ex_3_0_Items = New String() {"0:全モード", _
                                         "1:RUN/MANモードのみ", _
                                         "2:RUNモードのみ"}
        Else
            Ex_3_0_Items = New String() {"0:All modes", _
                                         "1:RUN/MAN mode only", _
                                         "2:RUN mode only"}
        End If
        mctrlValue(IDX_Ex3)(0) = clsSysDef.ConvNarrow(Ex_3_0_Items)

        Dim Ex_3_1_Items() As String

        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            Ex_3_1_Items = New String() {"0:無し", _
                                         "1:保持", _
                                         "2:ディレイ", _
                                         "3:保持＋ディレイ"}
        Else
            Ex_3_1_Items = New String() {"0:None", _
                                         "1:Hold", _
                                         "2:Delay", _
                                         "3:Hold + delay"}
        End If
        mctrlValue(IDX_Ex3)(1) = clsSysDef.ConvNarrow(Ex_3_1_Items)

        Dim Ex_3_2_Items() As String

        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            Ex_3_2_Items = New String() {"0:無し", _
                                         "1:CT1異常", _
                                         "2:CT2異常", _
                                         "3:CT1異常+CT2異常"}
        Else
            Ex_3_2_Items = New String() {"0:None", _
                                         "1:CT 1 abnormality", _
                                         "2:CT 2 abnormality", _
                                         "3:CT 1 abnormality + CT 2 abnormality"}
        End If
        ' Last combo of event function 3, fifth character of the E?3 command value.
        mctrlValue(IDX_Ex3)(2) = clsSysDef.ConvNarrow(Ex_3_2_Items)

        '--- Ex_(4) -----------------------------

        Dim Ex_4_0_Items() As String

        ' Event function 4 has only two combos, so GetValue pads it with three zeros, not two, to
        ' keep the value at five characters.
        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            Ex_4_0_Items = New String() {"0:無し", _
                                         "1:保持"}
        Else
            Ex_4_0_Items = New String() {"0:None", _
                                         "1:Hold"}
        End If
        ' Combo 0 of event function 4, fourth character of the E?4 command value.
        mctrlValue(IDX_Ex4)(0) = clsSysDef.ConvNarrow(Ex_4_0_Items)

        Dim Ex_4_1_Items() As String

        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            Ex_4_1_Items = New String() {"0:無し", _
                                         "1:有り"}
        Else
            Ex_4_1_Items = New String() {"0:Nonexistent", _
                                         "1:Existent"}
        End If
        ' Combo 1 of event function 4, fifth character of the E?4 command value.
        mctrlValue(IDX_Ex4)(1) = clsSysDef.ConvNarrow(Ex_4_1_Items)

        '--- ExP ----------------- Start

        Dim ExP_0_Items() As String

        ' Polarity has a single combo, so it is set through ComboValue and not through the
        ' indexer.
        If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
            ExP_0_Items = New String() {"0:ノーマルオープン", _
                                         "1:ノーマルクローズ"}
        Else
            ExP_0_Items = New String() {"0:Normal open", _
                                         "1:Normal close"}
        End If

        ' Selecting 0 or 1 here gives the polarity digit that GetValue formats as "00000" or
        ' "00001".
        mctrlValue(IDX_ExP).ComboValue = clsSysDef.ConvNarrow(ExP_0_Items)
        '--- ExP ----------------- End

    End Sub

    ''' <summary>
    '''  フォームの初期表示(コントロールアレイのセットアップ）
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitDisplay()

        ' Inputタイプとアラームタイプにより異なる表示
        Me.RefleshValue()

        ' After the refresh, both the all-blind and the all-select toggles of the function bar are
        ' cleared.
        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False
    End Sub

    ''' <summary>
    ''' 全てにチェックをいれる
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetSelectAll() As Integer
        ' Checks every item, hidden ones included. The function never assigns a return value, so
        ' callers get the Integer default of 0.
        For idx As Integer = 0 To Me.mctrlValue.Length - 1
            mctrlValue(idx).IsSelectChecked = True
        Next
    End Function
    ''' <summary>
    ''' 全てにチェックをいれる（除外コマンド付き）
    ''' </summary>
    ''' <param name="strNotUse">除外するコマンドのリスト</param>
    ''' <returns> 終了コード</returns>
    ''' <remarks></remarks>
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer

        '--------------------------------------------
        '  全てにチェックをいれる(Start)
        '--------------------------------------------
        For idx As Integer = 0 To Me.mctrlValue.Length - 1

            ' Nothing means no exclusions. Otherwise an item is excluded when its CaptionButton
            ' text appears in the list, for example "E3F1" for event function 1 of output 3, and
            ' excluded items are explicitly unchecked rather than left as they were.
            If strNotUse Is Nothing Then
                mctrlValue(idx).IsSelectChecked = True
            ElseIf strNotUse.IndexOf(mctrlValue(idx).CaptionButton) < 0 Then
                mctrlValue(idx).IsSelectChecked = True
            Else
                mctrlValue(idx).IsSelectChecked = False
            End If
        Next

        '--------------------------------------------
        '  全てにチェックをいれる(End)
        '--------------------------------------------

    End Function

    ''' <summary>
    ''' 出力端子Noを設定する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OutputNumber() As Integer
        Get
            ' Returns the number stored by the setter; it is 0 until the setter has run.
            Return Me.mintOutpNo
        End Get
        Set(ByVal value As Integer)

            Dim clsSysDef As cSystemDef
            Dim strOutNo As String

            ' Everything below derives from this number. The command, caption and title arrays
            ' stay Nothing until the setter runs, so GetValue, RefleshValue and the event lookups
            ' all depend on it being set first.
            mintOutpNo = value

            '-----------------------------------
            '出力端子No設定<Start>
            '-----------------------------------
            mstrCommand = New String(9) {"O" & mintOutpNo.ToString & "F", _
                                        "E" & mintOutpNo.ToString & "1", _
                                        "E" & mintOutpNo.ToString & "H", _
                                        "E" & mintOutpNo.ToString & "L", _
                                        "E" & mintOutpNo.ToString & "C", _
                                        "E" & mintOutpNo.ToString & "T", _
                                        "E" & mintOutpNo.ToString & "2", _
                                        "E" & mintOutpNo.ToString & "3", _
                                        "E" & mintOutpNo.ToString & "4", _
                                        "E" & mintOutpNo.ToString & "P"}
            '-----------------------------------
            '    End
            '-----------------------------------

            '-----------------------------------
            'キャプション設定<Start>
            '-----------------------------------
            mstrCaption = New String(9) {"o" & mintOutpNo.ToString & "F", _
                                        "E" & mintOutpNo.ToString & "F1", _
                                        "E" & mintOutpNo.ToString & "H", _
                                        "E" & mintOutpNo.ToString & "L", _
                                        "E" & mintOutpNo.ToString & "C", _
                                        "E" & mintOutpNo.ToString & "t", _
                                        "E" & mintOutpNo.ToString & "F2", _
                                        "E" & mintOutpNo.ToString & "F3", _
                                        "E" & mintOutpNo.ToString & "F4", _
                                                 "E" & mintOutpNo.ToString & "P"}

            ' Title text with one row per language; the columns follow IDX_ order. The row is
            ' chosen by mMemo.gintOsLanguage when the titles are applied below.
            mstrTitle = New String(1, 9) {{"ｏｕｔ" & mintOutpNo.ToString & " 接続先設定", _
                                           "ｏｕｔ" & mintOutpNo.ToString & " イベント機能１設定", _
                                           "ｏｕｔ" & mintOutpNo.ToString & " イベント上限設定", _
                                           "ｏｕｔ" & mintOutpNo.ToString & " イベント下限設定", _
                                           "ｏｕｔ" & mintOutpNo.ToString & " イベント感度設定", _
                                           "ｏｕｔ" & mintOutpNo.ToString & " イベントディレイタイマ設定", _
                                           "ｏｕｔ" & mintOutpNo.ToString & " イベント機能２設定　(ＰＶ異常)", _
                                           "ｏｕｔ" & mintOutpNo.ToString & " イベント機能３設定　(ＣＴ異常)", _
                                           "ｏｕｔ" & mintOutpNo.ToString & " イベント機能４設定　(ループ異常)", _
                                           "ｏｕｔ" & mintOutpNo.ToString & " イベント極性設定"}, _
                                         {"Outputs " & mintOutpNo.ToString & " target connection setting", _
                                          "Outputs " & mintOutpNo.ToString & " Event function 1", _
                                          "Outputs " & mintOutpNo.ToString & " upper limits", _
                                          "Outputs " & mintOutpNo.ToString & " lower limits", _
                                          "Outputs " & mintOutpNo.ToString & " sensitivity", _
                                          "Outputs " & mintOutpNo.ToString & " delay timer settings", _
                                          "Outputs " & mintOutpNo.ToString & " Event function 2 setting (PV abnormality)", _
                                          "Outputs " & mintOutpNo.ToString & " Event function 3 setting (CT abnormality)", _
                                          "Outputs " & mintOutpNo.ToString & " Event function 4 (loop abnormality)", _
                                          "Outputs " & mintOutpNo.ToString & " Event polarity setting"}}

            ' Applies the title, button caption and unit for every item in the current language.
            ' The unit here is the fixed label from mstrUnit; SetFunctionSettings overrides the
            ' limit and sensitivity units on each refresh.
            strOutNo = mintOutpNo.ToString
            clsSysDef = New cSystemDef

            Me.mctrlValue(IDX_OxF).CaptionTitle = clsSysDef.ConvNarrow(Me.mstrTitle(mMemo.gintOsLanguage, IDX_OxF))
            Me.mctrlValue(IDX_OxF).CaptionButton = mstrCaption(IDX_OxF)
            Me.mctrlValue(IDX_OxF).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_OxF)

            Me.mctrlValue(IDX_Ex1).CaptionTitle = clsSysDef.ConvNarrow(Me.mstrTitle(mMemo.gintOsLanguage, IDX_Ex1))
            Me.mctrlValue(IDX_Ex1).CaptionButton = mstrCaption(IDX_Ex1)
            Me.mctrlValue(IDX_Ex1).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_Ex1)

            Me.mctrlValue(IDX_ExH).CaptionTitle = clsSysDef.ConvNarrow(Me.mstrTitle(mMemo.gintOsLanguage, IDX_ExH))
            Me.mctrlValue(IDX_ExH).CaptionButton = mstrCaption(IDX_ExH)
            Me.mctrlValue(IDX_ExH).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExH)

            Me.mctrlValue(IDX_ExL).CaptionTitle = clsSysDef.ConvNarrow(Me.mstrTitle(mMemo.gintOsLanguage, IDX_ExL))
            Me.mctrlValue(IDX_ExL).CaptionButton = mstrCaption(IDX_ExL)
            Me.mctrlValue(IDX_ExL).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExL)

            Me.mctrlValue(IDX_ExC).CaptionTitle = clsSysDef.ConvNarrow(Me.mstrTitle(mMemo.gintOsLanguage, IDX_ExC))
            Me.mctrlValue(IDX_ExC).CaptionButton = mstrCaption(IDX_ExC)
            Me.mctrlValue(IDX_ExC).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExC)

            Me.mctrlValue(IDX_ExT).CaptionTitle = clsSysDef.ConvNarrow(Me.mstrTitle(mMemo.gintOsLanguage, IDX_ExT))
            Me.mctrlValue(IDX_ExT).CaptionButton = mstrCaption(IDX_ExT)
            Me.mctrlValue(IDX_ExT).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExT)

            Me.mctrlValue(IDX_Ex2).CaptionTitle = clsSysDef.ConvNarrow(Me.mstrTitle(mMemo.gintOsLanguage, IDX_Ex2))
            Me.mctrlValue(IDX_Ex2).CaptionButton = mstrCaption(IDX_Ex2)
            Me.mctrlValue(IDX_Ex2).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_Ex2)

            Me.mctrlValue(IDX_Ex3).CaptionTitle = clsSysDef.ConvNarrow(Me.mstrTitle(mMemo.gintOsLanguage, IDX_Ex3))
            Me.mctrlValue(IDX_Ex3).CaptionButton = mstrCaption(IDX_Ex3)
            Me.mctrlValue(IDX_Ex3).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_Ex3)

            Me.mctrlValue(IDX_Ex4).CaptionTitle = clsSysDef.ConvNarrow(Me.mstrTitle(mMemo.gintOsLanguage, IDX_Ex4))
            Me.mctrlValue(IDX_Ex4).CaptionButton = mstrCaption(IDX_Ex4)
            Me.mctrlValue(IDX_Ex4).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_Ex4)

            Me.mctrlValue(IDX_ExP).CaptionTitle = clsSysDef.ConvNarrow(Me.mstrTitle(mMemo.gintOsLanguage, IDX_ExP))
            Me.mctrlValue(IDX_ExP).CaptionButton = mstrCaption(IDX_ExP)
            Me.mctrlValue(IDX_ExP).IsUnit = mstrUnit(mMemo.gintOsLanguage, IDX_ExP)

            ' Group title shows the settings page number as the output number plus 4, formatted to
            ' two digits. Output 3 gives "SEt07"; the Load handler copies this title to the form
            ' caption.
            If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
                grpBase.Text = clsSysDef.ConvNarrow("出力" & strOutNo & "種類設定" & "(SEt" & Format(Me.mintOutpNo + 4, "00") & ")")
            Else
                grpBase.Text = clsSysDef.ConvNarrow("output" & strOutNo & " type setting" & " (SEt" & Format(Me.mintOutpNo + 4, "00") & ")")
            End If

        End Set


    End Property

    ''' <summary>
    ''' フォームIFのプロパティ　の定義
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal value As MainControl.uMainControl)
            ' Source of the send-index lookups in ParamReceivedComplete and of the parameter error
            ' events handled below.
            Me.mctrlMain = value
        End Set
    End Property
    ''' <summary>
    ''' フォームIFのプロパティ　の定義
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal value As cLimitParam200)
            ' Shared parameter model that this form reads in RefleshValue and writes from the
            ' change handlers and ParamReceivedComplete. It must be set before the first refresh,
            ' which dereferences it without checking.
            Me.mclsLimitParam = value
        End Set
    End Property
    ''' <summary>
    ''' フォームIFのプロパティ　の定義
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal value As cTypeParam200)
            ' Supplies WorkVerType for the connection list and raises the enable/disable event
            ' handled near the end of this file. It must be set before RefleshValue runs.
            Me.mclsTypeParam = value
        End Set
    End Property

#Region "入力チェックIF"

#Region "コマンドの種類・キャプションの種類"

    ''' <summary>
    ''' Returns the live array built by OutputNumber, not a copy, so callers must not modify it.
    ''' </summary>
    Public ReadOnly Property CommandString() As String()
        Get
            Return Me.mstrCommand
        End Get
    End Property

    ''' <summary>
    ''' Returns the live caption array built by OutputNumber; it is Nothing until that property is
    ''' set.
    ''' </summary>
    Public ReadOnly Property CaptionString() As String()
        Get
            Return Me.mstrCaption
        End Get
    End Property

#End Region

#Region "コントロール活性・非活性"

    ''' <summary>
    ''' Turns the whole group off while the items are updated and back on at the end. Only the blind
    ''' and function controls actually follow the value.
    ''' </summary>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)

            grpBase.Enabled = False

            For idx As Integer = 0 To mctrlValue.Length - 1

                ' When disabling, each item's send status is reset to IDLE. Enabling leaves the
                ' statuses as they are.
                If value = False Then mctrlValue(idx).SendStatus = SEND_STATUS.IDLE

            Next

            ctrlBlind.Enabled = value
            ctrlFunction.Enabled = value

            grpBase.Enabled = True

        End Set

    End Property

#End Region

#Region "設定値の取得"

    ''' <summary>
    ''' Encodes an item's current value as the string sent for its command. An unknown command gives
    ''' index -1, which falls to Case Else and returns an empty string.
    ''' </summary>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim strRtn As String = String.Empty
            Dim intData As Integer
            Dim intIndex As Integer = System.Array.IndexOf(Me.mstrCommand, strCmd)
            Select Case intIndex

                ' Connection target: the combo value padded to five digits, so selection 5 gives
                ' "00005".
                Case 0
                    'O1F　オープンコレクタ
                    strRtn = Format(mctrlValue(intIndex).IsComboValue, "00000")
                ' Three-combo event functions: "00" followed by one digit per combo. Selections 1,
                ' 3 and 8 give "00138". ParamReceivedComplete reads the same positions 2 to 4
                ' back.
                Case 1, 6, 7
                    'E1, E2, E3 機能指定
                    strRtn = "00" _
                    & mctrlValue(intIndex).IsComboValue(0).ToString _
                    & mctrlValue(intIndex).IsComboValue(1).ToString _
                    & mctrlValue(intIndex).IsComboValue(2).ToString
                ' Two-combo function 4: "000" followed by two digits, so selections 1 and 0 give
                ' "00010". The receiver reads positions 3 and 4.
                Case 8
                    'E4 機能指定
                    strRtn = "000" _
                    & mctrlValue(intIndex).IsComboValue(0).ToString _
                    & mctrlValue(intIndex).IsComboValue(1).ToString
                ' Limits are scaled to an integer by the decimal-point count ValDP. With ValDP =
                ' 1, 12.5 becomes 125 and is sent as "00125". A negative value uses one digit less
                ' so the minus sign keeps the width at five: -12.5 becomes -125, sent as "-0125".
                Case 2, 3
                    'ExH, ExL 出力上下限 -999～999[℃]
                    intData = CType(Convert.ToDouble(mctrlValue(intIndex).IsNumericValue) * (10 ^ (mclsLimitParam.ValDP)), Integer)
                    If intData >= 0 Then
                        strRtn = Format(intData, "00000")
                    Else
                        strRtn = Format(intData, "0000")
                    End If
                ' Sensitivity is scaled like the limits but only ever formatted with five digits.
                ' With ValDP = 1, 2.0 is sent as "00020".
                Case 4
                    'ExC 出力感度 0.0～999.9[℃]
                    strRtn = Format(Convert.ToDouble(mctrlValue(intIndex).IsNumericValue) * (10 ^ (mclsLimitParam.ValDP)), "00000")
                ' Delay time is sent without any decimal-point scaling, so 30 is sent as "00030".
                ' It is also stored unscaled on receipt.
                Case 5
                    'ExT イベント時間 0.0～999.9[℃]
                    strRtn = Format(mctrlValue(intIndex).IsNumericValue, "00000")

                ' Polarity combo value as five digits, "00000" or "00001".
                Case 9
                    '--- ExP ----------------- Start
                    strRtn = Format(mctrlValue(intIndex).IsComboValue, "00000")


                Case Else

                    Return String.Empty

            End Select

            Return strRtn

        End Get
    End Property

    ''' <summary>
    ''' Returns 1 if the item for strCmd is checked for sending and 0 otherwise. strCmd must be one
    ''' of this form's commands: an unknown one gives index -1, which is out of range for
    ''' mctrlValue.
    ''' </summary>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intIndex As Integer = System.Array.IndexOf(Me.mstrCommand, strCmd)

            If mctrlValue(intIndex).IsSelectChecked Then
                Return 1
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the inverse of the blind check: 0 when the item is blinded and 1 when it is not. As
    ''' with SelectState, strCmd must belong to this form.
    ''' </summary>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim intIndex As Integer = System.Array.IndexOf(Me.mstrCommand, strCmd)

            If mctrlValue(intIndex).IsBlindChecked Then
                Return 0
            Else
                Return 1
            End If
        End Get
    End Property

    ''' <summary>
    ''' Snapshot of all ten items for other code. It holds the command, caption, combo count, four
    ''' combo item lists, four selected indices, numeric value and limit. All four combo slots are
    ''' read for every item, whatever its actual combo count.
    ''' </summary>
    Public ReadOnly Property ComboInfo() As COMBO_INFO()
        Get
            Dim intIndex As Integer
            Dim intSelectIndex As Integer
            Dim udtComboInfo() As COMBO_INFO = New COMBO_INFO(mstrCommand.Length - 1) {}

            For intIndex = 0 To udtComboInfo.Length - 1

                udtComboInfo(intIndex).strCommand = mstrCommand(intIndex)
                udtComboInfo(intIndex).strCaption = mstrCaption(intIndex)
                udtComboInfo(intIndex).intComboCount = mctrlValue(intIndex).ComboCount
                udtComboInfo(intIndex).strItems1 = mctrlValue(intIndex)(0)
                udtComboInfo(intIndex).strItems2 = mctrlValue(intIndex)(1)
                udtComboInfo(intIndex).strItems3 = mctrlValue(intIndex)(2)
                udtComboInfo(intIndex).strItems4 = mctrlValue(intIndex)(3)

                ' Allocates four selected-index slots, positions 0 to 3, to match the four item
                ' lists copied above.
                ReDim udtComboInfo(intIndex).intSelectedIndex(3)
                For intSelectIndex = 0 To 3
                    udtComboInfo(intIndex).intSelectedIndex(intSelectIndex) = mctrlValue(intIndex).IsComboSelectedIndex(intSelectIndex)
                Next

                udtComboInfo(intIndex).decNUDValue = mctrlValue(intIndex).IsNumericValue
                udtComboInfo(intIndex).nudLimit = mctrlValue(intIndex).LimitParam
            Next

            Return udtComboInfo
        End Get
    End Property

#End Region

#End Region

    ''' <summary>
    ''' mctrlValueのプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CtrlValue() As uEditIfControl()
        Get
            ' Returns the live item array itself, so callers act on the controls shown in this
            ' form.
            Return mctrlValue
        End Get
    End Property

#Region "フォーム自体のイベント　(Form_****)"

    Private Sub fWnd200SEt07_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged

        ' Routes the form's Enabled state through ControlEnabled. Disabling the form therefore
        ' also resets every item's send status to IDLE.
        ControlEnabled = Me.Enabled

    End Sub

    Private Sub fWnd200SEt07_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub fWnd200SEt07_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' フォームのロード。（コントロールの配置）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fWnd200SEt07_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Uses the group title built by OutputNumber as the window caption. The blind control gets
        ' the two-digit page number, for example "07" for output 3, which
        ' OnMenuSelectAllStatusChanged compares against.
        Me.Text = grpBase.Text()
        Me.ctrlBlind.SetNo = Format(mintOutpNo + 4, "00")

        ' Auto-scroll is turned off while EditIfVisebled lays out the visible items and turned
        ' back on afterwards; the same pattern is used when menu visibility changes.
        pnlEditIf.AutoScroll = False
        EditIfVisebled(mctrlValue)
        pnlEditIf.AutoScroll = True

    End Sub

    Private Sub fWnd200SEt07_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    Private Sub fWnd200SEt07_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Runs on every size change, so the page is always forced back to maximized.
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub fWnd200SEt07_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Reloads from the shared model each time the page becomes visible, so values changed
        ' elsewhere while it was hidden are shown.
        If (DirectCast(sender, Form)).Visible Then
            RefleshValue()
        End If
    End Sub

#End Region

#Region "ctrlFunctionイベント"

    ''' <summary>
    ''' 「全ブラインドチェックボタン」クリックイベント
    ''' </summary>
    ''' <param name="blnChecked">全ブラインドチェックのチェック状態</param>
    ''' <remarks></remarks>
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click

        ' 編集項目表示用ループ
        For intCnt As Integer = 0 To Me.mctrlValue.Length - 1

            ' 表示項目
            If mctrlValue(intCnt).ControlVisible = True Then

                ' ブラインド可項目
                If mctrlValue(intCnt).SelectEnabled = True Then

                    ' Only items that are visible and selectable are changed. Hidden or locked
                    ' items keep their blind state.
                    mctrlValue(intCnt).IsBlindChecked = blnChecked

                End If

            End If

        Next

        ' The page-level blind box follows the all-blind toggle as well.
        ctrlBlind.IsBlindChecked = blnChecked

    End Sub

    ''' <summary>
    ''' 「全選択チェックボタン」クリックイベント
    ''' </summary>
    ''' <param name="blnChecked">全選択チェックのチェック状態</param>
    ''' <remarks></remarks>
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click

        ' インスタンス生成済

        If Not mctrlValue Is Nothing Then

            ' 表示用ループ
            For intCnt As Integer = 0 To Me.mctrlValue.Length - 1

                ' 表示項目
                If mctrlValue(intCnt).ControlVisible = True Then

                    ' 選択可項目

                    If mctrlValue(intCnt).SelectEnabled = True Then

                        ' 全選択チェックのチェック状態をセット

                        mctrlValue(intCnt).IsSelectChecked = blnChecked

                    Else
                        ' 選択可項目以外は全てチェックOFF

                        mctrlValue(intCnt).IsSelectChecked = False

                    End If

                End If

            Next

        End If

    End Sub

#End Region

#Region "mctrlMainイベント"

    ''' <summary>
    ''' Marks the item whose read from the device failed. Commands not in this form's list, such as
    ''' another output's, give -1 and are ignored.
    ''' </summary>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        Dim intIndex As Integer

        '--------------------------------------------
        '  受信エラーイベント
        '--------------------------------------------
        ' パラメータ受信に失敗した場合、エラーとする
        intIndex = Array.IndexOf(Me.mstrCommand, strCommand)
        If intIndex >= 0 Then
            Me.mctrlValue(intIndex).SendStatus = SEND_STATUS.GET_NG
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as for a failed read, but marks a failed write instead.
    ''' </summary>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        Dim intIndex As Integer

        '--------------------------------------------
        '送信エラーイベント
        '--------------------------------------------
        ' パラメータ送信に失敗した場合、エラーとする
        intIndex = Array.IndexOf(Me.mstrCommand, strCommand)
        If intIndex >= 0 Then
            Me.mctrlValue(intIndex).SendStatus = SEND_STATUS.SET_NG
        End If
    End Sub

    ''' <summary>
    ''' Decodes received values into mclsLimitParam for the items that were selected for this
    ''' transfer. strData, intBlind and intExec are indexed by each command's position in
    ''' mctrlMain's send list, not by IDX_. After decoding, each item's blind state follows
    ''' intBlind, and its selection is set to the inverse of intExec.
    ''' </summary>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)

        Dim clsSysDef As New cSystemDef
        Dim intIndex As Integer
        ' Output numbers are 1-based and the model arrays are 0-based, so output 3 uses slot 2.
        Dim intCaptionIndex As Integer = mintOutpNo - 1

        Try
            '----------------------------------------------------------
            '表示制御
            '----------------------------------------------------------
            If Me.mctrlValue(IDX_OxF).IsSelectChecked Then
                ' オープンコレクタ
                intIndex = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(IDX_OxF))
                ' Items are processed in IDX_ order. If any parse or substring step throws, the
                ' Catch block shows a warning and the items already decoded keep their new values.
                Me.mclsLimitParam.IdxOxF(intCaptionIndex) = Integer.Parse(strData(intIndex))

                Me.mctrlValue(IDX_OxF).IsBlindChecked = clsSysDef.ConvBoolean(intBlind(intIndex))
                Me.mctrlValue(IDX_OxF).IsSelectChecked = Not clsSysDef.ConvBoolean(intExec(intIndex))
            End If

            If Me.mctrlValue(IDX_Ex1).IsSelectChecked Then
                ' 機能指定1
                intIndex = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(IDX_Ex1))
                ' Takes the three function digits from positions 2, 3 and 4, matching the
                ' "00"+3-digit layout GetValue sends. A reply shorter than five characters throws
                ' and lands in the Catch.
                Me.mclsLimitParam.IdxEx1(intCaptionIndex, 0) = strData(intIndex).Substring(2, 1)
                Me.mclsLimitParam.IdxEx1(intCaptionIndex, 1) = strData(intIndex).Substring(3, 1)
                Me.mclsLimitParam.IdxEx1(intCaptionIndex, 2) = strData(intIndex).Substring(4, 1)

                Me.mctrlValue(IDX_Ex1).IsBlindChecked = clsSysDef.ConvBoolean(intBlind(intIndex))
                Me.mctrlValue(IDX_Ex1).IsSelectChecked = Not clsSysDef.ConvBoolean(intExec(intIndex))
            End If

            If Me.mctrlValue(IDX_ExH).IsSelectChecked Then
                ' 出力上下限
                intIndex = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(IDX_ExH))
                ' Reverses the send scaling: with ValDP = 1, "-0125" becomes -125 × 0.1 = -12.5.
                Me.mclsLimitParam.ValExH(intCaptionIndex) = CType(Decimal.Parse(strData(intIndex)) * (10 ^ (-mclsLimitParam.ValDP)), Decimal)

                Me.mctrlValue(IDX_ExH).IsBlindChecked = clsSysDef.ConvBoolean(intBlind(intIndex))
                Me.mctrlValue(IDX_ExH).IsSelectChecked = Not clsSysDef.ConvBoolean(intExec(intIndex))
            End If

            If Me.mctrlValue(IDX_ExL).IsSelectChecked Then
                ' 出力上下限
                intIndex = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(IDX_ExL))
                ' Same decimal-point scaling as the upper limit.
                Me.mclsLimitParam.ValExL(intCaptionIndex) = CType(Decimal.Parse(strData(intIndex)) * (10 ^ (-mclsLimitParam.ValDP)), Decimal)

                Me.mctrlValue(IDX_ExL).IsBlindChecked = clsSysDef.ConvBoolean(intBlind(intIndex))
                Me.mctrlValue(IDX_ExL).IsSelectChecked = Not clsSysDef.ConvBoolean(intExec(intIndex))
            End If

            If Me.mctrlValue(IDX_ExC).IsSelectChecked Then
                ' 出力感度
                intIndex = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(IDX_ExC))
                ' Sensitivity uses the same scaling: "00020" with ValDP = 1 becomes 2.0.
                Me.mclsLimitParam.ValExC(intCaptionIndex) = CType(Decimal.Parse(strData(intIndex)) * (10 ^ (-mclsLimitParam.ValDP)), Decimal)

                Me.mctrlValue(IDX_ExC).IsBlindChecked = clsSysDef.ConvBoolean(intBlind(intIndex))
                Me.mctrlValue(IDX_ExC).IsSelectChecked = Not clsSysDef.ConvBoolean(intExec(intIndex))
            End If

            If Me.mctrlValue(IDX_ExT).IsSelectChecked Then
                ' イベント時間
                intIndex = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(IDX_ExT))
                ' The time value is stored unscaled, mirroring GetValue, so "00030" becomes 30.
                Me.mclsLimitParam.ValExT(intCaptionIndex) = CType(Decimal.Parse(strData(intIndex)), Decimal)

                Me.mctrlValue(IDX_ExT).IsBlindChecked = clsSysDef.ConvBoolean(intBlind(intIndex))
                Me.mctrlValue(IDX_ExT).IsSelectChecked = Not clsSysDef.ConvBoolean(intExec(intIndex))
            End If


            ' 機能指定
            '--- Ex_(2) ----------------- Start

            If Me.mctrlValue(IDX_Ex2).IsSelectChecked Then
                ' 機能指定2
                intIndex = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(IDX_Ex2))
                ' Function 2 uses the same digit positions as function 1.
                Me.mclsLimitParam.IdxEx2(intCaptionIndex, 0) = strData(intIndex).Substring(2, 1)
                Me.mclsLimitParam.IdxEx2(intCaptionIndex, 1) = strData(intIndex).Substring(3, 1)
                Me.mclsLimitParam.IdxEx2(intCaptionIndex, 2) = strData(intIndex).Substring(4, 1)

                Me.mctrlValue(IDX_Ex2).IsBlindChecked = clsSysDef.ConvBoolean(intBlind(intIndex))
                Me.mctrlValue(IDX_Ex2).IsSelectChecked = Not clsSysDef.ConvBoolean(intExec(intIndex))
            End If

            '--- Ex_(2) ----------------- End
            '--- Ex_(3) ----------------- Start

            If Me.mctrlValue(IDX_Ex3).IsSelectChecked Then
                ' 機能指定3
                intIndex = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(IDX_Ex3))
                ' Function 3 uses the same digit positions as function 1.
                Me.mclsLimitParam.IdxEx3(intCaptionIndex, 0) = strData(intIndex).Substring(2, 1)
                Me.mclsLimitParam.IdxEx3(intCaptionIndex, 1) = strData(intIndex).Substring(3, 1)
                Me.mclsLimitParam.IdxEx3(intCaptionIndex, 2) = strData(intIndex).Substring(4, 1)

                Me.mctrlValue(IDX_Ex3).IsBlindChecked = clsSysDef.ConvBoolean(intBlind(intIndex))
                Me.mctrlValue(IDX_Ex3).IsSelectChecked = Not clsSysDef.ConvBoolean(intExec(intIndex))
            End If

            '--- Ex_(3) ----------------- End
            '--- Ex_(4) ----------------- Start
            If Me.mctrlValue(IDX_Ex4).IsSelectChecked Then
                ' 機能指定4
                intIndex = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(IDX_Ex4))
                ' Function 4 has only two digits, read from positions 3 and 4 to match the "000"
                ' prefix.
                Me.mclsLimitParam.IdxEx4(intCaptionIndex, 0) = strData(intIndex).Substring(3, 1)
                Me.mclsLimitParam.IdxEx4(intCaptionIndex, 1) = strData(intIndex).Substring(4, 1)

                Me.mctrlValue(IDX_Ex4).IsBlindChecked = clsSysDef.ConvBoolean(intBlind(intIndex))
                Me.mctrlValue(IDX_Ex4).IsSelectChecked = Not clsSysDef.ConvBoolean(intExec(intIndex))
            End If
            '--- Ex_(4) ----------------- End

            '--- ExP ----------------- Start
            If Me.mctrlValue(IDX_ExP).IsSelectChecked Then
                intIndex = Me.mctrlMain.IsSendCommandIndex(Me.mstrCommand(IDX_ExP))
                ' Parsing and re-formatting removes the leading zeros, so "00001" is stored as
                ' "1".
                Me.mclsLimitParam.IdxExP(intCaptionIndex) = Integer.Parse(strData(intIndex)).ToString

                Me.mctrlValue(IDX_ExP).IsBlindChecked = clsSysDef.ConvBoolean(intBlind(intIndex))
                Me.mctrlValue(IDX_ExP).IsSelectChecked = Not clsSysDef.ConvBoolean(intExec(intIndex))
            End If
            '--- ExP ----------------- End

            ' SEtN
            intIndex = Me.mctrlMain.IsSendCommandIndex(Format(Me.mintOutpNo + 4, "000"))
            ' The page-level blind state comes from the page command, which is the page number
            ' formatted to three digits: "007" for output 3. Unlike the items above, it is read
            ' whether or not anything was selected.
            Me.ctrlBlind.IsBlindChecked = clsSysDef.ConvBoolean(intBlind(intIndex))

        Catch ex As Exception

            ' Builds the warning text with the exception message and form name for the current
            ' language. The exception is not rethrown.
            Dim msg As String
            Dim ttl As String

            If mMemo.gintOsLanguage = OS_LANGUAGE.JPN Then
                msg = "設定データが不正です。" & vbCrLf & _
                      "表示の更新ができません。" & vbCrLf & _
                      ex.Message & vbCrLf & _
                      Me.Name()
                ttl = "表示更新エラー"
            Else
                msg = "Configured data is incorrect. " & vbCrLf & _
                      "Unable to update display." & vbCrLf & _
                      ex.Message & vbCrLf & _
                      Me.Name()
                ttl = "Display update error"
            End If

            MessageBox.Show(msg, _
                                        ttl, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Warning)
        End Try

    End Sub

#End Region

#Region "mctrlValueイベント"

    ''' <summary>
    ''' Rebuilds the connection-target list for the current work version and CP type.
    ''' </summary>
    Private Sub ChangeComboBoxItem(ByVal intCpType As cLimitParam200.CP_TYPE)

        Dim clsSysDef As New cSystemDef
        Dim lst_oxFCombox As New List(Of String)
        Dim clsCombo As New ComboItemSelecter

        lst_oxFCombox.AddRange(clsCombo.GetOxFItemText( _
                               mMemo.gintOsLanguage _
                           , Me.mclsTypeParam.WorkVerType _
                           , intCpType)
                    )

        ' The new list is compared with what the control already holds, and is assigned only when
        ' it differs, for example after the work version changes.
        If SystemDef.SystemDefWrap.cSystemDef.ArrayEquals(mctrlValue(IDX_OxF).ComboValue, clsSysDef.ConvNarrow(lst_oxFCombox.ToArray)) Then
            '何もしない
        Else
            mctrlValue(IDX_OxF).ComboValue = clsSysDef.ConvNarrow(lst_oxFCombox.ToArray)
        End If

    End Sub

    ''' <summary>
    ''' コンボボックスの値が変更された時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <param name="intComboIndex"></param>
    ''' <param name="intSelectedIndex"></param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        ' Ignored while RefleshValue is loading values, so programmatic combo changes are not
        ' written back.
        If Me.mblnRefleshFlg Then Return

        Dim clsSysDef As New cSystemDef
        Dim strControlName As String = DirectCast(sender, uEditIfControl).Name
        ' Selects this output's slot in the model, for example slot 2 for output 3.
        Dim intCaptionIndex As Integer = mintOutpNo - 1

        If Not Me.mclsLimitParam Is Nothing Then

            ' The sender's name is turned into an item number and compared with the IDX_
            ' constants. The numeric-only items have empty cases because they raise no combo
            ' changes that need storing.
            Select Case clsSysDef.IsContorlNo(strControlName)
                Case IDX_OxF
                    '   オープンコレクタ
                    Me.mclsLimitParam.IdxOxF(intCaptionIndex) = mctrlValue(IDX_OxF).IsComboValueString
                Case IDX_Ex1
                    ' 機能指定1
                    Me.mclsLimitParam.IdxEx1(intCaptionIndex, 0) = mctrlValue(IDX_Ex1).IsComboValueString(0)
                    Me.mclsLimitParam.IdxEx1(intCaptionIndex, 1) = mctrlValue(IDX_Ex1).IsComboValueString(1)
                    Me.mclsLimitParam.IdxEx1(intCaptionIndex, 2) = mctrlValue(IDX_Ex1).IsComboValueString(2)
                Case IDX_ExH
                    ' 出力上下限
                Case IDX_ExL
                    ' 出力上下限
                Case IDX_ExC
                    ' 出力感度
                Case IDX_ExT
                    ' イベント時間
                Case IDX_Ex2
                    ' 機能指定2
                    Me.mclsLimitParam.IdxEx2(intCaptionIndex, 0) = mctrlValue(IDX_Ex2).IsComboValueString(0)
                    ' Function 2 is stored the same way as function 1, all three combos at once.
                    Me.mclsLimitParam.IdxEx2(intCaptionIndex, 1) = mctrlValue(IDX_Ex2).IsComboValueString(1)
                    Me.mclsLimitParam.IdxEx2(intCaptionIndex, 2) = mctrlValue(IDX_Ex2).IsComboValueString(2)

                    '--- Ex_(3) ----------------- Start
                Case IDX_Ex3
                    ' 機能指定3
                    Me.mclsLimitParam.IdxEx3(intCaptionIndex, 0) = mctrlValue(IDX_Ex3).IsComboValueString(0)
                    ' Function 3 is stored the same way as function 1.
                    Me.mclsLimitParam.IdxEx3(intCaptionIndex, 1) = mctrlValue(IDX_Ex3).IsComboValueString(1)
                    Me.mclsLimitParam.IdxEx3(intCaptionIndex, 2) = mctrlValue(IDX_Ex3).IsComboValueString(2)
                    '--- Ex_(3) ----------------- End
                    '--- Ex_(4) ----------------- Start
                Case IDX_Ex4
                    ' 機能指定4
                    Me.mclsLimitParam.IdxEx4(intCaptionIndex, 0) = mctrlValue(IDX_Ex4).IsComboValueString(0)
                    ' Function 4 stores its two combos at once.
                    Me.mclsLimitParam.IdxEx4(intCaptionIndex, 1) = mctrlValue(IDX_Ex4).IsComboValueString(1)
                    '--- Ex_(4) ----------------- End
                Case IDX_ExP
                    '--- ExP ----------------- Start
                    Me.mclsLimitParam.IdxExP(intCaptionIndex) = mctrlValue(IDX_ExP).IsComboValueString

                    '--- ExP ----------------- End
            End Select

        End If

    End Sub

    ''' <summary>
    ''' アップダウンコントロールの値が変更された時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <param name="decValue"></param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)
        ' Ignored during RefleshValue, for the same reason as the combo handler. This guard also
        ' stops the refresh at the end of this method from recursing.
        If Me.mblnRefleshFlg Then Return

        Dim clsSysDef As New cSystemDef
        Dim strControlName As String = DirectCast(sender, uEditIfControl).Name
        Dim intCaptionIndex As Integer = mintOutpNo - 1

        If Not Me.mclsLimitParam Is Nothing Then

            ' Only the limits, sensitivity and time hold numeric values. The other cases are empty
            ' so their number changes are not stored.
            Select Case clsSysDef.IsContorlNo(strControlName)
                Case IDX_ExP
                Case IDX_OxF
                Case IDX_Ex1
                Case IDX_ExH
                    ' 出力上下限
                    Me.mclsLimitParam.ValExH(intCaptionIndex) = mctrlValue(IDX_ExH).IsNumericValue
                Case IDX_ExL
                    ' 出力上下限
                    Me.mclsLimitParam.ValExL(intCaptionIndex) = mctrlValue(IDX_ExL).IsNumericValue
                Case IDX_ExC
                    ' 出力感度
                    Me.mclsLimitParam.ValExC(intCaptionIndex) = mctrlValue(IDX_ExC).IsNumericValue
                Case IDX_ExT
                    ' イベント時間
                    Me.mclsLimitParam.ValExT(intCaptionIndex) = mctrlValue(IDX_ExT).IsNumericValue
                Case IDX_Ex2
                Case IDX_Ex3
                Case IDX_Ex4
            End Select

        End If

        '--------------------------------------
        ' 全ての項目について入力Value値チェック
        '--------------------------------------
        Me.RefleshValue()

    End Sub

    ''' <summary>
    ''' Opens the help dialog at a page and scroll position chosen by the two-digit suffix of the
    ''' sender's name. "ctrlValue00" gives page 48 at the top. "ctrlValue03" gives page 49 scrolled
    ''' to 500, "ctrlValue06" gives page 51, and "ctrlValue09" gives page 53 scrolled to 500.
    ''' </summary>
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strControlName As String = DirectCast(sender, uEditIfControl).Name
        Dim intIndex As Integer = CType(strControlName.Substring(strControlName.Length - 2, 2), Integer)
        Dim intPage As Integer = 48
        Dim intScrollPoint As Integer = 0

        If intIndex = 3 Then intScrollPoint = 500
        If intIndex = 4 Then intScrollPoint = 500
        If intIndex = 5 Then intScrollPoint = 500
        If intIndex = 9 Then intScrollPoint = 500

        ' Items 1 to 5 share page 49, item 6 goes to page 51, item 7 to page 52, and items 8 and 9
        ' to page 53.
        If intIndex >= 1 And intIndex <= 5 Then intPage += 1
        If intIndex = 6 Then intPage += 3
        If intIndex = 7 Then intPage += 4
        If intIndex >= 8 And intIndex <= 9 Then intPage += 5

        ' The dialog is hidden before its page and scroll position change, then shown again so the
        ' new settings take effect.
        mMemo.gdlgHelp.Hide()
        mMemo.gdlgHelp.PageNo = intPage
        mMemo.gdlgHelp.ScrollPoint = intScrollPoint
        mMemo.gdlgHelp.Show()

    End Sub

    Private Sub mctrlValue_OnUserMouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        ' 子ﾌｫｰﾑが表示されたときにＯｘＦ～の箇所でマウスホイールすると常に隠れる問題への対処
        ' 各 8х1003 ctrlEditのフォーカスを取っている場合は、スクロールがチラつく問題があるので、除外
        ' Focusが無い場合、マウスホイール有効
        For intCnt As Integer = 0 To Me.mctrlValue.Length - 1
            ' Checks all six inner editors of all ten items. A single focused editor anywhere
            ' keeps its focus.
            If DirectCast(mctrlValue(intCnt).nudValue, NumericUpDown).Focused Then
                Exit Sub
            ElseIf DirectCast(mctrlValue(intCnt).txtValue, TextBox).Focused Then
                Exit Sub
            ElseIf DirectCast(mctrlValue(intCnt).cboValue1, ComboBox).Focused Then
                Exit Sub
            ElseIf DirectCast(mctrlValue(intCnt).cboValue2, ComboBox).Focused Then
                Exit Sub
            ElseIf DirectCast(mctrlValue(intCnt).cboValue3, ComboBox).Focused Then
                Exit Sub
            ElseIf DirectCast(mctrlValue(intCnt).cboValue4, ComboBox).Focused Then
                Exit Sub
            End If
        Next
        ' Only reached when no editor had focus.
        pnlEditIf.Focus()

    End Sub

    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any click on an item moves focus to the panel.
        pnlEditIf.Focus()
    End Sub

    Private Sub mclsTypeParam_OnValChanged_RelateToButton(ByVal intIndex As Integer, ByVal blnVal As Boolean) Handles mclsTypeParam.OnValChanged_RelateToButton

        ' All ten items follow blnVal only when intIndex equals OutputNumber + 5, for outputs 3 to
        ' 7: (3, 8), (4, 9), (5, 10), (6, 11) and (7, 12). Any other pair leaves the items as they
        ' are.
        If (OutputNumber = 3 And intIndex = 8) Or (OutputNumber = 4 And intIndex = 9) Then
            If Not blnVal Then
                For Each mctrlV In mctrlValue
                    mctrlV.Enabled = False
                Next
            Else
                For Each mctrlV In mctrlValue
                    mctrlV.Enabled = True
                Next
            End If
        End If
        If (OutputNumber = 5 And intIndex = 10) Or (OutputNumber = 6 And intIndex = 11) Then
            If Not blnVal Then
                For Each mctrlV In mctrlValue
                    mctrlV.Enabled = False
                Next
            Else
                For Each mctrlV In mctrlValue
                    mctrlV.Enabled = True
                Next
            End If
        End If
        If OutputNumber = 7 And intIndex = 12 Then
            If Not blnVal Then
                For Each mctrlV In mctrlValue
                    mctrlV.Enabled = False
                Next
            Else
                For Each mctrlV In mctrlValue
                    mctrlV.Enabled = True
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' One-shot scroll restore: when a Point has been stored in the panel's Tag, it is cleared and
    ''' applied as the scroll position. Tag must hold a Point, or the cast throws.
    ''' </summary>
    Private Sub pnlEditIf_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlEditIf.LocationChanged

        Dim ctrl As Control
        Dim pnt As Point

        ctrl = DirectCast(sender, Control)

        If Not ctrl.Tag Is Nothing Then
            pnt = DirectCast(ctrl.Tag, Point)
            ctrl.Tag = Nothing
        Else
            Exit Sub
        End If

        ' Reached only when a Point was found and cleared above.
        pnlEditIf.AutoScrollPosition() = pnt

    End Sub

    Private Sub pnlEditIf_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlEditIf.MouseHover
        ' 設定項目にカーソルが移るときにＣＲＴの表示項目が遅れる問題への対処
        ' 各 8х1003 ctrlEditのフォーカスを取っている場合は、スクロールがチラつく問題があるので、除外
        ' Focusが無い場合、マウスホイール有効

        For intCnt As Integer = 0 To Me.mctrlValue.Length - 1

            ' フォーカスが取られている場合
            If DirectCast(mctrlValue(intCnt).nudValue, NumericUpDown).Focused Then
                ' Unlike the item hover handler, only the numeric editors are checked here.
                Exit Sub
            End If

        Next

        pnlEditIf.Focus()

    End Sub

    Private Sub pnlEditIf_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles pnlEditIf.Scroll
        ' Keeps focus on the panel after scrolling, as the hover handlers do.
        pnlEditIf.Focus()
    End Sub

#End Region

#Region "mfrmMdiMainイベント"

    ''' <summary>
    ''' 鍵操作
    ''' </summary>
    ''' <param name="intKeyLoc"></param>
    ''' <remarks></remarks>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged

        ' Key-lock value 1 turns key lock off on every item and on the function bar. The blind
        ' control receives the raw value instead of a Boolean.
        For intCnt = 0 To Me.mctrlValue.Length - 1

            If intKeyLoc = 1 Then
                Me.mctrlValue(intCnt).KeyLockEnabled = False
            Else
                Me.mctrlValue(intCnt).KeyLockEnabled = True
            End If
        Next
        Me.ctrlFunction.KeyLoc = CBool(IIf(intKeyLoc = 1, False, True))
        Me.ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged

        Dim intIndex As Integer

        ' The menu names items by caption, such as "E3F1", not by command code. Captions of other
        ' outputs do not match and are ignored.
        intIndex = Array.IndexOf(Me.mstrCaption, strCaption)
        If intIndex >= 0 Then
            ' Shows or hides the item, then lays out the visible items again with auto-scroll off,
            ' as the Load handler does.
            Me.mctrlValue(intIndex).ControlVisible = blnChecked

            pnlEditIf.AutoScroll = False
            EditIfVisebled(mctrlValue)
            pnlEditIf.AutoScroll = True

        End If

    End Sub

    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged

        ' グループボックスのテキストと、自フォームの設定番号が一致する場合のみ、実行
        If strCaption = ctrlBlind.SetNo Then

            ' Only the page whose SetNo matches, for example "07", reacts to the menu's
            ' select-all.
            ctrlFunction.btnAllSelectChange = blnChecked

        End If

    End Sub

#End Region

    ''' <summary>
    ''' 設定パラメータの値を表示に反映する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefleshValue(Optional ByVal intShowMsg As Integer = uEditIfControl.LIMIT_MESSAGE.NONE)

        ' Reloads every item from mclsLimitParam. Order matters: units and the connection list are
        ' set first, so the value strings assigned below find matching combo items.
        Dim clsSysDef As New cSystemDef
        Dim itmInfo As ITEM_INFO
        Dim ht As Hashtable

        '----------------------------
        '  画面更新中フラグを立てる
        '----------------------------
        Me.mblnRefleshFlg = True

        '----------------------------
        '  警告メッセージの表示設定
        '----------------------------
        '    未設定時は基本値を取らす為、警告メッセージは不要となる
        clsSysDef.SetLimitMessageState(mctrlValue, intShowMsg)

        '----------------------------
        'アナログ入力PVコンボBOXを設定する
        '----------------------------
        Call Me.SetFunctionSettings()
        ' Rebuilds the connection list for the model's current CP type before the OxF value is
        ' applied to it.
        Call Me.ChangeComboBoxItem(mclsLimitParam.ValTypeCP)

        '----------------------------
        'パラメータチェック
        '----------------------------
        ht = mclsLimitParam.GetSEt0xOutxParam(mintOutpNo - 1) ' 出力Noをセットすると、出力のパラメータが返る
        For idxCmd As Integer = 0 To mstrCommand.Length - 1

            ' 出力Noに該当するコマンドがある
            If ht.Contains(mstrCommand(idxCmd)) Then

                itmInfo = DirectCast(ht.Item(mstrCommand(idxCmd)), ITEM_INFO)

                Select Case idxCmd
                    Case 0
                        'O1F　オープンコレクタ
                        Me.mctrlValue(IDX_OxF).IsComboValueString = itmInfo.EditValue.strIdx(0)
                        ' This is the only item whose value is also written back to the model. The
                        ' model then holds the same string the combo ended up showing after the
                        ' list rebuild.
                        Me.mclsLimitParam.IdxOxF(mintOutpNo - 1) = Me.mctrlValue(IDX_OxF).IsComboValueString

                    Case 1
                        'E1, E2, E3 機能指定
                        Me.mctrlValue(IDX_Ex1).IsComboValueString(0) = itmInfo.EditValue.strIdx(0)
                        Me.mctrlValue(IDX_Ex1).IsComboValueString(1) = itmInfo.EditValue.strIdx(1)
                        Me.mctrlValue(IDX_Ex1).IsComboValueString(2) = itmInfo.EditValue.strIdx(2)
                    Case 2
                        'ExH, ExL 出力上下限 -999～999[℃]
                        Me.mctrlValue(IDX_ExH).LimitParam = itmInfo.LimitParam
                        Me.mctrlValue(IDX_ExH).IsNumericValue = itmInfo.EditValue.decParam
                    Case 3
                        'ExL 出力上下限 -999～999[℃]
                        Me.mctrlValue(IDX_ExL).LimitParam = itmInfo.LimitParam
                        Me.mctrlValue(IDX_ExL).IsNumericValue = itmInfo.EditValue.decParam
                    Case 4
                        'ExC 出力感度 0.0～999.9[℃]
                        Me.mctrlValue(IDX_ExC).LimitParam = itmInfo.LimitParam
                        Me.mctrlValue(IDX_ExC).IsNumericValue = itmInfo.EditValue.decParam
                    Case 5
                        'ExT イベント時間 0.0～999.9[℃]
                        Me.mctrlValue(IDX_ExT).LimitParam = itmInfo.LimitParam
                        Me.mctrlValue(IDX_ExT).IsNumericValue = itmInfo.EditValue.decParam
                    Case 6
                        'E1, E2, E3 機能指定
                        Me.mctrlValue(IDX_Ex2).IsComboValueString(0) = itmInfo.EditValue.strIdx(0)
                        Me.mctrlValue(IDX_Ex2).IsComboValueString(1) = itmInfo.EditValue.strIdx(1)
                        Me.mctrlValue(IDX_Ex2).IsComboValueString(2) = itmInfo.EditValue.strIdx(2)
                    Case 7
                        'E1, E2, E3 機能指定
                        Me.mctrlValue(IDX_Ex3).IsComboValueString(0) = itmInfo.EditValue.strIdx(0)
                        Me.mctrlValue(IDX_Ex3).IsComboValueString(1) = itmInfo.EditValue.strIdx(1)
                        Me.mctrlValue(IDX_Ex3).IsComboValueString(2) = itmInfo.EditValue.strIdx(2)
                    Case 8
                        'E4 機能指定
                        Me.mctrlValue(IDX_Ex4).IsComboValueString(0) = itmInfo.EditValue.strIdx(0)
                        Me.mctrlValue(IDX_Ex4).IsComboValueString(1) = itmInfo.EditValue.strIdx(1)

                    Case 9
                        'P 機能指定
                        Me.mctrlValue(IDX_ExP).IsComboValueString = itmInfo.EditValue.strIdx(0)
                End Select

            End If
        Next

        '----------------------------
        '  画面更新中フラグを倒す
        '----------------------------
        Me.mblnRefleshFlg = False


        '----------------------------
        'PVの範囲表示
        '----------------------------
        clsSysDef.SetLimitMessageState(mctrlValue, uEditIfControl.LIMIT_MESSAGE.ON_CHOOSE)

    End Sub


    ''' <summary>
    ''' PVの単位表示を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFunctionSettings()

        ' Chooses the unit entry: ValCF when IsInpType(-1) returns 0, otherwise entry 2. The same
        ' entry applies to the upper limit, lower limit and sensitivity.
        Dim pvCFDIndex As Integer = CInt(IIf(mclsLimitParam.IsInpType(-1) = 0, mclsLimitParam.ValCF, 2))

        Me.mctrlValue(IDX_ExH).IsUnit = mMemo.gstrUnitCFD(pvCFDIndex)
        Me.mctrlValue(IDX_ExL).IsUnit = mMemo.gstrUnitCFD(pvCFDIndex)
        Me.mctrlValue(IDX_ExC).IsUnit = mMemo.gstrUnitCFD(pvCFDIndex)

    End Sub

    ''' <summary>
    ''' データチェック　選択中の項目があれば Trueを返す。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 設定データ 取り扱いの整合性を保つため、メインコントロールは必要とせず、
    ''' 表示中のデータの入力チェックを行う。
    ''' </remarks>
    Public Function IsSelected() As Boolean()

        ' One flag per item, in IDX_ order, hidden items included.
        Dim listSelected As New List(Of Boolean)

        For idx As Integer = 0 To Me.mctrlValue.Length - 1
            listSelected.Add(Me.mctrlValue(idx).IsSelectChecked)
        Next

        Return listSelected.ToArray

    End Function

    ''' <summary>
    ''' Supplies the connection-target combo lists in either language.
    ''' </summary>
    Private Class ComboItemSelecter

        ''' <summary>
        ''' Seventeen choices, 0 to 16, with the Japanese row first and the English row second.
        ''' </summary>
        Private mstrOxFNormal(,) As String = {{"0:主出力", _
                                               "1:副出力", _
                                               "2:イベント出力", _
                                               "3:RUN出力", _
                                               "4:RDY出力", _
                                               "5:タイマ１出力", _
                                               "6:タイマ１ onディレイ中出力", _
                                               "7:タイマ１ offディレイ中出力", _
                                               "8:タイマ１ on+offディレイ中出力", _
                                               "9:タイマ２出力", _
                                               "10:タイマ２ onディレイ中出力", _
                                               "11:タイマ２ offディレイ中出力", _
                                               "12:タイマ２ on+offディレイ中出力", _
                                               "13:タイマ３出力", _
                                               "14:タイマ３ onディレイ中出力", _
                                               "15:タイマ３ offディレイ中出力", _
                                               "16:タイマ３ on+offディレイ中出力"}, _
                                               {"0:Primary output", _
                                               "1:Secondary output", _
                                               "2:Event output", _
                                               "3:RUN output", _
                                               "4:RDY output", _
                                               "5:Timer 1 output", _
                                               "6:Timer 1 during-on-delay output", _
                                               "7:Timer 1 during-off-delay output", _
                                               "8:Timer 1 during-[on + off]-delay output", _
                                               "9:Timer 2 output", _
                                               "10:Timer 2 during-on-delay output", _
                                               "11:Timer 2 during-off-delay output", _
                                               "12:Timer 2 during-[on + off]-delay output", _
                                               "13:Timer 3 output", _
                                               "14:Timer 3 during-on-delay output", _
                                               "15:Timer 3 during-off-delay output", _
                                               "16:Timer 3 during-[on + off]-delay output"}}
        ''' <summary>
        ''' Extra choice numbered 18. It is appended only for work versions at or above
        ''' Ver3_xxUpper, so no item 17 appears in either list.
        ''' </summary>
        Private mstrOxFProcon(,) As String = {{"18:エンド出力(プログラムモード時)"}, _
                                               {"18:End Output(during program mode)"}}

        Public Function GetOxFItemText(ByVal intOsLanguage As SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE, ByVal WorkVer As SystemDef.SystemDefWrap.cSystemDef.WORK_VER, ByVal TypeCP As cLimitParam200.CP_TYPE) As String()

            ' Row 0 for Japanese and row 1 for any other language.
            Dim intLang_index As Integer = 0
            If intOsLanguage <> OS_LANGUAGE.JPN Then intLang_index = 1

            Dim lst_oxFCombox As New List(Of String)

            ' Copies all seventeen standard choices in order.
            For intIdx As Integer = 0 To Me.mstrOxFNormal.GetLength(1) - 1
                lst_oxFCombox.Add(Me.mstrOxFNormal(intLang_index, intIdx))
            Next

            ' Relies on the ordering of WORK_VER values, so every version at or above Ver3_xxUpper
            ' gets the extra choice.
            If WorkVer >= SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper Then
                lst_oxFCombox.Add(Me.mstrOxFProcon(intLang_index, 0))
            End If

            Return lst_oxFCombox.ToArray

        End Function


    End Class

End Class
