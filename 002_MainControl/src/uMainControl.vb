' Holds the shared setup of uMainControl: error codes, limits, constants whose names pair a
' sequence with a step number, the per-instance state, and the public events the control can raise
' to its host. None of the fields has an initializer, so they all start at their type default. The
' enum and integer fields start at 0, the strings and arrays start as Nothing, and the lists and
' delegate start as Nothing until they are created or assigned. Within each sequence group the
' step values mark positions in that sequence. They are not a contiguous range, and they are not
' always declared in ascending order.
Partial Public Class uMainControl


    '-------------------------------------------------------------------------------
    '	定数定義
    '-------------------------------------------------------------------------------
    Private Const STR_OFF_DATA As String = "  oFF"            'OFFステータス値


    ''' <summary>
    ''' CL_NAK is 1000000 and CL_UNCONNECT is 1000001, so the two codes are adjacent and distinct.
    ''' Any result compared against them must not use these two values for another meaning.
    ''' </summary>
    Private Const CL_NAK As Integer = 1000000               'NAK時のエラー
    Private Const CL_UNCONNECT As Integer = 1000001         'Uconnectステータス

    ''' <summary>
    ''' There are sixteen banks, so a zero-based loop over them runs from 0 to 15.
    ''' </summary>
    Private Const BANK_COUNT_MAX As Integer = 16            'バンクボタンの数

    ''' <summary>
    ''' Ten attempts in all. This limit pairs with mintChkBnkCnt, the counter for bank read tries.
    ''' </summary>
    Private Const CHK_BNK_MAX_COUNT As Integer = 10         'バンク読み込みトライ回数

    '-------------------------------------------------------------------------------
    '	パラメータ定数定義
    '-------------------------------------------------------------------------------



    Private Const CHECK_STATUS_GOTO_CHECK_TMO As Integer = 6
    ''' <summary>
    ''' Check-status steps rise in declaration order (6, 8, 10, 11, 13, 15) with gaps. Not every
    ''' step number in that range has a name.
    ''' </summary>
    Private Const CHECK_STATUS_GOTO_READ_Bxx As Integer = 8
    Private Const CHECK_STATUS_GOTO_CHECK_Bxx As Integer = 10
    Private Const CHECK_STATUS_GOTO_WRITE_PRxOFF As Integer = 11
    Private Const CHECK_STATUS_GOTO_WRITE_BxxOFF As Integer = 13
    Private Const CHECK_STATUS_GOTO_NEXT_METHOD As Integer = 15

    ''' <summary>
    ''' Several groups start at 0, so the same numbers appear in more than one sequence. For
    ''' example, GET_PARAM and SET_PARAM both use 0, 2, 4 and 6. A constant has meaning only within
    ''' its own sequence.
    ''' </summary>
    Private Const GET_PARAM_GOTO_READ_PARAM As Integer = 0
    Private Const GET_PARAM_GOTO_READ_BLIND As Integer = 2
    Private Const GET_PARAM_GOTO_WRITE_PASS As Integer = 4
    Private Const GET_PARAM_GOTO_READ_BANK As Integer = 6

    ''' <summary>
    ''' WRITE_BANK 6 and WRITE_PASS 7 are the only consecutive values in this group. The other
    ''' values step by 2.
    ''' </summary>
    Private Const SET_PARAM_GOTO_WRITE_PARAM As Integer = 0
    Private Const SET_PARAM_GOTO_WRITE_BLIND As Integer = 2
    Private Const SET_PARAM_GOTO_04SP_STR As Integer = 4
    Private Const SET_PARAM_GOTO_WRITE_BANK As Integer = 6
    Private Const SET_PARAM_GOTO_WRITE_PASS As Integer = 7

    ''' <summary>
    ''' These are not in declaration order. Sorted, they run READ_TUN 6, CHANGE_BANK 8, CHECK_BANKNO
    ''' 10, READ_VALUE 12, REFLEXIVE_BANK 14.
    ''' </summary>
    Private Const GET_BANK_GOTO_CHANGE_BANK As Integer = 8
    Private Const GET_BANK_GOTO_REFLEXIVE_BANK As Integer = 14
    Private Const GET_BANK_GOTO_READ_VALUE As Integer = 12
    Private Const GET_BANK_GOTO_READ_TUN As Integer = 6
    Private Const GET_BANK_GOTO_CHECK_BANKNO As Integer = 10

    ''' <summary>
    ''' Sorted, they run SET20READ 3, CHANGE_BANK 7, CHECK_BANKNO 9, REFLEXIVE_BANK 13, END 19. END
    ''' has the largest value in the group.
    ''' </summary>
    Private Const SET_BANK_GOTO_SET20READ As Integer = 3
    Private Const SET_BANK_GOTO_CHANGE_BANK As Integer = 7
    Private Const SET_BANK_GOTO_REFLEXIVE_BANK As Integer = 13
    Private Const SET_BANK_GOTO_CHECK_BANKNO As Integer = 9
    Private Const SET_BANK_GOTO_END As Integer = 19

    ''' <summary>
    ''' The trend group runs 0, 4, 6, 7, 9. INFO_CHECK and READ_PARAM are adjacent at 6 and 7.
    ''' </summary>
    Private Const GET_TREND_GOTO_READ_TYPE As Integer = 0
    Private Const GET_TREND_GOTO_READ_INFO_DP As Integer = 4
    Private Const GET_TREND_GOTO_INFO_CHECK As Integer = 6
    Private Const GET_TREND_GOTO_READ_PARAM As Integer = 7
    Private Const GET_TREND_GOTO_DP_CHECK As Integer = 9

    ''' <summary>
    ''' Sorted, they run GET_SBXNO 4, CHECK_BANKNO 8, READDATA 10, REFLEXIVE_BANK 12.
    ''' </summary>
    Private Const GET_STEP_DATA_GOTO_GET_SBXNO As Integer = 4
    Private Const GET_STEP_DATA_GOTO_CHECK_BANKNO As Integer = 8
    Private Const GET_STEP_DATA_GOTO_READDATA As Integer = 10
    Private Const GET_STEP_DATA_GOTO_REFLEXIVE_BANK As Integer = 12

    ''' <summary>
    ''' Sorted, they run CHANGE_BANK 4, CHECK_BANKNO 6, SETDATA 8, REFLEXIVE_BANK 10. CHANGE_BANK is
    ''' declared third but has the lowest value.
    ''' </summary>
    Private Const SET_STEP_DATA_GOTO_CHECK_BANKNO As Integer = 6
    Private Const SET_STEP_DATA_GOTO_SETDATA As Integer = 8
    Private Const SET_STEP_DATA_GOTO_CHANGE_BANK As Integer = 4
    Private Const SET_STEP_DATA_GOTO_REFLEXIVE_BANK As Integer = 10

    ''' <summary>
    ''' The stop-check steps are 0, 2, 3 and 5, and COMPLETE is the highest.
    ''' </summary>
    Private Const CHECK_STOP_PROC_GOTO_READ_PARAM As Integer = 0
    Private Const CHECK_STOP_PROC_GOTO_CHECK As Integer = 2
    Private Const CHECK_STOP_PROC_GOTO_TEMP_WRITE As Integer = 3
    Private Const CHECK_STOP_PROC_GOTO_COMPLETE As Integer = 5

    Private Const REFLEXIVE_STOP_PROC_GOTO_WRITE_PARAM As Integer = 0
    Private Const REFLEXIVE_STOP_PROC_GOTO_COMPLETE As Integer = 2

    ''' <summary>
    ''' INITIALIZE_SEND_STR is 9, which is above the initialize step 6. Its name does not follow the
    ''' GOTO pattern of the other step constants.
    ''' </summary>
    Private Const INITIALIZE_SEND_STR As Integer = 9
    Private Const INITIALIZE_GOTO_WRITE_RES17600 As Integer = 6

    Private Const DOBACKUP_GOTO_BACKUP As Integer = 2


    '-------------------------------------------------------------------------------
    '	変数宣言
    '-------------------------------------------------------------------------------
    'メインタイマー設定用
    Private mintMainStatus As MAIN_STATE      'メインタイマーのステータス
    ''' <summary>
    ''' This field has the same MAIN_STATE enum type as mintMainStatus, so a value held here can be
    ''' assigned to it directly.
    ''' </summary>
    Private mintNextStatus As MAIN_STATE      'メインタイマー次ステータス
    Private mintDoPooling As Integer      'メインタイマー処理中フラグ
    Private mintLoopCount As Integer      '汎用ループカウンタ
    Private mintCmdIdx As Integer             '実行コマンドインデックス

    Private mintWorkType As SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE
    Private mintSubWorkType As SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE
    Private mintVerType As SystemDef.SystemDefWrap.cSystemDef.WORK_VER
    Private mblnCtrlEnabled As Boolean
    Private mintOsLanguage As SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE
    'メインコマンド用
    Private mstrSndCmd() As String                ' CMD
    ''' <summary>
    ''' mstrSndCmd, mstrSndCaption, mstrSetData, mintExecState and mintBlindState are separate
    ''' unsized arrays. Nothing here ties their lengths together, so code that indexes them with one
    ''' index must size them alike.
    ''' </summary>
    Private mstrSndCaption() As String

    Private mstrSetData() As String
    Private mintExecState() As Integer
    Private mintBlindState() As Integer           'BLIND SW 

    Private mintInitMode As Integer            'イニチャライズ時の実行内容を格納

    Private mstrVersion As String              'ver

    ''' <summary>
    ''' This array is declared without bounds, so it is Nothing until it is allocated. Indexing it
    ''' before then throws NullReferenceException.
    ''' </summary>
    Private mstrReadData() As String              'メインリードデータ保持 
    Private mintNakState() As Integer             'NAKステータス（invalid判断用） 

    '2013/07/02 ステップ運転 add start
    Private mclsStopProcManager As StopProcDataManager
    '2013/07/02 ステップ運転 add end

    '===============
    '2015.3.5 ADD
    'Test Mode 
    Private mstrTestCmd As String                'テスト用コマンド収納           
    Private mintSetMdSkip As Integer             'SetModeスキップ用
    Private mintRetryAtSw As Integer             'リトライスイッチ
    Private mintRetryCount As Integer            'リトライカウント
    ''' <summary>
    ''' This is a value of the COM_SETTINGS type from SystemDef, held per instance.
    ''' </summary>
    Private mudtComSet As SystemDef.SystemDefWrap.cSystemDef.COM_SETTINGS

    Private mintSEt19CheckCount As Integer                  'BANK用　パラメータセット19　チェックカウンタ
    Private mintSEt20CheckCount As Integer                  'BANK用　パラメータセット20　チェックカウンタ


    ''' <summary>
    ''' The list is declared without New, so it stays Nothing until an instance is created.
    ''' </summary>
    Private mstrSet20CmdList As List(Of String)                      '20書込み用コマンドリスト
    ''' <summary>
    ''' This buffer is unsized, like the other arrays, and is Nothing until it is allocated.
    ''' </summary>
    Private mstrSEt20CheckReadBuff() As String                       'パラメータセット20読み込みバッファー


    Private mintSEt20ModCount As Integer                    'BANK用　パラメータセット20　変更箇所数

    Private mintBankNoCount As Integer                      'BANK Noカウンタ
    Private mstrBankInfo() As String                        'BANK 検出情報
    Private mintBankInfoCount As Integer                    'BANK情報参照カウンタ
    Private mstrCurrentBankNo As String                     '現在のBANK番号
    Private mintChkBnkCnt As Integer                         'バンクのリードトライ用カウント

    ''' <summary>
    ''' This is a two-dimensional array indexed as (row, column). It is unsized, so it is Nothing
    ''' until it is allocated with both bounds.
    ''' </summary>
    Private mstrSetBankData(,) As String                     'セット時のBANKデータ

    Private mstrTUNVal As String                            'TUN値

    ''' <summary>
    ''' Both index lists are declared without New, so each is Nothing until it is created.
    ''' </summary>
    Private mintSBxIdxList As List(Of Integer)           'SBxリードインデックスリスト
    Private mintSSxIdxList As List(Of Integer)           'SSxリードインデックスリスト
    Private mintSecondWriteRetry As Integer                 'セカンドライトGOTOトライ用
    Private mintCancelExec As Integer                       'キャンセル値

    Private mblnDIFlg As Boolean                            'DI検出

    Private mWorkSize As WORK_SIZE                     'インチ/ミリカウント用
    Private mstrTTMType As String                           '機器情報
    Private mstrVerVal As String                              'SYSTEMバージョン

    ''' <summary>
    ''' This field is an enum typed as READ_WRITE_MODE, so it starts at that enum's zero value.
    ''' </summary>
    Private mRWmode As READ_WRITE_MODE                ' READ/WRITE MODE

    Private mintLdwRetrySW As Integer                   'LDWのリトライカウント
    ''' <summary>
    ''' This is the only public field. As a UShort it holds 0 to 65535.
    ''' </summary>
    Public gushtTrendAliveCount As UShort         'GDトレンドAliveカウント


    ''' <summary>
    ''' The trend arrays are unsized and are Nothing until allocated.
    ''' </summary>
    Private mstrTrendCmd() As String                        'トレンドコマンド収納
    Private mintTrendAdr() As Integer                       'トレンドアドレス
    Private mudtTrendInfo() As SystemDef.SystemDefWrap.cSystemDef.TrendInfo                      'トレンド転送情報
    Private mintTrendInit As Integer                        'トレンド初期化用フラグ(ver2)
    Private mTransferTrend As TransferTrendData             'トレンド転送用データ


    ''' <summary>
    ''' The delegate field is Nothing until it is assigned. Calling Invoke on it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private mdelRetry As RetryDelegate

    '------------------------------------------
    Public Event OnCommunicationError As OnCommunicationErrorEventHandler              '通信時にエラーが発生した場合
    ''' <summary>
    ''' Events are raised with RaiseEvent. If the host has attached no handler, raising the event
    ''' does nothing.
    ''' </summary>
    Public Event OnReadTypeComplete As OnReadTypeCompleteEventHandler                'READTYPE機能実行完了時に発生 
    Public Event OnReadTypeCompleteToFile As OnReadTypeCompleteToFileEventHandler
    Public Event OnComSettingsChanged As OnComSettingsChangedEventHandler              '通信設定がオープン時に自動取得され時に発生
    Public Event OnCancelCommunication As OnCancelCommunicationEventHandler
    Public Event OnDPStatusChanged As OnDPStatusChangedEventHandler
    Public Event OnCNTStatusChanged As OnCNTStatusChangedEventHandler
    Public Event OnPV1StatusChanged As OnPV1StatusChangedEventHandler
    Public Event OnSV1StatusChanged As OnSV1StatusChangedEventHandler
    Public Event OnMV1StatusChanged As OnMV1StatusChangedEventHandler
    Public Event OnMV2StatusChanged As OnMV2StatusChangedEventHandler
    Public Event OnOM1StatusChanged As OnOM1StatusChangedEventHandler
    Public Event OnOM2StatusChanged As OnOM2StatusChangedEventHandler
    Public Event OnEM1StatusChanged As OnEM1StatusChangedEventHandler
    Public Event OnCFStatusChanged As OnCFStatusChangedEventHandler

    ''' <summary>
    ''' The test outcome has three separate events: completion, timeout and send error. A host that
    ''' handles only completion will not see the other two outcomes.
    ''' </summary>
    Public Event OnTestComplete As OnTestCompleteEventHandler                   'テスト実行が完了した時に発生
    Public Event OnTestTimeOut As OnTestTimeOutEventHandler                    'テスト実行がTIMEOUTした時に発生
    Public Event OnTestSendError As OnTestSendErrorEventHandler                  'テスト実行時に送信エラーが発生した時に発生

    ''' <summary>
    ''' Parameter read completion is raised through two events, one of which carries the ToFile
    ''' suffix. A host may need to handle both.
    ''' </summary>
    Public Event OnParamReceivedComplete As OnParamReceivedCompleteEventHandler
    Public Event OnParamReceivedCompleteToFile As OnParamReceivedCompleteToFileEventHandler
    Public Event OnParamSendComplete As OnParamSendCompleteEventHandler

    Public Event OnTypeReflesh As OnTypeRefleshEventHandler

End Class
