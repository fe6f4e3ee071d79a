' Builds three Hashtables of ITEM_INFO entries, one per setting group, each keyed by an item name.
' Every entry holds either the stored index string(s) or the stored numeric value, plus the
' maximum, minimum, step and decimal places allowed for it. Ranges come from the decimal count
' mintValDP, the mode from IsInpEvt(-1) or IsInpType(-1), and, for dependent items, other stored
' values such as SPN, EST, SLL/SLH and earlier PM points. Each call builds a new table from the
' current fields, so a bound that depends on another item changes only when the table is rebuilt.
Option Strict Off
Option Explicit On

Imports SystemDef.SystemDefWrap.cSystemDef

Partial Public Class cLimitParam200
    Implements System.ICloneable


    ''' <summary>
    ''' SET21のリミット設定を返す
    ''' </summary>
    Public Function GetSEt21Param() As System.Collections.Hashtable
        Dim item As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        Dim tbl = New System.Collections.Hashtable
        ' Each entry starts from a newly reset ITEM_INFO, so limits or indexes set for one key do
        ' not carry into the next entry.
        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init

        'C/P
        item.EditValue.strIdx(0) = mstrIdxCP
        ' Index items such as C/P, PMD and HMP carry only the stored selection in strIdx(0), and
        ' their LimitParam stays at its Init values.
        tbl("C/P") = item

        'PMD
        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        item.EditValue.strIdx(0) = mstrIdxPMD
        tbl("PMD") = item

        'POC
        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' POC limits depend on the mode from IsInpEvt(-1) and, in some modes, on mintValDP. Each
        ' branch sets the maximum, minimum, step and decimals together.
        Select Case IsInpEvt(-1)
            Case 0 ' 0..1点気候
                ' Only zero versus nonzero matters here. Any nonzero mintValDP, for example 2,
                ' still gives 0 to 99.9 in steps of 0.1 with one decimal place.
                If mintValDP = 0 Then
                    item.LimitParam.decMax = 999
                    item.LimitParam.decMin = 0
                    item.LimitParam.decIncriment = 1
                    item.LimitParam.intDecimalPlaces = 0
                Else
                    item.LimitParam.decMax = 99.9D
                    item.LimitParam.decMin = 0
                    item.LimitParam.decIncriment = 0.1D
                    item.LimitParam.intDecimalPlaces = 1
                End If
            ' Mode 1 ignores mintValDP and allows whole numbers from 0 to 999.
            Case 1 ' 0..2点気候
                item.LimitParam.decMax = 999
                item.LimitParam.decMin = 0
                item.LimitParam.decIncriment = 1
                item.LimitParam.intDecimalPlaces = 0

            Case 2 ' 0..4点気候
                ' The four-digit range scales with the decimal count. With mintValDP = 2, max =
                ' 9999 × 10^-2 = 99.99 and step = 0.01; with 0 it is 0 to 9999 in steps of 1. The
                ' Double from ^ converts to Decimal implicitly under Option Strict Off.
                item.LimitParam.decMax = (9999 * 10 ^ (-1 * mintValDP))
                item.LimitParam.decMin = 0
                item.LimitParam.decIncriment = (10 ^ (-1 * mintValDP))
                item.LimitParam.intDecimalPlaces = mintValDP
            ' Any other mode allows signed whole numbers from -99999 to 99999.
            Case Else
                item.LimitParam.decMax = 99999
                item.LimitParam.decMin = -99999
                item.LimitParam.decIncriment = 1
                item.LimitParam.intDecimalPlaces = 0
        End Select

        ' The stored value is attached as it is, without being clamped to the limits just chosen.
        item.EditValue.decParam = mdecValPOC
        tbl("POC") = item

        'HMP
        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        item.EditValue.strIdx(0) = mstrIdxHMP
        tbl("HMP") = item

        'WAI
        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        Select Case IsInpEvt(-1)
            ' WAI differs from POC only in mode 1, which here also follows the mintValDP rule
            ' instead of a fixed 0 to 999.
            Case 0, 1 ' ,0..1  0..2点気候
                If mintValDP = 0 Then
                    item.LimitParam.decMax = 999
                    item.LimitParam.decMin = 0
                    item.LimitParam.decIncriment = 1
                    item.LimitParam.intDecimalPlaces = 0
                Else
                    item.LimitParam.decMax = 99.9D
                    item.LimitParam.decMin = 0
                    item.LimitParam.decIncriment = 0.1D
                    item.LimitParam.intDecimalPlaces = 1
                End If
            Case 2 ' 0..4点気候
                item.LimitParam.decMax = (9999 * 10 ^ (-1 * mintValDP))
                item.LimitParam.decMin = 0
                item.LimitParam.decIncriment = (10 ^ (-1 * mintValDP))
                item.LimitParam.intDecimalPlaces = mintValDP

            Case Else
                item.LimitParam.decMax = 99999
                item.LimitParam.decMin = -99999
                item.LimitParam.decIncriment = 1
                item.LimitParam.intDecimalPlaces = 0
        End Select
        item.EditValue.decParam = mdecValWAI
        tbl("WAI") = item

        Return tbl
    End Function

    ''' <summary>
    ''' SET22のリミット設定を返す
    ''' </summary>
    Public Function GetSEt22Param() As System.Collections.Hashtable
        Dim item As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        Dim tbl = New System.Collections.Hashtable

        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        'SPN
        item.LimitParam.decMin = 1
        ' SPN is a whole number from 1 to 8. Its stored value also becomes the RST upper bound
        ' when EST is "9".
        item.LimitParam.decMax = 8
        item.LimitParam.decIncriment = 1
        item.LimitParam.intDecimalPlaces = 0
        item.EditValue.decParam = mdecValSPN
        tbl("SPN") = item

        ' SBx
        For ii As Integer = 0 To mstrIdxSBx.Length - 1
            item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
            item.EditValue.strIdx(0) = mstrIdxSBx(ii)
            ' The key relies on late binding: ii + "1" converts the string to a number and adds,
            ' so for ii = 0 the sum is 1 and "SB" & 1 gives "SB1". Keys run from SB1 up to the
            ' array length, and the SS and ST keys are built the same way.
            tbl("SB" & (ii + 1.ToString)) = item
        Next

        ' SSx
        For ii As Integer = 0 To mdecValSSx.Length - 1
            item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
            ' GetLimitSSx receives the index and this entry's max, min and decimal-place fields.
            ' decIncriment is not passed and keeps its Init value.
            GetLimitSSx(ii, item.LimitParam.decMax, item.LimitParam.decMin, item.LimitParam.intDecimalPlaces)
            item.EditValue.decParam = mdecValSSx(ii)
            tbl("SS" & (ii + 1.ToString)) = item
        Next

        ' STX
        For ii As Integer = 0 To mstrIdxSTx.Length - 1
            item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
            ' Each STx element is itself indexed at 0 and 1, so every element needs at least two
            ' entries.
            item.EditValue.strIdx(0) = (mstrIdxSTx(ii)(0))
            item.EditValue.strIdx(1) = (mstrIdxSTx(ii)(1))
            tbl("ST" & (ii + 1.ToString)) = item
        Next

        ' RST
        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        item.LimitParam.decMin = 1
        ' The RST upper bound follows EST. When EST is "9" the bound is the current SPN; otherwise
        ' it is EST parsed as a number. For example, EST "3" gives 1 to 3, and EST "9" with SPN 6
        ' gives 1 to 6.
        If mstrIdxEST = "9" Then
            item.LimitParam.decMax = mdecValSPN
        Else
            ' Decimal.Parse throws FormatException when mstrIdxEST is not numeric and
            ' ArgumentNullException when it is Nothing.
            item.LimitParam.decMax = Decimal.Parse(mstrIdxEST)
        End If
        item.LimitParam.decIncriment = 1
        item.LimitParam.intDecimalPlaces = 0
        item.EditValue.decParam = mdecValRST
        tbl("RST") = item

        ' EST
        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        item.EditValue.strIdx(0) = mstrIdxEST
        tbl("EST") = item

        ' SC
        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        item.LimitParam.decMin = 0
        item.LimitParam.decMax = 9999
        item.LimitParam.decIncriment = 1
        item.LimitParam.intDecimalPlaces = 0
        item.EditValue.decParam = mdecValSC
        tbl(" SC") = item

        Return tbl
    End Function

    ''' <summary>
    ''' SET23のリミット設定データを返す
    ''' </summary>
    Public Function GetSEt23Param() As System.Collections.Hashtable
        ' BAF uses the item as initialised here rather than a second Init call, which gives the
        ' same fresh starting value.
        Dim item As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        Dim tbl = New System.Collections.Hashtable

        'BAF
        item.EditValue.strIdx(0) = mstrIdxBAF
        tbl("BAF") = item

        'BAS
        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' BAS keeps two indexes in strIdx(0) and strIdx(1), so mstrIdxBAS needs at least two
        ' elements.
        item.EditValue.strIdx(0) = mstrIdxBAS(0)
        item.EditValue.strIdx(1) = mstrIdxBAS(1)
        tbl("BAS") = item

        ' PMx
        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' PM1 may take any value in the band from mdecValSLL to mdecValSLH, stepping by
        ' 10^-mintValDP, for example 0.1 with one decimal place.
        item.LimitParam.decMin = mdecValSLL
        item.LimitParam.decMax = mdecValSLH
        item.LimitParam.decIncriment = 10 ^ (-1 * mintValDP)
        item.LimitParam.intDecimalPlaces = mintValDP
        item.EditValue.decParam = mdecValPMx(0)
        tbl("PM1") = item

        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        item.LimitParam.decMax = mdecValSLH
        ' From PM2 to PM7, each point's minimum is the previous point's stored value and its
        ' maximum is SLH, so the points can only rise or stay level. For example, SLL 0, SLH 100
        ' and PM1 20 give PM2 a range of 20 to 100. The bound is read when this method runs, and
        ' mdecValPMx must hold seven values.
        item.LimitParam.decMin = mdecValPMx(0)
        item.LimitParam.decIncriment = 10 ^ (-1 * mintValDP)
        item.LimitParam.intDecimalPlaces = mintValDP
        item.EditValue.decParam = mdecValPMx(1)
        tbl("PM2") = item

        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        item.LimitParam.decMax = mdecValSLH
        item.LimitParam.decMin = mdecValPMx(1)
        item.LimitParam.decIncriment = 10 ^ (-1 * mintValDP)
        item.LimitParam.intDecimalPlaces = mintValDP
        item.EditValue.decParam = mdecValPMx(2)
        tbl("PM3") = item

        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        item.LimitParam.decMax = mdecValSLH
        item.LimitParam.decMin = mdecValPMx(2)
        item.LimitParam.decIncriment = 10 ^ (-1 * mintValDP)
        item.LimitParam.intDecimalPlaces = mintValDP
        item.EditValue.decParam = mdecValPMx(3)
        tbl("PM4") = item

        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        item.LimitParam.decMax = mdecValSLH
        item.LimitParam.decMin = mdecValPMx(3)
        item.LimitParam.decIncriment = 10 ^ (-1 * mintValDP)
        item.LimitParam.intDecimalPlaces = mintValDP
        item.EditValue.decParam = mdecValPMx(4)
        tbl("PM5") = item

        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        item.LimitParam.decMax = mdecValSLH
        item.LimitParam.decMin = mdecValPMx(4)
        item.LimitParam.decIncriment = 10 ^ (-1 * mintValDP)
        item.LimitParam.intDecimalPlaces = mintValDP
        item.EditValue.decParam = mdecValPMx(5)
        tbl("PM6") = item

        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        item.LimitParam.decMax = mdecValSLH
        item.LimitParam.decMin = mdecValPMx(5)
        item.LimitParam.decIncriment = 10 ^ (-1 * mintValDP)
        item.LimitParam.intDecimalPlaces = mintValDP
        item.EditValue.decParam = mdecValPMx(6)
        tbl("PM7") = item

        ' ASC
        item = SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO.Init
        ' In mode 0, ASC uses a fixed range chosen by mintValDP. Any other mode uses the scaled
        ' four-digit range; for example, mintValDP 3 gives 0 to 9.999 in steps of 0.001.
        If IsInpType(-1) = 0 Then
            ' 点数
            Select Case mintValDP
                Case 0
                    item.LimitParam.decMax = 999
                    item.LimitParam.decMin = 0
                    item.LimitParam.decIncriment = 1
                    item.LimitParam.intDecimalPlaces = 0
                Case 1
                    item.LimitParam.decMax = 99.9D
                    item.LimitParam.decMin = 0
                    item.LimitParam.decIncriment = 0.1D
                    item.LimitParam.intDecimalPlaces = 1
                Case Else
                    ' For a decimal count other than 0 or 1, Nothing converts to Decimal zero, so
                    ' the max, min and step all become 0.
                    item.LimitParam.decMax = Nothing   '0
                    item.LimitParam.decMin = Nothing
                    item.LimitParam.decIncriment = Nothing
                    item.LimitParam.intDecimalPlaces = 0
            End Select
        Else
            ' 値
            item.LimitParam.decMax = (9999 * 10 ^ (-1 * mintValDP))
            item.LimitParam.decMin = 0
            item.LimitParam.decIncriment = (10 ^ (-1 * mintValDP))
            item.LimitParam.intDecimalPlaces = mintValDP
        End If
        item.EditValue.decParam = mdecValASC
        tbl("ASC") = item

        Return tbl
    End Function

    ''' <summary>
    ''' Reading returns the stored index string. Assigning a different string updates both the field
    ''' and ValINP; assigning an equal string does nothing, so ValINP is touched only on a real
    ''' change.
    ''' </summary>
    Public Overloads Property IdxINP() As String
        Get
            Return Me.mstrIdxINP
        End Get
        Set(ByVal Value As String)
            If Me.mstrIdxINP <> Value Then
                Me.mstrIdxINP = Value
                Me.ValINP = Value
            End If
        End Set
    End Property

    ' EST

    ' SC Ver0003

    ' BAF Ver0003
    ' BAS Ver0003 (start,end)

    ' ASC Ver0003
    ' PMx Ver0003 PM1 - PM7


End Class
