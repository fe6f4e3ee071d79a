' Builds, for each settings group, a Hashtable that maps short parameter keys to ITEM_INFO
' records. Each record carries the current value (decParam, strParam or strIdx selections) and,
' for numeric items, the LimitParam range, step and decimal places used to edit it. Every Get
' method starts from ITEM_INFO.Init, fills the record from the class's m-prefixed fields and
' stores it under a key, so callers look items up by key rather than by position. Numeric limits
' for measured-value items depend on mintValDP and on what IsInpEvt(-1) or IsInpType(-1) return,
' so those must reflect the current input setup before a method is called.
Imports System.Math

Partial Public Class cLimitParam200
  Implements ICloneable

#Region "OUT 1-4 用パラメータ"
  ''' <summary>
  ''' OUT 1-4 設定パラメータを取得します
  ''' </summary>
  ''' <param name="intOutpNo">0～3</param>
  ''' <remarks></remarks>
  Public Function GetSEt0xOutxParam(ByVal intOutpNo As Integer) As Hashtable

    Dim intCnt As Integer
    Dim intOutpNoDsp As Integer
    Dim RtnHS As New Hashtable
    ' Working record that is refilled for each item. Most items reset it with Init first, so
    ' limits set for one item do not reach the next; where Init is skipped, the earlier settings
    ' carry over.
    Dim ITEM_INFO As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = _
                               SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' Holds the keys in the same order in which the items below are stored. intCnt walks this
    ' array, so adding an item means adding its key at the matching position.
    Dim CmnBase As Object                               ' 処理基準項目


    ' Turns the 0-based output number into the 1-based number used in keys. For example, intOutpNo
    ' = 2 gives "O3F", "E31", "E3H" … "TL3".
    intOutpNoDsp = intOutpNo + 1
    intCnt = 0

    ' 各機能ブロック共通項目
    CmnBase = New String() {"O" & intOutpNoDsp.ToString & "F" _
                                , "E" & intOutpNoDsp.ToString & "1" _
                                , "E" & intOutpNoDsp.ToString & "H" _
                                , "E" & intOutpNoDsp.ToString & "L" _
                                , "E" & intOutpNoDsp.ToString & "C" _
                                , "E" & intOutpNoDsp.ToString & "T" _
                                , "E" & intOutpNoDsp.ToString & "2" _
                                , "E" & intOutpNoDsp.ToString & "3" _
                                , "E" & intOutpNoDsp.ToString & "4" _
                                , "E" & intOutpNoDsp.ToString & "P" _
                                , "TR" & intOutpNoDsp.ToString _
                                , "TH" & intOutpNoDsp.ToString _
                                , "TL" & intOutpNoDsp.ToString _
                                }

    ' OxF
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxOxF(intOutpNo)
    ' The O{n}F entry carries only one selection index from mstrIdxOxF and no numeric limits.
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    ' Advancing intCnt after every store keeps it aligned with CmnBase. A missed increment would
    ' file each later item under the wrong key.
    intCnt += 1
    ' ExxD x=1-4
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' Copies three selection indexes from the per-output jagged array, so each inner array of
    ' mstrIdxEx1 needs at least three elements.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxEx1(intOutpNo)(0)
    ITEM_INFO.EditValue.strIdx(1) = mstrIdxEx1(intOutpNo)(1)
    ITEM_INFO.EditValue.strIdx(2) = mstrIdxEx1(intOutpNo)(2)
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    intCnt += 1
    ' ExH
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' The ExH range is picked from the value IsInpEvt(-1) returns. When it returns 0, mintValDP of
    ' 0 gives whole numbers from -1999 to 2999; any other mintValDP gives one decimal place,
    ' -1999.9 to 2999.9, step 0.1.
    Select Case IsInpEvt(-1)
      Case 0
        If mintValDP = 0 Then
          ITEM_INFO.LimitParam.decMax = 2999
          ITEM_INFO.LimitParam.decMin = -1999
          ITEM_INFO.LimitParam.decIncriment = 1
          ITEM_INFO.LimitParam.intDecimalPlaces = 0
        Else
          ITEM_INFO.LimitParam.decMax = 2999.9
          ITEM_INFO.LimitParam.decMin = -1999.9
          ITEM_INFO.LimitParam.decIncriment = 0.1
          ITEM_INFO.LimitParam.intDecimalPlaces = 1
        End If
      Case 1      '' '' 未検証
        ' Scales the range by mintValDP. For example, mintValDP = 2 gives max 9999 × 0.01 = 99.99,
        ' min -19.99, step 0.01 and two decimal places. The ^ operator works in Double before the
        ' result is stored.
        ITEM_INFO.LimitParam.decMax = 9999 * 10 ^ (0 - mintValDP)
        ITEM_INFO.LimitParam.decMin = -1999 * 10 ^ (0 - mintValDP)
        ITEM_INFO.LimitParam.decIncriment = 10 ^ (0 - mintValDP)
        ITEM_INFO.LimitParam.intDecimalPlaces = mintValDP
      Case 2      '' '' 未検証
        ITEM_INFO.LimitParam.decMax = 29999 * 10 ^ (0 - mintValDP)
        ITEM_INFO.LimitParam.decMin = -19999 * 10 ^ (0 - mintValDP)
        ITEM_INFO.LimitParam.decIncriment = 10 ^ (0 - mintValDP)
        ITEM_INFO.LimitParam.intDecimalPlaces = mintValDP
      Case Else
        ' Any other IsInpEvt result gives a zero-width range with integer steps, so no value other
        ' than 0 fits it.
        ITEM_INFO.LimitParam.decMax = 0
        ITEM_INFO.LimitParam.decMin = 0
        ITEM_INFO.LimitParam.decIncriment = 1
        ITEM_INFO.LimitParam.intDecimalPlaces = 0
    End Select
    ' The current ExH value goes with the limits just chosen.
    ITEM_INFO.EditValue.decParam = mdecValExH(intOutpNo)
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    intCnt += 1
    ' ExL      
    ITEM_INFO.EditValue.decParam = mdecValExL(intOutpNo)
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    intCnt += 1
    ' ExC
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' The ExC range starts at 0 and is picked from IsInpType(-1). A result of 0 allows 0–999 or
    ' 0–999.9, depending on whether mintValDP is 0.
    If IsInpType(-1) = 0 Then
      If mintValDP = 0 Then
        ITEM_INFO.LimitParam.decMax = 999
        ITEM_INFO.LimitParam.decMin = 0
        ITEM_INFO.LimitParam.decIncriment = 1
        ITEM_INFO.LimitParam.intDecimalPlaces = 0
      Else
        ITEM_INFO.LimitParam.decMax = 999.9
        ITEM_INFO.LimitParam.decMin = 0
        ITEM_INFO.LimitParam.decIncriment = 0.1
        ITEM_INFO.LimitParam.intDecimalPlaces = 1

      End If
    Else
      ' Other input types scale by mintValDP. For example, mintValDP = 1 gives 0 to 999.9 with
      ' step 0.1, and mintValDP = 3 gives 0 to 9.999 with step 0.001.
      ITEM_INFO.LimitParam.decMax = 9999 * 10 ^ (0 - mintValDP)
      ITEM_INFO.LimitParam.decMin = 0
      ITEM_INFO.LimitParam.decIncriment = 10 ^ (0 - mintValDP)
      ITEM_INFO.LimitParam.intDecimalPlaces = mintValDP
    End If
    ITEM_INFO.EditValue.decParam = mdecValExC(intOutpNo)
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    intCnt += 1
    ' ExT
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' ExT is fixed at whole numbers 0–9999 whatever mintValDP is.
    ITEM_INFO.LimitParam.decMax = 9999
    ITEM_INFO.LimitParam.decMin = 0
    ITEM_INFO.LimitParam.decIncriment = 1
    ITEM_INFO.LimitParam.intDecimalPlaces = 0
    ITEM_INFO.EditValue.decParam = mdecValExT(intOutpNo)
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    intCnt += 1
    ' Exx 入力信号
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' The input-signal selection takes three indexes per output from mstrIdxEx2.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxEx2(intOutpNo)(0)
    ITEM_INFO.EditValue.strIdx(1) = mstrIdxEx2(intOutpNo)(1)
    ITEM_INFO.EditValue.strIdx(2) = mstrIdxEx2(intOutpNo)(2)
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    intCnt += 1
    ' Exx 制御信号
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' The control-signal selection takes three indexes per output from mstrIdxEx3.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxEx3(intOutpNo)(0)
    ITEM_INFO.EditValue.strIdx(1) = mstrIdxEx3(intOutpNo)(1)
    ITEM_INFO.EditValue.strIdx(2) = mstrIdxEx3(intOutpNo)(2)
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    intCnt += 1
    ' Exx 出力信号
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' The output-signal selection takes only two indexes, so mstrIdxEx4 inner arrays need just two
    ' elements.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxEx4(intOutpNo)(0)
    ITEM_INFO.EditValue.strIdx(1) = mstrIdxEx4(intOutpNo)(1)
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    intCnt += 1
    ' ExxP
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' The ExxP entry holds a single index, and it is the tenth key, the last one stored for every
    ' output.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxExP(intOutpNo)
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    intCnt += 1

    ' TRxの設定はOUT1,2のみ
    If intOutpNo < 2 Then
      ' TRx
      ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
      ' This block runs only for intOutpNo 0 or 1, so OUT3 and OUT4 return ten entries and have no
      ' TR, TH or TL keys. mstrIdxTRx, mdecValTHx and mdecValTLx are indexed only by 0 and 1.
      ITEM_INFO.EditValue.strIdx(0) = mstrIdxTRx(intOutpNo)(0)
      ITEM_INFO.EditValue.strIdx(1) = mstrIdxTRx(intOutpNo)(1)
      RtnHS(CmnBase(intCnt)) = ITEM_INFO
      intCnt += 1
      ' THx
      ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
      Select Case IsInpEvt(-1)
        Case 0
          If mintValDP = 0 Then
            ITEM_INFO.LimitParam.decMax = 2999
            ' The high limit's minimum is the current TLx value, so the high setting cannot be
            ' edited below the low one.
            ITEM_INFO.LimitParam.decMin = mdecValTLx(intOutpNo)
            ITEM_INFO.LimitParam.decIncriment = 1
            ITEM_INFO.LimitParam.intDecimalPlaces = 0
          Else
            ITEM_INFO.LimitParam.decMax = 2999.9
            ITEM_INFO.LimitParam.decMin = mdecValTLx(intOutpNo)
            ITEM_INFO.LimitParam.decIncriment = 0.1
            ITEM_INFO.LimitParam.intDecimalPlaces = 1
          End If
        Case 1      '' '' 未検証
          ' In this case the upper bound stays at 9999 unscaled, while the step and decimal places
          ' follow mintValDP.
          ITEM_INFO.LimitParam.decMax = 9999
          ITEM_INFO.LimitParam.decMin = mdecValTLx(intOutpNo)
          ITEM_INFO.LimitParam.decIncriment = 10 ^ (0 - mintValDP)
          ITEM_INFO.LimitParam.intDecimalPlaces = mintValDP
        Case 2      '' '' 未検証
          ITEM_INFO.LimitParam.decMax = 29999 * 10 ^ (0 - mintValDP)
          ITEM_INFO.LimitParam.decMin = mdecValTLx(intOutpNo)
          ITEM_INFO.LimitParam.decIncriment = 10 ^ (0 - mintValDP)
          ITEM_INFO.LimitParam.intDecimalPlaces = mintValDP
        Case Else
          ITEM_INFO.LimitParam.decMax = 0
          ITEM_INFO.LimitParam.decMin = 0
          ITEM_INFO.LimitParam.decIncriment = 1
          ITEM_INFO.LimitParam.intDecimalPlaces = 0
      End Select
      ' The current THx value goes with the bounds above.
      ITEM_INFO.EditValue.decParam = mdecValTHx(intOutpNo)
      RtnHS(CmnBase(intCnt)) = ITEM_INFO
      intCnt += 1
      ' TLx
      ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
      Select Case IsInpEvt(-1)
        Case 0, 1
          If mintValDP = 0 Then
            ' Cases 0 and 1 share one branch. The low limit's maximum is the current THx value,
            ' which keeps TL ≤ TH together with the THx minimum above.
            ITEM_INFO.LimitParam.decMax = mdecValTHx(intOutpNo)
            ITEM_INFO.LimitParam.decMin = -1999
            ITEM_INFO.LimitParam.decIncriment = 1
            ITEM_INFO.LimitParam.intDecimalPlaces = 0
          Else
            ITEM_INFO.LimitParam.decMax = mdecValTHx(intOutpNo)
            ITEM_INFO.LimitParam.decMin = -1999.9
            ITEM_INFO.LimitParam.decIncriment = 0.1
            ITEM_INFO.LimitParam.intDecimalPlaces = 1
          End If
        Case 2      '' '' 未検証
          ITEM_INFO.LimitParam.decMax = mdecValTHx(intOutpNo)
          ' For example, mintValDP = 1 gives a minimum of -19999 × 0.1 = -1999.9 with step 0.1.
          ITEM_INFO.LimitParam.decMin = -19999 * 10 ^ (0 - mintValDP)
          ITEM_INFO.LimitParam.decIncriment = 10 ^ (0 - mintValDP)
          ITEM_INFO.LimitParam.intDecimalPlaces = mintValDP
        Case Else
          ITEM_INFO.LimitParam.decMax = 0
          ITEM_INFO.LimitParam.decMin = 0
          ITEM_INFO.LimitParam.decIncriment = 1
          ITEM_INFO.LimitParam.intDecimalPlaces = 0
      End Select
      ' TLx is the last item, so no intCnt increment follows.
      ITEM_INFO.EditValue.decParam = mdecValTLx(intOutpNo)
      RtnHS(CmnBase(intCnt)) = ITEM_INFO
    End If

    ' For OUT1 or OUT2 the table has thirteen entries; for OUT3 or OUT4 it has ten.
    Return RtnHS

  End Function

#End Region    ' "OUT 1-4 用パラメータ"

#Region "SEt12 用パラメータ"

  ''' <summary>
  ''' Set12 設定パラメータを取得します
  ''' </summary>
  ''' <remarks></remarks>
  Public Function GetSEt12Param() As Hashtable

    Dim RtnHS As New Hashtable
    Dim ITEM_INFO As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = _
        SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init

    ' Cxx 入力信号
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' CI1 holds one selection index.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxCI1
    RtnHS("CI1") = ITEM_INFO
    ' CMx
    ITEM_INFO.EditValue.decParam = mdecValCM1
    RtnHS("CM1") = ITEM_INFO
    ' CTx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' CT entries allow 0.0 to 30.0 in steps of 0.1, independent of the input setup.
    ITEM_INFO.LimitParam.decMax = 30
    ITEM_INFO.LimitParam.decMin = 0
    ITEM_INFO.LimitParam.decIncriment = 0.1
    ITEM_INFO.LimitParam.intDecimalPlaces = 1
    ITEM_INFO.EditValue.decParam = mdecValCT1
    RtnHS("CT1") = ITEM_INFO
    ' Cxx 入力信号
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' The second channel repeats the CI, CM, CT pattern with the "2" fields and keys.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxCI2
    RtnHS("CI2") = ITEM_INFO
    ' CMx
    ITEM_INFO.EditValue.decParam = mdecValCM2
    RtnHS("CM2") = ITEM_INFO
    ' CTx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ITEM_INFO.LimitParam.decMax = 30
    ITEM_INFO.LimitParam.decMin = 0
    ITEM_INFO.LimitParam.decIncriment = 0.1
    ITEM_INFO.LimitParam.intDecimalPlaces = 1
    ITEM_INFO.EditValue.decParam = mdecValCT2
    RtnHS("CT2") = ITEM_INFO

    Return RtnHS

  End Function

#End Region    ' "SEt12 用パラメータ"

#Region "SEt13 用パラメータ"

  ''' <summary>
  ''' Set13 設定パラメータを取得します
  ''' </summary>
  ''' <remarks></remarks>
  Public Function GetSEt13Param() As Hashtable

    Dim RtnHS As New Hashtable
    Dim ITEM_INFO As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = _
        SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init

    ' DIF
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' Array.Copy copies every element of mstrIdxDIF into the fresh strIdx array. The destination
    ' must be at least as long, or Array.Copy throws ArgumentException.
    Array.Copy(mstrIdxDIF, ITEM_INFO.EditValue.strIdx, mstrIdxDIF.Length)
    RtnHS("DIF") = ITEM_INFO
    ' DIP
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' DIP follows the same rule as DIF, with its length taken from mstrIdxDIP.
    Array.Copy(mstrIdxDIP, ITEM_INFO.EditValue.strIdx, mstrIdxDIP.Length)
    RtnHS("DIP") = ITEM_INFO

    Return RtnHS

  End Function

#End Region    ' "SEt13 用パラメータ"

#Region "SEt1x TIMERx 用パラメータ"

  ''' <summary>
  ''' Set1x TIMERx 設定パラメータを取得します
  ''' </summary>
  ''' <param name="intTimerNo">･･･ 0:TMx　1～8:TM1～TM8</param>
  ''' <remarks></remarks>
  Public Function GetSEt1xTImerxParam(ByVal intTimerNo As Integer) As Hashtable

    Dim intCnt As Integer
    Dim CmnBase As String()

    Dim RtnHS As New Hashtable
    Dim ITEM_INFO As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = _
        SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init

    ' Unlike the output method, intCnt is increased before each store after the first, so index 0
    ' belongs to TMx.
    intCnt = 0
    ' 各機能ブロック共通項目
    If intTimerNo = 0 Then
      ' Timer number 0 uses a fixed key set. Two of these keys, " HM" and " TC", begin with a
      ' space and must be looked up exactly as written.
      CmnBase = New String() {"TMF", " HM", "TSV", "ONT", "OFT" _
                                , " TC", "TIA"}
    Else
      ' Other timer numbers build keys from intTimerNo + 1. For example, intTimerNo = 3 gives
      ' "TM4", "HM4", "TS4", "ON4", "OF4", "TC4" and "TA4".
      CmnBase = New String() {"TM" & (intTimerNo + 1).ToString _
                                  , "HM" & (intTimerNo + 1).ToString _
                                  , "TS" & (intTimerNo + 1).ToString _
                                  , "ON" & (intTimerNo + 1).ToString _
                                  , "OF" & (intTimerNo + 1).ToString _
                                  , "TC" & (intTimerNo + 1).ToString _
                                  , "TA" & (intTimerNo + 1).ToString _
                                  }

    End If

    ' TMx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' TMx takes a single index from the per-timer array, which is indexed directly by intTimerNo,
    ' including 0.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxTMx(intTimerNo)
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    ' HMx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxHMx(intTimerNo)
    intCnt += 1
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    ' TSx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ITEM_INFO.LimitParam.decMax = 30
    ITEM_INFO.LimitParam.decMin = 0
    ITEM_INFO.LimitParam.decIncriment = 0.1
    ITEM_INFO.LimitParam.intDecimalPlaces = 1
    ' With IsInpType(-1) = 0, only mintValDP of 0 or 1 gives a usable range: 0–999 or 0–999.9.
    If IsInpType(-1) = 0 Then
      Select Case mintValDP
        Case 0
          ITEM_INFO.LimitParam.decMax = 999
          ITEM_INFO.LimitParam.decMin = 0
          ITEM_INFO.LimitParam.decIncriment = 1
          ITEM_INFO.LimitParam.intDecimalPlaces = 0
        Case 1
          ITEM_INFO.LimitParam.decMax = 999.9
          ITEM_INFO.LimitParam.decMin = 0
          ITEM_INFO.LimitParam.decIncriment = 0.1
          ITEM_INFO.LimitParam.intDecimalPlaces = 1
        ' Any other mintValDP gives zero limits and a zero increment.
        Case Else
          ITEM_INFO.LimitParam.decMax = 0
          ITEM_INFO.LimitParam.decMin = 0
          ITEM_INFO.LimitParam.decIncriment = 0
          ITEM_INFO.LimitParam.intDecimalPlaces = 0
      End Select
    Else
      ' Other input types scale by mintValDP. For example, mintValDP = 2 gives 0 to 99.99 in steps
      ' of 0.01.
      ITEM_INFO.LimitParam.decMax = 9999 * 10 ^ (0 - mintValDP)
      ITEM_INFO.LimitParam.decMin = 0
      ITEM_INFO.LimitParam.decIncriment = 10 ^ (0 - mintValDP)
      ITEM_INFO.LimitParam.intDecimalPlaces = mintValDP
    End If
    ITEM_INFO.EditValue.decParam = mdecValTSx(intTimerNo)
    intCnt += 1
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    ' ONx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' ONx copies the whole per-timer index array, so its length sets how many strIdx slots are
    ' filled.
    Array.Copy(mstrIdxONx(intTimerNo), ITEM_INFO.EditValue.strIdx, mstrIdxONx(intTimerNo).Length)
    intCnt += 1
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    ' OFx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' OFx copies its per-timer array in the same way as ONx.
    Array.Copy(mstrIdxOFx(intTimerNo), ITEM_INFO.EditValue.strIdx, mstrIdxOFx(intTimerNo).Length)
    intCnt += 1
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    ' TCx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' TCx allows whole numbers 0–99.
    ITEM_INFO.LimitParam.decMax = 99
    ITEM_INFO.LimitParam.decMin = 0
    ITEM_INFO.LimitParam.decIncriment = 1
    ITEM_INFO.LimitParam.intDecimalPlaces = 0
    ITEM_INFO.EditValue.decParam = mdecValTCx(intTimerNo)
    intCnt += 1
    RtnHS(CmnBase(intCnt)) = ITEM_INFO
    ' TAx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' TAx carries a string value in strParam and has no numeric limits.
    ITEM_INFO.EditValue.strParam = mstrValTAx(intTimerNo)
    intCnt += 1
    ' This is the seventh and last key, matching the seven entries of CmnBase.
    RtnHS(CmnBase(intCnt)) = ITEM_INFO

    Return RtnHS

  End Function

#End Region    ' "SEt1x TIMERx 用パラメータ"

#Region "SEt17 用パラメータ"

  ''' <summary>
  ''' Set17 設定パラメータを取得します
  ''' </summary>
  ''' <remarks></remarks>
  Public Function GetSEt17Param() As Hashtable

    Dim RtnHS As New Hashtable
    Dim ITEM_INFO As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = _
        SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init

    ' PRT
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' PRT holds one selection index.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxPRT
    RtnHS("PRT") = ITEM_INFO
    ' COMx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' COM takes four indexes, so mstrIdxCOM needs at least four elements.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxCOM(0)
    ITEM_INFO.EditValue.strIdx(1) = mstrIdxCOM(1)
    ITEM_INFO.EditValue.strIdx(2) = mstrIdxCOM(2)
    ITEM_INFO.EditValue.strIdx(3) = mstrIdxCOM(3)
    RtnHS("COM") = ITEM_INFO
    ' BPS
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxBPS
    RtnHS("BPS") = ITEM_INFO
    ' ADR
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' ADR allows whole numbers from 1 to 99; 0 is outside the range.
    ITEM_INFO.LimitParam.decMax = 99
    ITEM_INFO.LimitParam.decMin = 1
    ITEM_INFO.LimitParam.decIncriment = 1
    ITEM_INFO.LimitParam.intDecimalPlaces = 0
    ITEM_INFO.EditValue.decParam = mdecValADR
    RtnHS("ADR") = ITEM_INFO
    ' AWT
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' AWT allows whole numbers 0–250.
    ITEM_INFO.LimitParam.decMax = 250
    ITEM_INFO.LimitParam.decMin = 0
    ITEM_INFO.LimitParam.decIncriment = 1
    ITEM_INFO.LimitParam.intDecimalPlaces = 0
    ITEM_INFO.EditValue.decParam = mdecValAWT
    RtnHS("AWT") = ITEM_INFO
    ' MOD
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' MOD holds a single selection index.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxMOD
    RtnHS("MOD") = ITEM_INFO

    Return RtnHS

  End Function

#End Region    ' "SEt17 用パラメータ"

#Region "SEt18 用パラメータ"

  ''' <summary>
  ''' Set18 設定パラメータを取得します
  ''' </summary>
  ''' <remarks></remarks>
  Public Function GetSEt18Param() As Hashtable

    Dim RtnHS As New Hashtable
    Dim ITEM_INFO As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = _
        SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init

    ' NDS
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' NDS, ADL, ADM and ADH each hold one selection index in a freshly initialised record.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxNDS
    RtnHS("NDS") = ITEM_INFO
    ' ADL
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxADL
    RtnHS("ADL") = ITEM_INFO
    ' ADM
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxADM
    RtnHS("ADM") = ITEM_INFO
    ' ADH
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxADH
    RtnHS("ADH") = ITEM_INFO
    ' PVC
    Select Case IsInpEvt(-1)
      ' PVC is filled without a new Init, so its record keeps the ADH selection index, and only
      ' the four limits and decParam are overwritten.
      Case 0
        If mintValDP = 0 Then
          ITEM_INFO.LimitParam.decMax = 999
          ITEM_INFO.LimitParam.decMin = 0
          ITEM_INFO.LimitParam.decIncriment = 1
          ITEM_INFO.LimitParam.intDecimalPlaces = 0
        Else
          ITEM_INFO.LimitParam.decMax = 999.9
          ITEM_INFO.LimitParam.decMin = 0
          ITEM_INFO.LimitParam.decIncriment = 0.1
          ITEM_INFO.LimitParam.intDecimalPlaces = 1
        End If
      Case 1      '' '' 未検証
        ' Case 1 fixes PVC at whole numbers 0–999, whatever mintValDP is.
        ITEM_INFO.LimitParam.decMax = 999
        ITEM_INFO.LimitParam.decMin = 0
        ITEM_INFO.LimitParam.decIncriment = 1
        ITEM_INFO.LimitParam.intDecimalPlaces = 0
      Case 2      '' '' 未検証
        ' For example, mintValDP = 1 gives 0 to 999.9 in steps of 0.1.
        ITEM_INFO.LimitParam.decMax = 9999 * 10 ^ (0 - mintValDP)
        ITEM_INFO.LimitParam.decMin = 0
        ITEM_INFO.LimitParam.decIncriment = 10 ^ (0 - mintValDP)
        ITEM_INFO.LimitParam.intDecimalPlaces = mintValDP
      Case Else
        ' Here the fallback is a wide integer range of ±99999, unlike the zero-width fallback used
        ' for the output limits.
        ITEM_INFO.LimitParam.decMax = 99999
        ITEM_INFO.LimitParam.decMin = -99999
        ITEM_INFO.LimitParam.decIncriment = 1
        ITEM_INFO.LimitParam.intDecimalPlaces = 0
    End Select
    ITEM_INFO.EditValue.decParam = mdecValPVC
    RtnHS("PVC") = ITEM_INFO
    ' E1D
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' E1D through E4D each carry one selection index from their own field.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxE1D
    RtnHS("E1D") = ITEM_INFO
    '  E2D
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxE2D
    RtnHS("E2D") = ITEM_INFO
    '  E3D
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxE3D
    RtnHS("E3D") = ITEM_INFO
    '  E4D
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxE4D
    RtnHS("E4D") = ITEM_INFO
    ' BLD
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' BLD and RES each carry a single selection index.
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxBLD
    RtnHS("BLD") = ITEM_INFO
    ' RES
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ITEM_INFO.EditValue.strIdx(0) = mstrIdxRES
    RtnHS("RES") = ITEM_INFO
    ' PAS
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' PAS holds a string value in strParam and has no limits.
    ITEM_INFO.EditValue.strParam = mstrValPAS
    RtnHS("PAS") = ITEM_INFO

    Return RtnHS

  End Function

#End Region    ' "SEt18 用パラメータ"

#Region "SEt19 用パラメータ"

  ''' <summary>
  ''' Set19 設定パラメータを取得します
  ''' </summary>
  ''' <remarks></remarks>
  Public Function GetSEt19Param() As Hashtable

    Dim intCnt As Integer
    Dim CmnBase As String()
    Dim RtnHS As New Hashtable
    Dim ITEM_INFO As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = _
        SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init

    ' 各機能ブロック共通項目
    CmnBase = New String() {"PR1" _
                            , "PR2" _
                            , "PR3" _
                            , "PR4" _
                            , "PR5" _
                            , "PR6" _
                            , "PR7" _
                            , "PR8" _
                            , "PR9" _
                            , "PRA" _
                            , "PRB" _
                            , "PRC" _
                            , "PRD" _
                            , "PRE" _
                            , "PRF" _
                            , "PRG"}

    ' PRx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' Walks the sixteen keys PR1–PR9 and PRA–PRG in order, reading mstrValPRx at the same index,
    ' so that array needs at least sixteen elements. One record is reused, and only strParam
    ' changes between entries.
    For intCnt = 0 To CmnBase.Length - 1
      ITEM_INFO.EditValue.strParam = mstrValPRx(intCnt)
      RtnHS(CmnBase(intCnt)) = ITEM_INFO
    Next intCnt

    ' The table has one entry per key, sixteen in all.
    Return RtnHS

  End Function

#End Region    ' "SEt19 用パラメータ"

#Region "SEt20 用パラメータ"

  ''' <summary>
  ''' Set20 設定パラメータを取得します
  ''' </summary>
  ''' <remarks></remarks>
  Public Function GetSEt20Param() As Hashtable

    Dim intCnt As Integer
    Dim CmnBase As String()

    Dim RtnHS As New Hashtable
    Dim ITEM_INFO As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = _
        SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init

    ' 各機能ブロック共通項目
    CmnBase = New String() {"B01" _
                            , "B02" _
                            , "B03" _
                            , "B04" _
                            , "B05" _
                            , "B06" _
                            , "B07" _
                            , "B08" _
                            , "B09" _
                            , "B10" _
                            , "B11" _
                            , "B12" _
                            , "B13" _
                            , "B14" _
                            , "B15" _
                            , "B16"}

    ' Bxx
    ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
    ' Fills B01–B16 in the same way, pairing key position i with mstrValBxx(i). Only strParam
    ' changes on the shared record.
    For intCnt = 0 To CmnBase.Length - 1
      ITEM_INFO.EditValue.strParam = mstrValBxx(intCnt)
      RtnHS(CmnBase(intCnt)) = ITEM_INFO
    Next intCnt

    ' The table has sixteen entries, each carrying a string value and no numeric limits.
    Return RtnHS

  End Function

#End Region    ' "SEt20 用パラメータ"

End Class
