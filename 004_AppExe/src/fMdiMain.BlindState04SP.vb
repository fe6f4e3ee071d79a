' Builds an integer array that holds the blind state of every setting item on the MDI child
' setting windows, in a fixed slot order. The function takes the child forms from
' mMemo.gfrmMdiChild and asks each one for its BlindState using a three-character item code. It
' then adds one slot per form for the checked state of that form's ctrlBlind control. The array
' length comes from ctrlMain.SendCommand, so that array must be filled before this runs and must
' be long enough for every slot written here.
Imports MainControl.uMainControl.basStructreCom

Imports System

Imports SystemDef.SystemDefWrap.cSystemDef
Imports SystemDef.SystemDefWrap.cExclusive
Imports SystemDef

Imports MainControl.uMainControl
Imports System.Windows.Forms

Partial Public Class fMdiMain
    Inherits System.Windows.Forms.Form

#Region "コントロール定義"

#End Region

#Region "タブ用連想配列を就職"

    ''' <summary>
    ''' ブラインド用フォームのチェック状態を保存する配列
    ''' </summary>
    ''' <remarks>プロトコル上、SPコマンドに必要なパラメータは無い
    '''          固定部分は100とした。</remarks>
    ''' <history>
    ''' 2009/01/16 新規追加
    ''' </history>
    Private Function IsBlindState04SP() As Integer()

        'Protocol上、SPコマンドのレスポンスには固定部分以外のパラメータが返る事はない為
        '配列の要素数は0となる
        Dim NumberOfElement As Integer

        'SPコマンドのパラメータ数を取得する
        NumberOfElement = ctrlMain.SendCommand.Length - 1

        '要素数に必要なパラメータ数を加算する。
        '配列数は最終要素までなので、1を差し引く
        Dim intBlind() As Integer
        ' ReDim takes an upper bound rather than a count, so the array gets SendCommand.Length
        ' elements. For example, a length of 80 gives bound 79 and slots 0 to 79. The code below
        ' writes slots 0 through 79, so a SendCommand shorter than 80 raises
        ' IndexOutOfRangeException. Any slots beyond 79 keep the Integer default of 0.
        ReDim intBlind(NumberOfElement)

        '04SetFormを参照する
        Dim frmCom As fWndComSettings = mMemo.gfrmMdiChild(0)
        ' The child indices 1 to 7 must match the order in which the setting windows were stored
        ' in gfrmMdiChild. Each entry is converted implicitly to the declared form type, so a
        ' different window at an index fails at runtime.
        Dim frmSP00 As fWnd04SpSEt00 = mMemo.gfrmMdiChild(1)       'SetUp
        Dim frmSP01 As fWnd04SpSEt01 = mMemo.gfrmMdiChild(2)       'Input
        Dim frmSP02 As fWnd04SpSEt02 = mMemo.gfrmMdiChild(3)       'Scale
        Dim frmSP03 As fWnd04SpSEt03 = mMemo.gfrmMdiChild(4)       'Eco1
        ' Eco2 uses the same form class as Eco1 and is told apart only by its item codes (E2 as
        ' opposed to E1).
        Dim frmSP04 As fWnd04SpSEt03 = mMemo.gfrmMdiChild(5)       'Eco2
        Dim frmSP06 As fWnd04SpSEt06 = mMemo.gfrmMdiChild(6)       'Config
        Dim frmSP07 As fWnd04SpSEt07 = mMemo.gfrmMdiChild(7)       'Timer

        'カウンタ変数宣言
        Dim I As Integer

        'パラメータ総数を下回る間ループする
        For I = 0 To 8         ' PR
            intBlind(I) = frmSP00.BlindState("PR" & (I + 1).ToString)
        Next

        ' Each slot position is fixed by this order, and the consumer of the array depends on it.
        ' Inserting, removing or reordering a line shifts every slot after it. Some codes are
        ' padded with a leading space, such as " DP", and the padding is part of the key passed to
        ' BlindState.
        intBlind(I) = frmSP01.BlindState("INP")            ' Inp
        I += 1
        intBlind(I) = frmSP01.BlindState(" DP")            ' DP_a
        I += 1
        intBlind(I) = frmSP01.BlindState(" CF")            ' CF
        I += 1
        intBlind(I) = frmSP02.BlindState("SLH")            ' SLH
        I += 1
        intBlind(I) = frmSP02.BlindState("SLL")            ' SLL
        I += 1
        intBlind(I) = frmSP02.BlindState("SV1")            ' SV1
        I += 1
        intBlind(I) = frmSP02.BlindState("CNT")            ' CNT
        I += 1
        intBlind(I) = frmSP02.BlindState("TUN")            ' Tun
        I += 1
        intBlind(I) = frmSP02.BlindState("PBB")            ' PBB
        I += 1
        intBlind(I) = frmSP02.BlindState(" MD")            ' MD
        I += 1
        intBlind(I) = frmSP02.BlindState("MH1")            ' MH1
        I += 1
        intBlind(I) = frmSP02.BlindState("ML1")            ' Ml1
        I += 1
        intBlind(I) = frmSP02.BlindState("MV1")            ' MV1
        I += 1
        intBlind(I) = frmSP02.BlindState("MH2")            ' MH2
        I += 1
        intBlind(I) = frmSP02.BlindState("ML2")            ' ML2
        I += 1
        intBlind(I) = frmSP02.BlindState("MV2")            ' MV2
        I += 1
        intBlind(I) = frmSP03.BlindState("E1H")            ' E1H
        I += 1
        intBlind(I) = frmSP03.BlindState("E1L")            ' E1L
        I += 1
        intBlind(I) = frmSP03.BlindState("E1C")            ' E1C
        I += 1
        intBlind(I) = frmSP04.BlindState("E2H")            ' E2H
        I += 1
        intBlind(I) = frmSP04.BlindState("E2L")            ' E2L
        I += 1
        intBlind(I) = frmSP04.BlindState("E2C")            ' E2C
        I += 1
        intBlind(I) = frmSP01.BlindState("PVG")            ' PVG
        I += 1
        intBlind(I) = frmSP01.BlindState("PDF")            ' PDF
        I += 1
        intBlind(I) = frmSP01.BlindState("PVS")            ' PVS
        I += 1
        intBlind(I) = frmSP01.BlindState(" FU")            ' FU
        I += 1
        intBlind(I) = frmSP01.BlindState("LOC")            ' LOC
        I += 1
        intBlind(I) = frmSP02.BlindState("DIR")            ' DIR
        I += 1
        intBlind(I) = frmSP02.BlindState("ATG")            ' ATG
        I += 1
        intBlind(I) = frmSP02.BlindState("ATC")            ' ATC
        I += 1
        intBlind(I) = frmSP02.BlindState(" P1")            ' P1
        I += 1
        intBlind(I) = frmSP02.BlindState(" I1")            ' I1
        I += 1
        intBlind(I) = frmSP02.BlindState(" D1")            ' D1
        I += 1
        intBlind(I) = frmSP02.BlindState(" T1")            ' T1
        I += 1
        intBlind(I) = frmSP02.BlindState("ARW")            ' ARW
        I += 1
        intBlind(I) = frmSP02.BlindState(" C1")            ' C1
        I += 1
        intBlind(I) = frmSP02.BlindState("CP1")            ' CP1
        I += 1
        intBlind(I) = frmSP02.BlindState(" P2")            ' P2
        I += 1
        intBlind(I) = frmSP02.BlindState(" T2")            ' T2
        I += 1
        intBlind(I) = frmSP02.BlindState(" C2")            ' C2
        I += 1
        intBlind(I) = frmSP02.BlindState("CP2")            ' CP2
        I += 1
        intBlind(I) = frmSP02.BlindState(" DB")            ' DB
        I += 1
        intBlind(I) = frmSP02.BlindState("RP1")            ' RP1
        I += 1
        intBlind(I) = frmSP03.BlindState("E1F")            ' E1F
        I += 1
        intBlind(I) = frmSP03.BlindState("E1T")            ' E1T
        I += 1
        intBlind(I) = frmSP03.BlindState("E1B")            ' E1B
        I += 1
        intBlind(I) = frmSP03.BlindState("E1P")            ' E1P
        I += 1
        intBlind(I) = frmSP04.BlindState("E2F")            ' E2F
        I += 1
        intBlind(I) = frmSP04.BlindState("E2T")            ' E2T
        I += 1
        intBlind(I) = frmSP04.BlindState("E2B")            ' E2B
        I += 1
        intBlind(I) = frmSP04.BlindState("E2P")            ' E2P
        I += 1
        intBlind(I) = frmSP07.BlindState("TMO")            ' TMO
        I += 1
        intBlind(I) = frmSP07.BlindState("TMF")            ' TMF
        I += 1
        intBlind(I) = frmSP07.BlindState("H/M")            ' H/M
        I += 1
        intBlind(I) = frmSP07.BlindState("TSV")            ' TSV
        I += 1
        intBlind(I) = frmSP07.BlindState("TIM")            ' TIM
        I += 1
        ' PV1 is read from the communication settings form, not the timer form, yet it sits at
        ' slot 65 between TIM and TIA.
        intBlind(I) = frmCom.BlindState("PV1")            ' PV1 
        I += 1
        intBlind(I) = frmSP07.BlindState("TIA")            ' TIA

        ' Moves past TIA (slot 66) so the communication-condition items start at slot 67.
        I += 1
        intBlind(I) = frmSP06.BlindState("PRT") '通信条件
        I += 1
        intBlind(I) = frmSP06.BlindState("COM") '通信条件
        I += 1
        intBlind(I) = frmSP06.BlindState("BPS") '通信条件
        I += 1
        intBlind(I) = frmSP06.BlindState("ADR") '通信条件
        I += 1
        intBlind(I) = frmSP06.BlindState("AWT") '通信条件
        I += 1
        ' MOD lands in slot 72, the last item-level blind state.
        intBlind(I) = frmSP06.BlindState("MOD") '通信条件

        ' Moves past MOD so the per-form checked states start at slot 73.
        I += 1

        '標準機能編集(チェック状態)部分の追加(09/07/06)
        'システムMDクラス生成
        Dim sd As New SystemDef.SystemDefWrap.cSystemDef

        'チェック状態をセット
        intBlind(I) = sd.ConvInteger(frmSP00.ctrlBlind.IsBlindChecked)
        ' Slots 73 to 79 hold one checked state per setting form, in the order SetUp, Input,
        ' Scale, Eco1, Eco2, Config, Timer. The communication settings form has no entry here.
        I += 1
        intBlind(I) = sd.ConvInteger(frmSP01.ctrlBlind.IsBlindChecked)
        I += 1
        intBlind(I) = sd.ConvInteger(frmSP02.ctrlBlind.IsBlindChecked)
        I += 1
        intBlind(I) = sd.ConvInteger(frmSP03.ctrlBlind.IsBlindChecked)
        I += 1
        intBlind(I) = sd.ConvInteger(frmSP04.ctrlBlind.IsBlindChecked)
        I += 1
        intBlind(I) = sd.ConvInteger(frmSP06.ctrlBlind.IsBlindChecked)
        I += 1
        intBlind(I) = sd.ConvInteger(frmSP07.ctrlBlind.IsBlindChecked)
        I += 1

        Return intBlind

    End Function
#End Region

End Class
