Option Explicit On

Imports SystemDef.SystemDefWrap
Imports ButtonControl
Imports MainControl
Imports Trend
Imports CommonConst

''' <summary>
''' A settings screen with sixty edit rows, one per device command. Values pass through
''' mclsLimitParam in both directions: ParamReceivedComplete scales device strings into it, the row
''' change handlers copy edits into it, and RefleshValue copies it back out to the rows together
''' with their limits. GetValue formats a row's value as the string to send. RefleshValue and
''' ParamReceivedComplete use mclsLimitParam and mctrlMain without a Nothing check, and
''' VisibleChanged calls RefleshValue, so CtrlMain and ClsLimitParam have to be set before the form
''' is shown.
''' </summary>
Public Class fWnd200SEt04
    ''' <summary>
    ''' Row positions used throughout: indexes into mctrlValue, mstrCommand, mstrCaption, mstrTitle
    ''' and mstrUnit. The change handlers below switch on the same numbers.
    ''' </summary>
    Private Const IDX_BNK As Integer = 0
    ''' <summary>
    ''' BKH through SLL (rows 1 to 4) are the bank upper limit and the SV value with its upper and
    ''' lower limiter, going by the English titles. BKH is sent and received unscaled, while the
    ''' three SV rows are scaled by 10^ValDP.
    ''' </summary>
    Private Const IDX_BKH As Integer = 1
    Private Const IDX_SV1 As Integer = 2
    Private Const IDX_SLH As Integer = 3
    Private Const IDX_SLL As Integer = 4

    ''' <summary>
    ''' Rows 5 to 9 are combo rows: control mode, control type, PID type, type B mode and direction.
    ''' Rows 10 and 11 are the primary operating amount and its output gain, entered as numbers.
    ''' </summary>
    Private Const IDX__MD As Integer = 5
    Private Const IDX_CNT As Integer = 6
    Private Const IDX_TYP As Integer = 7
    Private Const IDX_BMD As Integer = 8
    Private Const IDX_DIR As Integer = 9
    Private Const IDX_MV1 As Integer = 10
    Private Const IDX_M1G As Integer = 11

    ''' <summary>
    ''' Rows 12 to 15 are tuning type, AT gain, AT sensitivity and AT start. The first and last are
    ''' combos, and the two in between are numbers.
    ''' </summary>
    Private Const IDX_TUN As Integer = 12
    Private Const IDX_ATG As Integer = 13
    Private Const IDX_ATC As Integer = 14
    Private Const IDX__AT As Integer = 15

    ''' <summary>
    ''' Rows 16 to 36 continue the primary control settings begun by MV1 and M1G. The secondary
    ''' block has no counterpart for I1, D1, ARW, SFM, SFT or CMD, so a secondary index is not a
    ''' primary index plus a fixed offset.
    ''' </summary>
    Private Const IDX__P1 As Integer = 16
    Private Const IDX__I1 As Integer = 17
    Private Const IDX__D1 As Integer = 18
    Private Const IDX__T1 As Integer = 19
    Private Const IDX_ARW As Integer = 20
    Private Const IDX_MH1 As Integer = 21
    Private Const IDX_ML1 As Integer = 22
    Private Const IDX_OU1 As Integer = 23
    Private Const IDX_OD1 As Integer = 24
    Private Const IDX_SFM As Integer = 25
    Private Const IDX_SFT As Integer = 26
    Private Const IDX_FA1 As Integer = 27
    Private Const IDX_TS1 As Integer = 28
    Private Const IDX_MS1 As Integer = 29
    Private Const IDX_PS1 As Integer = 30
    Private Const IDX_LP1 As Integer = 31
    Private Const IDX_CMD As Integer = 32
    Private Const IDX__C1 As Integer = 33
    Private Const IDX_CP1 As Integer = 34
    Private Const IDX_FD1 As Integer = 35
    Private Const IDX_ND1 As Integer = 36
    ''' <summary>
    ''' Rows 37 to 53 are the secondary control settings, in the same relative order as their
    ''' primary counterparts.
    ''' </summary>
    Private Const IDX_MV2 As Integer = 37
    Private Const IDX_M2G As Integer = 38
    Private Const IDX__P2 As Integer = 39
    Private Const IDX__T2 As Integer = 40
    Private Const IDX_MH2 As Integer = 41
    Private Const IDX_ML2 As Integer = 42
    Private Const IDX_OU2 As Integer = 43
    Private Const IDX_OD2 As Integer = 44
    Private Const IDX_FA2 As Integer = 45
    Private Const IDX_TS2 As Integer = 46
    Private Const IDX_MS2 As Integer = 47
    Private Const IDX_PS2 As Integer = 48
    Private Const IDX_LP2 As Integer = 49
    Private Const IDX__C2 As Integer = 50
    Private Const IDX_CP2 As Integer = 51
    Private Const IDX_FD2 As Integer = 52
    Private Const IDX_ND2 As Integer = 53
    ''' <summary>
    ''' Rows 54 to 59 are manual reset, dead band, ramp time, valve motor stroke time, valve motor
    ''' dead band and the opening after AT. Row 59 is the last row, and InitControl sizes mctrlValue
    ''' to 59 to match.
    ''' </summary>
    Private Const IDX_PBB As Integer = 54
    Private Const IDX__DB As Integer = 55
    Private Const IDX_RMP As Integer = 56
    Private Const IDX_VLT As Integer = 57
    Private Const IDX_VDB As Integer = 58
    Private Const IDX_ASP As Integer = 59

    ''' <summary>
    ''' Device command codes in IDX_ order. Every lookup uses these strings, so each position must
    ''' match its IDX_ constant. Codes are three characters long, and two-letter codes carry a
    ''' leading space (" MD", " AT"); Array.IndexOf needs that exact text. Some codes differ from
    ''' the constant name, e.g. IDX_TS1 is "1TS".
    ''' </summary>
    Private mstrCommand() As String = _
    {"BNK", "BKH", "SV1", "SLH", "SLL", " MD", "CNT", "TYP", "BMD", "DIR", _
     "MV1", "M1G", "TUN", "ATG", "ATC", " AT", " P1", " I1", " D1", " T1", _
     "ARW", "MH1", "ML1", "OU1", "OD1", "SFM", "SFT", "FA1", "1TS", "1MS", _
     "1PS", "LP1", "CMD", " C1", "CP1", "FD1", "ND1", "MV2", "M2G", " P2", _
     " T2", "MH2", "ML2", "OU2", "OD2", "FA2", "2TS", "2MS", "2PS", "LP2", _
     " C2", "CP2", "FD2", "ND2", "PBB", " DB", "RMP", "VLT", "VDB", "ASP"}
    ''' <summary>
    ''' Button captions in IDX_ order. Menu events and SetSelectAll's exclusion list find rows by
    ''' these strings, and IndexOf takes the first match, so captions must stay unique.
    ''' </summary>
    Private mstrCaption() As String = _
    {"bANK", "bANkH", "SV", "SLH", "SLL", "Md", "CNt", "tYP", "bMd", "dIR", _
     "MV1", "MV1G", "tUN", "AtG", "AtC", "At", "P1", "I", "d", "t1", _
     "ARW", "MLH1", "MLL1", "oU1", "od1", "SFM", "SFt", "FAL1", "tS1", "MS1", _
     "PS1", "LoP1", "CMod", "C1", "CP1", "Fdt1", "Ndt1", "MV2", "MV2G", "P2", _
     "t2", "MLH2", "MLL2", "oU2", "od2", "FAL2", "tS2", "MS2", "PS2", "LoP2", _
     "C2", "CP2", "Fdt2", "Ndt2", "Pbb", "db", "RMP", "VLt", "Vdb", "ASP"}
    ''' <summary>
    ''' The first index is gintOsLanguage (first row Japanese, second English) and the second is the
    ''' IDX_ value. Both rows need 60 entries.
    ''' </summary>
    Private mstrTitle(,) As String = _
    {{"バンク切り替え", "バンク上限設定", "制御設定", "ＳＶリミッタ上限", "ＳＶリミッタ下限", "制御モード", "制御種類設定", "ＰＩＤ制御タイプ", "タイプＢモード", "正動作逆動作設定", _
      "主制御操作量", "主制御出力ゲイン設定", "チューニング種類設定", "ＡＴ係数設定", "ＡＴ感度設定", "チューニング起動停止", "主制御比例帯設定", "積分時間設定", "微分時間設定", "主制御比例周期", _
      "アンチリセットワインドアップ", "主制御操作量リミッタ上限", "主制御操作量リミッタ下限", "主制御操作量変化率リミッタ上昇設定", "主制御操作量変化率リミッタ下降設定", "主制御 ソフトスタート出力設定", "主制御 ソフトスタート時間設定", "主制御異常時操作量設定", "主制御ループ異常ＰＶ閾値設定", "主制御ループ異常制御量閾値設定", _
      "主制御ループ異常ＰＶ変化量設定", "主制御ループ異常時間設定", "主制御ｏｆｆ点位置選択設定", "主制御感度設定", "主制御ｏｆｆ点位置", "主制御保護ｏｆｆタイマ", "主制御保護ｏｎタイマ", "副制御操作量", "副制御出力ゲイン設定", "副制御比例帯設定", _
      "副制御比例周期", "副制御操作量リミッタ上限", "副制御操作量リミッタ下限", "副制御操作量変化率リミッタ上昇設定", "副制御操作量変化率リミッタ下降設定", "副制御異常時操作量設定", "副制御ループ異常ＰＶ閾値設定", "副制御ループ異常制御量閾値設定", "副制御ループ異常ＰＶ変化量設定", "副制御ループ異常時間設定", _
      "副制御感度設定", "副制御ｏｆｆ点位置", "副制御保護ｏｆｆタイマ", "副制御保護ｏｎタイマ", "マニュアルリセット", "デッドバンド設定", "ランプ時間設定", "バルブモータストローク時間", "バルブモータドライブデッドバンド", "ＡＴ終了後初期開度"}, _
     {"Bank switchover", "Bank Upper Limit Setting", "Control setting ", "SV limiter upper limit ", "SV limiter lower limit ", "Control mode ", "Control type setting", "PID control type ", "Type B mode ", "Forward/reverse operation setting", _
      "Primary control operating amount ", "Primary control output gain setting", "Tuning type setting", "AT gain setting", "AT sensitivity setting", "AT start screen", "Proportional band setting", "Integral time setting", "Derivative time setting", "Primary control proportional cycle", _
      "Anti-reset windup", "Primary control operating amount limiter upper limit", "Primary control operating amount limiter lower limit", "Primary control operating amount change limiter ascent setting", "Primary control operating amount change limiter descent setting", "Primary control soft-start output setting", "Primary control soft-start time setting", "Primary control abnormality operating amount setting", "Primary control loop anomaly PV threshold", "Primary control loop anomaly MV threshold", _
      "Primary control loop anomaly PV change threshold", "Primary control loop abnormality time setting", "Primary control off-point position selection setting", "Primary control sensitivity setting", "Primary control off-point position", "Primary control protection off timer", "Primary control protection on timer", "Secondary control operating amount", "Secondary control output gain setting", "Secondary control proportional band setting", _
      "Secondary control proportional cycle", "Secondary control operating amount limiter upper limit", "Secondary control operating amount limiter lower limit", "Secondary control operating amount change limiter ascent setting", "Secondary control operating amount change limiter descent setting", "Secondary control abnormality operating amount setting", "Secondary control loop anomaly PV threshold", "Secondary control loop anomaly MV threshold", "Secondary control loop anomaly PV change threshold", "Secondary control loop abnormality time setting", _
      "Secondary control sensitivity setting", "Secondary control off-point position", "Secondary control protection off timer", "Secondary control protection on timer", "Manual reset ", "Dead band setting", "Ramp time setting", "Valve motor stroke time", "Valve motor drive dead band", "Post-AT initial opening ratio"}}
    ''' <summary>
    ''' Same layout as mstrTitle. On every refresh SetFunctionSettings replaces the units for SV1,
    ''' SLH, SLL, ATC, TS1/2, PS1/2, C1/2, CP1/2, DB and RMP.
    ''' </summary>
    Private mstrUnit(,) As String = _
            {{"読込みのみ" + Space(10), "", "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "", "", "", "", "", _
              "[%]", "[%]", "", "[倍]", "[°C,°F,dig]", "", "[%]", "[秒]", "[秒]", "[秒]", _
              "[%]", "[%]", "[%]", "[%]", "[%]", "[%]", "[分]", "[%]", "[°C,°F,dig]", "[%]", _
              "[°C,°F,dig]", "[秒]", "", "[°C,°F,dig]", "[°C,°F,dig]", "[分]", "[分]", "[%]", "[%]", "[倍]", _
              "[秒]", "[%]", "[%]", "[%]", "[%]", "[%]", "[°C,°F,dig]", "[%]", "[°C,°F,dig]", "[秒]", _
              "[°C,°F,dig]", "[°C,°F,dig]", "[分]", "[分]", "[%]", "[°C,°F,dig]", "[°C/分,°F/分,dig/分]", "[秒]", "[%]", "[%]"}, _
             {"Read Only", "", "[°C,°F,dig]", "[°C,°F,dig]", "[°C,°F,dig]", "", "", "", "", "", _
              "[%]", "[%]", "", "[times]", "[°C,°F,dig]", "", "[%]", "[sec]", "[sec]", "[sec]", _
              "[%]", "[%]", "[%]", "[%]", "[%]", "[%]", "[min]", "[%]", "[°C,°F,dig]", "[%]", _
              "[°C,°F,dig]", "[sec]", "", "[°C,°F,dig]", "[°C,°F,dig]", "[min]", "[min]", "[%]", "[%]", "[times]", _
              "[sec]", "[%]", "[%]", "[%]", "[%]", "[%]", "[°C,°F,dig]", "[%]", "[°C,°F,dig]", "[sec]", _
              "[°C,°F,dig]", "[°C,°F,dig]", "[min]", "[min]", "[%]", "[°C,°F,dig]", "[°C/min,°F/min,dig/min]", "[sec]", "[%]", "[%]"}}

    ''' <summary>
    ''' Bank label suffix, indexed by gintOsLanguage.
    ''' </summary>
    Private mstrBankTitle() As String = {":ﾊﾞﾝｸ", ":BANK"}

    ''' <summary>
    ''' One control per row, created in InitControl and never replaced. The array index is the IDX_
    ''' value, and each control's Name ends in the same two-digit number.
    ''' </summary>
    Private mctrlValue() As uEditIfControl                              '各項目値格納用配列
    Private mudtLimit() As cSystemDef.LIMIT_PARAM

    Private mintChkInpFlg As Integer
    ''' <summary>
    ''' Assigned through CtrlMain. ParamReceivedComplete asks it where each command sits in the
    ''' received arrays, and its two error events mark failed rows.
    ''' </summary>
    Private WithEvents mctrlMain As uMainControl
    ''' <summary>
    ''' Carries the screen's values between the device, the rows and the send string. It is set
    ''' through ClsLimitParam, and RefleshValue and the GetValue cases that scale by ValDP read it
    ''' without a Nothing check.
    ''' </summary>
    Private WithEvents mclsLimitParam As cLimitParam200
    ''' <summary>
    ''' True only while RefleshValue runs. The two row change handlers return at once while it is
    ''' set.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False
    ''' <summary>
    ''' Set through ClsTypeParam. Its SSR event rewrites the T1 value, and its version event decides
    ''' which rows are enabled.
    ''' </summary>
    Private WithEvents mclsTypeParam As cTypeParam200
    ''' <summary>
    ''' Assigned at the end of InitControl from the global main form. Being WithEvents, it delivers
    ''' key-lock and menu events to the handlers in the MainEvent region.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain

    ''' <summary>
    ''' The designer creates pnlEditIf, ctrlBlind and ctrlFunction, so InitializeComponent must run
    ''' before InitControl adds rows to the panel.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()
    End Sub

    ''' <summary>
    ''' Builds the 60 rows once: position, name, title, unit, item type and caption. All row events
    ''' then go to shared handlers that find the row from its name.
    ''' </summary>
    Private Sub InitControl()
        ' Used here only to call ConvNarrow on each title.
        Dim clsSystemDef As New cSystemDef
        Dim intLp As Integer

        ' 60 rows, indexes 0 to 59, one per entry of mstrCommand. The string tables must have the
        ' same length.
        ReDim mctrlValue(59)
        ReDim mudtLimit(59)

        ' Row height and vertical step. InitDisplay later sizes each row to 688 by 40, so the rows
        ' touch with no gap and no overlap.
        Dim intH As Integer = 40
        Dim screenSize As Size
        screenSize = New Size(688, intH)
        Dim pt As New Point(0, 0)
        For intLp = 0 To mctrlValue.Length - 1    'コントロール生成
            ' Rows are stacked 40 apart, so row n sits at y = 40 * n; FA1 (27) is at 1080.
            pt.Y = intH * intLp
            ' Each row is added to pnlEditIf, the scroll container for all sixty rows, before its
            ' Location is set.
            mctrlValue(intLp) = New uEditIfControl()
            pnlEditIf.Controls.Add(mctrlValue(intLp))
            mctrlValue(intLp).Location = pt
            mctrlValue(intLp).LocationButtion = 205
            ' Format with "00" gives names from "ctrlValue 00" to "ctrlValue 59". The combo and
            ' numeric handlers pass this name to IsContorlNo and switch on the number it returns.
            mctrlValue(intLp).Name = "ctrlValue " + Format(intLp, "00")
            ' gintOsLanguage is the first index of mstrTitle, so only 0 and 1 are valid. Any other
            ' value fails on this access.
            mctrlValue(intLp).CaptionTitle = clsSystemDef.ConvNarrow(mstrTitle(gintOsLanguage, intLp))
            ' This is only a starting unit. For fourteen rows, SetFunctionSettings replaces it on
            ' every refresh with an entry from gstrUnitCFD.
            mctrlValue(intLp).IsUnit = mstrUnit(gintOsLanguage, intLp)
            ' Every row starts as a plain button row. The combo rows are switched after this loop.
            mctrlValue(intLp).ItemType = 0  'ボタンタイプ
        Next
        ' BNK is the only ItemType 2 row. The other combo rows are ItemType 1, and the rest keep 0
        ' from the loop above.
        mctrlValue(IDX_BNK).ComboCount = 1   'コンボボックス有り(1個)
        mctrlValue(IDX_BNK).ItemType = 2    'ボタンタイプ(コンボ)
        mctrlValue(IDX__MD).ComboCount = 1
        mctrlValue(IDX__MD).ItemType = 1
        mctrlValue(IDX_CNT).ComboCount = 1
        mctrlValue(IDX_CNT).ItemType = 1
        mctrlValue(IDX_TYP).ComboCount = 1
        mctrlValue(IDX_TYP).ItemType = 1
        mctrlValue(IDX_BMD).ComboCount = 1
        mctrlValue(IDX_BMD).ItemType = 1
        mctrlValue(IDX_DIR).ComboCount = 1
        mctrlValue(IDX_DIR).ItemType = 1
        mctrlValue(IDX_TUN).ComboCount = 1
        mctrlValue(IDX_TUN).ItemType = 1
        mctrlValue(IDX__AT).ComboCount = 1
        mctrlValue(IDX__AT).ItemType = 1
        ' SFT has two combos: minutes in slot 0 and seconds in slot 1.
        mctrlValue(IDX_SFT).ComboCount = 2
        ' SFT is the only row with ComboCount 2. GetValue, ParamReceivedComplete, RefleshValue and
        ' the combo handler all read its two slots by index.
        mctrlValue(IDX_SFT).ItemType = 1
        mctrlValue(IDX_CMD).ComboCount = 1
        mctrlValue(IDX_CMD).ItemType = 1

        ' Captions and handlers are added in a second pass. Every row gets all five handlers,
        ' whether it holds a combo or a number, and the handlers use the row number to decide what
        ' to store.
        For intLp = 0 To mctrlValue.Length - 1
            mctrlValue(intLp).CaptionButton() = mstrCaption(intLp)
            AddHandler mctrlValue(intLp).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(intLp).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(intLp).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(intLp).OnUserMouseHover, AddressOf mctrlValue_OnUserMouseHover
            AddHandler mctrlValue(intLp).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next

        ' Needs the rows created above. It also fills gstrCboParamTYP, which SetFunctionSettings
        ' reads on every refresh.
        Call SetComboItem()

        ' Held WithEvents so key-lock and menu events from the main form reach this screen.
        mfrmMdiMain = gfrmMdiMain

    End Sub

    ''' <summary>
    ''' Fills the item lists of the ten combo rows from language-specific strings. Apart from TUN,
    ''' whose items come from a global table, every item starts with its own position number and a
    ''' colon, so item n reads "n:".
    ''' </summary>
    Private Sub SetComboItem()
        Dim clsSystemDef As New cSystemDef
        Dim strCombo() As String

        ' Any language other than JPN gets the English list. Every block below follows the same
        ' rule.
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strCombo = _
            {"0:バンク0", "1:バンク1", "2:バンク2", "3:バンク3", "4:バンク4", "5:バンク5", "6:バンク6", "7:バンク7"}
        Else
            strCombo = _
            {"0: bank 0", "1: bank 1", "2: bank 2", "3: bank 3", "4: bank 4", "5: bank 5", "6: bank 6", "7: bank 7"}
        End If
        ' Eight banks, 0 to 7. InitDisplay and ParamReceivedComplete also write the BNK label text
        ' directly, beside the selected value.
        mctrlValue(IDX_BNK).ComboValue() = clsSystemDef.ConvNarrow(strCombo)

        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strCombo = {"0:RUN:制御開始", "1:MAN:マニュアル", "2:RdY:制御停止", "3:tIME1:タイマ1動作", "4:tIME2:タイマ2動作", "5:tIME3:タイマ3動作"}
        Else
            strCombo = {"0:RUN:Control start", "1:MAN:Manual", "2:RdY:Control stop", "3:tIME1:Timer 1 operation", "4:tIME2:Timer 2 operation", "5:tIME3:Timer 3 operation"}
        End If
        ' Six control modes, 0 to 5. The combo handler stores the selection as IdxMD.
        mctrlValue(IDX__MD).ComboValue() = clsSystemDef.ConvNarrow(strCombo)

        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strCombo = {"0:無し/無し", "1:PID制御/無し", "2:ONOFF制御/無し", "3:PID制御/PID制御", "4:PID制御/ONOFF制御", "5:ONOFF制御/ONOFF制御", "6:位置比例"}
        Else
            strCombo = {"0: Primary-None / Secondary-None", "1: Primary-PID control / Secondary-None", "2: Primary-ONOFF control / Secondary-None", "3: Primary-PID control / Secondary-PID control", _
                        "4: Primary-PID control / Secondary-ONOFF control", "5: Primary-ONOFF control / Secondary-ONOFF control", "6: Primary-position proportional / Secondary-position proportional"}
        End If
        ' Seven control types, 0 to 6. Three of them matter elsewhere: 0 blocks AT in
        ' IsCNtToAtCheck, 6 blocks MV1 in IsCNtToMvCheck, and only 3 keeps the full TUN list in
        ' SetFunctionSettings.
        mctrlValue(IDX_CNT).ComboValue() = clsSystemDef.ConvNarrow(strCombo)

        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            ' Kept in the shared gstrCboParamTYP because SetFunctionSettings rebuilds the TYP list
            ' from it, dropping the last entry when needed.
            gstrCboParamTYP = {"0:type A(ノーマルPID制御)", "1:type B(オーバーシュート抑制機能)", "2:type C(外乱抑制機能)"}
        Else
            gstrCboParamTYP = {"0:typeA(normal PID control)", "1:typeB(overshoot suppression function)", "2:typeC(disturbance suppression function)"}
        End If
        ' This first TYP list lasts only until the first refresh. After that, SetFunctionSettings
        ' sets the list again on every refresh and may drop its last entry.
        mctrlValue(IDX_TYP).ComboValue() = clsSystemDef.ConvNarrow(gstrCboParamTYP)

        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strCombo = {"0:オーバーシュート抑制---弱", "1:オーバーシュート抑制---中", "2:オーバーシュート抑制---強"}
        Else
            strCombo = {"0: Overshoot suppression - moderate", "1: Overshoot suppression - intermediate", "2: Overshoot suppression - intense"}
        End If
        ' Three type B strengths, 0 to 2, stored as IdxBMD.
        mctrlValue(IDX_BMD).ComboValue() = clsSystemDef.ConvNarrow(strCombo)

        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strCombo = {"0:逆動作", "1:正動作"}
        Else
            strCombo = {"0: Reverse operation", "1: Forward operation"}
        End If
        ' Two directions: 0 is reverse and 1 is forward.
        mctrlValue(IDX_DIR).ComboValue() = clsSystemDef.ConvNarrow(strCombo)

        ' TUN items come from row gintOsLanguage of gstrCboParamTUN. SetFunctionSettings cuts the
        ' list to two entries unless CNT is 3.
        ReDim strCombo(gstrCboParamTUN.GetLength(1) - 1)
        Dim intIdx As Integer
        ' GetLength(1) is the number of items per language row of the two-dimensional global
        ' table, and gintOsLanguage picks the row.
        For intIdx = 0 To strCombo.Length - 1
            strCombo(intIdx) = gstrCboParamTUN(gintOsLanguage, intIdx)
        Next
        ' Like TYP, this full list is only a start, because SetFunctionSettings rebuilds the TUN
        ' list on every refresh.
        mctrlValue(IDX_TUN).ComboValue() = clsSystemDef.ConvNarrow(strCombo)

        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strCombo = _
            {"0:停止", "1:開始"}
        Else
            strCombo = _
            {"0: Stop", "1: Start"}
        End If
        ' AT start combo: 0 is stop and 1 is start. IsCNtToAtCheck tests this row's select box
        ' together with CNT.
        mctrlValue(IDX__AT).ComboValue() = clsSystemDef.ConvNarrow(strCombo)

        ' 500 entries, so the combo index equals the minute count from 0 to 499, which fits the
        ' three digits GetValue sends.
        ReDim strCombo(499)
        ' Entry n reads "n:" plus the word, so the minute count equals the position, from 0 to
        ' 499.
        For intIdx = 0 To strCombo.Length - 1
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strCombo(intIdx) = intIdx.ToString + ":分"
            Else
                ' IIf returns Object, and the concatenation turns it into text. Counts 0 and 1 get
                ' the singular word, 2 and above the plural.
                strCombo(intIdx) = intIdx.ToString + IIf(intIdx = 0 Or intIdx = 1, ":minute", ":minutes")
            End If
        Next
        ' Slot 0 of the SFT row holds the minutes list. GetValue sends it as the first three
        ' digits.
        mctrlValue(IDX_SFT).ComboValue(0) = clsSystemDef.ConvNarrow(strCombo)

        ' 60 entries, seconds 0 to 59, sent as two digits after the minutes.
        ReDim strCombo(59)
        Array.Clear(strCombo, 0, strCombo.Length)
        For intIdx = 0 To strCombo.Length - 1
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strCombo(intIdx) = intIdx.ToString + ":秒"
            Else
                strCombo(intIdx) = intIdx.ToString + IIf(intIdx = 0 Or intIdx = 1, ":second", ":seconds")
            End If
        Next
        ' Slot 1 holds the seconds list. GetValue sends it as the last two digits.
        mctrlValue(IDX_SFT).ComboValue(1) = clsSystemDef.ConvNarrow(strCombo)

        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strCombo = {"0:SV単位設定", "1:上", "2:中", "3:下"}
        Else
            strCombo = {"0: SV unit setting", "1: Upper", "2: Middle", "3: Lower"}
        End If
        ' Four choices, 0 to 3. The selection is stored as IdxCMD.
        mctrlValue(IDX_CMD).ComboValue() = clsSystemDef.ConvNarrow(strCombo)

    End Sub

    ''' <summary>
    ''' Resets to bank 0, clears the select-all and blind-all buttons, reloads the rows and
    ''' reapplies row visibility.
    ''' </summary>
    Public Sub InitDisplay()
        Dim ctrlBank As fWnd200Bank
        Dim intLp As Integer

        Dim screenSize As Size
        screenSize = New Size(688, 40)
        ' Every row is reset to 688 by 40, the same height as the 40-pixel step used when the rows
        ' were placed.
        For intLp = 0 To mctrlValue.Length - 1
            mctrlValue(intLp).Size = screenSize
        Next

        ' Shows bank 0 ("0:BANK0" in English) until device data arrives.
        mctrlValue(IDX_BNK).IsComboValue() = 0
        mctrlValue(IDX_BNK).IsLabelValue() = "0" + mstrBankTitle(gintOsLanguage) + "0"
        ' gfrmMdiChild is indexed with IDX_ML1, i.e. slot 22. That slot must hold the fWnd200Bank
        ' form for this assignment to succeed; the same holds in ParamReceivedComplete.
        ctrlBank = gfrmMdiChild(IDX_ML1)
        ' The bank form starts on bank 0, matching the BNK row set just above.
        ctrlBank.BankNumber = 0
        ' Both function buttons are cleared, so neither a blind-all state nor a select-all state
        ' from an earlier display is shown.
        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False
        ' RefleshValue uses mclsLimitParam without a check, so ClsLimitParam must be set before
        ' InitDisplay runs.
        RefleshValue()

        '表示数を設定
        pnlEditIf.AutoScroll = False
        ' Auto-scroll is off while rows are shown or hidden and back on afterwards. The menu
        ' handler uses the same pairing.
        Call mMain.EditIfVisebled(mctrlValue)
        pnlEditIf.AutoScroll = True

    End Sub

    ''' <summary>
    ''' Checks every row, hidden and disabled ones included, unlike the select-all button handler.
    ''' </summary>
    Public Function SetSelectAll() As Integer
        ' Unlike the list overload, this version excludes no caption.
        Dim intCnt As Integer
        For intCnt = 0 To mctrlValue.Length - 1
            mctrlValue(intCnt).IsSelectChecked() = True
        Next
    End Function
    ''' <summary>
    ''' Rows whose button caption is in strNotUse are unchecked and all others checked; Nothing
    ''' checks every row. Matching is by caption, not by command code.
    ''' </summary>
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer
        Dim intCnt As Integer
        For intCnt = 0 To mctrlValue.Length - 1
            ' The test for Nothing runs once per row, but the result is the same as calling the
            ' overload with no arguments.
            If strNotUse Is Nothing Then
                mctrlValue(intCnt).IsSelectChecked = True
            Else
                ' List.IndexOf uses exact, case-sensitive equality. An entry "At" therefore
                ' excludes only the AT row, not AtG or AtC.
                If strNotUse.IndexOf(mctrlValue(intCnt).CaptionButton()) < 0 Then
                    mctrlValue(intCnt).IsSelectChecked = True
                Else
                    mctrlValue(intCnt).IsSelectChecked = False
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' The field is WithEvents. Assigning a new object stops the previous object's events from
    ''' reaching this form and connects the new one's, so OnGetParamError and OnSetParamError always
    ''' come from the current value.
    ''' </summary>
    Public WriteOnly Property CtrlMain() As uMainControl
        Set(ByVal value As uMainControl)
            mctrlMain = value
        End Set
    End Property

    ''' <summary>
    ''' Also WithEvents. RefleshValue, ParamReceivedComplete and the ValDP-scaled cases of GetValue
    ''' need this set before they run.
    ''' </summary>
    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal value As cLimitParam200)
            mclsLimitParam = value
        End Set
    End Property

    ''' <summary>
    ''' Also WithEvents. The SSR and version handlers listen only to the object that was set last.
    ''' </summary>
    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal value As cTypeParam200)
            mclsTypeParam = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the field array itself, not a copy. A caller that writes into it changes the lookup
    ''' that GetValue, SelectState, BlindState and the error handlers rely on.
    ''' </summary>
    Public ReadOnly Property CommandString() As String()
        Get
            Return mstrCommand
        End Get
    End Property

    ''' <summary>
    ''' Same reference rule as CommandString. Writing into the result would change caption lookups
    ''' in the menu handler and in the caller's exclusion lists.
    ''' </summary>
    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    ''' <summary>
    ''' Only the blind and function controls follow value, and grpBase ends enabled either way.
    ''' Disabling marks every row NonSend; enabling leaves each row's send status as it is.
    ''' </summary>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)
            Dim intLp As Integer

            ' grpBase is turned off while the child controls change and is turned back on at the
            ' end, whatever value was passed.
            grpBase.Enabled = False
            For intLp = 0 To mctrlValue.Length - 1
                ' Only the False case touches the rows. Each status becomes IDLE, which clears any
                ' GET_NG or SET_NG mark left by the error handlers.
                If value = False Then mctrlValue(intLp).SendStatus() = cSystemDef.SEND_STATUS.IDLE
            Next
            ctrlBlind.Enabled = value
            ctrlFunction.Enabled = value
            grpBase.Enabled = True
        End Set
    End Property

    ''' <summary>
    ''' Returns False only when CNT and MV1 are both selected and CNT is 6 (position proportional).
    ''' An unselected pair never blocks.
    ''' </summary>
    Public Function IsCNtToMvCheck() As Boolean
        Dim blnIsOk As Boolean = True
        If mctrlValue(IDX_CNT).IsSelectChecked = True AndAlso mctrlValue(IDX_MV1).IsSelectChecked = True Then
            ' 6 is the last CNT item, the position-proportional choice in the combo list.
            If mctrlValue(IDX_CNT).IsComboValue = 6 Then        '位置比例の場合、主制御初期値入力不可
                '変更をキャンセルする
                blnIsOk = False
            End If
        End If
        Return blnIsOk
    End Function

    ''' <summary>
    ''' Returns False only when CNT and AT are both selected and CNT is 0 (no control on either
    ''' side).
    ''' </summary>
    Public Function IsCNtToAtCheck() As Boolean
        Dim blnIsOk As Boolean = True
        If mctrlValue(IDX_CNT).IsSelectChecked = True AndAlso mctrlValue(IDX__AT).IsSelectChecked = True Then
            ' 0 is the first CNT item, no control on either side.
            If mctrlValue(IDX_CNT).IsComboValue = 0 Then
                '変更をキャンセルする
                blnIsOk = False
            End If
        End If
        Return blnIsOk
    End Function

    ''' <summary>
    ''' Default property that returns the string to send for one command. Its scaling is the inverse
    ''' of ParamReceivedComplete, so change both sides together. An unknown command gives index -1,
    ''' falls to Case Else and returns an empty string.
    ''' </summary>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim rtnValue As String = String.Empty
            Dim i As Integer, intIdx As Integer
            ' IndexOf needs the exact command text, leading space included. "MD" without its space
            ' gives -1 and lands in Case Else.
            intIdx = Array.IndexOf(mstrCommand, strCmd)
            Select Case intIdx
                Case IDX_BNK, IDX__MD, IDX_CNT, IDX_TYP, IDX_BMD, IDX_DIR, IDX_TUN, IDX__AT, IDX_CMD
                    ' Combo rows send the selected value as five digits, e.g. bank 3 is "00003".
                    ' Format pads but never cuts, so a value above 99999 gives more than five
                    ' characters.
                    rtnValue = Format$(mctrlValue(intIdx).IsComboValue, "00000")
                Case IDX_BKH
                    ' BKH is sent as entered, with no scaling, so 3 becomes "00003".
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue, "00000")
                ' SV values are scaled by 10^ValDP. With ValDP 1, 25.5 becomes 255 and is sent as
                ' "00255". A negative value uses "0000" so the minus sign takes the first place:
                ' -12.3 becomes "-0123", still five characters. CInt rounds halves to even, so
                ' 0.25 with ValDP 1 gives 2.
                Case IDX_SV1, IDX_SLH, IDX_SLL
                    '２の補数
                    i = CInt(CDbl(mctrlValue(intIdx).IsNumericValue) * (10 ^ mclsLimitParam.ValDP))
                    If i >= 0 Then
                        rtnValue = Format$(i, "00000")
                    Else
                        rtnValue = Format$(i, "0000")
                    End If
                Case IDX_MV1
                    ' MV1 always has one decimal: -5.0 becomes -50 and is sent as "-0050".
                    i = CInt(CDbl(mctrlValue(intIdx).IsNumericValue) * 10)
                    If i >= 0 Then
                        rtnValue = Format$(i, "00000")
                    Else
                        rtnValue = Format$(i, "0000")
                    End If
                Case IDX_M1G
                    ' One implied decimal: a gain of 1.5 is sent as 15, "00015".
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                Case IDX_ATG
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                Case IDX_ATC
                    ' ATC is scaled by the SV decimal point, like SV1. With ValDP 1, 2.5 is sent
                    ' as "00025".
                    rtnValue = Format$(CDbl(mctrlValue(intIdx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")
                Case IDX__P1
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                Case IDX__I1, IDX__D1
                    ' I1 and D1 are sent unscaled, so 120 becomes "00120". ParamReceivedComplete
                    ' also stores them unscaled.
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue, "00000")
                ' These seven rows share one implied decimal, so 20.0 is sent as "00200".
                Case IDX__T1, IDX_ARW, IDX_MH1, IDX_ML1, IDX_OU1, IDX_OD1, IDX_SFM
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                Case IDX_SFT
                    ' Minutes are sent as three digits, then seconds as two: 12 min 30 s becomes
                    ' "01230". ParamReceivedComplete splits the value back the same way.
                    rtnValue = Format$(mctrlValue(intIdx).IsComboValue(0), "000") + Format$(mctrlValue(intIdx).IsComboValue(1), "00")
                Case IDX_FA1
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                Case IDX_TS1
                    rtnValue = Format$(CDbl(mctrlValue(intIdx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")
                Case IDX_MS1
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                Case IDX_PS1
                    rtnValue = Format$(CDbl(mctrlValue(intIdx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")
                Case IDX_LP1
                    ' LP1 is sent unscaled, like I1 and D1.
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue, "00000")
                Case IDX__C1
                    rtnValue = Format$(CDbl(mctrlValue(intIdx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")
                ' Same signed handling as SV1. With ValDP 1, -1.5 becomes -15 and is sent as
                ' "-0015".
                Case IDX_CP1, IDX_CP2, IDX__DB
                    '２の補数
                    i = CInt(CDbl(mctrlValue(intIdx).IsNumericValue) * (10 ^ mclsLimitParam.ValDP))
                    If i >= 0 Then
                        rtnValue = Format$(i, "00000")
                    Else
                        rtnValue = Format$(i, "0000")
                    End If
                ' FD1 and ND1 are sent unscaled, and ParamReceivedComplete also stores them
                ' unscaled.
                Case IDX_FD1, IDX_ND1
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue, "00000")
                Case IDX_MV2
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                Case IDX_M2G
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                Case IDX__P2
                    ' P2 is sent with two decimals (x100), unlike P1 (x10). The receive side
                    ' scales it back by 0.01.
                    rtnValue = Format$(CDbl(mctrlValue(intIdx).IsNumericValue) * 100, "00000")
                Case IDX__T2
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                ' These five secondary rows share the x10 rule of their primary counterparts, so
                ' 80.0 is sent as "00800".
                Case IDX_MH2, IDX_ML2, IDX_OU2, IDX_OD2, IDX_FA2
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                Case IDX_TS2
                    rtnValue = Format$(CDbl(mctrlValue(intIdx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")
                Case IDX_MS2
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                Case IDX_PS2
                    rtnValue = Format$(CDbl(mctrlValue(intIdx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")
                Case IDX_LP2
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue, "00000")
                Case IDX__C2
                    rtnValue = Format$(CDbl(mctrlValue(intIdx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")
                Case IDX_FD2, IDX_ND2
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue, "00000")
                Case IDX_PBB
                    ' PBB is signed with one fixed decimal: -2.5 becomes -25 and is sent as
                    ' "-0025", still five characters.
                    i = CInt(mctrlValue(intIdx).IsNumericValue * 10)
                    If i >= 0 Then
                        rtnValue = Format$(i, "00000")
                    Else
                        rtnValue = Format$(i, "0000")
                    End If
                Case IDX_RMP
                    ' RMP uses one fixed decimal when IsInpType is 0 and the SV decimal point
                    ' otherwise. ParamReceivedComplete branches on the same condition.
                    If mclsLimitParam.IsInpType = 0 Then
                        rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                    Else
                        ' With ValDP 2, 1.25 becomes 125 and is sent as "00125".
                        rtnValue = Format$(CDbl(mctrlValue(intIdx).IsNumericValue) * 10 ^ mclsLimitParam.ValDP, "00000")
                    End If
                Case IDX_VLT, IDX_VDB, IDX_ASP
                    ' VLT, VDB and ASP use one implied decimal, so 60.0 is sent as "00600".
                    rtnValue = Format$(mctrlValue(intIdx).IsNumericValue * 10, "00000")
                Case Else
                    rtnValue = String.Empty
            End Select
            Return rtnValue
        End Get
    End Property

    ''' <summary>
    ''' Returns 1 when the row is selected, else 0. strCmd must be in mstrCommand; index -1 would
    ''' fail on the array access.
    ''' </summary>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer
            intIdx = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(intIdx).IsSelectChecked = True Then
                Return 1
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Inverted: a checked blind box gives 0 and an unchecked one gives 1. strCmd has the same
    ''' precondition as SelectState.
    ''' </summary>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer
            intIdx = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(intIdx).IsBlindChecked() = True Then
                Return 0
            Else
                Return 1
            End If
        End Get

    End Property

    ''' <summary>
    ''' One entry per row except BNK, BKH and AT, so 57 entries, and the array is trimmed to that
    ''' count. Numeric rows are included too, with their combo slots, numeric value and limits.
    ''' </summary>
    Public ReadOnly Property ComboInfo() As cSystemDef.COMBO_INFO()
        Get
            ' Sized for all sixty commands and filled from the front. intCnt counts the entries
            ' actually written.
            Dim udtComboInfo(mstrCommand.Length - 1) As cSystemDef.COMBO_INFO
            Dim intIdx As Integer, intLp As Integer
            Dim intCnt As Integer
            intCnt = 0
            For intLp = 0 To udtComboInfo.Length - 1
                ' 0 and 1 here are the BNK and BKH positions.
                If Not (intLp = 0) And Not (intLp = 1) And Not (intLp = IDX__AT) Then
                    udtComboInfo(intCnt).strCommand = mstrCommand(intLp)
                    udtComboInfo(intCnt).strCaption = mstrCaption(intLp)
                    ' ComboValue is read for slots 0 to 3 on every row, whatever its ComboCount.
                    udtComboInfo(intCnt).intComboCount = mctrlValue(intLp).ComboCount
                    udtComboInfo(intCnt).strItems1 = mctrlValue(intLp).ComboValue(0)
                    udtComboInfo(intCnt).strItems2 = mctrlValue(intLp).ComboValue(1)
                    udtComboInfo(intCnt).strItems3 = mctrlValue(intLp).ComboValue(2)
                    udtComboInfo(intCnt).strItems4 = mctrlValue(intLp).ComboValue(3)
                    ' Always four selected indexes per entry, one for each combo slot copied
                    ' above.
                    ReDim udtComboInfo(intCnt).intSelectedIndex(3)
                    For intIdx = 0 To 3
                        udtComboInfo(intCnt).intSelectedIndex(intIdx) = mctrlValue(intLp).IsComboSelectedIndex(intIdx)
                    Next
                    udtComboInfo(intCnt).decNUDValue = mctrlValue(intLp).IsNumericValue
                    udtComboInfo(intCnt).nudLimit = mctrlValue(intLp).LimitParam
                    intCnt += 1
                End If
            Next
            ' ReDim Preserve keeps the first intCnt entries and drops the unused tail.
            ReDim Preserve udtComboInfo(intCnt - 1)

            Return udtComboInfo
        End Get
    End Property

    Public ReadOnly Property CtrlValue() As uEditIfControl()
        Get
            Return mctrlValue
        End Get
    End Property

    ''' <summary>
    ''' Follows the form's own Enabled state through ControlEnabled.
    ''' </summary>
    Private Sub fWnd200SEt04_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' Because ControlEnabled is set from here, disabling the form also resets every row's send
        ' status to IDLE.
        ControlEnabled = Me.Enabled
    End Sub

    Private Sub fWnd200SEt04_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub fWnd200SEt04_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub fWnd200SEt04_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The window caption copies the group box text.
        Me.Text = grpBase.Text
        ' "04" is this screen's number. Menu select-all events are matched against it.
        ctrlBlind.SetNo = "04"
    End Sub

    Private Sub fWnd200SEt04_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    Private Sub fWnd200SEt04_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub


    ''' <summary>
    ''' Only visible rows whose select box is enabled take the new blind state. The screen-level
    ''' blind box always does.
    ''' </summary>
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        Dim intLp As Integer
        For intLp = 0 To mctrlValue.Length - 1
            If mctrlValue(intLp).ControlVisible = True AndAlso mctrlValue(intLp).SelectEnabled = True Then
                mctrlValue(intLp).IsBlindChecked = blnChecked
            End If
        Next
        Me.ctrlBlind.IsBlindChecked = blnChecked
    End Sub

    ''' <summary>
    ''' Visible rows with select disabled are forced unchecked even when checking all. Hidden rows
    ''' keep their state.
    ''' </summary>
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        Dim intLp As Integer
        If mctrlValue IsNot Nothing Then
            For intLp = 0 To mctrlValue.Length - 1
                If mctrlValue(intLp).ControlVisible = True Then
                    If mctrlValue(intLp).SelectEnabled = True Then
                        mctrlValue(intLp).IsSelectChecked = blnChecked
                    Else
                        mctrlValue(intLp).IsSelectChecked = False
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Marks the row whose read failed. A command not on this screen gives -1 and is ignored.
    ''' </summary>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        Dim intIdx As Integer
        intIdx = Array.IndexOf(Me.mstrCommand, strCommand)
        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus() = cSystemDef.SEND_STATUS.GET_NG
        End If
    End Sub

    ''' <summary>
    ''' Marks the row whose write failed. A command not on this screen is ignored.
    ''' </summary>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        Dim intIdx As Integer
        intIdx = Array.IndexOf(Me.mstrCommand, strCommand)
        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus() = cSystemDef.SEND_STATUS.SET_NG
        End If
    End Sub


    ''' <summary>
    ''' Applies a device read. strData, intBlind and intExec are indexed by the position mctrlMain
    ''' reports for each command, not by IDX_. Only selected rows are read, and each one's select
    ''' box then becomes the inverse of its exec flag.
    ''' </summary>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)
        ' Used in this method only for ConvBoolean.
        Dim clsSystemDef As New cSystemDef
        Dim intIdx As Integer
        Dim ctrlBank As fWnd200Bank

        ' Taken before the Try, so if slot 22 does not hold an fWnd200Bank the failed conversion
        ' is not caught below and goes to the caller.
        ctrlBank = gfrmMdiChild(IDX_ML1)

        ' IsSendCommandIndex turns a command into its position in strData, intBlind and intExec.
        ' Each block below repeats that lookup for its own command.
        Try
            ' The bank value and its label are applied whether or not the row is selected. Only
            ' its blind and select flags depend on selection.
            intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_BNK))
            ' BNK and ND2 are the only rows whose controls are written in this method. Every other
            ' value goes into mclsLimitParam and reaches its row on the next RefleshValue.
            mctrlValue(IDX_BNK).IsComboValue() = strData(intIdx)
            ' The label is the number, the language suffix and the number again, e.g. "3:BANK3" in
            ' English. The bank form is switched to the same number.
            mctrlValue(IDX_BNK).IsLabelValue() = CInt(strData(intIdx)).ToString + mstrBankTitle(gintOsLanguage) + CInt(strData(intIdx)).ToString
            ctrlBank.BankNumber = mctrlValue(IDX_BNK).IsComboValue()
            ' 0 here is the BNK row.
            If mctrlValue(0).IsSelectChecked = True Then
                mctrlValue(0).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                ' The select box becomes the inverse of the exec flag. When ConvBoolean gives True
                ' for intExec the row ends unchecked, otherwise it stays checked. Every block
                ' below ends with the same pair of lines.
                mctrlValue(0).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If

            If mctrlValue(IDX_BKH).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_BKH))
                ' BKH is stored unscaled, matching GetValue, which sends it unscaled.
                mclsLimitParam.ValBKH = Decimal.Parse(strData(intIdx))
                mctrlValue(IDX_BKH).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_BKH).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If

            ' The SV limits are stored before SV1, MH1 and ML1 before MV1, and MH2 and ML2 before
            ' MV2. This way each limit is in place before the value it bounds, so keep that order
            ' when adding items.
            If mctrlValue(IDX_SLH).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_SLH))     'SVリミッタ上限(SV単位)
                ' Device integers are scaled down by the decimal point: raw 255 with ValDP 1 gives
                ' 25.5. ValDP must already hold the device setting when this runs.
                mclsLimitParam.ValSLH = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_SLH).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_SLH).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_SLL).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_SLL))     'SVリミッタ下限(SV単位)
                mclsLimitParam.ValSLL = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_SLL).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_SLL).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_SV1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_SV1))
                mclsLimitParam.ValSV1 = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_SV1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_SV1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX__MD).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__MD))
                ' Integer.Parse followed by ToString drops leading zeros, so "00003" is stored as
                ' "3". SetFunctionSettings compares IdxTUN and IdxCNT with bare strings such as
                ' "2" and "3", which only match in this form.
                mclsLimitParam.IdxMD = Integer.Parse(strData(intIdx)).ToString
                mctrlValue(IDX__MD).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__MD).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_CNT).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CNT))
                mclsLimitParam.IdxCNT = Integer.Parse(strData(intIdx)).ToString
                mctrlValue(IDX_CNT).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_CNT).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_TYP).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TYP))
                mclsLimitParam.IdxTYP = Integer.Parse(strData(intIdx)).ToString
                mctrlValue(IDX_TYP).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_TYP).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_BMD).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_BMD))
                mclsLimitParam.IdxBMD = Integer.Parse(strData(intIdx)).ToString
                mctrlValue(IDX_BMD).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_BMD).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_DIR).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_DIR))
                mclsLimitParam.IdxDIR = Integer.Parse(strData(intIdx)).ToString
                mctrlValue(IDX_DIR).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_DIR).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_M1G).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_M1G))
                ' One decimal is taken back off: raw 15 gives 1.5, the inverse of GetValue's x10.
                mclsLimitParam.ValM1G = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_M1G).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_M1G).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_TUN).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TUN))
                mclsLimitParam.IdxTUN = Integer.Parse(strData(intIdx)).ToString
                mctrlValue(IDX_TUN).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_TUN).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_ATG).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ATG))
                mclsLimitParam.ValATG = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_ATG).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_ATG).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_ATC).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ATC))
                ' ATC uses the SV decimal point, so raw 25 with ValDP 1 gives 2.5.
                mclsLimitParam.ValATC = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_ATC).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_ATC).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX__AT).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__AT))
                mclsLimitParam.IdxAT = Integer.Parse(strData(intIdx)).ToString
                mctrlValue(IDX__AT).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__AT).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX__P1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__P1))
                mclsLimitParam.ValP1 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX__P1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__P1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX__I1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__I1))
                ' I1 and D1 come back unscaled, matching the send side.
                mclsLimitParam.ValI1 = Decimal.Parse(strData(intIdx))
                mctrlValue(IDX__I1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__I1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX__D1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__D1))
                mclsLimitParam.ValD1 = Decimal.Parse(strData(intIdx))
                mctrlValue(IDX__D1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__D1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX__T1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__T1))
                mclsLimitParam.ValT1 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX__T1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__T1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_ARW).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ARW))
                mclsLimitParam.ValARW = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_ARW).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_ARW).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_MH1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MH1))
                mclsLimitParam.ValMH1 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_MH1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_MH1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_ML1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ML1))
                mclsLimitParam.ValML1 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_ML1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_ML1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_MV1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MV1))
                mclsLimitParam.ValMV1 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_MV1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_MV1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_OU1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_OU1))
                mclsLimitParam.ValOU1 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_OU1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_OU1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_OD1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_OD1))
                mclsLimitParam.ValOD1 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_OD1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_OD1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_SFM).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_SFM))
                mclsLimitParam.ValSFM = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_SFM).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_SFM).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_SFT).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_SFT))
                Dim strVal As String
                ' The value is padded to five digits before splitting so short replies still
                ' split: 1230 becomes "01230", which is 12 minutes and 30 seconds.
                strVal = Format(CInt(strData(intIdx)), "00000")
                ' The first three digits are minutes and the last two are seconds, so "01230"
                ' gives 12 and 30. CInt drops the leading zero of "012".
                mclsLimitParam.IdxSFT(0) = CInt(strVal.Substring(0, 3))
                mclsLimitParam.IdxSFT(1) = CInt(strVal.Substring(3, 2))
                mctrlValue(IDX_SFT).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_SFT).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_FA1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_FA1))
                mclsLimitParam.ValFA1 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_FA1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_FA1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_TS1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TS1))
                ' TS1, like PS1, C1 and CP1 below, is scaled by the SV decimal point.
                mclsLimitParam.Val1TS = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_TS1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_TS1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_MS1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MS1))
                ' MS1 uses one fixed decimal instead of ValDP, so raw 50 gives 5.0.
                mclsLimitParam.Val1MS = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_MS1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_MS1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_PS1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PS1))
                mclsLimitParam.Val1PS = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_PS1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_PS1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_LP1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_LP1))
                ' LP1 is stored unscaled, as GetValue sends it.
                mclsLimitParam.ValLP1 = Decimal.Parse(strData(intIdx))
                mctrlValue(IDX_LP1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_LP1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_CMD).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CMD))
                ' CMD, like the other combo rows, is stored as a bare number string.
                mclsLimitParam.IdxCMD = Integer.Parse(strData(intIdx)).ToString
                mctrlValue(IDX_CMD).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_CMD).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX__C1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__C1))
                mclsLimitParam.ValC1 = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX__C1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__C1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_CP1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CP1))
                ' CP1 can be negative. Decimal.Parse accepts the leading minus that GetValue
                ' writes, so "-0015" with ValDP 1 gives -1.5.
                mclsLimitParam.ValCP1 = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_CP1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_CP1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_FD1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_FD1))
                mclsLimitParam.ValFD1 = Decimal.Parse(strData(intIdx))
                mctrlValue(IDX_FD1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_FD1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_ND1).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ND1))
                mclsLimitParam.ValND1 = Decimal.Parse(strData(intIdx))
                mctrlValue(IDX_ND1).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_ND1).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_M2G).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_M2G))
                mclsLimitParam.ValM2G = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_M2G).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_M2G).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX__P2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__P2))
                ' P2 has two decimals: raw 1234 gives 12.34, the inverse of GetValue's x100.
                mclsLimitParam.ValP2 = Decimal.Parse(strData(intIdx)) * 0.01
                mctrlValue(IDX__P2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__P2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX__T2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__T2))
                mclsLimitParam.ValT2 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX__T2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__T2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_MH2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MH2))
                mclsLimitParam.ValMH2 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_MH2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_MH2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_ML2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ML2))
                mclsLimitParam.ValML2 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_ML2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_ML2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_MV2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MV2))
                mclsLimitParam.ValMV2 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_MV2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_MV2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_OU2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_OU2))
                mclsLimitParam.ValOU2 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_OU2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_OU2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_OD2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_OD2))
                mclsLimitParam.ValOD2 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_OD2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_OD2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_FA2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_FA2))
                mclsLimitParam.ValFA2 = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_FA2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_FA2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_TS2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_TS2))
                mclsLimitParam.Val2TS = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_TS2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_TS2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_MS2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MS2))
                mclsLimitParam.Val2MS = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_MS2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_MS2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_PS2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PS2))
                mclsLimitParam.Val2PS = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_PS2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_PS2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_LP2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_LP2))
                mclsLimitParam.ValLP2 = Decimal.Parse(strData(intIdx))
                mctrlValue(IDX_LP2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_LP2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX__C2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__C2))
                mclsLimitParam.ValC2 = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX__C2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__C2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_CP2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_CP2))
                mclsLimitParam.ValCP2 = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX_CP2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_CP2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_FD2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_FD2))
                mclsLimitParam.ValFD2 = Decimal.Parse(strData(intIdx))
                mctrlValue(IDX_FD2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_FD2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_ND2).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ND2))
                mclsLimitParam.ValND2 = Decimal.Parse(strData(intIdx))
                ' ND2's control value is set here as well as its stored value, unlike the other
                ' numeric rows.
                mctrlValue(IDX_ND2).IsNumericValue = mclsLimitParam.ValND2
                mctrlValue(IDX_ND2).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_ND2).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_PBB).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PBB))
                ' PBB can be negative: "-0025" gives -2.5.
                mclsLimitParam.ValPBB = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_PBB).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_PBB).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX__DB).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__DB))
                mclsLimitParam.ValDB = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                mctrlValue(IDX__DB).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX__DB).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_RMP).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_RMP))
                ' Same branch as in GetValue: one decimal when IsInpType is 0, otherwise the SV
                ' decimal point. Raw 25 gives 2.5 either way when ValDP is 1.
                If mclsLimitParam.IsInpType = 0 Then
                    mclsLimitParam.ValRMP = Decimal.Parse(strData(intIdx)) * 0.1
                Else
                    mclsLimitParam.ValRMP = Decimal.Parse(strData(intIdx)) * (10 ^ -mclsLimitParam.ValDP)
                End If
                mctrlValue(IDX_RMP).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_RMP).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_VLT).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_VLT))
                ' The valve and post-AT rows use one decimal, so raw 600 gives 60.
                mclsLimitParam.ValVLT = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_VLT).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_VLT).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_VDB).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_VDB))
                mclsLimitParam.ValVDB = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_VDB).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_VDB).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            If mctrlValue(IDX_ASP).IsSelectChecked = True Then
                intIdx = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ASP))
                mclsLimitParam.ValASP = Decimal.Parse(strData(intIdx)) * 0.1
                mctrlValue(IDX_ASP).IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))
                mctrlValue(IDX_ASP).IsSelectChecked() = Not clsSystemDef.ConvBoolean(intExec(intIdx))
            End If
            'Blind形跡
            intIdx = mctrlMain.IsSendCommandIndex("004")
            ' The screen-level blind box takes its state from the entry sent under "004".
            ctrlBlind.IsBlindChecked() = clsSystemDef.ConvBoolean(intBlind(intIdx))

        Catch ex As Exception
            ' A parse failure stops at the failing item. Items handled before it keep their new
            ' values, later ones are left as they were, and the message names this form.
            Dim strMsg As String
            Dim strCaption As String
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" + ControlChars.CrLf _
                       + "表示の更新ができません。" + ControlChars.CrLf _
                       + ex.Message + ControlChars.CrLf _
                       + Me.Name
                strCaption = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " + ControlChars.CrLf _
                       + "Unable to update display." + ControlChars.CrLf _
                       + ex.Message + ControlChars.CrLf _
                       + Me.Name
                strCaption = "Display update error"
            End If

            ' The user is told once per call. The method then returns normally, so its caller gets
            ' no exception.
            MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' mblnRefleshFlg is set while RefleshValue writes the rows, so changes raised by that writing
    ''' neither go back into mclsLimitParam nor start another refresh. Changes made before
    ''' ClsLimitParam is set are dropped.
    ''' </summary>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        ' Returns before any object is created while RefleshValue is writing the rows.
        If mblnRefleshFlg = True Then Return
        Dim clsSystemDef As New cSystemDef
        Dim strName As String
        Dim ctrlSV As uEditIfControl

        ' sender is the row control that raised the event, and its Name identifies the row.
        ctrlSV = sender
        strName = ctrlSV.Name

        If mclsLimitParam IsNot Nothing Then
            ' The case numbers are the IDX_ values of the combo rows. BNK (0) stores nothing here.
            Select Case clsSystemDef.IsContorlNo(strName)
                ' BNK is matched only so that nothing is stored for it. The bank number reaches
                ' the bank form through ParamReceivedComplete and InitDisplay.
                Case 0  '主制御バンク番号
                Case 5  '主制御制御モード
                    ' Combo rows store the selected value as a string, in the same form
                    ' ParamReceivedComplete writes.
                    mclsLimitParam.IdxMD = ctrlSV.IsComboValueString
                Case 6  '制御種類
                    mclsLimitParam.IdxCNT = ctrlSV.IsComboValueString
                Case 7  '制御種別
                    mclsLimitParam.IdxTYP = ctrlSV.IsComboValueString
                Case 8  'TypB時の動作設定
                    mclsLimitParam.IdxBMD = ctrlSV.IsComboValueString
                Case 9  '正動作逆動作
                    mclsLimitParam.IdxDIR = ctrlSV.IsComboValueString
                Case 12 'チューニング種類
                    mclsLimitParam.IdxTUN = ctrlSV.IsComboValueString
                Case 15
                    mclsLimitParam.IdxAT = ctrlSV.IsComboValueString
                Case 26     'ソフトスタート時間
                    ' SFT stores both slots each time, whichever one changed.
                    mclsLimitParam.IdxSFT(0) = ctrlSV.IsComboValueString(0)
                    mclsLimitParam.IdxSFT(1) = ctrlSV.IsComboValueString(1)
                Case 32 'SV単位
                    mclsLimitParam.IdxCMD = ctrlSV.IsComboValueString
            End Select
            ' Refresh after every selection so the dependent lists follow it, e.g. choosing CNT 3
            ' brings back the full TUN list.
            Call RefleshValue()
        End If
    End Sub

    ''' <summary>
    ''' Same guard and the same precondition on mclsLimitParam as the combo handler.
    ''' </summary>
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)
        If mblnRefleshFlg = True Then Return

        Dim clsSystemDef As New cSystemDef
        Dim strName As String
        Dim ctrlSV As uEditIfControl

        ctrlSV = sender
        strName = ctrlSV.Name

        If mclsLimitParam IsNot Nothing Then
            ' Numeric rows store the control's own IsNumericValue, not the decValue argument.
            ' Combo row numbers have empty cases here, so a numeric event from one of them stores
            ' nothing but still triggers a refresh.
            Select Case clsSystemDef.IsContorlNo(strName)
                Case 0
                Case 1
                    ' Values are stored as shown on screen, already in display units. GetValue
                    ' applies the device scaling only when sending.
                    mclsLimitParam.ValBKH = ctrlSV.IsNumericValue
                Case 2  'SV
                    mclsLimitParam.ValSV1 = ctrlSV.IsNumericValue
                Case 3  'SVリミッタ上限
                    mclsLimitParam.ValSLH = ctrlSV.IsNumericValue
                Case 4  'SVリミッタ下限
                    mclsLimitParam.ValSLL = ctrlSV.IsNumericValue
                Case 5 '制御モード
                Case 6 '制御種類
                Case 7  '制御種別
                Case 8 'タイプBモード
                Case 9  '動作方向
                Case 10 '主制御操作量
                    mclsLimitParam.ValMV1 = ctrlSV.IsNumericValue
                Case 11
                    mclsLimitParam.ValM1G = ctrlSV.IsNumericValue
                Case 12
                Case 13
                    mclsLimitParam.ValATG = ctrlSV.IsNumericValue
                Case 14
                    mclsLimitParam.ValATC = ctrlSV.IsNumericValue
                Case 15
                Case 16    '主制御比例帯
                    mclsLimitParam.ValP1 = ctrlSV.IsNumericValue
                Case 17    '主制御積分時間
                    mclsLimitParam.ValI1 = ctrlSV.IsNumericValue
                Case 18    '主制御微分時間
                    mclsLimitParam.ValD1 = ctrlSV.IsNumericValue
                Case 19    '主制御周期
                    mclsLimitParam.ValT1 = ctrlSV.IsNumericValue
                Case 20    'アンチリセットワインドアップ
                    mclsLimitParam.ValARW = ctrlSV.IsNumericValue
                Case 21    '主制御操作終量上限
                    mclsLimitParam.ValMH1 = ctrlSV.IsNumericValue
                Case 22    '主制御操作終量下限
                    mclsLimitParam.ValML1 = ctrlSV.IsNumericValue
                Case 23    '主制御出力変化量上限
                    mclsLimitParam.ValOU1 = ctrlSV.IsNumericValue
                Case 24    '主制御出力変化量下限
                    mclsLimitParam.ValOD1 = ctrlSV.IsNumericValue
                Case 25
                    mclsLimitParam.ValSFM = ctrlSV.IsNumericValue
                Case 26
                Case 27    '主制御出力異常時操作量
                    mclsLimitParam.ValFA1 = ctrlSV.IsNumericValue
                Case 28
                    mclsLimitParam.Val1TS = ctrlSV.IsNumericValue
                Case 29
                    mclsLimitParam.Val1MS = ctrlSV.IsNumericValue
                Case 30
                    mclsLimitParam.Val1PS = ctrlSV.IsNumericValue
                Case 31
                    mclsLimitParam.ValLP1 = ctrlSV.IsNumericValue
                ' 32 is CMD, a combo row, so there is nothing to store.
                Case 32
                Case 33
                    mclsLimitParam.ValC1 = ctrlSV.IsNumericValue
                Case 34
                    mclsLimitParam.ValCP1 = ctrlSV.IsNumericValue
                Case 35
                    ' The two-digit suffix is the row index. The help handler reads it back from
                    ' the last two characters, so it must stay exactly two digits; indexes 00 to
                    ' 59 fit.
                    mclsLimitParam.ValFD1 = ctrlSV.IsNumericValue
                Case 36
                    mclsLimitParam.ValND1 = ctrlSV.IsNumericValue
                Case 37
                    mclsLimitParam.ValMV2 = ctrlSV.IsNumericValue
                Case 38
                    mclsLimitParam.ValM2G = ctrlSV.IsNumericValue
                Case 39
                    mclsLimitParam.ValP2 = ctrlSV.IsNumericValue
                Case 40
                    mclsLimitParam.ValT2 = ctrlSV.IsNumericValue
                Case 41
                    mclsLimitParam.ValMH2 = ctrlSV.IsNumericValue
                Case 42
                    mclsLimitParam.ValML2 = ctrlSV.IsNumericValue
                Case 43
                    mclsLimitParam.ValOU2 = ctrlSV.IsNumericValue
                Case 44
                    mclsLimitParam.ValOD2 = ctrlSV.IsNumericValue
                Case 45
                    mclsLimitParam.ValFA2 = ctrlSV.IsNumericValue
                Case 46
                    mclsLimitParam.Val2TS = ctrlSV.IsNumericValue
                Case 47
                    mclsLimitParam.Val2MS = ctrlSV.IsNumericValue
                Case 48
                    mclsLimitParam.Val2PS = ctrlSV.IsNumericValue
                Case 49
                    mclsLimitParam.ValLP2 = ctrlSV.IsNumericValue
                Case 50
                    mclsLimitParam.ValC2 = ctrlSV.IsNumericValue
                Case 51
                    mclsLimitParam.ValCP2 = ctrlSV.IsNumericValue
                Case 52
                    mclsLimitParam.ValFD2 = ctrlSV.IsNumericValue
                Case 53
                    mclsLimitParam.ValND2 = ctrlSV.IsNumericValue
                Case 54
                    mclsLimitParam.ValPBB = ctrlSV.IsNumericValue
                Case 55    'デッドバンド
                    mclsLimitParam.ValDB = ctrlSV.IsNumericValue
                Case 56    'ランプ設定
                    mclsLimitParam.ValRMP = ctrlSV.IsNumericValue
                Case 57    'バルブモータストローク時間
                    mclsLimitParam.ValVLT = ctrlSV.IsNumericValue
                Case 58    'バルブモータ不感帯
                    mclsLimitParam.ValVDB = ctrlSV.IsNumericValue
                Case 59    'ＡＴ終了後初期開度  
                    mclsLimitParam.ValASP = ctrlSV.IsNumericValue
            End Select
            ' Refresh after each edit so every row is re-applied from mclsLimitParam.
            Call RefleshValue()
        End If

    End Sub


    ''' <summary>
    ''' Maps the clicked row to a page and a scroll offset in the shared help dialog. The row comes
    ''' from the control name, not from the sender's position, so CInt needs the name's last two
    ''' characters to be digits. The page number starts from 13, the value of IDX_ATG, and the
    ''' checks below add offsets to it.
    ''' </summary>
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strCtrlName As String
        Dim intIdx As Integer
        Dim intHelpPageNo As Integer
        Dim intScrollPoint As Integer
        ' The row index comes from the last two characters of the control name set in InitControl,
        ' e.g. "ctrlValue 27" gives 27, which is FA1.
        strCtrlName = CType(sender, uEditIfControl).Name
        '配列添え字を取り出す
        intIdx = CInt(strCtrlName.Substring(strCtrlName.Length - 2, 2))
        'ヘルプページＮＯ選択
        intHelpPageNo = IDX_ATG
        intScrollPoint = 0
        ' Scroll offsets within the help page. An index not listed keeps 0, and a later line
        ' overrides an earlier one for the same index.
        If intIdx = IDX_BNK OrElse intIdx = IDX_BKH Then intScrollPoint = 0
        If intIdx = IDX_SV1 Then intScrollPoint = 350
        If intIdx = IDX_SLH OrElse intIdx = IDX_SLL Then intScrollPoint = 500
        If intIdx = IDX_CNT Then intScrollPoint = 350
        If intIdx = IDX_TYP OrElse intIdx = IDX_BMD Then intScrollPoint = 500
        If intIdx = IDX_ATC OrElse intIdx = IDX_ATG Then intScrollPoint = 500
        If intIdx = IDX__AT Then intScrollPoint = 0
        If intIdx = IDX__P1 Then intScrollPoint = 350
        If intIdx = IDX__D1 Then intScrollPoint = 500
        If intIdx = IDX_ARW Then intScrollPoint = 500
        If intIdx = IDX_ML1 Then intScrollPoint = 500
        If intIdx = IDX_OD1 Then intScrollPoint = 500
        If intIdx = IDX_FD1 OrElse intIdx = IDX_ND1 Then intScrollPoint = 500
        If intIdx = IDX_ASP Then intScrollPoint = 500
        If intIdx = IDX_ML2 Then intScrollPoint = 500
        If intIdx = IDX_OD2 Then intScrollPoint = 500
        If intIdx = IDX_FD2 OrElse intIdx = IDX_ND2 Then intScrollPoint = 500

        ' Worked values: rows 0 to 4 stay on page 13, MD to BMD get 14, DIR 15, MV1 and M1G 16,
        ' and TUN to ATC 17.
        If intIdx >= IDX__MD And intIdx <= IDX_BMD Then intHelpPageNo += 1
        If intIdx = IDX_DIR Then intHelpPageNo += 2
        If intIdx >= IDX_MV1 And intIdx <= IDX_M1G Then intHelpPageNo += 3
        If intIdx >= IDX_TUN And intIdx <= IDX_ATC Then intHelpPageNo += 4
        ' AT and P1 both land on page 18 and differ only by scroll point: 0 for AT, 350 for P1.
        ' The scroll point is set again here so it overrides the table above.
        If intIdx = IDX__AT Then
            intHelpPageNo += 5
            intScrollPoint = 0
        End If
        If intIdx = IDX__P1 Then
            intHelpPageNo += 5
            intScrollPoint = 350
        End If
        ' I1 and D1 get 19, T1 and ARW 20, MH1 and ML1 21, and OU1 and OD1 22.
        If intIdx >= IDX__I1 And intIdx <= IDX__D1 Then intHelpPageNo += 6
        If intIdx >= IDX__T1 And intIdx <= IDX_ARW Then intHelpPageNo += 7
        If intIdx >= IDX_MH1 And intIdx <= IDX_ML1 Then intHelpPageNo += 8
        If intIdx >= IDX_OU1 And intIdx <= IDX_OD1 Then intHelpPageNo += 9
        ' From here the offsets are plain numbers. SFM and SFT get 13 + 10 = 23, FA1 gets 24, LP1
        ' gets 28, CMD gets 29, and VDB and ASP get 13 + 34 = 47.
        If intIdx >= IDX_SFM And intIdx <= IDX_SFT Then intHelpPageNo += IDX_MV1
        If intIdx = IDX_FA1 Then intHelpPageNo += IDX_M1G
        If intIdx = IDX_TS1 Then intHelpPageNo += IDX_TUN
        If intIdx = IDX_MS1 Then intHelpPageNo += IDX_ATG
        If intIdx = IDX_PS1 Then intHelpPageNo += IDX_ATC
        If intIdx = IDX_LP1 Then intHelpPageNo += IDX__AT
        If intIdx = IDX_CMD Then intHelpPageNo += 16
        ' C1 and CP1 get 13 + 18 = 31, so no row here lands on page 30. FD1 and ND1 get 32.
        If intIdx >= IDX__C1 And intIdx <= IDX_CP1 Then intHelpPageNo += IDX__D1
        If intIdx = IDX_FD1 OrElse intIdx = IDX_ND1 Then intHelpPageNo += IDX__T1
        ' MV2 to P2 get 33, T2 34, MH2 and ML2 35, OU2 and OD2 36, and FA2 37.
        If intIdx >= IDX_MV2 And intIdx <= IDX__P2 Then intHelpPageNo += IDX_ARW
        If intIdx = IDX__T2 Then intHelpPageNo += IDX_MH1
        If intIdx >= IDX_MH2 And intIdx <= IDX_ML2 Then intHelpPageNo += IDX_ML1
        If intIdx >= IDX_OU2 And intIdx <= IDX_OD2 Then intHelpPageNo += IDX_OU1
        If intIdx = IDX_FA2 Then intHelpPageNo += IDX_OD1
        ' TS2 gets 38, MS2 39, PS2 40, LP2 41, C2 and CP2 42, FD2 and ND2 43, PBB and DB 44, RMP
        ' 45, and VLT 46.
        If intIdx = IDX_TS2 Then intHelpPageNo += IDX_SFM
        If intIdx = IDX_MS2 Then intHelpPageNo += IDX_SFT
        If intIdx = IDX_PS2 Then intHelpPageNo += IDX_FA1
        If intIdx = IDX_LP2 Then intHelpPageNo += IDX_TS1
        If intIdx >= IDX__C2 And intIdx <= IDX_CP2 Then intHelpPageNo += IDX_MS1
        If intIdx = IDX_FD2 OrElse intIdx = IDX_ND2 Then intHelpPageNo += IDX_PS1
        If intIdx >= IDX_PBB And intIdx <= IDX__DB Then intHelpPageNo += IDX_LP1
        If intIdx = IDX_RMP Then intHelpPageNo += IDX_CMD
        If intIdx = IDX_VLT Then intHelpPageNo += IDX__C1
        If intIdx >= IDX_VDB And intIdx <= IDX_ASP Then intHelpPageNo += IDX_CP1

        ' gdlgHelp is shared. Whether or not it is already open, it is hidden, given the page and
        ' scroll point, then shown again.
        gdlgHelp.Hide()
        gdlgHelp.PageNo = intHelpPageNo
        gdlgHelp.ScrollPoint = intScrollPoint
        gdlgHelp.Show()
    End Sub


    ''' <summary>
    ''' Shared by all sixty rows. The sender is not used, because every row is checked for focus.
    ''' </summary>
    Private Sub mctrlValue_OnUserMouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intIdx As Integer
        For intIdx = 0 To mctrlValue.Length - 1
            ' Hovering moves focus to the panel only when no editor in any row has focus, so an
            ' edit in progress is not interrupted. With focus on the panel, the mouse wheel
            ' scrolls the list.
            If CType(mctrlValue(intIdx).nudValue, UpDownBase).Focused = True Then Exit Sub
            If mctrlValue(intIdx).txtValue.Focused = True Then Exit Sub
            If CType(mctrlValue(intIdx).cboValue1, ComboBox).Focused = True Then Exit Sub
            If CType(mctrlValue(intIdx).cboValue2, ComboBox).Focused = True Then Exit Sub
            If CType(mctrlValue(intIdx).cboValue3, ComboBox).Focused = True Then Exit Sub
            If CType(mctrlValue(intIdx).cboValue4, ComboBox).Focused = True Then Exit Sub
        Next
        Me.pnlEditIf.Focus()

    End Sub

    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)
        '選択ボタン押された時にパネルの方にフォーカスを移す
        Me.pnlEditIf.Focus()
    End Sub

    Private Sub mctrlValue_OnSelectCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Turning SSR on sets T1 to 1 second and turning it off sets 20 seconds, overwriting what was
    ''' entered.
    ''' </summary>
    Private Sub mclsTypeParam_OnValChanged_Out1_SSR(ByVal boolVal As Boolean) Handles mclsTypeParam.OnValChanged_Out1_SSR
        'SSRの時は１秒に変更
        If boolVal = True Then
            ' Only the T1 control is written here. mclsLimitParam.ValT1 changes only through the
            ' numeric change handler, and that handler ignores events raised during a refresh.
            mctrlValue(IDX__T1).IsNumericValue = 1
        Else
            mctrlValue(IDX__T1).IsNumericValue = 20
        End If
    End Sub

    ''' <summary>
    ''' SPEC400SDVER2301 disables the six loop-anomaly thresholds, and all other versions enable
    ''' them. BKH (row 1), ND1 and ND2 are enabled only for SPEC400SDVER2501.
    ''' </summary>
    Private Sub mclsTypeParam_OnValChanged_Ver(ByVal intWorkVer As cSystemDef.WORK_VER) Handles mclsTypeParam.OnValChanged_Ver
        Dim blnVal As Boolean = True

        'Ver2301以前の時は使用不能
        If intWorkVer = cSystemDef.WORK_VER.Ver2_06Under Then blnVal = False
        ' The six loop-anomaly thresholds share one flag. Ver2_06Under turns them off, and every
        ' other WORK_VER turns them on.
        mctrlValue(IDX_TS1).Enabled = blnVal  '主制御ループ異常PV判定閾値
        mctrlValue(IDX_MS1).Enabled = blnVal  '主制御ループ異常MV判定閾値
        mctrlValue(IDX_PS1).Enabled = blnVal  '主制御ループ異常PV変化量判定閾値
        mctrlValue(IDX_TS2).Enabled = blnVal  '副制御ループ異常PV判定閾値
        mctrlValue(IDX_MS2).Enabled = blnVal  '副制御ループ異常MV判定閾値
        mctrlValue(IDX_PS2).Enabled = blnVal  '副制御ループ異常PV変化量判定閾値

        ' This check is separate from the one above, so a version that is neither Ver2_06Under nor
        ' Ver3_xxUpper enables the thresholds but disables BKH, ND1 and ND2. The literal 1 below
        ' is the BKH row.
        If intWorkVer = cSystemDef.WORK_VER.Ver3_xxUpper Then
            '使用可
            mctrlValue(1).Enabled = True
            mctrlValue(IDX_ND1).Enabled = True
            mctrlValue(IDX_ND2).Enabled = True
        Else
            '使用不可
            mctrlValue(1).Enabled = False
            mctrlValue(IDX_ND1).Enabled = False
            mctrlValue(IDX_ND2).Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' A Point left in the panel's Tag is applied once on the next move and then cleared, so later
    ''' moves leave the scroll position alone.
    ''' </summary>
    Private Sub pnlEditIf_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlEditIf.LocationChanged
        Dim ctrlSend As Control
        Dim ptn As Point

        ctrlSend = sender
        If ctrlSend.Tag IsNot Nothing Then
            ' The Tag must hold a Point, which is unboxed here.
            ptn = ctrlSend.Tag
            ' Tag is cleared before the scroll is applied, so if that scroll raises this event
            ' again there is nothing left to apply.
            ctrlSend.Tag = Nothing
            pnlEditIf.AutoScrollPosition = ptn
        End If
    End Sub


    ''' <summary>
    ''' Panel-level counterpart of the row hover handler.
    ''' </summary>
    Private Sub pnlEditIf_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlEditIf.MouseHover
        Dim intIdx As Integer

        ' Only the numeric editors are checked here, while the row hover handler also checks the
        ' text box and all four combo boxes.
        For intIdx = 0 To mctrlValue.Length - 1
            ' Keeps focus in a numeric editor that is in use; otherwise the panel takes focus.
            If CType(mctrlValue(intIdx).nudValue, UpDownBase).Focused = True Then Exit Sub
        Next
        Me.pnlEditIf.Focus()
    End Sub


    Private Sub pnlEditIf_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles pnlEditIf.Scroll
        ' Each scroll gives focus to the panel, so a wheel turn after dragging the bar keeps
        ' scrolling the list.
        Me.pnlEditIf.Focus()
    End Sub

#Region "MainEvent"
    ''' <summary>
    ''' When intKeyLoc is 1, the rows' KeyLockEnabled and ctrlFunction.KeyLoc are set False;
    ''' otherwise they are True. ctrlBlind takes the integer as it is.
    ''' </summary>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        Dim intIdx As Integer
        Dim blnTmp As Boolean

        ' Every row gets the same lock state, hidden and disabled rows included.
        For intIdx = 0 To mctrlValue.Length - 1
            If intKeyLoc = 1 Then
                mctrlValue(intIdx).KeyLockEnabled = False
            Else
                mctrlValue(intIdx).KeyLockEnabled = True
            End If
        Next
        blnTmp = IIf(intKeyLoc = 1, False, True)
        ctrlFunction.KeyLoc = blnTmp
        ' ctrlBlind gets the raw integer, not the Boolean given to ctrlFunction.
        ctrlBlind.KeyLoc = intKeyLoc
    End Sub

    ''' <summary>
    ''' Rows are matched by button caption. A caption not on this screen is ignored.
    ''' </summary>
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        Dim intIdx As Integer

        ' Captions are unique, so at most one row changes.
        intIdx = Array.IndexOf(mstrCaption, strCaption)
        If intIdx >= 0 Then
            ' The row's ControlVisible is changed first, and then visibility is reapplied to the
            ' whole array with auto-scroll off.
            mctrlValue(intIdx).ControlVisible() = blnChecked
            '表示数を設定
            pnlEditIf.AutoScroll = False
            Call mMain.EditIfVisebled(mctrlValue)
            pnlEditIf.AutoScroll = True
        End If

    End Sub

    ''' <summary>
    ''' The menu sends a screen number, and only "04", set in Load, affects this screen.
    ''' </summary>
    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged
        ' Compared with the SetNo given in Load. Any other screen number leaves this screen
        ' unchanged.
        If strCaption = ctrlBlind.SetNo Then
            ctrlFunction.btnAllSelectChange = blnChecked
        End If
    End Sub

    ''' <summary>
    ''' Rewrites every row from mclsLimitParam.GetSEt04Param, so mclsLimitParam must be set before
    ''' this runs. intShowMsg is passed to SetLimitMessageState before the rows change, and the call
    ''' is repeated with 1 afterwards.
    ''' </summary>
    Public Sub RefleshValue(Optional ByVal intShowMsg As Integer = 0)
        ' Set before SetFunctionSettings because that method also writes the TYP and TUN combos,
        ' and the change events those writes may raise must neither store values nor start a
        ' nested refresh.
        mblnRefleshFlg = True
        ' Lists and units are rebuilt first, so the combo values written below are checked against
        ' the current choices.
        SetFunctionSettings()

        Dim clsSystemDef As New cSystemDef
        ' intShowMsg is 0 for callers that pass nothing, such as InitDisplay, VisibleChanged and
        ' the change handlers.
        Call clsSystemDef.SetLimitMessageState(mctrlValue, intShowMsg)

        '登録されている数表示する
        Dim intCntErrMsg As Integer = 0
        ' VB allows the loop variable to be changed inside the body, and the SLL case relies on
        ' that to restart the pass.
        For intLp As Integer = 0 To mstrCommand.Length - 1
            Dim udtLimit As cSystemDef.ITEM_INFO
            ' The table is fetched again on each pass, not once before the loop.
            Dim hashLimit As Hashtable = mclsLimitParam.GetSEt04Param

            ' A command missing from the table leaves its row unchanged.
            If hashLimit.Contains(mstrCommand(intLp)) = True Then
                ' Hashtable items are Object, so this assignment unboxes a copy of the ITEM_INFO
                ' structure.
                udtLimit = hashLimit(mstrCommand(intLp))
                Select Case intLp
                    ' BNK has no case body. Its value is written only by InitDisplay and
                    ' ParamReceivedComplete.
                    Case IDX_BNK
                    Case IDX_BKH
                        mctrlValue(IDX_BKH).LimitParam() = udtLimit.LimitParam
                        ' For most numeric rows LimitParam is assigned before the value, so the
                        ' new limits are in place when the value is written. Keep that order when
                        ' adding rows.
                        mctrlValue(IDX_BKH).IsNumericValue() = udtLimit.EditValue.decParam
                    Case IDX_SV1 'SV
                        mctrlValue(IDX_SV1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_SV1).IsNumericValue = udtLimit.EditValue.decParam
                    ' SetNumericValue can return a value other than the one passed in, and the
                    ' returned value is stored back into mclsLimitParam. A difference is
                    ' remembered in intCntErrMsg for the SLL case below.
                    Case IDX_SLH 'SVリミッタ上限
                        '現在の値と比較してメッセージを出すかどうか決定する
                        mclsLimitParam.ValSLH = mctrlValue(IDX_SLH).SetNumericValue(udtLimit.EditValue.decParam, udtLimit.LimitParam)
                        ' SLH gets no LimitParam assignment of its own, because its limits travel
                        ' as the second argument of SetNumericValue. The test compares against the
                        ' value that was asked for. Once intCntErrMsg is 1 it is never reset in
                        ' this call, so it also holds after a restart.
                        If mclsLimitParam.ValSLH = udtLimit.EditValue.decParam Then
                        Else
                            intCntErrMsg = 1
                        End If
                    Case IDX_SLL  'SVリミッタ下限
                        '現在の値と比較してメッセージを出すかどうか決定する
                        mclsLimitParam.ValSLL = mctrlValue(IDX_SLL).SetNumericValue(udtLimit.EditValue.decParam, udtLimit.LimitParam)
                        If mclsLimitParam.ValSLL = udtLimit.EditValue.decParam OrElse intCntErrMsg <> 1 Then
                        Else
                            ' This restart runs only when both SLH and SLL came back changed.
                            ' intLp is set to 0 and Next moves it to 1, so every row from BKH on
                            ' is applied again with the adjusted limits. The loop keeps restarting
                            ' for as long as SLL keeps coming back changed.
                            intLp = 0
                        End If
                    Case IDX__MD  '制御モード
                        ' Combo rows take element 0 of strIdx. Only SFT uses element 1 as well.
                        mctrlValue(IDX__MD).IsComboValueString = udtLimit.EditValue.strIdx(0)
                    Case IDX_CNT  '制御種類
                        mctrlValue(IDX_CNT).IsComboValueString = udtLimit.EditValue.strIdx(0)
                    Case IDX_TYP  '制御種別
                        mctrlValue(IDX_TYP).IsComboValueString = udtLimit.EditValue.strIdx(0)
                        ' If the combo did not take the stored TYP (type C is dropped when TUN is
                        ' 2 or 4), the value the control now holds replaces the stored one.
                        If mctrlValue(IDX_TYP).IsComboValueString <> udtLimit.EditValue.strIdx(0) Then
                            mclsLimitParam.IdxTYP = mctrlValue(IDX_TYP).IsComboValueString
                        End If
                    Case IDX_BMD  'BMD
                        mctrlValue(IDX_BMD).IsComboValueString = udtLimit.EditValue.strIdx(0)
                    Case IDX_DIR  '動作設定
                        mctrlValue(IDX_DIR).IsComboValueString = udtLimit.EditValue.strIdx(0)
                    ' Rows are visited in index order, so MV1 (10) is written before MH1 (21) and
                    ' ML1 (22) are stored back. ParamReceivedComplete uses the opposite order.
                    Case IDX_MV1  '主制御操作量
                        mctrlValue(IDX_MV1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_MV1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_M1G
                        mctrlValue(IDX_M1G).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_M1G).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_TUN  'チューニング種類
                        mctrlValue(IDX_TUN).IsComboValueString = udtLimit.EditValue.strIdx(0)
                        ' Same for TUN, whose list is cut to two entries unless CNT is 3.
                        If mctrlValue(IDX_TUN).IsComboValueString <> udtLimit.EditValue.strIdx(0) Then
                            mclsLimitParam.IdxTUN = mctrlValue(IDX_TUN).IsComboValueString
                        End If
                    Case IDX_ATG
                        mctrlValue(IDX_ATG).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_ATG).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_ATC
                        mctrlValue(IDX_ATC).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_ATC).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX__AT
                        mctrlValue(IDX__AT).IsComboValueString = udtLimit.EditValue.strIdx(0)
                    Case IDX__P1 '主制御比例帯
                        mctrlValue(IDX__P1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX__P1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX__I1    '主制御積分時間
                        mctrlValue(IDX__I1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX__I1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX__D1    '主制御微分時間
                        mctrlValue(IDX__D1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX__D1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX__T1    '主制御周期
                        mctrlValue(IDX__T1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX__T1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_ARW    'アンチリセットワインドアップ
                        mctrlValue(IDX_ARW).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_ARW).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_MH1    '主制御操作終量上限
                        mctrlValue(IDX_MH1).LimitParam = udtLimit.LimitParam
                        ' Output limits are written through SetNumericValue and the result is
                        ' stored back, as for the SV limits.
                        mclsLimitParam.ValMH1 = mctrlValue(IDX_MH1).SetNumericValue(udtLimit.EditValue.decParam, udtLimit.LimitParam)
                    Case IDX_ML1    '主制御操作終量下限
                        mctrlValue(IDX_ML1).LimitParam = udtLimit.LimitParam
                        ' ML1 follows the same pattern as MH1 directly above: limits are assigned
                        ' first, then the value goes through SetNumericValue and is stored back.
                        mclsLimitParam.ValML1 = mctrlValue(IDX_ML1).SetNumericValue(udtLimit.EditValue.decParam, udtLimit.LimitParam)
                    Case IDX_OU1    '主制御出力変化量上限
                        mctrlValue(IDX_OU1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_OU1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_OD1    '主制御出力変化量下限
                        mctrlValue(IDX_OD1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_OD1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_SFM
                        mctrlValue(IDX_SFM).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_SFM).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_SFT
                        ' Both SFT slots come from the same strIdx array, with minutes in element
                        ' 0 and seconds in element 1.
                        mctrlValue(IDX_SFT).IsComboValueString(0) = udtLimit.EditValue.strIdx(0)
                        mctrlValue(IDX_SFT).IsComboValueString(1) = udtLimit.EditValue.strIdx(1)
                    Case IDX_FA1
                        mctrlValue(IDX_FA1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_FA1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_TS1
                        mctrlValue(IDX_TS1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_TS1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_MS1
                        mctrlValue(IDX_MS1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_MS1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_PS1
                        mctrlValue(IDX_PS1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_PS1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_LP1
                        mctrlValue(IDX_LP1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_LP1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_CMD    'SV単位
                        mctrlValue(IDX_CMD).IsComboValueString = udtLimit.EditValue.strIdx(0)
                    Case IDX__C1    '主制御感度
                        mctrlValue(IDX__C1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX__C1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_CP1    '主制御off値
                        mctrlValue(IDX_CP1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_CP1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_FD1    '主制御off時タイマー
                        mctrlValue(IDX_FD1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_FD1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_ND1    '主制御on時タイマー
                        mctrlValue(IDX_ND1).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_ND1).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_MV2    '副制御操作量
                        mctrlValue(IDX_MV2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_MV2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_M2G
                        mctrlValue(IDX_M2G).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_M2G).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX__P2    '副制御比例帯
                        mctrlValue(IDX__P2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX__P2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX__T2
                        mctrlValue(IDX__T2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX__T2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_MH2    '副制御操作量上限
                        mctrlValue(IDX_MH2).LimitParam = udtLimit.LimitParam
                        ' Same store-back as MH1 and ML1 on the primary side.
                        mclsLimitParam.ValMH2 = mctrlValue(IDX_MH2).SetNumericValue(udtLimit.EditValue.decParam, udtLimit.LimitParam)
                    Case IDX_ML2    '副制御操作量下限
                        mctrlValue(IDX_ML2).LimitParam = udtLimit.LimitParam
                        mclsLimitParam.ValML2 = mctrlValue(IDX_ML2).SetNumericValue(udtLimit.EditValue.decParam, udtLimit.LimitParam)
                    Case IDX_OU2    '副制御操作量の上限
                        mctrlValue(IDX_OU2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_OU2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_OD2    '副制御操作量の下限
                        mctrlValue(IDX_OD2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_OD2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_FA2    '副制御出力異常時出力設定値
                        mctrlValue(IDX_FA2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_FA2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_TS2
                        mctrlValue(IDX_TS2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_TS2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_MS2
                        mctrlValue(IDX_MS2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_MS2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_PS2
                        mctrlValue(IDX_PS2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_PS2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_LP2
                        mctrlValue(IDX_LP2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_LP2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX__C2    '副制御感度
                        mctrlValue(IDX__C2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX__C2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_CP2    '副制御off値
                        mctrlValue(IDX_CP2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_CP2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_FD2    '副制御off時タイマー
                        mctrlValue(IDX_FD2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_FD2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_ND2
                        mctrlValue(IDX_ND2).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_ND2).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_PBB    'マニュアルリセット
                        mctrlValue(IDX_PBB).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_PBB).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX__DB    'デッドバンド
                        mctrlValue(IDX__DB).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX__DB).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_RMP
                        mctrlValue(IDX_RMP).LimitParam = udtLimit.LimitParam
                        ' RMP's limits and value are written as given. Its scaling choice matters
                        ' only when sending and receiving.
                        mctrlValue(IDX_RMP).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_VLT
                        mctrlValue(IDX_VLT).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_VLT).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_VDB
                        mctrlValue(IDX_VDB).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_VDB).IsNumericValue = udtLimit.EditValue.decParam
                    Case IDX_ASP    'AT初期開度
                        mctrlValue(IDX_ASP).LimitParam = udtLimit.LimitParam
                        mctrlValue(IDX_ASP).IsNumericValue = udtLimit.EditValue.decParam
                    Case Else
                End Select
            End If
        Next

        ' Second call with 1, made after all rows hold their new values.
        Call clsSystemDef.SetLimitMessageState(mctrlValue, 1)

        ' Cleared last so the row events raised above are ignored.
        mblnRefleshFlg = False

    End Sub
    ''' <summary>
    ''' Rebuilds the TYP and TUN lists and the temperature units from mclsLimitParam. RefleshValue
    ''' calls it first on every refresh, under the refresh flag.
    ''' </summary>
    Private Sub SetFunctionSettings()
        Dim clsSystemDef As New cSystemDef
        Dim strCboItem As List(Of String)
        strCboItem = New List(Of String)
        ' AddRange copies the global items into a new list, so removing an entry below leaves
        ' gstrCboParamTYP intact for the next refresh.
        strCboItem.AddRange(gstrCboParamTYP)
        ' Type C, the last TYP item, is not offered when TUN is 2 or 4.
        If mclsLimitParam.IdxTUN = "2" OrElse mclsLimitParam.IdxTUN = "4" Then strCboItem.RemoveAt(strCboItem.Count - 1)
        mctrlValue(IDX_TYP).ComboValue() = clsSystemDef.ConvNarrow(strCboItem.ToArray)
        mctrlValue(IDX_TYP).IsComboValueString = mclsLimitParam.IdxTYP

        Dim intCntP As Integer
        strCboItem.Clear()
        ' TUN is rebuilt from scratch each time, so a list cut short on one refresh regains its
        ' entries once CNT is "3". The cut keeps entries 0 and 1, so the table needs at least two
        ' items per language; with fewer, Count - 2 is negative and RemoveRange throws.
        For intCntP = 0 To gstrCboParamTUN.GetLength(1) - 1
            strCboItem.Add(gstrCboParamTUN(gintOsLanguage, intCntP))
        Next
        '（加熱冷却制御と判別して）
        If mclsLimitParam.IdxCNT <> "3" Then
            '３項目目より削除
            strCboItem.RemoveRange(2, strCboItem.Count - 2)
        End If
        mctrlValue(IDX_TUN).ComboValue() = clsSystemDef.ConvNarrow(strCboItem.ToArray)
        mctrlValue(IDX_TUN).IsComboValue = mclsLimitParam.IdxTUN
        strCboItem.Clear()

        ' IIf evaluates both arguments, so ValCF is read even when IsInpType is not 0.
        Dim intWork As Integer
        ' Unit index is ValCF when IsInpType is 0, otherwise 2 for every input type.
        intWork = IIf(mclsLimitParam.IsInpType = 0, mclsLimitParam.ValCF, 2)
        ' Thirteen rows share this one unit, and RMP below adds a per-minute suffix to it.
        mctrlValue(IDX_SV1).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX_SLH).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX_SLL).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX_ATC).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX_TS1).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX_PS1).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX__C1).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX_CP1).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX_TS2).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX_PS2).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX__C2).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX_CP2).IsUnit = gstrUnitCFD(intWork)
        mctrlValue(IDX__DB).IsUnit = gstrUnitCFD(intWork)
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            ' RMP is a rate, so it shows the same unit per minute.
            mctrlValue(IDX_RMP).IsUnit = gstrUnitCFD(intWork) + "/分"
        Else
            mctrlValue(IDX_RMP).IsUnit = gstrUnitCFD(intWork) + "/min"
        End If
    End Sub

    ''' <summary>
    ''' Reloads the rows from mclsLimitParam each time the form becomes visible.
    ''' </summary>
    Private Sub fWnd200SEt04_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Because of this call, ClsLimitParam must be set before the form is first shown.
        If CType(sender, fWnd200SEt04).Visible = True Then
            Call RefleshValue()
        End If

    End Sub

#End Region

#Region "Common"
    ''' <summary>
    ''' One flag per row, in IDX_ order.
    ''' </summary>
    Public Function IsSelected() As Boolean()
        ' Includes hidden and disabled rows, and element n of the result is row n.
        Dim lstWork As New List(Of Boolean)
        Dim intIdx As Integer
        For intIdx = 0 To mctrlValue.Length - 1
            lstWork.Add(mctrlValue(intIdx).IsSelectChecked)
        Next
        Return lstWork.ToArray
    End Function

#End Region

End Class
