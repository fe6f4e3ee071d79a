' Keeps the trend screen's shared state and its file handling: per-model, per-language label
' tables, the display settings in gTrendSetting and the sample buffers in gTrendInfo.
' InitilizeTrendPara must run first, because it fills the TREND_IDX_* globals for the current work
' type, and InitilizeSetting, gGetAIDataType and the decimal-place routines compare against them.
' TrendPara_SaveFile and TrendPara_LoadFile round-trip the display settings as rows in a fixed
' order. TrendData_SaveFile and TrendData_LoadFile write and read a CSV of setting headers
' followed by one row per sample, with GetType_DPToSaveFile and GetOneRowTrendData building parts
' of it. The data loader fills copies and puts them into the globals only after every row has
' parsed.
Option Explicit On

Imports System.IO
Imports System.Text
Imports SystemDef.SystemDefWrap
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>

''' <summary>
''' Friend scope, together with the InternalsVisibleTo attribute above, lets the Tests assembly
''' reach these members.
''' </summary>
Friend Module mTrendMemo

#Region " 定数 "
    ''' <summary>
    ''' Used both to write and to read sample times. TrendData_LoadFile rejects a data row whose
    ''' time field is not exactly this pattern's length, which is 19 characters.
    ''' </summary>
    Public Const FORMATSTRING_TIMEDATE As String = "yyyy/MM/dd HH:mm:ss"

    ''' <summary>
    ''' This is an upper bound, so each sample buffer holds 60000 entries (0 to 59999). When
    ''' blnDataOverMax is set, TrendData_SaveFile reads the buffer as a ring, with intDataIndex as
    ''' the newest entry.
    ''' </summary>
    Public Const TREND_MAX_DATA As Integer = 60000 - 1
    ''' <summary>
    ''' Gives 16 AI slots. The data file has 16 AI columns, and several loader length checks rely on
    ''' that count.
    ''' </summary>
    Public Const TREND_MAX_AIIDX As Integer = 15 ' AI の最大個数(0〜15)
    ''' <summary>
    ''' Gives 7 DO slots (0 to 6). The data file has 7 DO columns after the AI ones.
    ''' </summary>
    Public Const TREND_MAX_DOIDX As Integer = 6 ' DO の最大個数(0〜6)

    ''' <summary>
    ''' Used as the upper bound 16 - 1 for AISet and mAIData, so it must stay one more than
    ''' TREND_MAX_AIIDX, or the AI loops run past those arrays.
    ''' </summary>
    Public Const TREND_MAX_AXISTITLE As Integer = 16 ' Trend X軸の目盛文字列数
    Public Const TREND_MAX_DONAME As Integer = 10 ' Trend DO Name の数
    ''' <summary>
    ''' These are values for TREND_GRAPH.intType. gGetAIDataType only ever returns 0, 1 or 2.
    ''' </summary>
    Public Const TREND_TYPE_FU As Integer = 0
    Public Const TREND_TYPE_AI As Integer = 1
    Public Const TREND_TYPE_TIME As Integer = 2
    Public Const TREND_TYPE_DO As Integer = 4

    ''' <summary>
    ''' InitilizeSetting gives every slot the minimum as its default address. The data file writes
    ''' addresses with format "00" and reads them back as exactly two digits, so they must stay
    ''' within 0 to 99.
    ''' </summary>
    Public Const TREND_ADRMAX As Integer = 99
    Public Const TREND_ADRMIN As Integer = 1

    Public Const TREND_AXISMAX As Long = 29999
    Public Const TREND_AXISMIN As Long = -19999

    ''' <summary>
    ''' TREND_OVER and TREND_UNDER are stored in decData. GetOneRowTrendData writes them as HHHHH
    ''' and LLLLL, and TrendData_LoadFile maps those strings back to these values.
    ''' </summary>
    Public Const TREND_OVER As Decimal = 99999D ' 上限以外
    Public Const TREND_UNDER As Decimal = -99999D ' 下限以外
    Public Const TREND_OVER_STR As String = "HHHHH" ' 上限以外の文字列
    Public Const TREND_UNDER_STR As String = "LLLLL" ' 下限以外の文字列
    Public Const TREND_NUL_STR As String = "     " ' (TREND_NAK)ヌル(空白を表示)
    Public Const TREMD_BAR_STR As String = " ----"

    ''' <summary>
    ''' GetOneRowTrendData writes both TREND_NAK and TREND_NODATA as an empty field, and the loader
    ''' turns every empty field into TREND_NODATA, so TREND_NAK comes back as TREND_NODATA after a
    ''' save and load.
    ''' </summary>
    Public Const TREND_NAK As Decimal = 1000000D '(TREND_NAK)ヌル(空白を表示)
    Public Const TREND_ERROR As Decimal = 1000001D '(TREND_ERROR)*表示
    Public Const TREND_ERROR_STR As String = "*"                    ' *表示文字列
    Public Const TREND_NODATA As Decimal = 1000002D '(TREND_NODATA)Blank表示
    ''' <summary>
    ''' When decData holds this value, the text for that sample is in strData at the same index.
    ''' Only AI data uses this, and only AI rows are parsed into it by the loader.
    ''' </summary>
    Public Const TREND_STR_DATA As Decimal = 1000003D '(TREND_STR_DATA)文字列表示 
    '1000003D、１分のデータの代表点が文字列の場合、ArrDataに入れない。[文字列代表点]を設定する。
    Public Const CHART_HOLE As Decimal = -100000D ' GUIに出力値が-100000Dの時、グラフには何も表示しない

    'トレンドタイプ0の時　= TREND_TYPE_FU
    Public TREND_IDX_FU As Integer

    Public Const TREND_IDX_NO As Integer = 0
    ''' <summary>
    ''' These are variables, not constants: InitilizeTrendPara sets them per work type, so one name
    ''' can mean different columns. For example, TREND_IDX_CSV is 3 on TTM200 but 2 on TTM04SP.
    ''' Until that call they are all 0.
    ''' </summary>
    Public TREND_IDX_PV1 As Integer
    Public TREND_IDX_PV2 As Integer 'PV２上段
    Public TREND_IDX_CSV As Integer '上段
    Public TREND_IDX_MV1 As Integer '上段
    Public TREND_IDX_P1 As Integer '上段
    Public TREND_IDX_I1 As Integer '上段
    Public TREND_IDX_D1 As Integer '上段
    Public TREND_IDX_ARW As Integer '下段
    Public TREND_IDX_MV2 As Integer '下段
    Public TREND_IDX_P2 As Integer '下段
    Public TREND_IDX_CM1 As Integer '下段
    Public TREND_IDX_CM2 As Integer '下段
    Public TREND_IDX_TIA As Integer '下段
    Public TREND_IDX_TA2 As Integer '下段
    ''' <summary>
    ''' Under TTM04SP, InitilizeTrendPara assigns TA3 and BM1 but leaves STP through PRM at 0 (or
    ''' whatever an earlier call set).
    ''' </summary>
    Public TREND_IDX_TA3 As Integer
    Public TREND_IDX_BM1 As Integer
    Public TREND_IDX_SV1 As Integer
    Public TREND_IDX_STP As Integer
    Public TREND_IDX_RUN As Integer
    Public TREND_IDX_STS As Integer
    Public TREND_IDX_STM As Integer
    Public TREND_IDX_PRM As Integer

    '###################################################################################################
    'DO選択のリスト番号
    Public Const TREND_IDX_OUT1 As Integer = 1 'DOの表示)1
    Public Const TREND_IDX_OUT2 As Integer = 2 'DOの表示)2
    Public Const TREND_IDX_OUT3_EV1 As Integer = 3 'DOの表示)3
    Public Const TREND_IDX_OUT4_EV2 As Integer = 4 'DOの表示)4
    Public Const TREND_IDX_OUT5 As Integer = 5 'DOの表示)5
    Public Const TREND_IDX_OUT6 As Integer = 6 'DOの表示)6
    Public Const TREND_IDX_OUT7 As Integer = 7 'DOの表示)7
    Public Const TREND_IDX_DI1 As Integer = 8 'イベントDIの状態の変化を判断します
    Public Const TREND_IDX_DI2 As Integer = 9
    Public Const TREND_IDX_DI3 As Integer = 10
    Public Const TREND_IDX_DI4 As Integer = 11
    Public Const TREND_IDX_AT As Integer = 12
    Public Const TREND_IDX_T1 As Integer = 13
    Public Const TREND_IDX_T2 As Integer = 14
    Public Const TREND_IDX_T3 As Integer = 15

    ''' <summary>
    ''' intXRangeIdx holds one of these values. They match the column order of gstrInterval, and
    ''' InitilizeSetting defaults to the 1-minute entry.
    ''' </summary>
    Public Const TREND_IDX_1Min As Integer = 0
    Public Const TREND_IDX_2Min As Integer = 1
    Public Const TREND_IDX_10Min As Integer = 2
    Public Const TREND_IDX_1Hour As Integer = 3
    Public Const TREND_IDX_2Hour As Integer = 4
    Public Const TREND_IDX_12Hour As Integer = 5
    Public Const TREND_IDX_24Hour As Integer = 6
    Public Const TREND_IDX_Auto As Integer = 7

#End Region

#Region " 変数 "
    ''' <summary>
    ''' intWorkType picks the model's tables, index layout and file names. intOsLanguage picks the
    ''' label language, and it is used directly as the row index into the two-row tables.
    ''' </summary>
    Public gTransToTrend As cSystemDef.TransToTrendInfo '  Trend（Chart) へ送る情報
    ''' <summary>
    ''' Joins labels to values in file headers. TrendData_LoadFile parses "chNN:..." entries at
    ''' fixed offsets 2 and 5, which holds only while this is one character long.
    ''' </summary>
    Public STR_SEPARATOR As String = ":"
    ''' <summary>
    ''' Written into every saved file as its decimal symbol. Both loaders replace a file's different
    ''' symbol with this one before converting numbers.
    ''' </summary>
    Public gstrOSDecimalSymbol As String
    ''' <summary>
    ''' Used as the field delimiter only when a file lacks its separator line. Otherwise the loaders
    ''' take the separator from the file itself.
    ''' </summary>
    Public gstrOSCsvSeparator As String

    ''' <summary>
    ''' A structure, so an assignment copies the fields but the AISet and DOSet arrays stay shared
    ''' between the copies.
    ''' </summary>
    Public gTrendSetting As TREND_SETTINGS
    ''' <summary>
    ''' TrendData_LoadFile replaces this with a new object on success, so keeping a reference to the
    ''' old one does not follow later loads.
    ''' </summary>
    Public gTrendInfo As New TREND_INFO

    ''' <summary>
    ''' Row 0 holds the Japanese labels and row 1 the English. intOsLanguage is used directly as the
    ''' row, so it must be 0 or 1. Columns follow the TREND_IDX_* values set for TTM200.
    ''' </summary>
    Public gstrAITTM200(,) As String = {
                                        {
                                            "UF", "PV1：測定値温度", "PV2：測定値温度２",
                                            "CSV：目標値SV", "MV1：主制御操作量", "P1：主制御比例帯設定",
                                            "I1：積分時間設定", "D1：微分時間設定", "ARW：アンチリセットウインドアップ",
                                            "MV2：副制御操作量", "P2：副制御比例帯設定", "CM1：CT1電流値モニタ",
                                            "CM2：CT2電流値モニタ", "TIA：タイマ1残時間モニタ", "TA2：タイマ2残時間モニタ",
                                            "TA3：タイマ3残時間モニタ", "BM1：バンクモニタ", "SV1：設定値SV",
                                            "STP:現ステップモニタ", "RUN:実行回数モニタ", "STS:ステップSV画面",
                                            "STM:ステップ時間モニタ", "PRM:運転画面"
                                        },
                                        {
                                            "UF", "PV1:Temp", "PV2:Temp 2",
                                            "CSV:Controll SV", "MV1:Primary control operating amount", "P1:Proportional band",
                                            "I1:Integral time", "D1:Derivative time", "ARW:Anti-reset windup",
                                            "MV2:Secondary control operating amount", "P2:Secondary control proportional band", "CM1:CT1 current value monitor",
                                            "CM2:CT2 current value monitor", "TIA:Timer1 Remaining time monitor", "TA2:Timer2 Remaining time monitor",
                                            "TA3:Timer3 Remaining time monitor", "BM1:Bank Monitor", "SV1:Control setting",
                                            "STP:PRESENT STEP MONITOR", "RUN:EXECUTE NO. OF TIMES MONITOR", "STS:STEP SV SCREEN",
                                            "STM:STEP TIME MONITOR", "PRM:RUN SCREEN"
                                        }
                                       } 'Trendタイプ0の時の目盛
    ''' <summary>
    ''' Short names, in the same column order as gstrAITTM200. InitilizeSetting and
    ''' TrendPara_LoadFile copy an entry into AISet(i).strTitle, picked by language row and
    ''' intSelIdx.
    ''' </summary>
    Public gstrNameAITTM200(,) As String = {
                                            {
                                                "UF", "PV1", "PV2",
                                                "CSV", "MV1", "P1",
                                                "I1", "D1", "ARW",
                                                "MV2", "P2", "CM1",
                                                "CM2", "TIA", "TA2",
                                                "TA3", "BM1", "SV1",
                                                "STP", "RUN", "STS",
                                                "STM", "PRM"
                                            },
                                            {
                                               "UF", "PV1", "PV2",
                                               "CSV", "MV1", "P1",
                                               "I1", "D1", "ARW",
                                               "MV2", "P2", "CM1",
                                               "CM2", "TIA", "TA2",
                                               "TA3", "BM1", "SV1",
                                               "STP", "RUN", "STS",
                                               "STM", "PRM"
                                           }
                                           } 'Trendタイプ0の時の目盛
    ''' <summary>
    ''' Three-character codes indexed like the TTM200 name tables. Shorter codes are padded with a
    ''' leading space, and index 0 is empty.
    ''' </summary>
    Public gstrAICmdTTM200() As String = {
                                          "", "PV1", "PV2",
                                          "CSV", "MV1", " P1",
                                          " I1", " D1", "ARW",
                                          "MV2", " P2", "CM1",
                                          "CM2", "TIA", "TA2",
                                          "TA3", "BM1", "SV1",
                                          "STP", "RUN", "STS",
                                          "STM", "PRM"
                                         }  'Trendタイプ0の時の目盛

    ''' <summary>
    ''' Twelve columns, matching TTM04SP indices 0 to 11. A title lookup for a TTM04SP selection
    ''' must therefore keep intSelIdx within 0 to 11.
    ''' </summary>
    Public gstrAITTM4SP(,) As String = {
                                        {
                                            "未設定", "PV1：測定値温度", "CSV：目標値SV",
                                            "MV1：出力１操作量", "P1：出力１比例帯設定", "I1：積分時間設定",
                                            "d1：微分時間設定", "ARW：アンチリセットウインドアップ", "MV2：出力２操作量",
                                            "P2：出力２比例帯設定", "SV1：制御設定", "TIA：タイマ残時間モニタ"
                                        },
                                        {
                                            "", "PV1:Temp", "CSV:Controll SV",
                                            "MV1:Operation amount of output 1", "P1:Proportional band for output 1", "I1:Integration time",
                                            "d1:Derivative time", "ARW:Anti-reset windup", "MV2:Operation amount for output 2",
                                            "P2:Proportional band for output 2", "SV1:Setting Value", "TIA:Timer residual time monitor"
                                        }
                                       } 'Trendタイプ1の時の目盛
    ''' <summary>
    ''' Source of the AI titles on TTM04SP. Index 0 is empty in both language rows, so an unselected
    ''' slot gets an empty title.
    ''' </summary>
    Public gstrNameAITTM4SP(,) As String = {
                                            {
                                                "", "PV1", "CSV",
                                                "MV1", "P1", "I1",
                                                "D1", "ARW", "MV2",
                                                "P2", "SV1", "TIA"
                                            },
                                            {
                                                "", "PV1", "CSV",
                                                "MV1", "P1", "I1",
                                                "D1", "ARW", "MV2",
                                                "P2", "SV1", "TIA"
                                            }
                                           } 'Trendタイプ1の時の目盛
    ''' <summary>
    ''' Codes for TTM04SP, indexed like gstrNameAITTM4SP and padded to three characters the same
    ''' way.
    ''' </summary>
    Public gstrAICmdTTM4SP() As String = {
                                          "", "PV1", "CSV",
                                          "MV1", " P1", " I1",
                                          " D1", "ARW", "MV2",
                                          " P2", "SV1", "TIA"
                                         }  'Trendタイプ1の時の目盛

    ''' <summary>
    ''' Sixteen columns, in the order of TREND_IDX_OUT1 to TREND_IDX_T3, with column 0 for no
    ''' selection.
    ''' </summary>
    Public gstrDOTTM200(,) As String = {
                                        {
                                            "未設定", "出力１", "出力２",
                                            "出力３", "出力４", "出力５",
                                            "出力６", "出力７", "DI１",
                                            "DI２", "DI３", "DI４",
                                            "チューニング起動／停止", "タイマ1スタート／ストップ", "タイマ2スタート／ストップ",
                                            "タイマ3スタート／ストップ"
                                        },
                                        {
                                            "N/A", "OUT1", "OUT2",
                                            "OUT3", "OUT4", "OUT5",
                                            "OUT6", "OUT7", "DI1",
                                            "DI2", "DI3", "DI4",
                                            "AT Start/Stop", "Timer1 Start/Stop", "Timer2 Start/Stop",
                                            "Timer3 Start/Stop"
                                        }
                                       } 'DOの選択 Ver 2.00
    ''' <summary>
    ''' Short DO names, copied into DOSet(i).strTitle by InitilizeSetting. The Japanese row uses
    ''' half-width katakana to keep the names short.
    ''' </summary>
    Public gstrNameDOTTM200(,) As String = {
                                            {
                                                "未設定", "出力１", "出力２",
                                                "出力３", "出力４", "出力５",
                                                "出力６", "出力７", "DI１",
                                                "DI２", "DI３", "DI４",
                                                "ﾁｭｰﾆﾝｸﾞ", "ﾀｲﾏ1", "ﾀｲﾏ2",
                                                "ﾀｲﾏ3"
                                            },
                                            {
                                                "N/A", "OUT1", "OUT2",
                                                "OUT3", "OUT4", "OUT5",
                                                "OUT6", "OUT7", "DI1",
                                                "DI2", "DI3", "DI4",
                                                "AT", "Timer1", "Timer2",
                                                "Timer3"
                                            }
                                           } 'DOの選択 Ver 2.00
    ''' <summary>
    ''' Several selections share one code. For example, OUT1 through OUT4 all map to "OM1", and DI1
    ''' through DI4 all map to "EM1".
    ''' </summary>
    Public gstrDOCmdTTM200() As String = {
                                          "", "OM1", "OM1",
                                          "OM1", "OM1", "OM2",
                                          "OM2", "OM2", "EM1",
                                          "EM1", "EM1", "EM1",
                                          " AT", "TST", "TT2",
                                          "TT3"
                                         } 'DOの選択 Ver 2.00

    ''' <summary>
    ''' Only five entries, so in TTM04SP a DO selection must stay within 0–4.
    ''' </summary>
    Public gstrDOTTM4SP(,) As String = {
                                        {
                                            "未設定", "OUT1", "OUT2",
                                            "EV1", "EV2"
                                        },
                                        {
                                            "N/A", "OUT1", "OUT2",
                                            "EV1", "EV2"
                                        }
                                       } 'DOの選択 Ver 2.00
    ''' <summary>
    ''' Source of the DO titles on TTM04SP, read by InitilizeSetting with DOSet(i).intSelIdx as the
    ''' column.
    ''' </summary>
    Public gstrNameDOTTM4SP(,) As String = {
                                            {
                                                "未設定", "OUT1", "OUT2",
                                                "EV1", "EV2"
                                            },
                                            {
                                                "N/A", "OUT1", "OUT2",
                                                "EV1", "EV2"
                                            }
                                           } 'DOの選択 Ver 2.00
    ''' <summary>
    ''' Indexed like gstrNameDOTTM4SP. Every selection other than 0 maps to "OM1".
    ''' </summary>
    Public gstrDOCmdTTM4SP() As String = {
                                          "", "OM1", "OM1",
                                          "OM1", "OM1"
                                         } 'DOの選択 Ver 2.00

    ''' <summary>
    ''' Row is the language and column is a TREND_IDX_1Min to TREND_IDX_Auto value, so there are
    ''' eight intervals per language.
    ''' </summary>
    Public gstrInterval(,) As String = {{"１分", "２分", "１０分", "１時間", "２時間", "１２時間", "２４時間", "自動"},
                                        {"1min", "2mins", "10mins", "1hour", "2hours", "12hours", "24hours", "AUTO"}}
#End Region

#Region " トレンド関連関数 "
    ''' <summary>
    ''' Entry point for setup. The order matters: the index globals must be set before
    ''' InitilizeSetting picks default selections and titles, the saved file then overrides those
    ''' defaults, and the buffers are cleared last.
    ''' </summary>
    Public Sub InitilizeTrendPara()
        STR_SEPARATOR = ":"
        If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then STR_SEPARATOR = ":"

        ' TTM200 numbers follow the column order of gstrAITTM200 and gstrNameAITTM200 exactly,
        ' from 0 (UF) to 22 (PRM).
        If gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            TREND_IDX_FU = 0 ' Ver.2.00
            TREND_IDX_PV1 = 1 ' 上段
            TREND_IDX_PV2 = 2 ' 上段
            TREND_IDX_CSV = 3 ' 上段
            TREND_IDX_MV1 = 4 ' 上段
            TREND_IDX_P1 = 5 ' 上段
            TREND_IDX_I1 = 6 ' 上段
            TREND_IDX_D1 = 7 ' 上段
            TREND_IDX_ARW = 8 ' 下段
            TREND_IDX_MV2 = 9 ' 下段
            TREND_IDX_P2 = 10 ' 下段
            TREND_IDX_CM1 = 11 ' 下段
            TREND_IDX_CM2 = 12 ' 下段
            TREND_IDX_TIA = 13 ' 下段
            TREND_IDX_TA2 = 14 ' 下段
            TREND_IDX_TA3 = 15 ' 下段
            TREND_IDX_BM1 = 16 ' 下段
            TREND_IDX_SV1 = 17
            TREND_IDX_STP = 18
            TREND_IDX_RUN = 19
            TREND_IDX_STS = 20
            TREND_IDX_STM = 21
            TREND_IDX_PRM = 22
        ElseIf gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            TREND_IDX_FU = 0 ' Ver.2.00
            TREND_IDX_PV1 = 1 ' 上段
            TREND_IDX_CSV = 2 ' 上段
            TREND_IDX_MV1 = 3 ' 上段
            TREND_IDX_P1 = 4 ' 上段
            TREND_IDX_I1 = 5 ' 上段
            TREND_IDX_D1 = 6 ' 上段
            TREND_IDX_ARW = 7 ' 下段
            TREND_IDX_MV2 = 8 ' 下段
            TREND_IDX_P2 = 9 ' 下段
            TREND_IDX_SV1 = 10 ' 下段
            TREND_IDX_TIA = 11 ' 下段
            TREND_IDX_PV2 = 12 '上段
            TREND_IDX_CM1 = 13 ' 下段
            TREND_IDX_CM2 = 14 ' 下段
            TREND_IDX_TA2 = 15 ' 下段
            TREND_IDX_TA3 = 16 ' 下段
            TREND_IDX_BM1 = 17 ' 下段
        End If

        ' Defaults are built first, so that any row missing from the parameter file leaves a
        ' sensible value.
        InitilizeSetting(gTrendSetting)
        ' When the parameter file does not exist this returns 0 without a message, and the
        ' defaults stay in place.
        TrendPara_LoadFile()
        ' Runs after the settings are known, and leaves gTrendInfo empty with intDataIndex at -1.
        InitilizeData()
    End Sub

    ''' <summary>
    ''' Replaces the caller's structure with a new one and new arrays, so values from the previous
    ''' settings do not carry over. The caller must have set gTransToTrend and the TREND_IDX_*
    ''' globals first.
    ''' </summary>
    Public Sub InitilizeSetting(ByRef myTrendSetting As TREND_SETTINGS)
        myTrendSetting = New TREND_SETTINGS

        ' Sizes AISet to 16 entries (0 to 15), the same count the loops below use.
        ReDim myTrendSetting.AISet(TREND_MAX_AXISTITLE - 1)
        ReDim myTrendSetting.DOSet(TREND_MAX_DOIDX)
        Dim i As Integer
        For i = 0 To TREND_MAX_AIIDX
            myTrendSetting.AISet(i).intAdr = TREND_ADRMIN
            myTrendSetting.AISet(i).strTitle = ""
            myTrendSetting.AISet(i).intSelIdx = 0
            myTrendSetting.AISet(i).intYAxis = CInt(YAXIS.AXISLEFT)
            myTrendSetting.AISet(i).objColor = Color.Blue
            myTrendSetting.AISet(i).blnCheck = False
            myTrendSetting.AISet(i).intType = TREND_TYPE_FU

        Next
        ' On TTM200 the three visible traces get selections 1, 3 and 4; on TTM04SP they get 1, 2
        ' and 3. Both mean PV1, CSV and MV1.
        myTrendSetting.AISet(0).intSelIdx = TREND_IDX_PV1
        myTrendSetting.AISet(1).intSelIdx = TREND_IDX_CSV
        myTrendSetting.AISet(2).intSelIdx = TREND_IDX_MV1
        ' MV1 goes on the right axis, whose default range of 0 to 100 is set below. The other two
        ' stay on the left axis, 0 to 1000.
        myTrendSetting.AISet(2).intYAxis = CInt(YAXIS.AXISRIGHT)

        myTrendSetting.AISet(0).blnCheck = True
        myTrendSetting.AISet(1).blnCheck = True
        myTrendSetting.AISet(2).blnCheck = True
        For i = 0 To TREND_MAX_DOIDX
            myTrendSetting.DOSet(i).intAdr = TREND_ADRMIN
            myTrendSetting.DOSet(i).strTitle = ""
            myTrendSetting.DOSet(i).intSelIdx = 0
            myTrendSetting.DOSet(i).intYAxis = CInt(YAXIS.AXISLEFT)
            myTrendSetting.DOSet(i).objColor = Color.Blue
            myTrendSetting.DOSet(i).blnCheck = False
            myTrendSetting.DOSet(i).intType = TREND_TYPE_FU
        Next
        ' Only DO slot 0 starts with a selection (OUT1) and is checked. The rest stay at 0, which
        ' means no selection.
        myTrendSetting.DOSet(0).intSelIdx = TREND_IDX_OUT1
        ' Set to 7, the full number of DO slots.
        myTrendSetting.intDOSetNum = TREND_MAX_DOIDX + 1
        myTrendSetting.DOSet(0).blnCheck = True

        myTrendSetting.intXRangeIdx = TREND_IDX_1Min
        myTrendSetting.intXStartHourIdx = 0
        myTrendSetting.intXStartMinIdx = 0
        ' Both the display start date and the trend start default to the current time.
        myTrendSetting.dteXStartDate = Now
        myTrendSetting.intCircle = 1

        myTrendSetting.dblYLeftMax = 1000
        myTrendSetting.dblYLeftMin = 0
        myTrendSetting.dblYRightMax = 100
        myTrendSetting.dblYRightMin = 0

        myTrendSetting.strYLeftTitle = ""
        myTrendSetting.strYRightTitle = ""

        myTrendSetting.objAIBackColor = Color.White
        myTrendSetting.objDOBackColor = Color.White

        'ダイナソアトレンドのタイトル
        If gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            For i = 0 To TREND_MAX_AIIDX
                myTrendSetting.AISet(i).strTitle = gstrNameAITTM4SP(gTransToTrend.intOsLanguage, myTrendSetting.AISet(i).intSelIdx)
            Next
        ElseIf gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            For i = 0 To TREND_MAX_AIIDX
                myTrendSetting.AISet(i).strTitle = gstrNameAITTM200(gTransToTrend.intOsLanguage, myTrendSetting.AISet(i).intSelIdx)
            Next
        End If

        'Alarm対応のタイトル
        If gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            ' DO titles follow the same lookup. Slot 0 gets the OUT1 name and the others get
            ' column 0.
            For i = 0 To TREND_MAX_DOIDX
                myTrendSetting.DOSet(i).strTitle = gstrNameDOTTM4SP(gTransToTrend.intOsLanguage, myTrendSetting.DOSet(i).intSelIdx)
            Next
        ElseIf gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            For i = 0 To TREND_MAX_DOIDX
                myTrendSetting.DOSet(i).strTitle = gstrNameDOTTM200(gTransToTrend.intOsLanguage, myTrendSetting.DOSet(i).intSelIdx)
            Next
        End If

        ' These per-slot OLE colour values replace the Blue set in the loops above. Both save
        ' routines write them back with ColorTranslator.ToOle.
        myTrendSetting.AISet(0).objColor = ColorTranslator.FromOle(CInt(&HFFFF80))
        myTrendSetting.AISet(1).objColor = ColorTranslator.FromOle(CInt(&HFF))
        myTrendSetting.AISet(2).objColor = ColorTranslator.FromOle(CInt(&H80C0FF))
        myTrendSetting.AISet(3).objColor = ColorTranslator.FromOle(CInt(&HFFFF))
        myTrendSetting.AISet(4).objColor = ColorTranslator.FromOle(CInt(&H80FF80))
        myTrendSetting.AISet(5).objColor = ColorTranslator.FromOle(CInt(&HFF0000))
        myTrendSetting.AISet(6).objColor = ColorTranslator.FromOle(CInt(&HFFC0FF))
        myTrendSetting.AISet(7).objColor = ColorTranslator.FromOle(CInt(&H808080))
        myTrendSetting.AISet(8).objColor = ColorTranslator.FromOle(CInt(&HC0C000))
        myTrendSetting.AISet(9).objColor = ColorTranslator.FromOle(CInt(&HC0C0FF))
        myTrendSetting.AISet(10).objColor = ColorTranslator.FromOle(CInt(&H40C0))
        myTrendSetting.AISet(11).objColor = ColorTranslator.FromOle(CInt(&HC0FFFF))
        myTrendSetting.AISet(12).objColor = ColorTranslator.FromOle(CInt(&HC000))
        myTrendSetting.AISet(13).objColor = ColorTranslator.FromOle(CInt(&HFFC0C0))
        myTrendSetting.AISet(14).objColor = ColorTranslator.FromOle(CInt(&HFF00FF))
        myTrendSetting.AISet(15).objColor = ColorTranslator.FromOle(CInt(&HC0C0C0))

        ' The seven DO slots reuse the first seven AI colour values in the same order.
        myTrendSetting.DOSet(0).objColor = ColorTranslator.FromOle(CInt(&HFFFF80))
        myTrendSetting.DOSet(1).objColor = ColorTranslator.FromOle(CInt(&HFF))
        myTrendSetting.DOSet(2).objColor = ColorTranslator.FromOle(CInt(&H80C0FF))
        myTrendSetting.DOSet(3).objColor = ColorTranslator.FromOle(CInt(&HFFFF))
        myTrendSetting.DOSet(4).objColor = ColorTranslator.FromOle(CInt(&H80FF80))
        myTrendSetting.DOSet(5).objColor = ColorTranslator.FromOle(CInt(&HFF0000))
        myTrendSetting.DOSet(6).objColor = ColorTranslator.FromOle(CInt(&HFFC0FF))

        myTrendSetting.objAIBackColor = ColorTranslator.FromOle(CInt(&HFFFFFF))
        myTrendSetting.objDOBackColor = ColorTranslator.FromOle(CInt(&HFFFFFF))
    End Sub

    ''' <summary>
    ''' Clears gTrendInfo for a new recording or a fresh start. The settings are left as they are.
    ''' </summary>
    Public Sub InitilizeData()
        ' Initialize clears the arrays the object already has. The ReDim statements below then
        ' replace them with freshly allocated ones of 60000 entries.
        gTrendInfo.Initialize()
        gTrendInfo.StrFileName = String.Empty
        gTrendInfo.blnTrend = False
        gTrendInfo.blnDataOverMax = False
        gTrendInfo.intDataOverCount = 0
        gTrendInfo.intSaveIndex = 0
        gTrendInfo.intSaveCount = 0
        gTrendInfo.blnClearGraph = False
        gTrendInfo.dteTrendStart = Now
        gTrendInfo.dteTrendEnd = Now
        ' -1 means no sample is stored yet. TrendData_SaveFile then writes a count of 0 and no
        ' data rows.
        gTrendInfo.intDataIndex = -1
        gTrendInfo.intRealTimeDrawIndex = 0

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        For i = 0 To TREND_MAX_AIIDX
            ' AIData(i) returns the TREND_DATA object itself, so a ReDim on its field changes the
            ' buffer inside gTrendInfo. ReDim without Preserve yields zeroed arrays.
            ReDim gTrendInfo.AIData(i).decData(TREND_MAX_DATA)
            ReDim gTrendInfo.AIData(i).strData(TREND_MAX_DATA)

            For j = 0 To gTrendInfo.AIData(i).strData.Length - 1
                gTrendInfo.AIData(i).strData(j) = String.Empty
            Next

            ' This allocates intValDP. The TREND_DATA constructor does not, and SetParamDPValue
            ' fills this array, so it must run after this point.
            ReDim gTrendInfo.AIData(i).intValDP(TREND_MAX_DATA)
            For k = 0 To gTrendInfo.AIData(i).intValDP.Length - 1
                gTrendInfo.AIData(i).intValDP(k) = 0
            Next
            gTrendInfo.AIData(i).intchValDP = 0
            gTrendInfo.AIData(i).strType = ""
        Next

        '' DO
        For i = 0 To TREND_MAX_DOIDX
            ' DO buffers get no strData here, because neither GetOneRowTrendData nor the loader
            ' uses text for DO samples.
            ReDim gTrendInfo.DOData(i).decData(TREND_MAX_DATA)
            ReDim gTrendInfo.DOData(i).intValDP(TREND_MAX_DATA)
            For k = 0 To gTrendInfo.DOData(i).intValDP.Length - 1
                gTrendInfo.DOData(i).intValDP(k) = 0
            Next
            gTrendInfo.DOData(i).intchValDP = 0
            gTrendInfo.DOData(i).strType = ""
        Next
    End Sub

    ''' <summary>
    ''' Writes the display settings to Documents\&lt;product&gt;\Settings, in a file per model. Any
    ''' work type other than TTM200 uses the 04SP file. It returns 1 on success and 0 on
    ''' failure.
    ''' </summary>
    Public Function TrendPara_SaveFile() As Integer
        Dim fw As System.IO.StreamWriter = Nothing
        Dim strLine As String
        Dim strDecimalSymbol As String = gstrOSDecimalSymbol
        ' The file always uses a comma as its separator, whatever the OS setting. It is recorded
        ' in the first line for the loader.
        Dim strCSVSeparator As String = ","
        Dim strPath As String
        Dim strTemp As String
        Dim i As Integer
        Dim sb As StringBuilder = New StringBuilder
        Dim list As List(Of Integer) = New List(Of Integer)

        Try
            '' Setting folder
            strPath = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal), My.Application.Info.ProductName)
            strPath = System.IO.Path.Combine(strPath, "Settings")
            If (Not Directory.Exists(strPath)) Then
                Directory.CreateDirectory(strPath)
            End If

            If (gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200) Then
                strPath = System.IO.Path.Combine(strPath, "TrendPara200.txt")
            Else
                strPath = System.IO.Path.Combine(strPath, "TrendPara04SP.txt")
            End If

            ' The old file is deleted before the writer opens in append mode, so the result is a
            ' full overwrite.
            If (System.IO.File.Exists(strPath)) Then
                File.Delete(strPath)
            End If
            ' Code page 932 is also what TrendPara_LoadFile reads with, so labels in either
            ' language round-trip.
            fw = New System.IO.StreamWriter(strPath, True, System.Text.Encoding.GetEncoding(932))

            '' CSV separator
            strLine = "CSVの区切り"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strLine = "CSV Separator"
            ' The result reads like "CSV Separator:,". The loader keeps only the last character,
            ' so the label text and the separator length do not affect it.
            strLine = strLine & STR_SEPARATOR & strCSVSeparator
            fw.WriteLine(strLine)

            '' Decimal separator
            strLine = "小数点の記号"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strLine = "Decimal Symbol"
            strLine = strLine & STR_SEPARATOR & strDecimalSymbol
            fw.WriteLine(strLine)

            ''  X-Axis
            strLine = "X軸スケール"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strLine = "X Axis"
            ' From here, lines are buffered and form rows 1 to 14 of TrendPara_LoadFile's Select
            ' Case, starting with this X-axis row. Adding or reordering a row shifts every later
            ' row.
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, gTrendSetting.intXRangeIdx))

            '' Selected
            strLine = "選択"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strLine = "Select"

            ' Select row: 16 AI flags then 7 DO flags, plus the label, makes 24 fields. The loader
            ' requires more than 23 fields and reads the DO flags from field 17 onward.
            For i = 0 To TREND_MAX_AIIDX
                If gTrendSetting.AISet(i).blnCheck Then
                    list.Add(1)
                Else
                    list.Add(0)
                End If
            Next
            For i = 0 To TREND_MAX_DOIDX
                If gTrendSetting.DOSet(i).blnCheck Then
                    list.Add(1)
                Else
                    list.Add(0)
                End If
            Next
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, list.ToArray()))
            list.Clear()

            '' AI address
            strLine = "AI address"
            ' This loop uses AISet.Length rather than the constant, which is the same 16 once
            ' InitilizeSetting has run.
            For i = 0 To gTrendSetting.AISet.Length - 1
                list.Add(gTrendSetting.AISet(i).intAdr)
            Next
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, list.ToArray()))
            list.Clear()

            '' AI ID
            strLine = "AI ID"
            For i = 0 To gTrendSetting.AISet.Length - 1
                list.Add(gTrendSetting.AISet(i).intSelIdx)
            Next
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, list.ToArray()))
            list.Clear()

            '' AI axis
            strLine = "AI axis"
            For i = 0 To gTrendSetting.AISet.Length - 1
                list.Add(gTrendSetting.AISet(i).intYAxis)
            Next
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, list.ToArray()))
            list.Clear()

            '' AI Y-Axis title
            strLine = "AI YAxis title"
            ' Row 6, with the left and right axis titles in fields 1 and 2.
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, gTrendSetting.strYLeftTitle, gTrendSetting.strYRightTitle))

            '' DO address
            strLine = "DO address"
            For i = 0 To gTrendSetting.DOSet.Length - 1
                list.Add(gTrendSetting.DOSet(i).intAdr)
            Next
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, list.ToArray()))
            list.Clear()

            '' DO ID
            strLine = "DO ID"
            For i = 0 To gTrendSetting.DOSet.Length - 1
                list.Add(gTrendSetting.DOSet(i).intSelIdx)
            Next
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, list.ToArray()))
            list.Clear()

            '' DO Name
            strLine = "DO Name"
            ' Row 9. This is the only title row in the file: AI titles are not saved, because the
            ' loader rebuilds them from the selections.
            Dim list_str As List(Of String) = New List(Of String)
            For i = 0 To gTrendSetting.DOSet.Length - 1
                list_str.Add(gTrendSetting.DOSet(i).strTitle)
            Next

            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, list_str.ToArray()))
            list_str.Clear()

            '' Period
            strLine = "周期"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strLine = "Period"
            ' Row 10 holds the period. Rows 11 to 14 follow with the axis limits, each as label
            ' and value.
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, gTrendSetting.intCircle))

            '' Left axis min
            strLine = "左軸表示下限"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strLine = "Left axis min"
            ' Written with the OS decimal symbol from the header. The loader swaps that symbol for
            ' the reading machine's symbol before converting.
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, gTrendSetting.dblYLeftMin))

            '' Left axis max
            strLine = "左軸表示上限"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strLine = "Left axis max"
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, gTrendSetting.dblYLeftMax))

            '' Right axis min
            strLine = "右軸表示下限"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strLine = "Right axis min"
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, gTrendSetting.dblYRightMin))

            '' Right axis max
            strLine = "右軸表示上限"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strLine = "Right axis max"
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, gTrendSetting.dblYRightMax))

            '' Color
            strTemp = "色"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strTemp = "Color"
            ' Colour rows are label, index and OLE value. AI uses indexes 0 to 15, DO uses 16 to
            ' 22 through i+15+1, and the two backgrounds use 23 and 24. The loader reads these
            ' rows by position and takes only the third field.
            For i = 0 To gTrendSetting.AISet.Length - 1
                sb.AppendLine(cSystemDef.CreateCSVOneLine(strTemp, i, ColorTranslator.ToOle(gTrendSetting.AISet(i).objColor)))
            Next

            For i = 0 To gTrendSetting.DOSet.Length - 1
                sb.AppendLine(cSystemDef.CreateCSVOneLine(strTemp, i + 15 + 1, ColorTranslator.ToOle(gTrendSetting.DOSet(i).objColor)))
            Next
            ' 23 follows the last DO index, 22 (6+15+1).
            i = 23
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strTemp, i, ColorTranslator.ToOle(gTrendSetting.objAIBackColor)))
            i = i + 1
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strTemp, i, ColorTranslator.ToOle(gTrendSetting.objDOBackColor)))

            '' Save to file
            fw.Write(sb.ToString())
            fw.Close()
            TrendPara_SaveFile = 1

        Catch er As Exception
            ' Builds the message in the user's language, closes the writer and returns 0. The
            ' Finally block disposes it in every case.
            strTemp = "トレンドパラメータファイルを書込み時、エラーが発生しました。" & vbCrLf & er.Message
            strLine = "保存エラー"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                strTemp = "Error occurred while writing trend parameter file."
                strLine = "Save error"
            End If
            MessageBox.Show(strTemp, strLine, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If Not fw Is Nothing Then
                fw.Close()
            End If
            TrendPara_SaveFile = 0
        Finally
            If Not fw Is Nothing Then
                fw.Dispose()
            End If

        End Try
    End Function

    ''' <summary>
    ''' Reads the layout TrendPara_SaveFile writes, straight into gTrendSetting. A row with too few
    ''' fields is skipped and keeps its current value. Returns 1 on success; returns 0 without a
    ''' message when the file does not exist, and 0 after a message on any exception.
    ''' </summary>
    Public Function TrendPara_LoadFile() As Integer
        Dim intLineIDX As Integer = 1
        Dim str() As String
        Dim strDecimalSymbol As String = gstrOSDecimalSymbol
        Dim strCSVSeparator As String = gstrOSCsvSeparator
        Dim i As Integer
        Dim strTemp As String
        Dim strLine As String
        Dim txtParser As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing
        Dim strCSVInfo As String
        Dim strPath As String

        ' Same folder and per-model file name as the save. The folder is not created here, so a
        ' missing folder just ends in the File.Exists check.
        strPath = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal), My.Application.Info.ProductName)
        strPath = System.IO.Path.Combine(strPath, "Settings")
        If (gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200) Then
            strPath = System.IO.Path.Combine(strPath, "TrendPara200.txt")
        Else
            strPath = System.IO.Path.Combine(strPath, "TrendPara04SP.txt")
        End If

        Try
            If Not File.Exists(strPath) Then
                TrendPara_LoadFile = 0
                Exit Function
            End If

            ' Not yet set up as delimited: the first two lines are read raw with ReadLine, before
            ' the delimiter is known.
            txtParser = New Microsoft.VisualBasic.FileIO.TextFieldParser(strPath, System.Text.Encoding.GetEncoding(932))

            '' Read CSV separator
            If Not txtParser.EndOfData Then
                strCSVInfo = txtParser.ReadLine()
                ' Keeps only the last character, so "CSV Separator:," gives ",". An empty line
                ' makes Substring throw, which ends in the error message.
                strCSVInfo = strCSVInfo.Substring(strCSVInfo.Length - 1, 1)
                If strCSVInfo <> "" Then
                    strCSVSeparator = strCSVInfo
                End If
            End If

            '' Read Decimal symbol
            If Not txtParser.EndOfData Then
                strCSVInfo = txtParser.ReadLine()
                ' Same rule for the decimal symbol: "Decimal Symbol:." gives ".".
                strCSVInfo = strCSVInfo.Substring(strCSVInfo.Length - 1, 1)
                If strCSVInfo <> "" Then
                    strDecimalSymbol = strCSVInfo
                End If
            End If

            ' All later rows are split on the separator read above. TrimWhiteSpace is off, so
            ' spaces inside titles are kept.
            txtParser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            txtParser.SetDelimiters(strCSVSeparator)
            txtParser.TrimWhiteSpace = False

            ' Counts delimited rows after the two header lines, matching the row order of
            ' TrendPara_SaveFile.
            intLineIDX = 1  '' Line No
            While Not txtParser.EndOfData
                str = txtParser.ReadFields()

                Select Case intLineIDX
                    Case 1  ''' X-Scale
                        If str.Length > 1 Then
                            ' CInt on non-numeric text throws and aborts the load. Rows applied
                            ' before that stay in gTrendSetting, because this loader writes the
                            ' globals directly.
                            gTrendSetting.intXRangeIdx = CInt(str(1))
                        End If

                    Case 2  ''' Select check
                        If str.Length > 23 Then
                            For i = 0 To TREND_MAX_AIIDX
                                ' CBool turns the saved "1" and "0" into True and False.
                                gTrendSetting.AISet(i).blnCheck = CBool(str(i + 1))
                            Next
                            For i = 0 To TREND_MAX_DOIDX
                                ' DO flags start at field 17: field 0 is the label and fields 1 to
                                ' 16 are the AI flags.
                                gTrendSetting.DOSet(i).blnCheck = CBool(str(i + 15 + 2))
                            Next
                        End If

                    Case 3 ''' AI address
                        If str.Length > 16 Then
                            For i = 0 To TREND_MAX_AIIDX
                                gTrendSetting.AISet(i).intAdr = CInt(str(i + 1))
                            Next
                        End If

                    Case 4 ''' AI Idx
                        If str.Length > 16 Then
                            For i = 0 To TREND_MAX_AIIDX
                                gTrendSetting.AISet(i).intSelIdx = CInt(str(i + 1))
                            Next
                        End If

                    Case 5 ''' AI Y-Axis
                        If str.Length > 16 Then
                            For i = 0 To TREND_MAX_AIIDX
                                gTrendSetting.AISet(i).intYAxis = CInt(str(i + 1))
                            Next
                        End If

                    Case 6 ''' AI Y-Axis Title
                        If str.Length > 2 Then
                            ' Titles are kept as written, spaces included.
                            gTrendSetting.strYLeftTitle = str(1)
                            gTrendSetting.strYRightTitle = str(2)
                        End If

                    Case 7 ''' DO address
                        If str.Length > 7 Then
                            For i = 0 To TREND_MAX_DOIDX
                                gTrendSetting.DOSet(i).intAdr = CInt(str(i + 1))
                            Next
                        End If

                    Case 8 ''' DO Idx
                        If str.Length > 7 Then
                            For i = 0 To TREND_MAX_DOIDX
                                gTrendSetting.DOSet(i).intSelIdx = CInt(str(i + 1))
                            Next
                        End If

                    Case 9 ''' DO Name
                        If str.Length > 7 Then
                            For i = 0 To TREND_MAX_DOIDX
                                ' DO titles from the file are kept. Unlike the AI titles, they are
                                ' not rebuilt from the selection below.
                                gTrendSetting.DOSet(i).strTitle = str(i + 1)
                            Next
                        End If

                    Case 10 '''' Period
                        If str.Length > 1 Then
                            gTrendSetting.intCircle = CInt(str(1))
                        End If

                    Case 11 ''Left axis min
                        If str.Length > 1 Then
                            If strDecimalSymbol <> gstrOSDecimalSymbol Then
                                str(1) = Replace(str(1), strDecimalSymbol, gstrOSDecimalSymbol)
                            End If
                            ' Example: a file with symbol "." read where the OS symbol is ","
                            ' turns "12.5" into "12,5" before CDbl, so the conversion follows the
                            ' local format.
                            gTrendSetting.dblYLeftMin = CDec(CDbl(str(1)))
                        End If

                    Case 12
                        If str.Length > 1 Then
                            If strDecimalSymbol <> gstrOSDecimalSymbol Then
                                str(1) = Replace(str(1), strDecimalSymbol, gstrOSDecimalSymbol)
                            End If
                            gTrendSetting.dblYLeftMax = CDec(CDbl(str(1)))
                        End If

                    Case 13
                        If str.Length > 1 Then
                            If strDecimalSymbol <> gstrOSDecimalSymbol Then
                                str(1) = Replace(str(1), strDecimalSymbol, gstrOSDecimalSymbol)
                            End If
                            gTrendSetting.dblYRightMin = CDec(CDbl(str(1)))
                        End If

                    Case 14
                        If str.Length > 1 Then
                            If strDecimalSymbol <> gstrOSDecimalSymbol Then
                                str(1) = Replace(str(1), strDecimalSymbol, gstrOSDecimalSymbol)
                            End If
                            gTrendSetting.dblYRightMax = CDec(CDbl(str(1)))
                        End If
                        ' Leaves the loop after row 14, so the colour rows are consumed by the
                        ' fixed-count loops below. Exit While also skips the row increment.
                        Exit While
                End Select
                intLineIDX = intLineIDX + 1
            End While

            ' Reads up to 16 AI colour rows. If the file ends early, the remaining slots keep
            ' their colours.
            For i = 0 To TREND_MAX_AIIDX
                If txtParser.EndOfData Then Exit For
                str = txtParser.ReadFields()
                If str.Length > 2 Then
                    ' The OLE value is in the third field. CLng then CInt takes values written by
                    ' ToOle back to the Integer that FromOle expects.
                    gTrendSetting.AISet(i).objColor = ColorTranslator.FromOle(CInt(CLng(str(2))))
                End If
            Next


            For i = 0 To TREND_MAX_DOIDX
                If txtParser.EndOfData Then Exit For
                str = txtParser.ReadFields()
                If str.Length > 2 Then
                    gTrendSetting.DOSet(i).objColor = ColorTranslator.FromOle(CInt(CLng(str(2))))
                End If
            Next

            ' The two background rows follow the seven DO colour rows.
            If Not txtParser.EndOfData Then
                str = txtParser.ReadFields()
                If str.Length > 2 Then
                    gTrendSetting.objAIBackColor = ColorTranslator.FromOle(CInt(CLng(str(2))))
                End If
            End If
            If Not txtParser.EndOfData Then
                str = txtParser.ReadFields()
                If str.Length > 2 Then
                    gTrendSetting.objDOBackColor = ColorTranslator.FromOle(CInt(CLng(str(2))))
                End If
            End If

            ''<<<<<<<<<<<<<<<<<<<<<<<  For load setting from template CSV not create by system >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
            If gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
                For i = 0 To TREND_MAX_AIIDX
                    gTrendSetting.AISet(i).strTitle = gstrNameAITTM4SP(gTransToTrend.intOsLanguage, gTrendSetting.AISet(i).intSelIdx)
                Next
            ElseIf gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200 Then
                For i = 0 To TREND_MAX_AIIDX
                    gTrendSetting.AISet(i).strTitle = gstrNameAITTM200(gTransToTrend.intOsLanguage, gTrendSetting.AISet(i).intSelIdx)
                Next
            End If
            ' intType is also derived from the selection rather than read, so it stays consistent
            ' with the current work type's index layout.
            For i = 0 To TREND_MAX_AIIDX
                gTrendSetting.AISet(i).intType = gGetAIDataType(gTrendSetting.AISet(i).intSelIdx)
            Next

            txtParser.Close()
            TrendPara_LoadFile = 1

        Catch er As Exception
            strTemp = "トレンドパラメータファイルを読取り時、エラーが発生しました。" & vbCrLf & er.Message
            strLine = "読取りエラー"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                strTemp = "Error occurred while reading trend parameter file."
                strLine = "Read Error"
            End If
            MessageBox.Show(strTemp, strLine, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TrendPara_LoadFile = 0
        Finally
            If Not txtParser Is Nothing Then
                txtParser.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Maps a selection to a TREND_TYPE_* value by comparing it with the current TREND_IDX_*
    ''' globals, so InitilizeTrendPara must have run. Example on TTM200: 13 (TIA) gives
    ''' TREND_TYPE_TIME (2), 0 gives TREND_TYPE_FU (0), and 1 (PV1) gives TREND_TYPE_AI (1).
    ''' </summary>
    Public Function gGetAIDataType(ByVal intIdxSelect As Object) As Integer
        Select Case intIdxSelect
            ' Checked first, so a TTM04SP STM index that stays 0 is classed as TREND_TYPE_FU, not
            ' as time.
            Case TREND_IDX_FU   '' Ver.2.00
                gGetAIDataType = TREND_TYPE_FU
            Case TREND_IDX_TIA, TREND_IDX_TA2, TREND_IDX_TA3, TREND_IDX_STM 'ﾀｲﾏｰ残り時間の表示
                gGetAIDataType = TREND_TYPE_TIME
            Case Else '(TREND_IDX_PV1/TREND_IDX_PV2/TREND_IDX_CSV/
                ' TREND_IDX_MV1/TREND_IDX_P1/TREND_IDX_I1/TREND_IDX_D1/TREND_IDX_ARW/TREND_IDX_MV2/TREND_IDX_P2/
                ' TREND_IDX_CM1/TREND_IDX_CM2/TREND_IDX_BM1/TREND_IDX_SV1/TREND_IDX_STS/TREND_IDX_STP/
                ' TREND_IDX_RUN/)
                gGetAIDataType = TREND_TYPE_AI
        End Select
    End Function

    ''' <summary>
    ''' Fills every entry of each AI slot's intValDP with one decimal-place count, chosen from the
    ''' slot's selection. The buffers must already be allocated by InitilizeData or by the loader.
    ''' </summary>
    Public Sub SetParamDPValue()
        Dim intIdx As Integer
        Dim intDP As Integer '小数点の位置
        Dim i As Integer
        Dim j As Integer

        ' Set once before the loop. A slot whose selection matches no Case keeps the previous
        ' slot's value, and the first slot keeps -1. On TTM200 that happens for selection 0.
        intDP = -1
        For i = 0 To TREND_MAX_AIIDX
            intIdx = gTrendSetting.AISet(i).intSelIdx
            ' Under TTM04SP, TREND_IDX_STP, RUN, STS, STM and PRM are never assigned and
            ' stay 0. An unselected slot (index 0) therefore matches the first Case through
            ' TREND_IDX_STS and takes intchValDP.
            Select Case intIdx
                Case TREND_IDX_PV1, TREND_IDX_PV2, TREND_IDX_CSV, TREND_IDX_SV1, TREND_IDX_STS '小数点以下表示あり(小数点用桁数テーブル参考)
                    ' PV and SV type channels take the channel's own decimal places, which
                    ' TrendData_LoadFile reads from the file's decimal-place list. The other
                    ' channels use the fixed counts below.
                    intDP = gTrendInfo.AIData(i).intchValDP
                Case TREND_IDX_MV1, TREND_IDX_P1, TREND_IDX_ARW, TREND_IDX_MV2, _
                    TREND_IDX_CM1, TREND_IDX_CM2
                    intDP = 1
                Case TREND_IDX_P2
                    intDP = 2
                Case TREND_IDX_I1, TREND_IDX_D1
                    intDP = 0
                Case TREND_IDX_TIA, TREND_IDX_TA2, _
                    TREND_IDX_TA3, TREND_IDX_STM
                    intDP = 0

                Case TREND_IDX_BM1, TREND_IDX_RUN, TREND_IDX_PRM, TREND_IDX_STP
                    intDP = 0
            End Select

            ' The same value goes into all 60000 entries, so the chosen precision applies to the
            ' slot's whole history.
            For j = 0 To gTrendInfo.AIData(i).intValDP.Length - 1
                gTrendInfo.AIData(i).intValDP(j) = intDP
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same table as SetParamDPValue, for one selection. PV-type selections and unmatched ones
    ''' return intDP unchanged. Example on TTM200: 10 (P2) returns 2, and 6 (I1) returns 0.
    ''' </summary>
    Public Function SelectDPValue(ByVal intIdx As Integer, _
                                  ByVal intDP As Integer) As Integer
        Dim intNewDV As Integer = -1     '小数点の位置
        intNewDV = intDP
        Select Case intIdx
            Case TREND_IDX_PV1, TREND_IDX_PV2, TREND_IDX_CSV, _
                    TREND_IDX_SV1, TREND_IDX_STS '小数点以下表示あり(小数点用桁数テーブル参考)
                intNewDV = intDP
            Case TREND_IDX_MV1, TREND_IDX_P1, TREND_IDX_ARW, _
                    TREND_IDX_MV2, TREND_IDX_CM1, TREND_IDX_CM2
                intNewDV = 1
            Case TREND_IDX_P2
                intNewDV = 2
            Case TREND_IDX_I1, TREND_IDX_D1
                intNewDV = 0

            Case TREND_IDX_TIA, TREND_IDX_TA2, _
                TREND_IDX_TA3, TREND_IDX_STM
                intNewDV = 0

            Case TREND_IDX_BM1, TREND_IDX_RUN, _
                TREND_IDX_PRM, TREND_IDX_STP
                intNewDV = 0

        End Select
        Return intNewDV
    End Function

    ''' <summary>
    ''' Builds the "chNN:type" and "chNN:dp" lists that TrendData_SaveFile writes, with one entry
    ''' per distinct address across AI and DO slots. Both outputs are in ascending address order,
    ''' because the SortedList keys are the addresses.
    ''' </summary>
    Public Sub GetType_DPToSaveFile(ByRef strType As String(), ByRef strDP As String())
        ' Holds the addresses whose entries are final. Later slots with one of these addresses are
        ' ignored.
        Dim lstIndex As List(Of Integer) = New List(Of Integer)
        Dim dicTypes As SortedList(Of Integer, String) = New SortedList(Of Integer, String)
        Dim dicDP As SortedList(Of Integer, String) = New SortedList(Of Integer, String)

        If (gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200) Then
            For i As Integer = 0 To TREND_MAX_AIIDX
                If lstIndex.IndexOf(gTrendSetting.AISet(i).intAdr) < 0 Then
                    If dicTypes.ContainsKey(gTrendSetting.AISet(i).intAdr) Then
                        ' On TTM200 a later slot with the same address replaces the type text
                        ' until some slot gives a non-empty type. The DP entry keeps the first
                        ' slot's value. Example: slots 0 and 1 both at address 3, types "" and
                        ' "K", give "ch03:K".
                        dicTypes(gTrendSetting.AISet(i).intAdr) = "ch" & Format(gTrendSetting.AISet(i).intAdr, "00") & STR_SEPARATOR & gTrendInfo.AIData(i).strType
                    Else
                        dicTypes.Add(gTrendSetting.AISet(i).intAdr, "ch" & Format(gTrendSetting.AISet(i).intAdr, "00") & STR_SEPARATOR & gTrendInfo.AIData(i).strType)
                        dicDP.Add(gTrendSetting.AISet(i).intAdr, "ch" & Format(gTrendSetting.AISet(i).intAdr, "00") & STR_SEPARATOR & gTrendInfo.AIData(i).intchValDP.ToString())
                    End If
                    ' Only a non-empty type makes the address final, so an empty type can still be
                    ' replaced by a later slot.
                    If (gTrendInfo.AIData(i).strType IsNot Nothing) AndAlso (gTrendInfo.AIData(i).strType <> String.Empty) Then
                        lstIndex.Add(gTrendSetting.AISet(i).intAdr)
                    End If
                End If
            Next

            ' DO slots use the same dictionaries, so a DO slot on an address already used by an AI
            ' slot shares its entry.
            For i As Integer = 0 To TREND_MAX_DOIDX
                If lstIndex.IndexOf(gTrendSetting.DOSet(i).intAdr) < 0 Then
                    If dicTypes.ContainsKey(gTrendSetting.DOSet(i).intAdr) Then
                        dicTypes(gTrendSetting.DOSet(i).intAdr) = "ch" & Format(gTrendSetting.DOSet(i).intAdr, "00") & STR_SEPARATOR & gTrendInfo.DOData(i).strType
                    Else
                        dicTypes.Add(gTrendSetting.DOSet(i).intAdr, "ch" & Format(gTrendSetting.DOSet(i).intAdr, "00") & STR_SEPARATOR & gTrendInfo.DOData(i).strType)
                        dicDP.Add(gTrendSetting.DOSet(i).intAdr, "ch" & Format(gTrendSetting.DOSet(i).intAdr, "00") & STR_SEPARATOR & gTrendInfo.DOData(i).intchValDP.ToString())
                    End If
                    If (gTrendInfo.DOData(i).strType IsNot Nothing) AndAlso (gTrendInfo.DOData(i).strType <> String.Empty) Then
                        lstIndex.Add(gTrendSetting.DOSet(i).intAdr)
                    End If
                End If
            Next
        Else
            ' Outside TTM200 the first slot of each address gives its type and decimal places.
            For i As Integer = 0 To TREND_MAX_AIIDX
                If lstIndex.IndexOf(gTrendSetting.AISet(i).intAdr) < 0 Then
                    dicTypes.Add(gTrendSetting.AISet(i).intAdr, "ch" & Format(gTrendSetting.AISet(i).intAdr, "00") & STR_SEPARATOR & gTrendInfo.AIData(i).strType)
                    dicDP.Add(gTrendSetting.AISet(i).intAdr, "ch" & Format(gTrendSetting.AISet(i).intAdr, "00") & STR_SEPARATOR & gTrendInfo.AIData(i).intchValDP.ToString())
                    lstIndex.Add(gTrendSetting.AISet(i).intAdr)
                End If
            Next
            For i As Integer = 0 To TREND_MAX_DOIDX
                If lstIndex.IndexOf(gTrendSetting.DOSet(i).intAdr) < 0 Then
                    dicTypes.Add(gTrendSetting.DOSet(i).intAdr, "ch" & Format(gTrendSetting.DOSet(i).intAdr, "00") & STR_SEPARATOR & gTrendInfo.DOData(i).strType)
                    dicDP.Add(gTrendSetting.DOSet(i).intAdr, "ch" & Format(gTrendSetting.DOSet(i).intAdr, "00") & STR_SEPARATOR & gTrendInfo.DOData(i).intchValDP.ToString())
                    lstIndex.Add(gTrendSetting.DOSet(i).intAdr)
                End If
            Next
        End If

        ' Values come out in key order, so the entries are sorted by address. Example: addresses 5
        ' and 2 give "ch02:..." before "ch05:...".
        Dim listType As List(Of String) = New List(Of String)
        listType.AddRange(dicTypes.Values)

        Dim listDP As List(Of String) = New List(Of String)
        listDP.AddRange(dicDP.Values)

        strType = listType.ToArray()
        strDP = listDP.ToArray()
    End Sub

    ''' <summary>
    ''' Writes the current trend to strFileName in the layout TrendData_LoadFile expects: separator
    ''' and decimal lines, a work-type row, nine setting rows, then one row per sample with the
    ''' oldest first. Returns 1 on success and 0 after showing a message on any exception.
    ''' </summary>
    Public Function TrendData_SaveFile(ByVal strFileName As String) As Integer
        Dim strLine As String = String.Empty
        Dim i As Integer
        Dim k As Integer
        Dim intEndIdx As Integer
        Dim strDecimalSymbol As String = gstrOSDecimalSymbol
        ' A comma is always used. The header line records it, and the loader splits on it.
        Dim strCSVSeparator As String = ","
        Dim fw As System.IO.StreamWriter = Nothing
        Dim strPath As String = String.Empty
        Dim sb As StringBuilder = New StringBuilder
        Dim list As List(Of Integer) = New List(Of Integer)
        Dim listStr As List(Of String) = New List(Of String)
        Dim strType As String() = Nothing
        Dim strDP As String() = Nothing

        Try
            ' strFileName must contain a folder separator ("\" or, as Mono's dialogs give, "/").
            ' Without one, Substring throws and the save reports an error.
            strPath = strFileName.Substring(0, strFileName.LastIndexOfAny(New Char() {"\"c, "/"c}))
            If (Not Directory.Exists(strPath)) Then
                Directory.CreateDirectory(strPath)
            End If

            ' The file is deleted before it is opened in append mode, so the result is a full
            ' overwrite.
            If System.IO.File.Exists(strFileName) Then
                File.Delete(strFileName)
            End If
            fw = New System.IO.StreamWriter(strFileName, True, System.Text.Encoding.GetEncoding(932))

            ' Called before any header is written, because the StartTime row and the DataType row
            ' both carry these arrays.
            GetType_DPToSaveFile(strType, strDP)

            '<<<<<<<<<<<<<<<<<<<<<<<  CSV separator >>>>>>>>>>>>>>>>>>>>>>>>>>
            strLine = "CSVの区切り"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strLine = "CSV Separator"
            strLine = strLine & STR_SEPARATOR & strCSVSeparator
            fw.WriteLine(strLine)

            '<<<<<<<<<<<<<<<<<<<<<<<  Decimal separator >>>>>>>>>>>>>>>>>>>>>>>>>>
            strLine = "小数点の記号"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then strLine = "Decimal Symbol"
            strLine = strLine & STR_SEPARATOR & strDecimalSymbol
            fw.WriteLine(strLine)

            '<<<<<<<<<<<<<<<<<<<<<<<  Work type >>>>>>>>>>>>>>>>>>>>>>>>>>
            strLine = cSystemDef.CreateCSVOneLine("Type", IIf(gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200, "TTM200", "TTM04SP").ToString())
            fw.WriteLine(strLine)

            '' Saving time
            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                ' Row 1: label, start time, the "Addr:Type" label, then one "chNN:type" entry per
                ' address. The loader reads these entries from field 3 onward.
                sb.AppendLine(cSystemDef.CreateCSVOneLine("収集開始時刻", Format(gTrendInfo.dteTrendStart, FORMATSTRING_TIMEDATE), "アドレス" & STR_SEPARATOR & "型式", strType))
            Else
                sb.AppendLine(cSystemDef.CreateCSVOneLine("StartTime", Format(gTrendInfo.dteTrendStart, FORMATSTRING_TIMEDATE), "Addr" & STR_SEPARATOR & "Type", strType))
            End If

            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                ' Row 2. The slot counts 16 and 7 go with the end time, but the loader reads only
                ' the time.
                sb.AppendLine(cSystemDef.CreateCSVOneLine("収集終了時刻", Format(gTrendInfo.dteTrendEnd, FORMATSTRING_TIMEDATE), TREND_MAX_AIIDX + 1, TREND_MAX_DOIDX + 1))
            Else
                sb.AppendLine(cSystemDef.CreateCSVOneLine("EndTime", Format(gTrendInfo.dteTrendEnd, FORMATSTRING_TIMEDATE), TREND_MAX_AIIDX + 1, TREND_MAX_DOIDX + 1))
            End If

            ''' AI setting
            For i = 0 To TREND_MAX_AIIDX
                listStr.Add(Format(gTrendSetting.AISet(i).intAdr, "00"))
                listStr.Add(gTrendSetting.AISet(i).intSelIdx.ToString())
                listStr.Add(CStr(gTrendSetting.AISet(i).intYAxis))
            Next
            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                sb.AppendLine(cSystemDef.CreateCSVOneLine("設定ＡＩ", listStr.ToArray()))
            Else
                sb.AppendLine(cSystemDef.CreateCSVOneLine("AI Setting", listStr.ToArray()))
            End If
            listStr.Clear()

            ''' DO setting
            For i = 0 To TREND_MAX_DOIDX
                listStr.Add(Format(gTrendSetting.DOSet(i).intAdr, "00"))
                listStr.Add(gTrendSetting.DOSet(i).intSelIdx.ToString())
                listStr.Add(gTrendSetting.DOSet(i).strTitle)
            Next
            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                sb.AppendLine(cSystemDef.CreateCSVOneLine("設定ＤＯ", listStr.ToArray()))
            Else
                sb.AppendLine(cSystemDef.CreateCSVOneLine("DO Setting", listStr.ToArray()))
            End If

            listStr.Clear()

            ' Row 5 has no separate label. Ten label and value fields come first, then 25 colours,
            ' for 35 fields in total. The loader takes the values from fields 1, 3, 5, 7 and 9 and
            ' the colours from field 10 onward.
            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                listStr.Add("周期")
            Else
                listStr.Add("Period")
            End If
            listStr.Add(gTrendSetting.intCircle.ToString())
            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                listStr.Add("左軸下")
            Else
                listStr.Add("LeftAxisMin")
            End If
            listStr.Add(gTrendSetting.dblYLeftMin.ToString())

            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                listStr.Add("左軸上")
            Else
                listStr.Add("LeftAxisMax")
            End If
            listStr.Add(gTrendSetting.dblYLeftMax.ToString())

            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                listStr.Add("右軸下")
            Else
                listStr.Add("RightAxisMin")
            End If
            listStr.Add(gTrendSetting.dblYRightMin.ToString())

            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                listStr.Add("右軸上")
            Else
                listStr.Add("RightAxisMax")
            End If
            listStr.Add(gTrendSetting.dblYRightMax.ToString())

            For i = 0 To TREND_MAX_AIIDX
                listStr.Add(ColorTranslator.ToOle(gTrendSetting.AISet(i).objColor).ToString())
            Next

            For i = 0 To TREND_MAX_DOIDX
                listStr.Add(ColorTranslator.ToOle(gTrendSetting.DOSet(i).objColor).ToString())
            Next
            listStr.Add(CStr(ColorTranslator.ToOle(gTrendSetting.objAIBackColor)))
            listStr.Add(CStr(ColorTranslator.ToOle(gTrendSetting.objDOBackColor)))

            ' Colour order is 16 AI, then 7 DO, then the AI and DO backgrounds, so they sit in
            ' fields 10 to 34.
            sb.AppendLine(cSystemDef.CreateCSVOneLine(listStr.ToArray()))
            listStr.Clear()

            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                sb.AppendLine(cSystemDef.CreateCSVOneLine("AI Y軸のタイトル", gTrendSetting.strYLeftTitle, gTrendSetting.strYRightTitle))
            Else
                sb.AppendLine(cSystemDef.CreateCSVOneLine("AI YAxis title", gTrendSetting.strYLeftTitle, gTrendSetting.strYRightTitle))
            End If

            ' The sample count is intDataIndex+1. Example: intDataIndex 99 without overflow gives
            ' 100. After overflow the buffer is full and the count is 60000.
            intEndIdx = gTrendInfo.intDataIndex
            i = intEndIdx + 1
            If gTrendInfo.blnDataOverMax Then
                i = TREND_MAX_DATA + 1  '' max range
            End If

            If (gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN) Then
                ' Row 7, with 8 fields: count in field 1, X range in field 3, start date in field
                ' 5, hour and minute in fields 6 and 7. The loader sets intDataIndex to count-1.
                sb.AppendLine(cSystemDef.CreateCSVOneLine("データ数", i, "軸時間幅", gTrendSetting.intXRangeIdx, "軸表示開始時間", Format(gTrendSetting.dteXStartDate, "yyyy/MM/dd"), gTrendSetting.intXStartHourIdx, gTrendSetting.intXStartMinIdx))
            Else
                sb.AppendLine(cSystemDef.CreateCSVOneLine("NumData", i, "XAxis", gTrendSetting.intXRangeIdx, "XAxisStartTime", Format(gTrendSetting.dteXStartDate, "yyyy/MM/dd"), gTrendSetting.intXStartHourIdx, gTrendSetting.intXStartMinIdx))
            End If

            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strLine = "種類と小数点"
            Else
                strLine = "DataType and D.P."
            End If

            '' For compatible mode
            For k = 0 To (gTrendSetting.AISet.Length - 1)
                list.Add(gTrendSetting.AISet(k).intType)
            Next
            For k = 0 To (gTrendSetting.DOSet.Length - 1)
                list.Add(gTrendSetting.DOSet(k).intType)
            Next
            sb.AppendLine(cSystemDef.CreateCSVOneLine(strLine, list.ToArray(), strDP))
            list.Clear()

            ' Row 9: "No.", "DateTime", 23 titles, then 23 check flags, 48 fields in all. The
            ' loader reads titles from field 2 and flags from field 25.
            If gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                listStr.Add("Ｎｏ．")
                listStr.Add("日時")
            Else
                listStr.Add("No.")
                listStr.Add("DateTime")
            End If

            For i = 0 To TREND_MAX_AIIDX
                ' Each title is written as number, separator and title, for example "1:PV1". The
                ' loader keeps only the text after the first separator.
                listStr.Add((i + 1).ToString() & STR_SEPARATOR & gTrendSetting.AISet(i).strTitle)
            Next

            For i = 0 To TREND_MAX_DOIDX
                listStr.Add((i + 1).ToString() & STR_SEPARATOR & gTrendSetting.DOSet(i).strTitle)
            Next

            For i = 0 To TREND_MAX_AIIDX
                If gTrendSetting.AISet(i).blnCheck Then
                    list.Add(1)
                Else
                    list.Add(0)
                End If
            Next
            For i = 0 To TREND_MAX_DOIDX
                If gTrendSetting.DOSet(i).blnCheck Then
                    list.Add(1)
                Else
                    list.Add(0)
                End If
            Next
            sb.AppendLine(cSystemDef.CreateCSVOneLine(listStr.ToArray(), list.ToArray))

            listStr.Clear()
            list.Clear()

            ' The overflowed part comes first, so rows are in time order. Example: with overflow
            ' and intDataIndex 99, entries 100 to 59999 become rows 1 to 59900, and entries 0 to
            ' 99 become rows 59901 to 60000.
            k = 0
            If gTrendInfo.blnDataOverMax Then
                intEndIdx = gTrendInfo.intDataIndex
                For i = intEndIdx + 1 To TREND_MAX_DATA
                    k = k + 1
                    sb.AppendLine(GetOneRowTrendData(i, k))
                Next
            End If

            ' The newest run is written last. With intDataIndex -1 and no overflow, no rows are
            ' written.
            For i = 0 To intEndIdx
                k = k + 1
                sb.AppendLine(GetOneRowTrendData(i, k))
            Next

            '' Save to file
            fw.Write(sb.ToString())
            fw.Close()

            ' Records the position and overflow count that were current when the file was saved.
            gTrendInfo.intSaveIndex = gTrendInfo.intDataIndex
            gTrendInfo.intSaveCount = gTrendInfo.intDataOverCount
            TrendData_SaveFile = 1

        Catch er As Exception
            ' Shows the message in the user's language, closes the writer and returns 0. The
            ' Finally block disposes the writer.
            Dim Mag As String = "トレンドデータファイルを書込み時、エラーが発生しました。" & vbCrLf & er.Message
            Dim Kai As String = "保存エラー"
            If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                Mag = "Error occurred while writing trend data file."
                Kai = "Save error"
            End If
            MessageBox.Show(Mag, Kai, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            If Not fw Is Nothing Then
                fw.Close()
            End If
            TrendData_SaveFile = 0

        Finally
            If Not fw Is Nothing Then
                fw.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Formats one sample row: number, time, 16 AI fields and 7 DO fields, 25 fields in all. This
    ''' matches the loader's minimum of 25 fields per data row.
    ''' </summary>
    Public Function GetOneRowTrendData(ByVal intIdx As Integer, ByVal intNo As Integer) As String
        Dim str As String = String.Empty
        Dim k As Integer
        Dim strTemp As List(Of String) = New List(Of String)

        strTemp.Add(intNo.ToString)
        ' gTrendInfo's default property is dteXData, so this reads the timestamp at the same
        ' buffer index as the values.
        strTemp.Add(Format(gTrendInfo.dteXData(intIdx), FORMATSTRING_TIMEDATE))

        For k = 0 To TREND_MAX_AIIDX
            ' A slot with no selection is written as an empty field whatever its buffer holds. The
            ' loader skips such slots on reading.
            If gTrendSetting.AISet(k).intSelIdx > 0 Then
                If gTrendInfo.AIData(k).decData(intIdx) = TREND_NODATA Then
                    ' Each sentinel maps to the text the loader recognises. TREND_NAK also becomes
                    ' an empty field, so it loads back as TREND_NODATA.
                    strTemp.Add("")
                ElseIf gTrendInfo.AIData(k).decData(intIdx) = TREND_STR_DATA Then
                    strTemp.Add(gTrendInfo.AIData(k).strData(intIdx))
                ElseIf gTrendInfo.AIData(k).decData(intIdx) = TREND_OVER Then
                    strTemp.Add(TREND_OVER_STR)
                ElseIf gTrendInfo.AIData(k).decData(intIdx) = TREND_UNDER Then
                    strTemp.Add(TREND_UNDER_STR)
                ElseIf gTrendInfo.AIData(k).decData(intIdx) = TREND_ERROR Then
                    strTemp.Add("*")
                ElseIf gTrendInfo.AIData(k).decData(intIdx) = TREND_NAK Then
                    strTemp.Add("")
                Else
                    ' Plain values use Decimal.ToString. The loader converts them back with CDec
                    ' after swapping the decimal symbol.
                    strTemp.Add(gTrendInfo.AIData(k).decData(intIdx).ToString)
                End If
            Else
                strTemp.Add("")
            End If

        Next

        ' DO values have no text case. A DO buffer holding TREND_STR_DATA would be written as its
        ' number.
        For k = 0 To TREND_MAX_DOIDX
            If gTrendSetting.DOSet(k).intSelIdx > 0 Then
                If gTrendInfo.DOData(k).decData(intIdx) = TREND_NODATA Then
                    strTemp.Add("")
                ElseIf gTrendInfo.DOData(k).decData(intIdx) = TREND_OVER Then
                    strTemp.Add(TREND_OVER_STR)
                ElseIf gTrendInfo.DOData(k).decData(intIdx) = TREND_UNDER Then
                    strTemp.Add(TREND_UNDER_STR)
                ElseIf gTrendInfo.DOData(k).decData(intIdx) = TREND_ERROR Then
                    strTemp.Add("*")
                ElseIf gTrendInfo.DOData(k).decData(intIdx) = TREND_NAK Then
                    strTemp.Add("")
                Else
                    strTemp.Add(gTrendInfo.DOData(k).decData(intIdx).ToString)
                End If
            Else
                strTemp.Add("")
            End If

        Next
        ' CreateCSVOneLine joins the 25 strings into one CSV line.
        str = cSystemDef.CreateCSVOneLine(strTemp.ToArray())
        Return str
    End Function

    ''' <summary>
    ''' Reads a file written by TrendData_SaveFile into temporary copies of both globals and
    ''' replaces gTrendSetting and gTrendInfo only after every row has parsed. Any failure leaves
    ''' the current trend untouched. Returns 1 on success, 0 if the file is missing (no message),
    ''' and 0 after a message on a bad row or exception.
    ''' </summary>
    Public Function TrendData_LoadFile(ByVal strFileName As String) As Integer
        Dim intLineIDX As Integer = 1
        Dim str() As String
        Dim strDecimalSymbol As String = gstrOSDecimalSymbol
        Dim strCSVSeparator As String = gstrOSCsvSeparator
        Dim strCSVInfo As String

        Dim strBadFormat As String = "トレンドデータファイルを読取り時、エラーが発生しました。"
        Dim strError As String = "読取りエラー"
        Dim blnCheckFile As Boolean = False

        If gTransToTrend.intOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
            strBadFormat = "Error occurred while reading trend data file."
            strError = "Read error"
        End If

        ' A separate object, so a failed load never leaves gTrendInfo half-filled.
        Dim tmpGTrendInfo As TREND_INFO = New TREND_INFO() 'TempTrendInfo
        tmpGTrendInfo.Initialize()
        tmpGTrendInfo.StrFileName = String.Empty
        tmpGTrendInfo.blnTrend = False
        tmpGTrendInfo.blnDataOverMax = False
        tmpGTrendInfo.intDataOverCount = 0
        tmpGTrendInfo.intSaveIndex = 0
        tmpGTrendInfo.intSaveCount = 0
        tmpGTrendInfo.blnClearGraph = False
        tmpGTrendInfo.dteTrendStart = Now
        tmpGTrendInfo.dteTrendEnd = Now
        ' This sentinel stays only if row 7 is missing or too short. The check after the header
        ' loop then throws a format error.
        tmpGTrendInfo.intDataIndex = -12345
        tmpGTrendInfo.intRealTimeDrawIndex = 0

        Dim i As Integer
        Dim DP As Integer
        Dim j As Integer
        ' The same allocation InitilizeData does, so the loaded object has intValDP and strData
        ' ready for SetParamDPValue and the text samples.
        For i = 0 To TREND_MAX_AIIDX
            ReDim tmpGTrendInfo.AIData(i).decData(TREND_MAX_DATA)
            ReDim tmpGTrendInfo.AIData(i).strData(TREND_MAX_DATA)
            For DP = 0 To tmpGTrendInfo.AIData(i).strData.Length - 1
                tmpGTrendInfo.AIData(i).strData(DP) = String.Empty
            Next
            ReDim tmpGTrendInfo.AIData(i).intValDP(TREND_MAX_DATA) '小数点のの位置
            For j = 0 To tmpGTrendInfo.AIData(i).intValDP.Length - 1
                tmpGTrendInfo.AIData(i).intValDP(j) = 0
            Next
            tmpGTrendInfo.AIData(i).intchValDP = 0
            tmpGTrendInfo.AIData(i).strType = ""
        Next

        'For DO
        Dim k As Integer
        For i = 0 To TREND_MAX_DOIDX
            ReDim tmpGTrendInfo.DOData(i).decData(TREND_MAX_DATA)
            ReDim tmpGTrendInfo.DOData(i).intValDP(TREND_MAX_DATA) '小数点のの位置
            For k = 0 To tmpGTrendInfo.DOData(i).intValDP.Length - 1
                tmpGTrendInfo.DOData(i).intValDP(k) = 0
            Next
            tmpGTrendInfo.DOData(i).intchValDP = 0
            tmpGTrendInfo.DOData(i).strType = ""
        Next

        Dim txtParser As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing
        Dim tmpTrendSetting As TREND_SETTINGS
        Dim idx As Integer

        Try
            If Not File.Exists(strFileName) Then
                TrendData_LoadFile = 0
                Exit Function
            End If

            txtParser = New Microsoft.VisualBasic.FileIO.TextFieldParser(strFileName, System.Text.Encoding.GetEncoding(932))

            '' Read CSV separator
            If Not txtParser.EndOfData Then
                ' Same header handling as TrendPara_LoadFile: the last character of the line is
                ' the separator, and an empty line throws into the Catch.
                strCSVInfo = txtParser.ReadLine()
                strCSVInfo = strCSVInfo.Substring(strCSVInfo.Length - 1, 1)
                If strCSVInfo <> "" Then
                    strCSVSeparator = strCSVInfo
                End If
            End If

            '' Read Decimal symbol
            If Not txtParser.EndOfData Then
                strCSVInfo = txtParser.ReadLine()
                strCSVInfo = strCSVInfo.Substring(strCSVInfo.Length - 1, 1)
                If strCSVInfo <> "" Then
                    strDecimalSymbol = strCSVInfo
                End If
            End If

            txtParser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            txtParser.SetDelimiters(strCSVSeparator)
            txtParser.TrimWhiteSpace = False

            ' TREND_SETTINGS is a structure, but AISet and DOSet are arrays, so they are copied
            ' too. The global settings change only with the assignment at the end.
            tmpTrendSetting = gTrendSetting
            tmpTrendSetting.AISet = CType(gTrendSetting.AISet.Clone(), TREND_GRAPH())
            tmpTrendSetting.DOSet = CType(gTrendSetting.DOSet.Clone(), TREND_GRAPH())

            intLineIDX = 1

            While Not txtParser.EndOfData
                str = txtParser.ReadFields()

                ' Runs on the first delimited row only. A file with a Type row must match the
                ' current work type, and a file without one is accepted.
                If Not blnCheckFile Then
                    If Not str Is Nothing AndAlso str.Length = 2 Then
                        If str(0) = "Type" Then
                            If gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM200 AndAlso str(1) = "TTM200" Then
                            ElseIf gTransToTrend.intWorkType = cSystemDef.WORK_TYPE.TTM04SP AndAlso str(1) = "TTM04SP" Then
                            Else
                                ' The exception is caught below, which shows the read error and
                                ' returns 0.
                                Throw New ApplicationException("read file type error")
                            End If
                            blnCheckFile = True
                            ' Skips the row increment, so the Type row is not counted and the next
                            ' row is still row 1.
                            Continue While
                        End If
                    End If
                    ' An older file without the Type row has its first row handled as row 1 right
                    ' away.
                    blnCheckFile = True
                End If

                Select Case intLineIDX
                    Case 1 ''' Time start
                        If str.Length >= 3 Then
                            ' CDate uses the current culture. A time it cannot parse throws and
                            ' aborts the load.
                            tmpGTrendInfo.dteTrendStart = CDate(str(1))

                            For i = 3 To str.Length - 1
                                If str(i) = "" Then Continue For

                                ' Example: "ch05:K" gives address 5 from characters 2 and 3, and
                                ' type "K" from character 5 onward.
                                DP = CInt(str(i).Substring(2, 2))
                                strCSVInfo = str(i).Substring(5).Trim()

                                ' Row 1 comes before the AI and DO setting rows, so this match
                                ' uses the addresses copied from the current gTrendSetting, not
                                ' the ones later read from this file.
                                For idx = 0 To TREND_MAX_AIIDX
                                    If tmpTrendSetting.AISet(idx).intAdr = DP Then
                                        tmpGTrendInfo.AIData(idx).strType = strCSVInfo
                                    End If
                                Next
                                For idx = 0 To TREND_MAX_DOIDX
                                    If tmpTrendSetting.DOSet(idx).intAdr = DP Then
                                        tmpGTrendInfo.DOData(idx).strType = strCSVInfo
                                    End If
                                Next
                            Next

                        End If
                    Case 2 ''' Time end
                        If str.Length > 1 Then
                            tmpGTrendInfo.dteTrendEnd = CDate(str(1))
                        End If

                    Case 3 ''' AI setting
                        If str.Length > 48 Then
                            For i = 0 To TREND_MAX_AIIDX
                                ' Fields come in triples after the label: slot i uses fields 3i+1,
                                ' 3i+2 and 3i+3. For example, slot 1 reads fields 4, 5 and 6.
                                tmpTrendSetting.AISet(i).intAdr = CInt(str(i * 3 + 1))
                                tmpTrendSetting.AISet(i).intSelIdx = CInt(str(i * 3 + 2))
                                tmpTrendSetting.AISet(i).intYAxis = CInt(str(i * 3 + 3))
                            Next
                        End If

                    Case 4 ''' DO setting
                        If str.Length > 21 Then
                            For i = 0 To TREND_MAX_DOIDX
                                ' Same triple layout, with the DO title as the third field of each
                                ' triple.
                                tmpTrendSetting.DOSet(i).intAdr = CInt(str(i * 3 + 1))
                                tmpTrendSetting.DOSet(i).intSelIdx = CInt(str(i * 3 + 2))
                                tmpTrendSetting.DOSet(i).strTitle = str(i * 3 + 3)
                            Next
                        End If

                    Case 5
                        ' DP steps by 2 over the label and value pairs: the values are at 1, 3, 5,
                        ' 7 and 9, and the colours start at 10.
                        If str.Length >= 35 Then
                            DP = 1
                            tmpTrendSetting.intCircle = CInt(str(DP))
                            DP = DP + 2
                            If strDecimalSymbol <> gstrOSDecimalSymbol Then
                                str(DP) = Replace(str(DP), strDecimalSymbol, gstrOSDecimalSymbol)
                            End If
                            ' Unlike TrendPara_LoadFile, this converts straight with CDec after
                            ' the symbol swap.
                            tmpTrendSetting.dblYLeftMin = CDec(str(DP))
                            DP = DP + 2
                            If strDecimalSymbol <> gstrOSDecimalSymbol Then
                                str(DP) = Replace(str(DP), strDecimalSymbol, gstrOSDecimalSymbol)
                            End If
                            tmpTrendSetting.dblYLeftMax = CDec(str(DP))
                            DP = DP + 2
                            If strDecimalSymbol <> gstrOSDecimalSymbol Then
                                str(DP) = Replace(str(DP), strDecimalSymbol, gstrOSDecimalSymbol)
                            End If
                            tmpTrendSetting.dblYRightMin = CDec(str(DP))
                            DP = DP + 2
                            If strDecimalSymbol <> gstrOSDecimalSymbol Then
                                str(DP) = Replace(str(DP), strDecimalSymbol, gstrOSDecimalSymbol)
                            End If
                            tmpTrendSetting.dblYRightMax = CDec(str(DP))
                            DP = DP + 1
                            For i = 0 To TREND_MAX_AIIDX
                                tmpTrendSetting.AISet(i).objColor = ColorTranslator.FromOle(CInt(CLng(str(DP))))
                                DP = DP + 1
                            Next
                            For i = 0 To TREND_MAX_DOIDX
                                tmpTrendSetting.DOSet(i).objColor = ColorTranslator.FromOle(CInt(CLng(str(DP))))
                                DP = DP + 1
                            Next
                            tmpTrendSetting.objAIBackColor = ColorTranslator.FromOle(CInt(CLng(str(DP))))
                            DP = DP + 1
                            tmpTrendSetting.objDOBackColor = ColorTranslator.FromOle(CInt(CLng(str(DP))))
                        End If
                    Case 6 ''' AI Y-Axis Title
                        If str.Length > 2 Then
                            tmpTrendSetting.strYLeftTitle = str(1)
                            tmpTrendSetting.strYRightTitle = str(2)
                        End If

                    Case 7
                        If str.Length > 3 Then
                            ' The header count becomes the last index: 100 gives 99, and 0 gives
                            ' -1, so no data rows are read.
                            tmpGTrendInfo.intDataIndex = CInt(str(1)) - 1
                            tmpTrendSetting.intXRangeIdx = CInt(str(3))
                        End If
                        If str.Length > 7 Then
                            tmpTrendSetting.dteXStartDate = CDate(str(5))
                            tmpTrendSetting.intXStartHourIdx = CInt(str(6))
                            tmpTrendSetting.intXStartMinIdx = CInt(str(7))
                        End If


                    Case 8 ''' Data Type and DP
                        ' Types for the 16 AI and 7 DO slots are in fields 1 to 23. The AI types
                        ' are replaced after the header loop by values derived from the
                        ' selections.
                        If str.Length >= 24 Then
                            DP = 1
                            For i = 0 To TREND_MAX_AIIDX
                                tmpTrendSetting.AISet(i).intType = CInt(str(DP))
                                DP = DP + 1
                            Next
                            For i = 0 To TREND_MAX_DOIDX
                                tmpTrendSetting.DOSet(i).intType = CInt(str(DP))
                                DP = DP + 1
                            Next
                        End If
                        ' This runs even when the row is shorter than 24 fields, in which case the
                        ' loop body is skipped. Empty trailing fields are ignored.
                        For i = 24 To str.Length - 1
                            If str(i) = "" Then Continue For

                            DP = CInt(str(i).Substring(2, 2))
                            ' Example: "ch05:1" gives address 5 and 1 decimal place. Rows 3 and 4
                            ' have already run, so the addresses matched here are the file's own.
                            k = CInt(str(i).Substring(5))

                            For idx = 0 To TREND_MAX_AIIDX
                                If tmpTrendSetting.AISet(idx).intAdr = DP Then
                                    tmpGTrendInfo.AIData(idx).intchValDP = k
                                End If
                            Next
                            For idx = 0 To TREND_MAX_DOIDX
                                If tmpTrendSetting.DOSet(idx).intAdr = DP Then
                                    tmpGTrendInfo.DOData(idx).intchValDP = k
                                End If
                            Next
                        Next

                    Case 9 '''' DO Name, Anal Name
                        If str.Length >= 25 Then
                            DP = 2
                            For i = 0 To TREND_MAX_AIIDX
                                ' Example: "3:MV1" becomes "MV1". Text with no separator makes
                                ' IndexOf return -1, so the whole trimmed text is kept.
                                tmpTrendSetting.AISet(i).strTitle = str(DP).Substring(str(DP).IndexOf(STR_SEPARATOR) + 1).Trim()
                                DP = DP + 1
                            Next
                            For i = 0 To TREND_MAX_DOIDX
                                tmpTrendSetting.DOSet(i).strTitle = str(DP).Substring(str(DP).IndexOf(STR_SEPARATOR) + 1).Trim()
                                DP = DP + 1
                            Next
                        End If
                        ' The 23 check flags start at field 25, right after the 23 title fields.
                        ' Only "1" counts as checked.
                        If str.Length >= 48 Then
                            DP = 25
                            ''' Check
                            For i = 0 To TREND_MAX_AIIDX
                                If str(DP).Trim() = "1" Then
                                    tmpTrendSetting.AISet(i).blnCheck = True
                                Else
                                    tmpTrendSetting.AISet(i).blnCheck = False
                                End If
                                DP = DP + 1
                            Next
                            For i = 0 To TREND_MAX_DOIDX
                                If str(DP).Trim() = "1" Then
                                    tmpTrendSetting.DOSet(i).blnCheck = True
                                Else
                                    tmpTrendSetting.DOSet(i).blnCheck = False
                                End If
                                DP = DP + 1
                            Next
                        End If

                        ' Row 9 is the last header. Exit While leaves the reader at the first data
                        ' row, and also skips the increment.
                        Exit While

                End Select
                intLineIDX = intLineIDX + 1
            End While

            ''' get data type
            For i = 0 To TREND_MAX_AIIDX
                tmpTrendSetting.AISet(i).intType = gGetAIDataType(tmpTrendSetting.AISet(i).intSelIdx)
            Next

            ''' get End index
            If tmpGTrendInfo.intDataIndex = -12345 Then
                Throw New ApplicationException(IIf(gTransToTrend.intOsLanguage = cSystemDef.OS_LANGUAGE.JPN, "ファイルフォーマットエラー", "File format error").ToString())
            End If

            ''' Read data
            For i = 0 To tmpGTrendInfo.intDataIndex
                If txtParser.EndOfData Then
                    '' Reached end of file
                    Exit For
                End If

                str = txtParser.ReadFields()

                ' A short row aborts the load with the row number, counted from 1, in the message.
                ' The globals are not replaced, and the Finally block disposes the parser.
                If str.Length < 25 Then
                    tmpGTrendInfo.intDataIndex = -1
                    txtParser.Close()
                    strBadFormat = strBadFormat & vbCrLf & "Data No. = " & (i + 1).ToString()
                    MessageBox.Show(strBadFormat, strError, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TrendData_LoadFile = 0
                    Exit Function
                ElseIf str(1).Length <> FORMATSTRING_TIMEDATE.Length Then
                    tmpGTrendInfo.intDataIndex = -1
                    txtParser.Close()
                    strBadFormat = strBadFormat & vbCrLf & "Data No. = " & (i + 1).ToString()
                    MessageBox.Show(strBadFormat, strError, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TrendData_LoadFile = 0
                    Exit Function
                End If

                tmpGTrendInfo.dteXData(i) = CDate(str(1))

                DP = 2
                ' AI values are in fields 2 to 17. Slots with no selection are skipped and keep 0.
                For idx = 0 To TREND_MAX_AIIDX
                    If tmpTrendSetting.AISet(idx).intSelIdx > 0 Then
                        strCSVInfo = str(DP + idx).Trim()
                        If strCSVInfo = "" Then
                            tmpGTrendInfo.AIData(idx).decData(i) = TREND_NODATA
                        ElseIf strCSVInfo = TREND_OVER_STR Then
                            tmpGTrendInfo.AIData(idx).decData(i) = TREND_OVER
                        ElseIf strCSVInfo = TREND_UNDER_STR Then
                            tmpGTrendInfo.AIData(idx).decData(i) = TREND_UNDER
                        ElseIf strCSVInfo = "*" Then
                            tmpGTrendInfo.AIData(idx).decData(i) = TREND_ERROR
                        ElseIf Not IsNumeric(strCSVInfo) Then
                            tmpGTrendInfo.AIData(idx).decData(i) = TREND_STR_DATA
                            tmpGTrendInfo.AIData(idx).strData(i) = strCSVInfo
                        Else
                            ' Example: a file using "." read where the OS symbol is "," turns
                            ' "3.5" into "3,5" before CDec.
                            If strDecimalSymbol <> gstrOSDecimalSymbol Then
                                strCSVInfo = Replace(strCSVInfo, strDecimalSymbol, gstrOSDecimalSymbol)
                            End If
                            tmpGTrendInfo.AIData(idx).decData(i) = CDec(strCSVInfo)
                        End If
                    End If
                Next

                ' DO values are in fields 18 to 24, right after the 16 AI fields.
                DP = 18
                For idx = 0 To TREND_MAX_DOIDX
                    If tmpTrendSetting.DOSet(idx).intSelIdx > 0 Then
                        strCSVInfo = str(DP + idx).Trim()
                        If strCSVInfo = "" Then
                            tmpGTrendInfo.DOData(idx).decData(i) = TREND_NODATA
                        ElseIf strCSVInfo = TREND_OVER_STR Then
                            tmpGTrendInfo.DOData(idx).decData(i) = TREND_OVER
                        ElseIf strCSVInfo = TREND_UNDER_STR Then
                            tmpGTrendInfo.DOData(idx).decData(i) = TREND_UNDER
                        ElseIf strCSVInfo = "*" Then
                            tmpGTrendInfo.DOData(idx).decData(i) = TREND_ERROR
                        Else
                            ' DO fields have no text case, so text that is not numeric makes CDec
                            ' throw, and the whole load fails through the Catch.
                            tmpGTrendInfo.DOData(idx).decData(i) = CDec(strCSVInfo)
                        End If
                    End If
                Next
            Next
            txtParser.Close()
            ' gTrendSetting takes the read settings only here.
            gTrendSetting = tmpTrendSetting
            ' The loaded data is stored in plain order from index 0, so blnDataOverMax stays False
            ' even for a file saved from a full buffer.
            gTrendInfo = tmpGTrendInfo
            TrendData_LoadFile = 1

        Catch er As Exception
            ' Adds the exception text to the localized message. Neither global was changed,
            ' because both are replaced only on success.
            strBadFormat = strBadFormat & vbCrLf & er.Message
            MessageBox.Show(strBadFormat, strError, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If Not txtParser Is Nothing Then
                txtParser.Close()
            End If
            TrendData_LoadFile = 0
        Finally
            If Not txtParser Is Nothing Then
                txtParser.Dispose()
            End If
        End Try

    End Function
#End Region

#Region " 列挙体 "

    Public Enum DRAWTYPE
        NOTDRAW = 0
        ONEDATA = 1
        ALLDATA = 2
    End Enum

#End Region

#Region " 構造体 "
    ''' <summary>
    ''' One plotted slot. intSelIdx is a column in the model's label tables, intYAxis is a YAXIS
    ''' value, intType is a TREND_TYPE_* value, and blnCheck marks the slot as shown.
    ''' </summary>
    Public Structure TREND_GRAPH
        Public intAdr As Integer
        Public intSelIdx As Integer
        Public intYAxis As Integer
        Public objColor As Color
        Public strTitle As String
        Public blnCheck As Boolean
        Public intType As Integer
    End Structure

    ''' <summary>
    ''' A structure, so an assignment copies the scalars but shares AISet and DOSet.
    ''' TrendData_LoadFile clones them for that reason.
    ''' </summary>
    Public Structure TREND_SETTINGS
        Public intXRangeIdx As Integer ' 時間軸頂点
        Public intXStartHourIdx As Integer ' 表示開始──時
        Public intXStartMinIdx As Integer ' 表示開始──分
        Public dteXStartDate As DateTime ' 表示開始──日時

        Public intCircle As Integer ' グラフ更新間隔（秒）

        Public dblYLeftMin As Decimal ' Y 軸──左頂点 乗数
        Public dblYLeftMax As Decimal ' Y 軸──左頂点 乗数
        Public dblYRightMin As Decimal ' Y 軸──右頂点 乗数
        Public dblYRightMax As Decimal ' Y 軸──右頂点 乗数

        Public strYLeftTitle As String ' Y 軸──左表示単位
        Public strYRightTitle As String ' Y 軸──右表示単位

        Public objAIBackColor As Color ' AIの背景色
        Public objDOBackColor As Color ' DOの背景色
        ''' <summary>
        ''' After InitilizeSetting these hold 16 and 7 entries. The file routines rely on those
        ''' counts.
        ''' </summary>
        Public AISet() As TREND_GRAPH
        Public DOSet() As TREND_GRAPH
        ''' <summary>
        ''' InitilizeSetting sets this to 7, the full DO slot count.
        ''' </summary>
        Public intDOSetNum As Integer ' DO の表示数(最大 7)
    End Structure


    ''' <summary>
    ''' Stored as Integer in intYAxis and in both files: 0 for the left axis and 1 for the right.
    ''' </summary>
    Public Enum YAXIS
        AXISLEFT 'Ｙ軸：左
        AXISRIGHT 'Ｙ軸：右
    End Enum

    ''' <summary>
    ''' A class, so AIData(i) and DOData(i) hand out references and changes to the fields reach the
    ''' owning TREND_INFO.
    ''' </summary>
    Public Class TREND_DATA
        ''' <summary>
        ''' Not allocated by the constructor. InitilizeData and TrendData_LoadFile ReDim it to 60000
        ''' entries.
        ''' </summary>
        Public intValDP() As Integer ' 小数点の位置を入れます。
        Public intchValDP As Integer ' PV、SV(TREND_IDX_PV1/TREND_IDX_PV2/TREND_IDX_CSV/TREND_IDX_SV1/TREND_IDX_STS)の時代表点
        Public strType As String
        Public decData() As Decimal ' Trendのデータ用配列
        Public strData() As String ' decDataが1000003Dのときにこの配列に文字列が入っている。

        Public Sub New()
            ReDim decData(TREND_MAX_DATA)
            ReDim strData(TREND_MAX_DATA)
        End Sub

        ''' <summary>
        ''' Clears strData and decData to empty and zero with one loop, so both arrays must have the
        ''' same length. intValDP and the scalar fields are left as they are.
        ''' </summary>
        Friend Sub Initialize()
            Dim intIdx As Integer

            For intIdx = 0 To strData.Length - 1
                strData(intIdx) = String.Empty
                decData(intIdx) = 0D
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Holds the sample buffers and trend state. Every property get and set takes the same lock, so
    ''' single reads and writes from different threads do not interleave, but a sequence of calls is
    ''' not atomic.
    ''' </summary>
    Public Class TREND_INFO
        ''' <summary>
        ''' The shared lock object for every member of this class.
        ''' </summary>
        Private mobjLoc As Object = New Object

        Private mstrFileName As String ' ログファイル名（フルパス）
        Private mblnTrend As Boolean ' Trendデータ処理中
        Private mblnDataOverMax As Boolean
        ' 配列の限界数に達したかどうか
        ' False：限界まで行っていない
        ' True：限界まで行った。
        Private mintDataOverCount As Integer ' mdteDataの配列が一杯になったときの配列数
        ''' <summary>
        ''' TrendData_SaveFile copies intDataIndex and intDataOverCount into these two fields after
        ''' a successful save.
        ''' </summary>
        Private mintSaveIndex As Integer
        Private mintSaveCount As Integer
        Private mblnClearGraph As Boolean ' グラフーデータの初期化が必要かどうか
        Private mdteTrendStart As Date ' For AI/DO Save
        Private mdteTrendEnd As Date ' For AI/DO Save
        Private mintRealTimeDrawIndex As Integer
        ''' <summary>
        ''' Index of the newest sample; -1 means empty. When blnDataOverMax is set, the oldest
        ''' sample is at this index + 1.
        ''' </summary>
        Private mintDataIndex As Integer
        ''' <summary>
        ''' One timestamp per buffer entry, shared by all AI and DO slots at the same index.
        ''' </summary>
        Private mdteXData(TREND_MAX_DATA) As Date ' X軸値

        ''' <summary>
        ''' 16 AI and 7 DO buffers, each of 60000 entries, created by the constructor.
        ''' </summary>
        Private mAIData(TREND_MAX_AXISTITLE - 1) As TREND_DATA
        Private mDOData(TREND_MAX_DOIDX) As TREND_DATA

        ''' <summary>
        ''' Gives every slot its own TREND_DATA, so AIData(i) never returns Nothing after
        ''' construction.
        ''' </summary>
        Public Sub New()
            Dim i As Integer
            Dim j As Integer

            For i = 0 To mAIData.Length - 1
                mAIData(i) = New TREND_DATA
            Next

            For j = 0 To mDOData.Length - 1
                mDOData(j) = New TREND_DATA
            Next
        End Sub

        ''' <summary>
        ''' Resets every timestamp to DateTime.MinValue and clears each slot's values and text under
        ''' the lock. Counters, flags and intValDP are not touched.
        ''' </summary>
        Public Sub Initialize()
            Dim intIdxMem As Integer
            Dim objAIData As TREND_DATA
            Dim objDOData As TREND_DATA

            SyncLock mobjLoc
                For intIdxMem = 0 To mdteXData.Length - 1
                    mdteXData(intIdxMem) = DateTime.MinValue
                Next

                For Each objAIData In mAIData
                    objAIData.Initialize()
                Next

                For Each objDOData In mDOData
                    objDOData.Initialize()
                Next
            End SyncLock
        End Sub

        ''' <summary>
        ''' Every property below follows this pattern: the backing field is read or written inside
        ''' SyncLock on mobjLoc.
        ''' </summary>
        Public Property StrFileName() As String
            Get
                SyncLock mobjLoc
                    Return mstrFileName
                End SyncLock

            End Get
            Set(ByVal Value As String)
                SyncLock mobjLoc
                    mstrFileName = Value
                End SyncLock
            End Set
        End Property
        Public Property blnTrend() As Boolean
            Get
                SyncLock mobjLoc
                    Return mblnTrend
                End SyncLock
            End Get
            Set(ByVal Value As Boolean)
                SyncLock mobjLoc
                    mblnTrend = Value
                End SyncLock
            End Set
        End Property
        Public Property blnDataOverMax() As Boolean
            Get
                SyncLock mobjLoc
                    Return mblnDataOverMax
                End SyncLock
            End Get
            Set(ByVal Value As Boolean)
                SyncLock mobjLoc
                    mblnDataOverMax = Value
                End SyncLock
            End Set
        End Property
        Public Property intDataOverCount() As Integer
            Get
                SyncLock mobjLoc
                    Return mintDataOverCount
                End SyncLock
            End Get
            Set(ByVal Value As Integer)
                SyncLock mobjLoc
                    mintDataOverCount = Value
                End SyncLock
            End Set
        End Property

        Public Property intSaveIndex() As Integer
            Get
                SyncLock mobjLoc
                    Return mintSaveIndex
                End SyncLock
            End Get
            Set(ByVal Value As Integer)
                SyncLock mobjLoc
                    mintSaveIndex = Value
                End SyncLock
            End Set
        End Property

        Public Property intSaveCount() As Integer
            Get
                SyncLock mobjLoc
                    Return mintSaveCount
                End SyncLock
            End Get
            Set(ByVal Value As Integer)
                SyncLock mobjLoc
                    mintSaveCount = Value
                End SyncLock
            End Set
        End Property

        Public Property blnClearGraph() As Boolean
            Get
                SyncLock mobjLoc
                    Return mblnClearGraph
                End SyncLock
            End Get
            Set(ByVal Value As Boolean)
                SyncLock mobjLoc
                    mblnClearGraph = Value
                End SyncLock
            End Set
        End Property

        Public Property dteTrendStart() As Date
            Get
                SyncLock mobjLoc
                    Return mdteTrendStart
                End SyncLock
            End Get
            Set(ByVal Value As Date)
                SyncLock mobjLoc
                    mdteTrendStart = Value
                End SyncLock
            End Set
        End Property

        Public Property dteTrendEnd() As Date
            Get
                SyncLock mobjLoc
                    Return mdteTrendEnd
                End SyncLock
            End Get
            Set(ByVal Value As Date)
                SyncLock mobjLoc
                    mdteTrendEnd = Value
                End SyncLock
            End Set
        End Property

        Public Property intRealTimeDrawIndex() As Integer
            Get
                SyncLock mobjLoc
                    Return mintRealTimeDrawIndex
                End SyncLock
            End Get
            Set(ByVal Value As Integer)
                SyncLock mobjLoc
                    mintRealTimeDrawIndex = Value
                End SyncLock
            End Set
        End Property

        Public Property intDataIndex() As Integer
            Get
                SyncLock mobjLoc
                    Return mintDataIndex
                End SyncLock
            End Get
            Set(ByVal Value As Integer)
                SyncLock mobjLoc
                    mintDataIndex = Value
                End SyncLock
            End Set
        End Property

        ''' <summary>
        ''' As the default property, gTrendInfo(i) reads the same timestamp as
        ''' gTrendInfo.dteXData(i).
        ''' </summary>
        Default Public Property dteXData(ByVal intIdx As Integer) As Date
            Get
                SyncLock mobjLoc
                    Return mdteXData(intIdx)
                End SyncLock
            End Get
            Set(ByVal Value As Date)
                SyncLock mobjLoc
                    mdteXData(intIdx) = Value
                End SyncLock
            End Set
        End Property

        ''' <summary>
        ''' The lock covers only fetching the reference. Writes into the returned TREND_DATA's
        ''' arrays happen outside it.
        ''' </summary>
        Public Property AIData(ByVal intIdx As Integer) As TREND_DATA
            Get
                SyncLock mobjLoc
                    Return mAIData(intIdx)
                End SyncLock
            End Get
            Set(ByVal Value As TREND_DATA)
                SyncLock mobjLoc
                    mAIData(intIdx) = Value
                End SyncLock
            End Set
        End Property

        Public Property DOData(ByVal intIdx As Integer) As TREND_DATA
            Get
                SyncLock mobjLoc
                    Return mDOData(intIdx)
                End SyncLock
            End Get
            Set(ByVal Value As TREND_DATA)
                SyncLock mobjLoc
                    mDOData(intIdx) = Value
                End SyncLock
            End Set
        End Property

    End Class

#End Region

End Module
