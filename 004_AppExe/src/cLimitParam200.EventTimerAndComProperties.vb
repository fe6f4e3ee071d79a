' Holds the settings shown in the parameter dialogs as private arrays and scalars, each exposed
' through a Get/Set property. Every getter reads the backing field directly, and every setter
' writes only when the new value differs from the stored one. Per-output, per-timer and per-combo
' settings are indexed properties over arrays or arrays of arrays, so the caller's indexes must
' lie within the stored bounds. IdxDIF also recomputes AllDIFTo2 from the whole DIF array, and
' ValBxx raises OnRefleshBank. BnkINP1 rescales every affected set value in mdecValSSx, and may
' lower per-bank decimal points through BnkDP, before it replaces the stored bank input array.
Imports SystemDef.SystemDefWrap
Imports System.Runtime.InteropServices


Partial Public Class cLimitParam200
    Implements ICloneable

    '//Rs232C Ver.2設定表示用データ
    '//変数

    '//プロパティ
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxEx1（Get/Set)
    '機能：エクスターナル１スイッチ動作対象の設定
    'パラメータ：intOutNo  I/ ：アウトプットインデックス
    '　　　　　　intCboNo  I/ ：コンボボックスインデックス
    '　　　　　　strIdxEx1 I/O：外部スイッチ1コンボボックスインデックス
    '-----------------------------------------------------------------------------
    Public Property [IdxEx1](ByVal intOutNo As Integer, ByVal intCboNo As Integer) As String
        Get
            ' Assigning to the property's own name inside Get sets the return value in VB, so this
            ' does not recurse. The first index picks the output and the second the combo box
            ' within it. An index past either bound, or an output whose inner array is Nothing,
            ' throws instead of returning a default.
            IdxEx1 = mstrIdxEx1(intOutNo)(intCboNo)
        End Get
        Set(ByVal Value As String)
            ' VB string <> treats Nothing and "" as equal, so writing "" over an entry that is
            ' Nothing keeps it Nothing. The compare-then-assign guard has an observable effect
            ' only in the setters that do more than store (IdxDIF, ValBxx, BnkINP1).
            If mstrIdxEx1(intOutNo)(intCboNo) <> Value Then
                mstrIdxEx1(intOutNo)(intCboNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValExH（Get/Set)
    '機能：パラメータ表示ダイアログのプロパティ Value Ex1 High
    'パラメータ：intOutNo   I/ ：アウトプットインデックス
    '　　　　　　decValExH I/O：Exスイッチ１の最高レンジ
    '-----------------------------------------------------------------------------
    Public Property [ValExH](ByVal intOutNo As Integer) As Decimal
        Get
            ' One Decimal per output, read by index with no bound check beyond the array's own.
            ValExH = mdecValExH(intOutNo)
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal <> compares numeric value and ignores scale, so setting 5.00 over a stored
            ' 5.0 skips the assignment and the field keeps its one-digit scale. This shows if the
            ' value is later formatted with ToString.
            If mdecValExH(intOutNo) <> Value Then
                mdecValExH(intOutNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValExL（Get/Set)
    '機能：パラメータ表示ダイアログのプロパティ Value Ex1 Low
    'パラメータ：intOutNo   I/ ：アウトプットインデックス
    '　　　　　　decValExL I/O：Exスイッチ１の最低レンジ
    '-----------------------------------------------------------------------------
    Public Property [ValExL](ByVal intOutNo As Integer) As Decimal
        Get
            ' ValExL and ValExH are separate arrays, and nothing here checks that the low value
            ' stays at or below the high one for the same output; any such ordering is left to the
            ' caller.
            ValExL = mdecValExL(intOutNo)
        End Get
        Set(ByVal Value As Decimal)
            If mdecValExL(intOutNo) <> Value Then
                mdecValExL(intOutNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValExC（Get/Set)
    '機能：パラメータ表示ダイアログのプロパティ Value Ex1 Counter
    'パラメータ：intOutNo   I/ ：アウトプットインデックス
    '　　　　　　decValExC I/O：ExスイッチCounter
    '-----------------------------------------------------------------------------
    Public Property [ValExC](ByVal intOutNo As Integer) As Decimal
        Get
            ValExC = mdecValExC(intOutNo)
        End Get
        Set(ByVal Value As Decimal)
            If mdecValExC(intOutNo) <> Value Then
                mdecValExC(intOutNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValExT（Get/Set)
    '機能：パラメータ表示ダイアログのプロパティ Value Ex1 Periodの設定
    'パラメータ：intOutNo  I/ ：アウトプットインデックス
    '　　　　　　decValExT I/O：Exスイッチ１のperiodの最低及び最高レンジ
    '-----------------------------------------------------------------------------
    Public Property [ValExT](ByVal intOutNo As Integer) As Decimal
        Get
            ' The period value is a single Decimal per output, held apart from the low, high and
            ' counter arrays, which share only the intOutNo index with it.
            ValExT = mdecValExT(intOutNo)
        End Get
        Set(ByVal Value As Decimal)
            If mdecValExT(intOutNo) <> Value Then
                mdecValExT(intOutNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxEx2（Get/Set)
    '機能：エクスターナル２スイッチ動作対象の設定
    'パラメータ：intOutNo  I/ ：アウトプットインデックス
    '　　　　　　intCboNo  I/ ：コンボボックスインデックス
    '　　　　　　strIdxEx2 I/O：外部スイッチ２のコンボボックスインデックス
    '-----------------------------------------------------------------------------
    Public Property [IdxEx2](ByVal intOutNo As Integer, ByVal intCboNo As Integer) As String
        Get
            ' Same two-level layout as IdxEx1: the outer index is the output and the inner one the
            ' combo box. The Ex1 to Ex4 targets live in four independent arrays.
            IdxEx2 = mstrIdxEx2(intOutNo)(intCboNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxEx2(intOutNo)(intCboNo) <> Value Then
                mstrIdxEx2(intOutNo)(intCboNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxEx3（Get/Set)
    '機能：エクスターナル３スイッチ動作対象の設定
    'パラメータ：intOutNo  I/ ：アウトプットインデックス
    '　　　　　　intCboNo  I/ ：コンボボックスインデックス
    '　　　　　　strIdxEx3 I/O：外部スイッチ３のコンボボックスインデックス
    '-----------------------------------------------------------------------------
    Public Property [IdxEx3](ByVal intOutNo As Integer, ByVal intCboNo As Integer) As String
        Get
            IdxEx3 = mstrIdxEx3(intOutNo)(intCboNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxEx3(intOutNo)(intCboNo) <> Value Then
                mstrIdxEx3(intOutNo)(intCboNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxEx4（Get/Set)
    '機能：エクスターナル４スイッチ動作対象の設定
    'パラメータ：intOutNo  I/ ：アウトプットインデックス
    '　　　　　　intCboNo  I/ ：コンボボックスインデックス
    '　　　　　　strIdxEx4 I/O：外部スイッチ４のコンボボックスインデックス
    '-----------------------------------------------------------------------------
    Public Property [IdxEx4](ByVal intOutNo As Integer, ByVal intCboNo As Integer) As String
        Get
            IdxEx4 = mstrIdxEx4(intOutNo)(intCboNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxEx4(intOutNo)(intCboNo) <> Value Then
                mstrIdxEx4(intOutNo)(intCboNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxExP（Get/Set)
    '機能：外部スイッチのPUSH-ON動作対象の設定(Ex1〜Ex4まで)
    'パラメータ：intOutNo  I/ ：アウトプットインデックス
    '　　　　　　strIdxExP I/O：コンボボックスのアイテムインデックス
    '-----------------------------------------------------------------------------
    Public Property [IdxExP](ByVal intOutNo As Integer) As String
        Get
            ' Unlike IdxEx1 to IdxEx4, this is a single level: one string per output covering the
            ' push-on target for all four external switches.
            IdxExP = mstrIdxExP(intOutNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxExP(intOutNo) <> Value Then
                mstrIdxExP(intOutNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxTRx（Get/Set)
    '機能：外部T/R入力の設定
    'パラメータ：intOutNo  I/ ：アウトプットインデックス
    '　　　　　　intCboNo  I/ ：コンボボックスインデックス
    '　　　　　　strIdxTRx I/O: T/R入力のコンボボックスインデックス
    '-----------------------------------------------------------------------------
    Public Property [IdxTRx](ByVal intOutNo As Integer, ByVal intCboNo As Integer) As String
        Get
            ' Two-level like the external switch targets, so each output holds its own list of T/R
            ' input selections, indexed by combo number.
            IdxTRx = mstrIdxTRx(intOutNo)(intCboNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxTRx(intOutNo)(intCboNo) <> Value Then
                mstrIdxTRx(intOutNo)(intCboNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValTHx（Get/Set)
    '機能：外部T/R入力でＨＯＬＤの場合の設定
    'パラメータ：intOutNo I/ ：アウトプットインデックス
    '　　　　　　decValTHx I/O：外部T/R入力でＨＯＬＤの場合の設定
    '-----------------------------------------------------------------------------
    Public Property [ValTHx](ByVal intOutNo As Integer) As Decimal
        Get
            ' The hold and log values for the T/R input are separate per-output Decimal arrays,
            ' independent of which T/R selection IdxTRx holds.
            ValTHx = mdecValTHx(intOutNo)
        End Get
        Set(ByVal Value As Decimal)
            If mdecValTHx(intOutNo) <> Value Then
                mdecValTHx(intOutNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValTLx（Get/Set)
    '機能：外部T/R入力でＬＯＧの場合の設定
    'パラメータ：intOutNo I/ ：アウトプットインデックス
    '　　　　　　decValTLx  I/O: 外部T/R入力でＬＯＧの場合の設定
    '-----------------------------------------------------------------------------
    Public Property [ValTLx](ByVal intOutNo As Integer) As Decimal
        Get
            ValTLx = mdecValTLx(intOutNo)
        End Get
        Set(ByVal Value As Decimal)
            If mdecValTLx(intOutNo) <> Value Then
                mdecValTLx(intOutNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxCI1（Get/Set)
    '機能：計数カウンタ入力のタイプの設定
    'パラメータ：strIdxCI1　 I/O：計数カウンタ入力のタイプ
    '-----------------------------------------------------------------------------
    Public Property [IdxCI1]() As String
        Get
            ' Counter input 1 uses plain scalar fields, so IdxCI1, ValCM1 and ValCT1 hold one
            ' value each for the whole instance and take no index.
            IdxCI1 = mstrIdxCI1
        End Get
        Set(ByVal Value As String)
            If mstrIdxCI1 <> Value Then
                mstrIdxCI1 = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValCM1（Get/Set)
    '機能：計数カウンタでモードがSEL(CrossDetect)の場合のピーク値の設定
    'パラメータ：decValCM1 I/O：ピーク値の設定
    '-----------------------------------------------------------------------------
    Public Property [ValCM1]() As Decimal
        Get
            ' ValCM1 and ValCT1 are stored and returned whatever IdxCI1 holds; nothing here clears
            ' them when the input type is not the one they apply to.
            ValCM1 = mdecValCM1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValCM1 <> Value Then
                mdecValCM1 = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValCT1（Get/Set)
    '機能：計数カウンタ入力でTYPEがSEL(CrossDetect)の場合のチャタリング無視期間は設定
    'パラメータ：decValCT1 I/O：チャタリング幅の設定
    '-----------------------------------------------------------------------------
    Public Property [ValCT1]() As Decimal
        Get
            ValCT1 = mdecValCT1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValCT1 <> Value Then
                mdecValCT1 = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxCI2（Get/Set)
    '機能：計数カウンタ入力のタイプの設定
    'パラメータ：strIdxCI2 I/O：計数カウンタ入力のタイプ
    '-----------------------------------------------------------------------------
    Public Property [IdxCI2]() As String
        Get
            ' Counter input 2 mirrors counter input 1 with its own scalar fields, so changing one
            ' counter never touches the other.
            IdxCI2 = mstrIdxCI2
        End Get
        Set(ByVal Value As String)
            If mstrIdxCI2 <> Value Then
                mstrIdxCI2 = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValCM2（Get/Set)
    '機能：計数カウンタ入力でTYPEがSEL(CrossDetect)の場合のピーク値の設定
    'パラメータ：decValCM2 I/O：ピーク値の設定
    '-----------------------------------------------------------------------------
    Public Property [ValCM2]() As Decimal
        Get
            ValCM2 = mdecValCM2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValCM2 <> Value Then
                mdecValCM2 = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValCt2（Get/Set)
    '機能：計数カウンタ入力でTYPEがSEL(CrossDetect)の場合のチャタリング無視期間は
    'パラメータ：decValCT2 I/O：チャタリング幅の設定
    '-----------------------------------------------------------------------------
    Public Property [ValCt2]() As Decimal
        Get
            ' ValCt2 reads and writes mdecValCT2; VB names are case-insensitive, so the mixed
            ' casing of the property name has no effect.
            ValCt2 = mdecValCT2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValCT2 <> Value Then
                mdecValCT2 = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxDIF（Get/Set)
    '機能：ディファレンシャルモードON/OFFの設定
    'パラメータ：intCboNo  I/ ：コンボボックスインデックス
    '　　　　　　strIdxDIF I/O：ディファレンシャルモードON/OFFの設定
    '-----------------------------------------------------------------------------
    Public Property [IdxDIF](ByVal intCboNo As Integer) As String
        Get
            ' One DIF setting per combo index, returned as stored.
            IdxDIF = mstrIdxDIF(intCboNo)
        End Get
        Set(ByVal Value As String)
            ' AllDIFTo2 is refreshed only inside this branch. A write that leaves the entry
            ' unchanged, or any change made to mstrIdxDIF without going through this property,
            ' leaves the flag as it was.
            If mstrIdxDIF(intCboNo) <> Value Then
                mstrIdxDIF(intCboNo) = Value
                ' The flag is derived from the entire array, not just slot intCboNo. Array.IndexOf
                ' finds the first exact "2" anywhere, so with entries {"0","2","1"} the flag is
                ' True, and it goes back to False only once no entry holds "2". Despite its name,
                ' it means at least one entry is "2".
                If Array.IndexOf(mstrIdxDIF, "2") <> -1 Then
                    AllDIFTo2 = True
                Else
                    AllDIFTo2 = False
                End If
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxDIP（Get/Set)
    '機能：デジタルインプットキーに対する動作設定
    'パラメータ：intCboNo  I/ ：コンボボックスインデックス
    '　　　　　　strIdxDIP I/O：デジタルインプットキーに対する動作設定
    '-----------------------------------------------------------------------------
    Public Property [IdxDIP](ByVal intCboNo As Integer) As String
        Get
            ' One entry per digital input key, indexed by combo number. Unlike IdxDIF just above,
            ' a change here recomputes no derived flag.
            IdxDIP = mstrIdxDIP(intCboNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxDIP(intCboNo) <> Value Then
                mstrIdxDIP(intCboNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxTMx（Get/Set)
    '機能：タイマーX時間の設定
    'パラメータ：intTmrNo I/ ：タイマーインデックス
    '　　　　　　strIdxTMx  I/O：タイマーX時間の設定
    '-----------------------------------------------------------------------------
    Public Property [IdxTMx](ByVal intTmrNo As Integer) As String
        Get
            ' Timer settings are indexed by timer number. IdxTMx, IdxHMx, ValTSx, ValTCx and
            ' ValTAx each keep their own array, indexed by the same intTmrNo.
            IdxTMx = mstrIdxTMx(intTmrNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxTMx(intTmrNo) <> Value Then
                mstrIdxTMx(intTmrNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxHMx（Get/Set)
    '機能：繰り返しのON/OFFの設定
    'パラメータ：intTmrNo I/ ：タイマーインデックス
    '　　　　　　strIdxHMx  I/O：繰り返しのON/OFFの設定
    '-----------------------------------------------------------------------------
    Public Property [IdxHMx](ByVal intTmrNo As Integer) As String
        Get
            IdxHMx = mstrIdxHMx(intTmrNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxHMx(intTmrNo) <> Value Then
                mstrIdxHMx(intTmrNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValTSx（Get/Set)
    '機能：タイマーXのディレイタイムの設定
    'パラメータ：intTmrNo I/ ：タイマーインデックス
    '　　　　　　decValTSx  I/O：タイマーXのディレイタイムの設定
    '-----------------------------------------------------------------------------
    Public Property [ValTSx](ByVal intTmrNo As Integer) As Decimal
        Get
            ValTSx = mdecValTSx(intTmrNo)
        End Get
        Set(ByVal Value As Decimal)
            If mdecValTSx(intTmrNo) <> Value Then
                mdecValTSx(intTmrNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxONx（Get/Set)
    '機能：アウトプットに対してのＯＮ動作の設定
    'パラメータ：intTmrNo I/ ：タイマーインデックス
    '　　　　　　intCboNo  I / ：コンボボックスインデックス
    '　　　　　　deczIdxONx I/ O : OUT にオンとなる事象の設定
    '-----------------------------------------------------------------------------
    Public Property [IdxONx](ByVal intTmrNo As Integer, ByVal intCboNo As Integer) As String
        Get
            ' ONx and OFx are two-level, timer first and combo box second, so each timer carries
            ' its own list of on-conditions and off-conditions read and written one entry at a
            ' time.
            IdxONx = mstrIdxONx(intTmrNo)(intCboNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxONx(intTmrNo)(intCboNo) <> Value Then
                mstrIdxONx(intTmrNo)(intCboNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxOFx（Get/Set)
    '機能：アウトプットに対してのOFF動作の設定
    'パラメータ：intTmrNo I/ ：タイマーインデックス
    '　　　　　　intCboNo  I / ：コンボボックスインデックス
    '　　　　　　deczIdxOFx I / O : OUT にオフとなる事象の設定
    '-----------------------------------------------------------------------------
    Public Property [IdxOFx](ByVal intTmrNo As Integer, ByVal intCboNo As Integer) As String
        Get
            IdxOFx = mstrIdxOFx(intTmrNo)(intCboNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxOFx(intTmrNo)(intCboNo) <> Value Then
                mstrIdxOFx(intTmrNo)(intCboNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValTCx（Get/Set)
    '機能：タイマーの時間の設定
    'パラメータ：intTmrNo I/ ：タイマーインデックス
    '　　　　　　decValTCx  I/O：タイマーの時間の設定
    '-----------------------------------------------------------------------------
    Public Property [ValTCx](ByVal intTmrNo As Integer) As Decimal
        Get
            ValTCx = mdecValTCx(intTmrNo)
        End Get
        Set(ByVal Value As Decimal)
            ' The timer time is a Decimal, so, as with the other Decimal setters, a value equal in
            ' number but written with different trailing zeros does not replace the stored one.
            If mdecValTCx(intTmrNo) <> Value Then
                mdecValTCx(intTmrNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValTAx（Get/Set)
    '機能：タイマー機能動作のプリセットの設定
    'パラメータ：intTmrNo I/ ：タイマーインデックス
    '　　　　　　strValTAx  I/O：タイマー機能動作のプリセットの設定
    '-----------------------------------------------------------------------------
    Public Property [ValTAx](ByVal intTmrNo As Integer) As String
        Get
            ' ValTAx is held as a String while its neighbouring timer values are Decimal. The
            ' change test is therefore textual: "1" and "1.0" count as different and both are
            ' stored as given.
            ValTAx = mstrValTAx(intTmrNo)
        End Get
        Set(ByVal Value As String)
            If mstrValTAx(intTmrNo) <> Value Then
                mstrValTAx(intTmrNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxPRT（Get/Set)
    '機能：プリント機能設定の設定
    'パラメータ：strIdxPRT I / O : プリント機能設定の設定
    '-----------------------------------------------------------------------------
    Public Property [IdxPRT]() As String
        Get
            IdxPRT = mstrIdxPRT
        End Get
        Set(ByVal Value As String)
            If mstrIdxPRT <> Value Then
                mstrIdxPRT = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxCOM（Get/Set)
    '機能：通信設定の設定
    'パラメータ：intIdx　　　 I / : コンボボックスインデックス
    '　　　　　　strIdxCOM I/O：通信設定の設定
    '-----------------------------------------------------------------------------
    Public Property [IdxCOM](ByVal intIdx As Integer) As String
        Get
            ' The communication settings combine one indexed array, IdxCOM by intIdx, with scalar
            ' fields for the rest, so only this one needs a valid index.
            IdxCOM = mstrIdxCOM(intIdx)
        End Get
        Set(ByVal Value As String)
            If mstrIdxCOM(intIdx) <> Value Then
                mstrIdxCOM(intIdx) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxBPS（Get/Set)
    '機能：マーキングスピード設定の設定
    'パラメータ：strIdxBPS  I/O：マーキングスピード設定の設定
    '-----------------------------------------------------------------------------
    Public Property [IdxBPS]() As String
        Get
            IdxBPS = mstrIdxBPS
        End Get
        Set(ByVal Value As String)
            If mstrIdxBPS <> Value Then
                mstrIdxBPS = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValADR（Get/Set)
    '機能：通信設定のアドレス設定
    'パラメータ：decValADR  I/O：通信設定のアドレス設定
    '-----------------------------------------------------------------------------
    Public Property [ValADR]() As Decimal
        Get
            ' The address is a Decimal with no range or whole-number check here, so a fractional
            ' or negative value is stored as given.
            ValADR = mdecValADR
        End Get
        Set(ByVal Value As Decimal)
            If mdecValADR <> Value Then
                mdecValADR = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValAWT（Get/Set)
    '機能：通信設定のウェイト設定
    'パラメータ：decValAWT   I/O ：通信設定のウェイト設定
    '-----------------------------------------------------------------------------
    Public Property [ValAWT]() As Decimal
        Get
            ' The wait value is likewise stored as any Decimal with no bounds applied by this
            ' setter.
            ValAWT = mdecValAWT
        End Get
        Set(ByVal Value As Decimal)
            If mdecValAWT <> Value Then
                mdecValAWT = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxMOD（Get/Set)
    '機能：通信設定のモード設定
    'パラメータ：strIdxMOD I / O : 通信設定のモード設定
    '-----------------------------------------------------------------------------
    Public Property [IdxMOD]() As String
        Get
            IdxMOD = mstrIdxMOD
        End Get
        Set(ByVal Value As String)
            If mstrIdxMOD <> Value Then
                mstrIdxMOD = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxNDS（Get/Set)
    '機能：通信設定の小数点設定
    'パラメータ：strIdxNDS　　 I/ ：通信設定の小数点設定
    '-----------------------------------------------------------------------------
    Public Property [IdxNDS]() As String
        Get
            ' Decimal-point setting kept as a string selection, not a number; callers convert it
            ' where they need a count.
            IdxNDS = mstrIdxNDS
        End Get
        Set(ByVal Value As String)
            If mstrIdxNDS <> Value Then
                mstrIdxNDS = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxADL（Get/Set)
    '機能：アナログ特性テーブルのスルーレートの設定
    'パラメータ：strIdxADL I / O : アナログ特性テーブルのスルーレートの設定
    '-----------------------------------------------------------------------------
    Public Property [IdxADL]() As String
        Get
            IdxADL = mstrIdxADL
        End Get
        Set(ByVal Value As String)
            If mstrIdxADL <> Value Then
                mstrIdxADL = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxADM（Get/Set)
    '機能：アナログ特性テーブルのモードの設定
    'パラメータ：strIdxADM I / O : アナログ特性テーブルのモードの設定
    '-----------------------------------------------------------------------------
    Public Property [IdxADM]() As String
        Get
            IdxADM = mstrIdxADM
        End Get
        Set(ByVal Value As String)
            If mstrIdxADM <> Value Then
                mstrIdxADM = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxADH（Get/Set)
    '機能：アナログ特性テーブルのバックライトの設定
    'パラメータ：strIdxADH I / O：アナログ特性テーブルのバックライトの設定
    '-----------------------------------------------------------------------------
    Public Property [IdxADH]() As String
        Get
            IdxADH = mstrIdxADH
        End Get
        Set(ByVal Value As String)
            If mstrIdxADH <> Value Then
                mstrIdxADH = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValPVC（Get/Set)
    '機能：アナログ特性テーブルのピーク値設定
    'パラメータ：decPVC I/O ： アナログ特性テーブルのピーク値設定
    '-----------------------------------------------------------------------------
    Public Property [ValPVC]() As Decimal
        Get
            ValPVC = mdecValPVC
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPVC <> Value Then
                mdecValPVC = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxE1D（Get/Set)
    '機能：アナログアウトプット出力のタイプの設定
    'パラメータ：strIdxE1D I/ O : AnalogーOUT1の設定
    '-----------------------------------------------------------------------------
    Public Property [IdxE1D]() As String
        Get
            ' Analogue outputs 1 to 4 are four separate scalar fields rather than one array, so
            ' code that walks all analogue outputs has to name each property.
            IdxE1D = mstrIdxE1D
        End Get
        Set(ByVal Value As String)
            If mstrIdxE1D <> Value Then
                mstrIdxE1D = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxE2D（Get/Set)
    '機能：アナログアウトプット出力のタイプの設定
    'パラメータ：strIdxE2D I / O : AnalogーOUT2の設定
    '-----------------------------------------------------------------------------
    Public Property [IdxE2D]() As String
        Get
            IdxE2D = mstrIdxE2D
        End Get
        Set(ByVal Value As String)
            If mstrIdxE2D <> Value Then
                mstrIdxE2D = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxE3D（Get/Set)
    '機能：アナログアウトプット出力のタイプの設定
    'パラメータ：strIdxE3D I / O : AnalogーOUT3の設定
    '-----------------------------------------------------------------------------
    Public Property [IdxE3D]() As String
        Get
            IdxE3D = mstrIdxE3D
        End Get
        Set(ByVal Value As String)
            If mstrIdxE3D <> Value Then
                mstrIdxE3D = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxE4D（Get/Set)
    '機能：アナログアウトプット出力のタイプの設定
    'パラメータ：strIdxE4D I / O : AnalogーOUT4の設定
    '-----------------------------------------------------------------------------
    Public Property [IdxE4D]() As String
        Get
            IdxE4D = mstrIdxE4D
        End Get
        Set(ByVal Value As String)
            If mstrIdxE4D <> Value Then
                mstrIdxE4D = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxBLD（Get/Set)
    '機能：EL-BLのディミング設定
    'パラメータ：strIdxBLD I / O : EL-BLのディミング設定
    '-----------------------------------------------------------------------------
    Public Property [IdxBLD]() As String
        Get
            IdxBLD = mstrIdxBLD
        End Get
        Set(ByVal Value As String)
            If mstrIdxBLD <> Value Then
                mstrIdxBLD = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：IdxRES（Get/Set)
    '機能：プリントエラー時の処理の設定
    'パラメータ：strIdxRES I / O : プリントエラー時の処理の設定
    '-----------------------------------------------------------------------------
    Public Property [IdxRES]() As String
        Get
            IdxRES = mstrIdxRES
        End Get
        Set(ByVal Value As String)
            If mstrIdxRES <> Value Then
                mstrIdxRES = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValPAS（Get/Set)
    '機能：セットアップロック解除時のパスワードの設定
    'パラメータ：strValPAS I / O : セットアップロック解除時のパスワードの設定
    '-----------------------------------------------------------------------------
    Public Property [ValPAS]() As String
        Get
            ' The setup-unlock password is held and compared as an ordinary string. The setter
            ' applies no format or length check of its own.
            ValPAS = mstrValPAS
        End Get
        Set(ByVal Value As String)
            If mstrValPAS <> Value Then
                mstrValPAS = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValPRx（Get/Set)
    '機能：バンク切り換えのパスワードの設定
    'パラメータ：intCboNo　　　 I/ ：コンボボックスインデックス
    '　　　　　　strValPRx I / O : バンク切り換えのパスワードの設定
    '-----------------------------------------------------------------------------
    Public Property [ValPRx](ByVal intCboNo As Integer) As String
        Get
            ' One bank-switch password per combo index. intCboNo must lie within mstrValPRx, or
            ' the access throws.
            ValPRx = mstrValPRx(intCboNo)
        End Get
        Set(ByVal Value As String)
            If mstrValPRx(intCboNo) <> Value Then
                mstrValPRx(intCboNo) = Value
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：ValBxx（Get/Set)
    '機能：バンク名称の設定
    'パラメータ：intCboNo　　　 I/ ：コンボボックスインデックス
    '　　　　　　strValBxx I/O：バンク名称の設定
    '-----------------------------------------------------------------------------
    Public Property [ValBxx](ByVal intCboNo As Integer) As String
        Get
            ValBxx = mstrValBxx(intCboNo)
        End Get
        Set(ByVal Value As String)
            ' OnRefleshBank is raised after the new name is stored and only when it differs. A
            ' handler that reads ValBxx therefore sees the new name, and assigning the same name
            ' again raises no second event.
            If mstrValBxx(intCboNo) <> Value Then
                mstrValBxx(intCboNo) = Value
                RaiseEvent OnRefleshBank()
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------------
    'プロパティ名：BnkINP1（Get/Set)
    '機能：INP-1設定
    'パラメータ：intBnkINP1 I/O： INP-1設定
    '-----------------------------------------------------------------------------
    Public Property [BnkINP1]() As Integer()
        Get
            ' Returns the stored array itself, not a copy. A caller that edits its elements
            ' changes mintBnkINP1 directly, without the rescaling done in Set. The result may also
            ' be Nothing, which Set handles as a case of its own.
            BnkINP1 = mintBnkINP1

        End Get
        Set(ByVal Value As Integer())
            ' A helper instance is created on every set; it is used only for MathFix on values
            ' bound for a TC target.
            Dim lcsSysDef As New SystemDef.SystemDefWrap.cSystemDef

            ' An unchanged array returns at once, leaving mdecValSSx, BnkDP, mLastSSxDP and
            ' mintBnkINP1 untouched. Each rescale below therefore runs only on a real change.
            If IsIntArryEquals(mintBnkINP1, Value) = True Then Exit Property

            Dim intLoop As Integer
            ' Four cases follow, chosen by whether the old and new arrays are Nothing; where one
            ' side is Nothing, -1 is passed to IsInpType and IsInpEvt for that side. All of them
            ' run while the field still holds the old array. The new array reference itself is
            ' stored at the end, and when both sides are Nothing nothing is rescaled.
            If mintBnkINP1 IsNot Nothing AndAlso Value IsNot Nothing Then
                ' Walks every slot of mdecValSSx. mstrIdxSBx(intLoop) must parse as an integer
                ' (Integer.Parse throws otherwise) and give an index valid in both the old and new
                ' arrays; this is how a set-value slot is tied to its bank entry.
                For intLoop = 0 To mdecValSSx.Length - 1
                    Dim Idx As Integer = Integer.Parse(mstrIdxSBx(intLoop))
                    ' In this branch only slots whose bank entry actually changed are rescaled.
                    ' The two branches below rescale every slot.
                    If mintBnkINP1(Idx) <> Value(Idx) Then
                        Dim intDP As Integer
                        ' The decimal point in force for this bank comes from mintBnkDP when
                        ' per-bank decimal points exist; otherwise every slot shares mintValDP.
                        If mintBnkDP IsNot Nothing Then
                            intDP = mintBnkDP(Idx)
                        Else
                            intDP = Me.mintValDP
                        End If

                        'MODE1->MODE3−>MODE2のどれかに移動した場合
                        If Me.IsInpType(mintBnkINP1(Idx)) = cSystemDef.INP_TYPE.TC AndAlso _
                           intDP = 0 AndAlso _
                           Me.IsInpType(Value(Idx)) = cSystemDef.INP_TYPE.ANALOG Then
                            ' Moving between TC and ANALOG with zero decimal places shifts the
                            ' value one place. TC to ANALOG multiplies by 10 (25 becomes 250), and
                            ' ANALOG to TC multiplies by 0.1 (250 becomes 25.0). Any other decimal
                            ' point or type pair leaves the value alone at this step.
                            Me.mdecValSSx(intLoop) *= 10
                        ElseIf Me.IsInpType(mintBnkINP1(Idx)) = cSystemDef.INP_TYPE.ANALOG AndAlso _
                            intDP = 0 AndAlso _
                            Me.IsInpType(Value(Idx)) = cSystemDef.INP_TYPE.TC Then
                            Me.mdecValSSx(intLoop) *= 0.1
                        End If


                        'MODE2の入力の場合はEventを持たない
                        If Me.IsInpEvt(mintBnkINP1(Idx)) <> Me.IsInpEvt(Value(Idx)) Then

                            ' When the event mode changes, intDP is replaced by the target mode's
                            ' fixed decimal point: MODE1 gives 1, MODE2 gives 0 and MODE3 gives 3.
                            ' Any other result leaves intDP at the bank or shared value read
                            ' above.
                            Select Case Me.IsInpEvt(Value(Idx))
                                Case cLimitParam200.INPU_EVT.MODE1
                                    intDP = 1
                                Case cLimitParam200.INPU_EVT.MODE2
                                    intDP = 0
                                Case cLimitParam200.INPU_EVT.MODE3
                                    intDP = 3
                            End Select


                            '上限小数点とユーザー設定の小数点を確認
                            If mintBnkDP Is Nothing Then
                                'MODE1の場合
                                If Me.IsInpType(mintBnkINP1(Idx)) = cSystemDef.INP_TYPE.ANALOG Then
                                    '上限小数点とユーザー設定の小数点を比較
                                    If intDP < mintValDP Then
                                        ' With no per-bank decimal points and an ANALOG source,
                                        ' the value is scaled by 10^mintValDP and then by
                                        ' 10^-intDP, a net shift of mintValDP - intDP places. For
                                        ' example, mintValDP 2 and target intDP 1 turn 3.5 into
                                        ' 350 and then 35.
                                        Me.mdecValSSx(intLoop) *= 10 ^ mintValDP
                                        Me.mdecValSSx(intLoop) *= 10 ^ (0 - intDP)
                                    End If
                                End If

                                '現在の数値がMODE2またはユーザー定数の場合
                                '        mdecValSSx整数化
                                If Me.IsInpType(Value(Idx)) = cSystemDef.INP_TYPE.TC Then
                                    ' For a TC target, the value goes through MathFix only when
                                    ' the shared decimal point is zero; with mintValDP above zero
                                    ' it keeps its fraction.
                                    If mintValDP = 0 Then
                                        Me.mdecValSSx(intLoop) = lcsSysDef.MathFix(Me.mdecValSSx(intLoop))
                                    End If
                                Else
                                    'MODE1またはMODE3の場合
                                    If intDP < mintValDP Then
                                        ' For a non-TC target, a target decimal point below
                                        ' mintValDP multiplies by 10^-intDP: intDP 0 leaves the
                                        ' value as is and intDP 1 divides it by 10. This can
                                        ' follow the ANALOG-source shift on the same slot; with
                                        ' mintValDP 2 and intDP 1, 3.5 becomes 35 above and then
                                        ' 3.5 here.
                                        Me.mdecValSSx(intLoop) *= 10 ^ (0 - intDP)
                                    End If
                                End If
                            ElseIf intDP < mintBnkDP(Idx) Then
                                '        ＜＞ユーザー定数の変更(Bank入力あり)
                                Dim lngDP() As Integer
                                ' With per-bank decimal points, only a lower target decimal point
                                ' is written back. A fresh copy of mintBnkDP receives the new
                                ' entry, so the current array is not edited in place. A target
                                ' equal to or above the bank's present value leaves BnkDP
                                ' unchanged.
                                ReDim lngDP(mintBnkDP.Length - 1)
                                System.Array.Copy(mintBnkDP, lngDP, mintBnkDP.Length)
                                lngDP(Idx) = intDP
                                ' The whole array goes through the BnkDP property rather than the
                                ' field, so that property's setter runs for the new decimal
                                ' points.
                                Me.BnkDP = lngDP
                            End If

                        End If
                    End If
                Next intLoop
                '切り替え前NULLじゃない(MODE1)
            ElseIf mintBnkINP1 IsNot Nothing AndAlso Value Is Nothing Then
                ' Switching from per-bank inputs to none rescales every slot, whether or not its
                ' old entry would have mattered. Each old entry is compared with the no-bank side.
                For intLoop = 0 To mdecValSSx.Length - 1
                    Dim Idx As Integer = Integer.Parse(mstrIdxSBx(intLoop))
                    Dim intDP As Integer
                    If mintBnkDP IsNot Nothing Then
                        intDP = mintBnkDP(Idx)
                    Else
                        intDP = Me.mintValDP
                    End If

                    'MODE1->MODE3−>MODE2のどれかに移動した場合
                    If Me.IsInpType(mintBnkINP1(Idx)) = cSystemDef.INP_TYPE.TC AndAlso _
                       intDP = 0 AndAlso Me.IsInpType(Me.ValDP) = cSystemDef.INP_TYPE.ANALOG Then
                        ' Here the target type is taken from IsInpType(Me.ValDP), while the mode
                        ' comparison below uses IsInpEvt(-1). The shift itself is the same ×10 or
                        ' ×0.1 as in the first branch.
                        Me.mdecValSSx(intLoop) *= 10
                    ElseIf Me.IsInpType(mintBnkINP1(Idx)) = cSystemDef.INP_TYPE.ANALOG AndAlso _
                        intDP = 0 AndAlso Me.IsInpType(Me.ValDP) = cSystemDef.INP_TYPE.TC Then
                        Me.mdecValSSx(intLoop) *= 0.1
                    End If


                    'MODE2の入力の場合はEventを持たない
                    If Me.IsInpEvt(mintBnkINP1(Idx)) <> Me.IsInpEvt(-1) Then

                        '上限小数点とユーザー設定の小数点を確認
                        Select Case Me.IsInpEvt(-1)
                            Case cLimitParam200.INPU_EVT.MODE1
                                intDP = 1
                            Case cLimitParam200.INPU_EVT.MODE2
                                intDP = 0
                            Case cLimitParam200.INPU_EVT.MODE3
                                intDP = 3
                        End Select

                        'Bank1対応
                        If mintBnkDP Is Nothing Then
                            'MODE1の場合
                            If Me.IsInpType(mintBnkINP1(Idx)) = cSystemDef.INP_TYPE.ANALOG Then
                                '上限小数点とユーザー設定の小数点を比較
                                If intDP < mintValDP Then
                                    ' Same net shift of mintValDP - intDP places for an ANALOG
                                    ' source as in the first branch, applied only while per-bank
                                    ' decimal points are absent.
                                    Me.mdecValSSx(intLoop) *= 10 ^ mintValDP
                                    Me.mdecValSSx(intLoop) *= 10 ^ (0 - intDP)
                                End If
                            End If

                            '現在の数値がMODE2またはユーザー定数の場合
                            '        mdecValSSx整数化
                            If Me.IsInpType(-1) = cSystemDef.INP_TYPE.TC Then
                                ' In this branch the TC test checks the target intDP, not
                                ' mintValDP. The truncated result is written through the ValSSx
                                ' property instead of the field, so that property's setter handles
                                ' the stored value.
                                If intDP = 0 Then
                                    Me.ValSSx(intLoop) = lcsSysDef.MathFix(Me.mdecValSSx(intLoop))
                                End If
                            Else
                                'MODE1またはMODE3の場合
                                If intDP < mintValDP Then
                                    Me.mdecValSSx(intLoop) *= 10 ^ (0 - intDP)
                                End If
                            End If
                        ElseIf intDP < mintBnkDP(Idx) Then
                            '        ＜＞ユーザー定数の変更(Bank入力なし)
                            Dim lngDP() As Integer
                            ' Same copy-then-replace of the per-bank decimal points as in the
                            ' first branch, taken only when the target decimal point is lower than
                            ' the bank's present one.
                            ReDim lngDP(mintBnkDP.Length - 1)
                            System.Array.Copy(mintBnkDP, lngDP, mintBnkDP.Length)
                            lngDP(Idx) = intDP
                            Me.BnkDP = lngDP
                        End If

                    End If
                Next intLoop
                '切り替え前NULL(MODE1)
                If mintBnkDP Is Nothing Then mLastSSxDP = cLimitParam200.LAST_SSX_APPLY_DP.Normal
            ElseIf mintBnkINP1 Is Nothing AndAlso Value IsNot Nothing Then
                ' Going from no per-bank inputs to per-bank inputs rescales every slot, treating
                ' the old side as -1 and reading the new entry at Idx. After the loop, mLastSSxDP
                ' becomes Bank when per-bank decimal points exist. This mirrors the Normal marker
                ' set when the previous branch leaves per-bank inputs without them.
                For intLoop = 0 To mdecValSSx.Length - 1
                    Dim Idx As Integer = Integer.Parse(mstrIdxSBx(intLoop))
                    Dim intDP As Integer
                    If mintBnkDP IsNot Nothing Then
                        intDP = mintBnkDP(Idx)
                    Else
                        intDP = Me.mintValDP
                    End If

                    'MODE1->MODE3−>MODE2のどれかに移動した場合
                    If Me.IsInpType(-1) = cSystemDef.INP_TYPE.TC AndAlso _
                       intDP = 0 AndAlso Me.IsInpType(Value(Idx)) = cSystemDef.INP_TYPE.ANALOG Then
                        ' The source type here is IsInpType(-1) and the target comes from
                        ' Value(Idx); the shift is the same one-place move in either direction.
                        Me.mdecValSSx(intLoop) *= 10
                    ElseIf Me.IsInpType(-1) = cSystemDef.INP_TYPE.ANALOG AndAlso _
                        intDP = 0 AndAlso Me.IsInpType(Value(Idx)) = cSystemDef.INP_TYPE.TC Then
                        Me.mdecValSSx(intLoop) *= 0.1
                    End If


                    'MODE2の入力の場合はEventを持たない
                    If Me.IsInpEvt(-1) <> Me.IsInpEvt(Value(Idx)) Then


                        '上限小数点とユーザー設定の小数点を確認
                        Select Case Me.IsInpEvt(Value(Idx))
                            Case cLimitParam200.INPU_EVT.MODE1
                                intDP = 1
                            Case cLimitParam200.INPU_EVT.MODE2
                                intDP = 0
                            Case cLimitParam200.INPU_EVT.MODE3
                                intDP = 3
                        End Select


                        'Bank1対応
                        If mintBnkDP Is Nothing Then
                            'MODE1の場合
                            If Me.IsInpType(-1) = cSystemDef.INP_TYPE.ANALOG Then
                                '上限小数点とユーザー設定の小数点を比較
                                If intDP < mintValDP Then
                                    ' Source-ANALOG shift for the no-bank side. For example,
                                    ' mintValDP 3 and a MODE1 target (intDP 1) multiply by 1000
                                    ' and then by 0.1, a net ×100.
                                    Me.mdecValSSx(intLoop) *= 10 ^ mintValDP
                                    Me.mdecValSSx(intLoop) *= 10 ^ (0 - intDP)
                                End If
                            End If

                            '現在の数値がMODE2またはユーザー定数の場合
                            '        mdecValSSx整数化
                            If Me.IsInpType(Value(Idx)) = cSystemDef.INP_TYPE.TC Then
                                ' As in the previous branch, the zero test is on the target intDP.
                                ' That is 0 for a MODE2 target, or when a zero decimal point
                                ' carries over because the mode gave no fixed value. The result
                                ' goes through ValSSx.
                                If intDP = 0 Then
                                    Me.ValSSx(intLoop) = lcsSysDef.MathFix(Me.mdecValSSx(intLoop))
                                End If
                            Else
                                'MODE1またはMODE3の場合
                                If intDP < mintValDP Then
                                    ' For a non-TC target below the shared decimal point, the
                                    ' value is scaled by 10^-intDP, so intDP 1 divides by 10 and
                                    ' intDP 0 leaves it unchanged.
                                    Me.mdecValSSx(intLoop) *= 10 ^ (0 - intDP)
                                End If
                            End If
                        ElseIf intDP < mintBnkDP(Idx) Then
                            '        ＜＞ユーザー定数の変更(Bank入力あり)
                            Dim lngDP() As Integer
                            ' Only a lower target decimal point is written back, as a fresh array
                            ' handed to BnkDP while the existing mintBnkDP stays as it was.
                            ReDim lngDP(mintBnkDP.Length - 1)
                            System.Array.Copy(mintBnkDP, lngDP, mintBnkDP.Length)
                            lngDP(Idx) = intDP
                            Me.BnkDP = lngDP
                        End If

                    End If
                Next intLoop
                '切り替え前はNull(MODE2)
                If mintBnkDP IsNot Nothing Then mLastSSxDP = cLimitParam200.LAST_SSX_APPLY_DP.Bank
            ElseIf mintBnkINP1 Is Nothing AndAlso Value Is Nothing Then
            End If

            '値をセット
            mintBnkINP1 = Value
        End Set
    End Property

End Class
