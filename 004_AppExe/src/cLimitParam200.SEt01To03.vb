' Builds the edit ranges for the setting items of cLimitParam200 on three setting screens, and
' holds a few stored values inside fixed ranges. GetSEt01Param, GetSEt02Param and GetSEt03Param
' each return a new Hashtable keyed by item code. The numeric ranges come from the decimal-point
' setting mintValDP, the input type from IsInpType, and the range tables mintSllTable and
' mintSlhTable, which are indexed by mintValCF and mintValINP. Paired items bound each other
' through their current values, so a table goes out of date once a value changes and must be built
' again. The private TryChange routines set out-of-range values back to a bound and raise
' OnUpperLimitOver or OnLowerLimitOver with the item code and that bound.
Option Explicit On
Option Strict On
Imports System.Math
Partial Public Class cLimitParam200
    Implements ICloneable


#Region "テーブル定数"
    'Hashtable内アイテムのインデックス対応
#End Region

#Region "メンバ"





    '追加 0729
#End Region

    '追加 0808
    Private Function IsMH2andML2Analog() As Boolean
        ' Returns True when channel 1 or channel 0 has mintWorkTypeOut equal to 1 together with
        ' mstrIdxOxF equal to "1". The order of the two tests only affects short-circuiting, not
        ' the result.
        If (mintWorkTypeOut(1) = 1 AndAlso mstrIdxOxF(1) = "1") OrElse (mintWorkTypeOut(0) = 1 AndAlso mstrIdxOxF(0) = "1") Then Return True
        Return False
    End Function

    '追加 0808
    Private Sub TryChangeMLHandMLL()
        ' When this check is true, the clamps below are skipped, so MH1 and ML1 keep whatever
        ' values they hold.
        If IsMLHandMLLAnalog() Then Exit Sub
        ' MH1 is held to at most 100 and ML1 to at least 0. Each event is raised after the
        ' assignment through the ValMH1 or ValML1 property. Example: MH1 = 120 becomes 100, and
        ' OnUpperLimitOver reports "MH1" with 100.
        If mdecValMH1 > 100 Then
            Me.ValMH1 = 100
            RaiseEvent OnUpperLimitOver(Me, "MH1", 100) ''追加 0729
        End If
        If mdecValML1 < 0 Then
            Me.ValML1 = 0
            RaiseEvent OnLowerLimitOver(Me, "ML1", 0) ''追加 0729
        End If
    End Sub

    '追加 0808
    Private Sub TryChangeMH2andML2()
        ' Gated by IsMH2andML2Analog in the same way as MH1 and ML1 above: if either channel meets
        ' its test, neither value is clamped.
        If IsMH2andML2Analog() Then Exit Sub
        If mdecValMH2 > 100 Then
            ' Writes the backing field mdecValMH2 directly, whereas ML2 below is set through the
            ' ValML2 property.
            mdecValMH2 = 100
            RaiseEvent OnUpperLimitOver(Me, "MH2", 100) ''追加 0729
        End If
        If mdecValML2 < 0 Then
            Me.ValML2 = 0
            RaiseEvent OnLowerLimitOver(Me, "ML2", 0) ''追加 0729
        End If
    End Sub

    '追加 0808
    Private Sub TryChangeFA1andFA2()
        Dim stLimitParamFA1 As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM
        Dim stLimitParamFA2 As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM
        ' CreateLimitFAL1AndFAL2 supplies the ranges for FA1 and FA2, and the checks below read
        ' decMax and decMin from the two structures it is given.
        CreateLimitFAL1AndFAL2(stLimitParamFA1, stLimitParamFA2)

        ' Each value is checked against its upper bound first and then its lower bound. It is set
        ' to the bound it crossed, and the matching event carries that bound. Example: FA1 = 5
        ' with a range of 0 to 3 ends as 3 and raises one upper-limit event.
        If ValFA1 > stLimitParamFA1.decMax Then
            ValFA1 = stLimitParamFA1.decMax
            RaiseEvent OnUpperLimitOver(Me, "FA1", stLimitParamFA1.decMax) ''追加 0729
        End If
        If ValFA1 < stLimitParamFA1.decMin Then
            ValFA1 = stLimitParamFA1.decMin
            RaiseEvent OnLowerLimitOver(Me, "FA1", stLimitParamFA1.decMin) ''追加 0729
        End If
        If ValFA2 > stLimitParamFA2.decMax Then
            ValFA2 = stLimitParamFA2.decMax
            RaiseEvent OnUpperLimitOver(Me, "FA2", stLimitParamFA2.decMax) ''追加 0729
        End If
        If ValFA2 < stLimitParamFA2.decMin Then
            ValFA2 = stLimitParamFA2.decMin
            RaiseEvent OnLowerLimitOver(Me, "FA2", stLimitParamFA2.decMin) ''追加 0729
        End If

    End Sub
    ''' <summary>
    ''' INPのインデックス番号（0～8）を返却する
    ''' </summary>
    ''' <param name="intValINP">現在のINP設定値</param>
    ''' <returns>
    ''' INPのインデックス番号：成功（0～8）
    ''' -1以下：失敗
    ''' </returns>
    ''' <remarks></remarks>
    Private Function IsInpIndex(ByVal intValINP As Integer) As Integer
        ' The index comes from the selection string mstrIdxINP. Codes "0" to "6" map to
        ' themselves, and "10" and "11" map to 7 and 8, so a valid result runs from 0 to 8 with no
        ' gaps. Any other code, including "7" to "9", returns -1.
        Select Case mstrIdxINP
            Case "0" '' "0"
                Return 0
            Case "1" '' "1"
                Return 1
            Case "2" '' "2"
                Return 2
            Case "3" '' "3"
                Return 3
            Case "4" '' "4"
                Return 4
            Case "5" '' "5"
                Return 5
            Case "6" '' "6"
                Return 6
            Case "10" '' "10"
                Return 7
            Case "11" '' "11"
                Return 8
        End Select
        Return -1
    End Function

    ''' <summary>
    ''' INPに応じたデンジャータイプを示す値を返却する
    ''' </summary>
    ''' <param name="intINP">INP設定値。-1を指定した場合は現在の設定値となる</param>
    ''' <returns>
    ''' INPに応じたデンジャータイプを示す値
    ''' </returns>
    ''' <remarks></remarks>
    Public Function IsInpType(Optional ByVal intINP As Integer = -1) As Integer
        ' A negative argument, including the default -1, is replaced by the current mintValINP, so
        ' a call with no argument asks about the present setting.
        If intINP < 0 Then
            intINP = mintValINP
        End If
        ' Codes 0 to 14 give type 0, while 15 to 20 and every other value give 1. Type 0 is
        ' therefore returned only for 0 to 14. The Set01 and Set02 builders use type 0 to choose
        ' unscaled ranges.
        Select Case intINP
            Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14
                Return 0
            Case 15, 16, 17, 18, 19, 20
                Return 1
            Case Else
                Return 1    ''未定義？
        End Select
    End Function

    ''' <summary>
    ''' INPに応じたイベントタイプを示す値を返却する
    ''' </summary>
    ''' <param name="intINP">INP設定値。-1を指定した場合は現在の設定値となる</param>
    ''' <returns>
    ''' INPに応じたイベントタイプを示す値
    ''' </returns>
    ''' <remarks></remarks>
    Public Function IsInpEvt(Optional ByVal intINP As Integer = -1) As Integer
        ' As in IsInpType, a negative argument means the current mintValINP.
        If intINP < 0 Then
            intINP = mintValINP
        End If
        ' The codes fall into three groups: 0–3, 7–9 and 12–14 give 0; 4–6, 10 and 11 give 1;
        ' 15–20 give 2. Only a value outside 0 to 20 after the replacement above returns -1.
        Select Case intINP
            Case 0, 1, 2, 3, 7, 8, 9, 12, 13, 14
                Return 0
            Case 4, 5, 6, 10, 11
                Return 1
            Case 15, 16, 17, 18, 19, 20
                Return 2
            Case Else
                Return -1
        End Select
    End Function

    ''' <summary>
    ''' Set01項目の属性をHashtableにて返却する
    ''' </summary>
    ''' <returns>
    ''' Set01項目の属性が格納されているHashtable
    ''' キー：項目名、アイテム：ITEM_INFO
    ''' </returns>
    ''' <remarks></remarks>
    Public Function GetSEt01Param() As Hashtable
        ' Every entry starts from ITEM_INFO.Init. Selection items fill only EditValue.strIdx(0).
        ' Numeric items fill LimitParam (decMax, decMin, decIncriment, intDecimalPlaces) and store
        ' their current value in EditValue.decParam.
        Dim ht_item As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO
        Dim ht_items As New Hashtable
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'INP
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ht_item.EditValue.strIdx(0) = mstrIdxINP
        ' Assigning through Item adds the key or replaces an existing one, so a repeated key never
        ' throws; the last assignment wins.
        ht_items.Item("INP") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'FSH
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' FSH runs from the current FSL up to 29999 counts scaled by the decimal places. Example:
        ' mintValDP = 2 gives a maximum of 299.99 and a step of 0.01. Since 10 ^ -mintValDP is a
        ' Double, CDec converts each result to Decimal.
        ht_item.LimitParam.decMax = CDec(29999 * 10 ^ -mintValDP)
        ht_item.LimitParam.decMin = CDec(mdecValFSL)
        ht_item.LimitParam.decIncriment = CDec(10 ^ -mintValDP)
        ht_item.LimitParam.intDecimalPlaces = CInt(mintValDP)
        ht_item.EditValue.decParam = mdecValFSH
        ht_items.Item("FSH") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'FSL
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' FSL mirrors FSH. Its upper bound is the current FSH and its lower bound is -19999
        ' counts, for example -199.99 when mintValDP is 2. The two items therefore bound each
        ' other, and neither can be set past the other.
        ht_item.LimitParam.decMax = CDec(mdecValFSH)
        ht_item.LimitParam.decMin = CDec(-19999 * 10 ^ -mintValDP)
        ht_item.LimitParam.decIncriment = CDec(10 ^ -mintValDP)
        ht_item.LimitParam.intDecimalPlaces = CInt(mintValDP)
        ht_item.EditValue.decParam = mdecValFSL
        ht_items.Item("FSL") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'PVF
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ht_item.EditValue.strIdx(0) = mstrIdxPVF
        ht_items.Item("PVF") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'PVG
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' PVG has a fixed range of 0.5 to 2 in steps of 0.001 with three decimals, regardless of
        ' mintValDP.
        ht_item.LimitParam.decMax = CDec(2)
        ht_item.LimitParam.decMin = CDec(0.5)
        ht_item.LimitParam.decIncriment = CDec(0.001)
        ht_item.LimitParam.intDecimalPlaces = CInt(3)
        ht_item.EditValue.decParam = mdecValPVG
        ht_items.Item("PVG") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'PVS
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' For input type 0, only DP 0 and DP 1 have a range: ±999 in steps of 1, or ±999.9 in
        ' steps of 0.1. Any other DP leaves max, min and step all at 0. Other types use ±9999
        ' counts scaled by DP, for example ±99.99 in steps of 0.01 when mintValDP is 2.
        If Me.IsInpType = 0 Then
            Select Case mintValDP
                Case 0
                    ht_item.LimitParam.decMax = CDec(999)
                    ht_item.LimitParam.decMin = CDec(-999)
                    ht_item.LimitParam.decIncriment = CDec(1)
                    ht_item.LimitParam.intDecimalPlaces = CInt(0)
                Case 1
                    ht_item.LimitParam.decMax = CDec(999.9)
                    ht_item.LimitParam.decMin = CDec(-999.9)
                    ht_item.LimitParam.decIncriment = CDec(0.1)
                    ht_item.LimitParam.intDecimalPlaces = CInt(1)
                Case Else
                    ht_item.LimitParam.decMax = CDec(0.0)
                    ht_item.LimitParam.decMin = CDec(0.0)
                    ht_item.LimitParam.decIncriment = CDec(0.0)
                    ht_item.LimitParam.intDecimalPlaces = CInt(0)
            End Select
        Else
            ht_item.LimitParam.decMax = CDec(9999 * 10 ^ -mintValDP)
            ht_item.LimitParam.decMin = CDec(-9999 * 10 ^ -mintValDP)
            ht_item.LimitParam.decIncriment = CDec(10 ^ -mintValDP)
            ht_item.LimitParam.intDecimalPlaces = CInt(mintValDP)
        End If
        ht_item.EditValue.decParam = mdecValPVS
        ht_items.Item("PVS") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'PX1
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' For type 0 the bounds are unscaled. The lower bound is the mintSllTable entry for the
        ' current CF and INP, and the upper bound is one unit below PX2. The step is 1 when DP is
        ' 0 and 0.1 for any other DP. mintValCF and mintValINP index the table directly, so both
        ' must lie within its dimensions.
        If IsInpType = 0 Then
            ht_item.LimitParam.decMax = CDec(mdecValPX2 - 1)
            ht_item.LimitParam.decMin = CDec(mintSllTable(mintValCF, mintValINP))
            If mintValDP = 0 Then
                ht_item.LimitParam.decIncriment = CDec(1)
                ht_item.LimitParam.intDecimalPlaces = CInt(0)
            Else
                ht_item.LimitParam.decIncriment = CDec(0.1)
                ht_item.LimitParam.intDecimalPlaces = CInt(1)
            End If
        Else
            ' For other types the table entry is treated as raw counts and scaled by 10 ^
            ' -mintValDP, and the upper bound sits ten steps below PX2. Example: mintValDP = 1,
            ' PX2 = 50.0 and an entry of -100 give PX1 a range of -10.0 to 49.0 in steps of 0.1.
            ht_item.LimitParam.decMax = CDec(CDbl(mdecValPX2) - 10 * 10 ^ -mintValDP)
            ht_item.LimitParam.decMin = CDec(CDbl(CDec(mintSllTable(mintValCF, mintValINP))) * 10 ^ -mintValDP)
            ht_item.LimitParam.decIncriment = CDec(10 ^ -mintValDP)
            ht_item.LimitParam.intDecimalPlaces = CInt(mintValDP)
        End If
        ht_item.EditValue.decParam = mdecValPX1
        ht_items.Item("PX1") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'PX2
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' PX2 mirrors PX1: its upper bound comes from mintSlhTable and its lower bound sits above
        ' PX1. With type 0 the gap is one unit, so the pair can never meet.
        If IsInpType = 0 Then
            ht_item.LimitParam.decMax = CDec(mintSlhTable(mintValCF, mintValINP))
            ht_item.LimitParam.decMin = CDec(mdecValPX1 + 1)
            If mintValDP = 0 Then
                ht_item.LimitParam.decIncriment = CDec(1)
                ht_item.LimitParam.intDecimalPlaces = CInt(0)
            Else
                ht_item.LimitParam.decIncriment = CDec(0.1)
                ht_item.LimitParam.intDecimalPlaces = CInt(1)
            End If
        Else
            ht_item.LimitParam.decMax = CDec(CDbl(CDec(mintSlhTable(mintValCF, mintValINP))) * 10 ^ -mintValDP)
            ' The lower bound is ten steps above PX1. Example: PX1 = 20.00 with mintValDP = 2
            ' gives a minimum of 20.10.
            ht_item.LimitParam.decMin = CDec(CDbl(mdecValPX1) + 10 * 10 ^ -mintValDP)
            ht_item.LimitParam.decIncriment = CDec(10 ^ -mintValDP)
            ht_item.LimitParam.intDecimalPlaces = CInt(mintValDP)
        End If
        ht_item.EditValue.decParam = mdecValPX2
        ht_items.Item("PX2") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'PY1
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' PY1 and PY2 repeat the PX1/PX2 rules for their own pair and read the same two tables
        ' with the same CF and INP indexes.
        If IsInpType = 0 Then
            ht_item.LimitParam.decMax = CDec(mdecValPY2 - 1)
            ht_item.LimitParam.decMin = CDec(mintSllTable(mintValCF, mintValINP))
            If mintValDP = 0 Then
                ht_item.LimitParam.decIncriment = CDec(1)
                ht_item.LimitParam.intDecimalPlaces = CInt(0)
            Else
                ht_item.LimitParam.decIncriment = CDec(0.1)
                ht_item.LimitParam.intDecimalPlaces = CInt(1)
            End If
        Else
            ' Ten steps below PY2. Example: PY2 = 5.0 with mintValDP = 1 gives 4.0.
            ht_item.LimitParam.decMax = CDec(CDbl(mdecValPY2) - 10 * 10 ^ -mintValDP)
            ht_item.LimitParam.decMin = CDec(CDbl(CDec(mintSllTable(mintValCF, mintValINP))) * 10 ^ -mintValDP)
            ht_item.LimitParam.decIncriment = CDec(10 ^ -mintValDP)
            ht_item.LimitParam.intDecimalPlaces = CInt(mintValDP)
        End If
        ht_item.EditValue.decParam = mdecValPY1
        ht_items.Item("PY1") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'PY2
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' The PY2 lower bound depends on the current PY1, so this entry is correct only for the
        ' PY1 value held at build time.
        If IsInpType = 0 Then
            ht_item.LimitParam.decMax = CDec(mintSlhTable(mintValCF, mintValINP))
            ht_item.LimitParam.decMin = CDec(mdecValPY1 + 1)
            If mintValDP = 0 Then
                ht_item.LimitParam.decIncriment = CDec(1)
                ht_item.LimitParam.intDecimalPlaces = CInt(0)
            Else
                ht_item.LimitParam.decIncriment = CDec(0.1)
                ht_item.LimitParam.intDecimalPlaces = CInt(1)
            End If
        Else
            ht_item.LimitParam.decMax = CDec(CDbl(CDec(mintSlhTable(mintValCF, mintValINP))) * 10 ^ -mintValDP)
            ht_item.LimitParam.decMin = CDec(CDbl(mdecValPY1) + 10 * 10 ^ -mintValDP)
            ht_item.LimitParam.decIncriment = CDec(10 ^ -mintValDP)
            ht_item.LimitParam.intDecimalPlaces = CInt(mintValDP)
        End If
        ht_item.EditValue.decParam = mdecValPY2
        ht_items.Item("PY2") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'PDF
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' PDF has a fixed range of 0 to 99.9 in steps of 0.1 with one decimal.
        ht_item.LimitParam.decMax = CDec(99.9)
        ht_item.LimitParam.decMin = CDec(0.0)
        ht_item.LimitParam.decIncriment = CDec(0.1)
        ht_item.LimitParam.intDecimalPlaces = CInt(1)
        ht_item.EditValue.decParam = mdecValPDF
        ht_items.Item("PDF") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'DP
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ht_item.EditValue.strIdx(0) = mstrIdxDP
        ' The two-letter codes DP and CF are stored under keys with a leading space, which makes
        ' them three characters like the other keys. Lookups must use the padded form.
        ht_items.Item(" DP") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'CF
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ht_item.EditValue.strIdx(0) = mstrIdxCF
        ht_items.Item(" CF") = ht_item

        ' The returned table is built fresh on each call, so callers reading or changing it do not
        ' alter the stored values.
        Return ht_items
    End Function

    ''' <summary>
    ''' Set02項目の属性をHashtableにて返却する
    ''' </summary>
    ''' <returns>
    ''' Set02項目の属性が格納されているHashtable
    ''' キー：項目名、アイテム：ITEM_INFO
    ''' </returns>
    ''' <remarks></remarks>
    Public Function GetSEt02Param() As Hashtable
        ' Builds the Set02 table the same way as GetSEt01Param: selection items keep their index
        ' string, and numeric items get a range plus their current value.
        Dim ht_item As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO
        Dim ht_items As New Hashtable
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'IN2
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ht_item.EditValue.strIdx(0) = mstrIdxIN2
        ht_items.Item("IN2") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'FH2
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' FH2's upper bound is the mintSlhTable entry for the current CF and INP, scaled unless
        ' the type is 0. Its lower bound is the current FL2 value, taken as stored without
        ' scaling. The table lookups use mintValINP, not the IN2 selection.
        If IsInpType = 0 Then
            ht_item.LimitParam.decMax = CDec(mintSlhTable(mintValCF, mintValINP))
            ht_item.LimitParam.decMin = CDec(mdecValFL2)
            If mintValDP = 0 Then
                ht_item.LimitParam.decIncriment = CDec(1)
                ht_item.LimitParam.intDecimalPlaces = CInt(0)
            Else
                ht_item.LimitParam.decIncriment = CDec(0.1)
                ht_item.LimitParam.intDecimalPlaces = CInt(1)
            End If
        Else
            ' An Integer times a Double gives a Double here. Example: an entry of 5000 with
            ' mintValDP = 2 gives 50.00.
            ht_item.LimitParam.decMax = CDec(mintSlhTable(mintValCF, mintValINP) * 10 ^ -mintValDP)
            ht_item.LimitParam.decMin = CDec(mdecValFL2)
            ht_item.LimitParam.decIncriment = CDec(10 ^ -mintValDP)
            ht_item.LimitParam.intDecimalPlaces = CInt(mintValDP)
        End If
        ht_item.EditValue.decParam = mdecValFH2
        ht_items.Item("FH2") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'FL2
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' FL2 mirrors FH2: its upper bound is the current FH2 and its lower bound is the
        ' mintSllTable entry. Unlike PX1/PX2, no gap is subtracted, so the pair may be equal.
        If IsInpType = 0 Then
            ht_item.LimitParam.decMax = CDec(mdecValFH2)
            ht_item.LimitParam.decMin = CDec(mintSllTable(mintValCF, mintValINP))
            If mintValDP = 0 Then
                ht_item.LimitParam.decIncriment = CDec(1)
                ht_item.LimitParam.intDecimalPlaces = CInt(0)
            Else
                ht_item.LimitParam.decIncriment = CDec(0.1)
                ht_item.LimitParam.intDecimalPlaces = CInt(1)
            End If
        Else
            ht_item.LimitParam.decMax = CDec(mdecValFH2)
            ht_item.LimitParam.decMin = CDec(mintSllTable(mintValCF, mintValINP) * 10 ^ -mintValDP)
            ht_item.LimitParam.decIncriment = CDec(10 ^ -mintValDP)
            ht_item.LimitParam.intDecimalPlaces = CInt(mintValDP)
        End If
        ht_item.EditValue.decParam = mdecValFL2
        ht_items.Item("FL2") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'PG2
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' PG2 uses the same fixed 0.5 to 2 range as PVG.
        ht_item.LimitParam.decMax = CDec(2)
        ht_item.LimitParam.decMin = CDec(0.5)
        ht_item.LimitParam.decIncriment = CDec(0.001)
        ht_item.LimitParam.intDecimalPlaces = CInt(3)
        ht_item.EditValue.decParam = mdecValPG2
        ht_items.Item("PG2") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'PS2
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' PS2 uses the same DP-dependent ranges as PVS. This includes all-zero limits when type 0
        ' is combined with a DP other than 0 or 1.
        If Me.IsInpType = 0 Then
            Select Case mintValDP
                Case 0
                    ht_item.LimitParam.decMax = CDec(999)
                    ht_item.LimitParam.decMin = CDec(-999)
                    ht_item.LimitParam.decIncriment = CDec(1)
                    ht_item.LimitParam.intDecimalPlaces = CInt(0)
                Case 1
                    ht_item.LimitParam.decMax = CDec(999.9)
                    ht_item.LimitParam.decMin = CDec(-999.9)
                    ht_item.LimitParam.decIncriment = CDec(0.1)
                    ht_item.LimitParam.intDecimalPlaces = CInt(1)
                Case Else
                    ht_item.LimitParam.decMax = CDec(0.0)
                    ht_item.LimitParam.decMin = CDec(0.0)
                    ht_item.LimitParam.decIncriment = CDec(0.0)
                    ht_item.LimitParam.intDecimalPlaces = CInt(0)
            End Select
        Else
            ht_item.LimitParam.decMax = CDec(9999 * 10 ^ -mintValDP)
            ht_item.LimitParam.decMin = CDec(-9999 * 10 ^ -mintValDP)
            ht_item.LimitParam.decIncriment = CDec(10 ^ -mintValDP)
            ht_item.LimitParam.intDecimalPlaces = CInt(mintValDP)
        End If
        ht_item.EditValue.decParam = mdecValPS2
        ht_items.Item("PS2") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'PF2
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' PF2 uses the same fixed 0 to 99.9 range as PDF.
        ht_item.LimitParam.decMax = CDec(99.9)
        ht_item.LimitParam.decMin = CDec(0.0)
        ht_item.LimitParam.decIncriment = CDec(0.1)
        ht_item.LimitParam.intDecimalPlaces = CInt(1)
        ht_item.EditValue.decParam = mdecValPF2
        ht_items.Item("PF2") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'LR
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ht_item.EditValue.strIdx(0) = mstrIdxLR
        ' Padded to three characters with a leading space, like " DP" and " CF".
        ht_items.Item(" LR") = ht_item

        Return ht_items
    End Function

    ''' <summary>
    ''' Set03項目の属性をHashtableにて返却する
    ''' </summary>
    ''' <returns>
    ''' Set03項目の属性が格納されているHashtable
    ''' キー：項目名、アイテム：ITEM_INFO
    ''' </returns>
    ''' <remarks></remarks>
    Public Function GetSEt03Param() As Hashtable
        ' Every item in this table is a selection. No ranges are filled, so LimitParam keeps
        ' whatever ITEM_INFO.Init sets.
        Dim ht_item As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO
        Dim ht_items As New Hashtable
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'FU
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' Each FU item holds two selection strings, taken from positions 0 and 1 of its inner
        ' array in mstrIdxFUx. Outer positions 0 to 4 feed FU through FU5, so mstrIdxFUx needs
        ' five inner arrays of at least two entries each.
        ht_item.EditValue.strIdx(0) = mstrIdxFUx(0)(0)
        ht_item.EditValue.strIdx(1) = mstrIdxFUx(0)(1)
        ' The two-letter code FU gets a leading space, while FU2 to FU5 are already three
        ' characters.
        ht_items.Item(" FU") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'FU2
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ht_item.EditValue.strIdx(0) = mstrIdxFUx(1)(0)
        ht_item.EditValue.strIdx(1) = mstrIdxFUx(1)(1)
        ht_items.Item("FU2") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'FU3
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ht_item.EditValue.strIdx(0) = mstrIdxFUx(2)(0)
        ht_item.EditValue.strIdx(1) = mstrIdxFUx(2)(1)
        ht_items.Item("FU3") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'FU4
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ht_item.EditValue.strIdx(0) = mstrIdxFUx(3)(0)
        ht_item.EditValue.strIdx(1) = mstrIdxFUx(3)(1)
        ht_items.Item("FU4") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'FU5
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ht_item.EditValue.strIdx(0) = mstrIdxFUx(4)(0)
        ht_item.EditValue.strIdx(1) = mstrIdxFUx(4)(1)
        ht_items.Item("FU5") = ht_item
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'LOC
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ht_item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' LOC has a single selection string in strIdx(0).
        ht_item.EditValue.strIdx(0) = mstrIdxLOC
        ht_items.Item("LOC") = ht_item

        Return ht_items
    End Function

End Class
