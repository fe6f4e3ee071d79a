' Builds a Hashtable keyed by three-character parameter codes, each mapping to an ITEM_INFO that
' pairs the value currently held for that parameter with the range, step and decimal places
' allowed when editing it. The value is either a decimal or a selection index string. Some ranges
' are fixed literals. Many others are derived from the instance's current fields: the
' decimal-point setting mintValDP, whether the input type is TC, lookup tables indexed by
' mintValCF and mintValINP, and the values of related parameters. The returned table is therefore
' a snapshot of the fields as they stand when GetSEt04Param is called.
Imports System.Math
Imports SystemDef.SystemDefWrap.cSystemDef

Partial Public Class cLimitParam200
    Implements ICloneable


#Region "メソッド"
#Region "○Set04"
    ''' <summary>
    ''' set04のパラメータ項目：MB2範囲に１００点を追加する件をサポートするため、パラ書き込みチェックを外す
    ''' </summary>
    Public Function GetSEt04Param() As Hashtable
        ' The table is built anew on every call and handed to the caller; nothing is cached in the
        ' instance. Range changes caused by editing one field appear only in a table from a later
        ' call.
        Dim hashParam As Hashtable
        Dim infoItem As ITEM_INFO = ITEM_INFO.Init()        '移行前の記述を暫定的に維持

        hashParam = New Hashtable

        ' Every entry starts from ITEM_INFO.Init, so limits written for the previous key do not
        ' carry over into the next one.
        infoItem = ITEM_INFO.Init()
        ' Entries with literal limits like this one do not depend on mintValDP or the input type.
        infoItem.LimitParam.decMax = 7
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 1.0
        infoItem.LimitParam.intDecimalPlaces = 0
        ' EditValue.decParam carries the stored value; LimitParam only describes how that value
        ' may be edited.
        infoItem.EditValue.decParam = mdecValBKH
        hashParam("BKH") = infoItem

        infoItem = ITEM_INFO.Init()
        ' For the TC input type the table value is used unscaled and the gap above SLL is a fixed
        ' 5. The step only distinguishes mintValDP being 0 from any other value.
        If IsInpType = INP_TYPE.TC Then
            infoItem.LimitParam.decMax = mintSlhTable(mintValCF, mintValINP)
            infoItem.LimitParam.decMin = mdecValSLL + 5
            If mintValDP = 0 Then
                infoItem.LimitParam.decIncriment = 1.0
                infoItem.LimitParam.intDecimalPlaces = 0
            Else
                infoItem.LimitParam.decIncriment = 0.1
                infoItem.LimitParam.intDecimalPlaces = 1
            End If
        Else
            ' For other input types the table holds a raw count scaled by 10^-mintValDP. A table
            ' value of 13700 with mintValDP = 1 gives a maximum of 1370.0 with step 0.1.
            infoItem.LimitParam.decMax = CDec(mintSlhTable(mintValCF, mintValINP) * Pow(10.0, -mintValDP))
            ' The minimum keeps SLH at least 50 counts above the current SLL. With mintValDP = 1
            ' that is SLL + 5.0, and with mintValDP = 2 it is SLL + 0.5. The sum is formed with a
            ' Double power and converted by CDec.
            infoItem.LimitParam.decMin = CDec(mdecValSLL + 50 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.intDecimalPlaces = mintValDP
        End If
        infoItem.EditValue.decParam = mdecValSLH
        hashParam("SLH") = infoItem

        infoItem = ITEM_INFO.Init()
        ' SLL mirrors SLH. Its maximum is the current SLH less the same gap (5 for TC, 50 scaled
        ' counts otherwise), and its minimum comes from mintSllTable with the same indexes.
        ' Together the two entries keep SLL and SLH from being edited across each other.
        If IsInpType = INP_TYPE.TC Then
            infoItem.LimitParam.decMax = mdecValSLH - 5
            infoItem.LimitParam.decMin = mintSllTable(mintValCF, mintValINP)
            If mintValDP = 0 Then
                infoItem.LimitParam.decIncriment = 1.0
                infoItem.LimitParam.intDecimalPlaces = 0
            Else
                infoItem.LimitParam.decIncriment = 0.1
                infoItem.LimitParam.intDecimalPlaces = 1
            End If
        Else
            infoItem.LimitParam.decMax = CDec(mdecValSLH - 50 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = CDec(mintSllTable(mintValCF, mintValINP) * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.intDecimalPlaces = mintValDP
        End If
        infoItem.EditValue.decParam = mdecValSLL
        hashParam("SLL") = infoItem

        infoItem = ITEM_INFO.Init()
        ' SV1 is bounded by the current SLL and SLH, so its range matches new SLL or SLH values
        ' only in a table built after they change.
        infoItem.LimitParam.decMin = mdecValSLL
        infoItem.LimitParam.decMax = mdecValSLH
        ' Step and decimal places follow mintValDP directly: 0 gives step 1 with no decimals, and
        ' 2 gives step 0.01 with two decimals.
        infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
        infoItem.LimitParam.intDecimalPlaces = mintValDP
        infoItem.EditValue.decParam = mdecValSV1
        hashParam("SV1") = infoItem

        ' Selection entries carry only the stored index string in strIdx(0); their LimitParam is
        ' left as Init produced it. This key and others such as " AT" and " P1" begin with a space
        ' to fill three characters, so lookups must use the exact padded key.
        infoItem = ITEM_INFO.Init()
        infoItem.EditValue.strIdx(0) = mstrIdxMD
        hashParam(" MD") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.EditValue.strIdx(0) = mstrIdxCNT
        hashParam("CNT") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.EditValue.strIdx(0) = mstrIdxTYP
        hashParam("TYP") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.EditValue.strIdx(0) = mstrIdxBMD
        hashParam("BMD") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.EditValue.strIdx(0) = mstrIdxDIR
        hashParam("DIR") = infoItem

        infoItem = ITEM_INFO.Init()
        ' M1G accepts 0.0 to 1000.0 in tenths, the same fixed range used later for M2G.
        infoItem.LimitParam.decMax = 1000
        infoItem.LimitParam.decMin = 0.0
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValM1G
        hashParam("M1G") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.EditValue.strIdx(0) = mstrIdxTUN
        hashParam("TUN") = infoItem

        ' ATG has a minimum of 0.1, so zero lies outside its range.
        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 10
        infoItem.LimitParam.decMin = 0.1
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValATG
        hashParam("ATG") = infoItem

        ' For TC the range is 0 to 999 when mintValDP is 0 and 0 to 999.9 otherwise. For other
        ' types it is 9999 counts scaled, so mintValDP = 2 gives 0 to 99.99. In both cases the
        ' step is 10^-mintValDP. The same block is repeated for 1TS, 1PS, C1, 2TS, 2PS and C2.
        infoItem = ITEM_INFO.Init()
        If IsInpType = INP_TYPE.TC Then
            If mintValDP = 0 Then
                infoItem.LimitParam.decMax = 999
                infoItem.LimitParam.decMin = 0
            Else
                infoItem.LimitParam.decMax = 999.9
                infoItem.LimitParam.decMin = 0
            End If
        Else
            infoItem.LimitParam.decMax = CDec(9999 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = 0
        End If
        infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
        infoItem.LimitParam.intDecimalPlaces = mintValDP
        infoItem.EditValue.decParam = mdecValATC
        hashParam("ATC") = infoItem

        ' AT is a selection entry like MD, holding only its index string.
        infoItem = ITEM_INFO.Init()
        infoItem.EditValue.strIdx(0) = mstrIdxAT
        hashParam(" AT") = infoItem

        ' The group P1, I1, D1 and T1 uses fixed ranges. P1 and T1 use tenths from 0.1 upward,
        ' while I1 and D1 are whole numbers from 0 to 3600.
        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 200
        infoItem.LimitParam.decMin = 0.1
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValP1
        hashParam(" P1") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 3600
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 1.0
        infoItem.LimitParam.intDecimalPlaces = 0
        infoItem.EditValue.decParam = mdecValI1
        hashParam(" I1") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 3600
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 1.0
        infoItem.LimitParam.intDecimalPlaces = 0
        infoItem.EditValue.decParam = mdecValD1
        hashParam(" D1") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 120
        infoItem.LimitParam.decMin = 0.1
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValT1
        hashParam(" T1") = infoItem

        infoItem = ITEM_INFO.Init()
        ' ARW allows up to 110, which is the same ceiling MH1 gets in the analog case.
        infoItem.LimitParam.decMax = 110
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValARW
        hashParam("ARW") = infoItem

        infoItem = ITEM_INFO.Init()
        ' MH1's ceiling is 110 when IsMLHandMLLAnalog returns True and 100 otherwise. Its floor is
        ' the current ML1, so MH1 cannot be set below ML1.
        If IsMLHandMLLAnalog() = True Then
            infoItem.LimitParam.decMax = 110
        Else
            infoItem.LimitParam.decMax = 100
        End If
        infoItem.LimitParam.decMin = mdecValML1
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValMH1
        hashParam("MH1") = infoItem

        ' ML1 mirrors MH1, with a floor of -10 in the analog case and 0 otherwise and a ceiling of
        ' the current MH1. With the analog case true and MH1 = 80.0, ML1 may range from -10.0 to
        ' 80.0.
        infoItem = ITEM_INFO.Init()
        If IsMLHandMLLAnalog() = True Then
            infoItem.LimitParam.decMin = -10
        Else
            infoItem.LimitParam.decMin = 0
        End If
        infoItem.LimitParam.decMax = mdecValMH1
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValML1
        hashParam("ML1") = infoItem

        ' MV1 is limited to the current ML1 to MH1 band, as are SFM and 1MS further down.
        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = mdecValMH1
        infoItem.LimitParam.decMin = mdecValML1
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValMV1
        hashParam("MV1") = infoItem

        ' OU1 and OD1, and likewise OU2 and OD2, share a fixed range of 0 to 549.9 in tenths.
        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 549.9
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValOU1
        hashParam("OU1") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 549.9
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValOD1
        hashParam("OD1") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = mdecValMH1
        infoItem.LimitParam.decMin = mdecValML1
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValSFM
        hashParam("SFM") = infoItem

        ' SFT is the only entry filling two index slots, read from mstrIdxSFT(0) and
        ' mstrIdxSFT(1), so that array must hold at least two elements.
        infoItem = ITEM_INFO.Init()
        infoItem.EditValue.strIdx(0) = mstrIdxSFT(0)
        infoItem.EditValue.strIdx(1) = mstrIdxSFT(1)
        hashParam("SFT") = infoItem

        ' FA1 and FA2 receive a whole LIMIT_PARAM that replaces the one from Init. Every other
        ' entry has its limit fields set one by one.
        Dim limitFal1 As LIMIT_PARAM = New LIMIT_PARAM
        Dim limitFal2 As LIMIT_PARAM = New LIMIT_PARAM
        '新しい制限を取得する。
        Me.CreateLimitFAL1AndFAL2(limitFal1, limitFal2)
        '新しい制限をセットする。
        infoItem = ITEM_INFO.Init()
        ' The values come from the ValFA1 and ValFA2 members rather than directly from an mdecVal
        ' field.
        infoItem.EditValue.decParam = Me.ValFA1
        infoItem.LimitParam = limitFal1
        hashParam("FA1") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.EditValue.decParam = Me.ValFA2
        infoItem.LimitParam = limitFal2
        hashParam("FA2") = infoItem

        infoItem = ITEM_INFO.Init()
        If IsInpType = INP_TYPE.TC Then
            If mintValDP = 0 Then
                infoItem.LimitParam.decMax = 999
                infoItem.LimitParam.decMin = 0
            Else
                infoItem.LimitParam.decMax = 999.9
                infoItem.LimitParam.decMin = 0
            End If
        Else
            infoItem.LimitParam.decMax = CDec(9999 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = 0
        End If
        infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
        infoItem.LimitParam.intDecimalPlaces = mintValDP
        infoItem.EditValue.decParam = mdecVal1TS
        hashParam("1TS") = infoItem

        ' 1MS shares the ML1 to MH1 band with MV1 and SFM.
        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = mdecValMH1
        infoItem.LimitParam.decMin = mdecValML1
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecVal1MS
        hashParam("1MS") = infoItem

        infoItem = ITEM_INFO.Init()
        If IsInpType = INP_TYPE.TC Then
            If mintValDP = 0 Then
                infoItem.LimitParam.decMax = 999
                infoItem.LimitParam.decMin = 0
            Else
                infoItem.LimitParam.decMax = 999.9
                infoItem.LimitParam.decMin = 0
            End If
        Else
            infoItem.LimitParam.decMax = CDec(9999 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = 0
        End If
        infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
        infoItem.LimitParam.intDecimalPlaces = mintValDP
        infoItem.EditValue.decParam = mdecVal1PS
        hashParam("1PS") = infoItem

        ' LP1 and LP2 are whole numbers from 0 to 9999 regardless of mintValDP.
        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 9999
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 1
        infoItem.LimitParam.intDecimalPlaces = 0
        infoItem.EditValue.decParam = mdecValLP1
        hashParam("LP1") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.EditValue.strIdx(0) = mstrIdxCMD
        hashParam("CMD") = infoItem

        infoItem = ITEM_INFO.Init()
        If IsInpType = INP_TYPE.TC Then
            If mintValDP = 0 Then
                infoItem.LimitParam.decMax = 999
                infoItem.LimitParam.decMin = 0
            Else
                infoItem.LimitParam.decMax = 999.9
                infoItem.LimitParam.decMin = 0
            End If
        Else
            infoItem.LimitParam.decMax = CDec(9999 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = 0
        End If
        infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
        infoItem.LimitParam.intDecimalPlaces = mintValDP
        infoItem.EditValue.decParam = mdecValC1
        hashParam(" C1") = infoItem

        ' CP1 is symmetric around zero: ±999 or ±999.9 for TC, and otherwise ±9999 counts scaled.
        ' With mintValDP = 1 a non-TC input allows -999.9 to 999.9. CP2 and DB follow the same
        ' pattern.
        infoItem = ITEM_INFO.Init()
        If IsInpType = INP_TYPE.TC Then
            If mintValDP = 0 Then
                infoItem.LimitParam.decMax = 999
                infoItem.LimitParam.decMin = -999
            Else
                infoItem.LimitParam.decMax = 999.9
                infoItem.LimitParam.decMin = -999.9
            End If
        Else
            infoItem.LimitParam.decMax = CDec(9999 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = CDec(-9999 * Pow(10.0, -mintValDP))
        End If
        infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
        infoItem.LimitParam.intDecimalPlaces = mintValDP
        infoItem.EditValue.decParam = mdecValCP1
        hashParam("CP1") = infoItem

        ' FD1, ND1, FD2 and ND2 are whole numbers from 0 to 99.
        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 99
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 1.0
        infoItem.LimitParam.intDecimalPlaces = 0
        infoItem.EditValue.decParam = mdecValFD1
        hashParam("FD1") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 99
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 1.0
        infoItem.LimitParam.intDecimalPlaces = 0
        infoItem.EditValue.decParam = mdecValND1
        hashParam("ND1") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 1000
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValM2G
        hashParam("M2G") = infoItem

        ' P2 is the only entry here with two fixed decimals, running from 0.10 to 10.00 in steps
        ' of 0.01.
        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 10
        infoItem.LimitParam.decMin = 0.1
        infoItem.LimitParam.decIncriment = 0.01
        infoItem.LimitParam.intDecimalPlaces = 2
        infoItem.EditValue.decParam = mdecValP2
        hashParam(" P2") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 120
        infoItem.LimitParam.decMin = 0.1
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValT2
        hashParam(" T2") = infoItem

        ' The second group checks IsMH2andML2Analog instead of IsMLHandMLLAnalog, so its 110/100
        ' ceiling and -10/0 floor switch independently of MH1 and ML1.
        infoItem = ITEM_INFO.Init()
        If Me.IsMH2andML2Analog = True Then
            infoItem.LimitParam.decMax = 110
        Else
            infoItem.LimitParam.decMax = 100
        End If
        infoItem.LimitParam.decMin = mdecValML2
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValMH2
        hashParam("MH2") = infoItem

        infoItem = ITEM_INFO.Init()
        If Me.IsMH2andML2Analog = True Then
            infoItem.LimitParam.decMin = -10
        Else
            infoItem.LimitParam.decMin = 0
        End If
        infoItem.LimitParam.decMax = mdecValMH2
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValML2
        hashParam("ML2") = infoItem

        ' MV2, and 2MS below it, are limited to the current ML2 to MH2 band.
        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = mdecValMH2
        infoItem.LimitParam.decMin = mdecValML2
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValMV2
        hashParam("MV2") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 549.9
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValOU2
        hashParam("OU2") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 549.9
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValOD2
        hashParam("OD2") = infoItem

        infoItem = ITEM_INFO.Init()
        If IsInpType = INP_TYPE.TC Then
            If mintValDP = 0 Then
                infoItem.LimitParam.decMax = 999
                infoItem.LimitParam.decMin = 0
            Else
                infoItem.LimitParam.decMax = 999.9
                infoItem.LimitParam.decMin = 0
            End If
        Else
            infoItem.LimitParam.decMax = CDec(9999 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = 0
        End If
        infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
        infoItem.LimitParam.intDecimalPlaces = mintValDP
        infoItem.EditValue.decParam = mdecVal2TS
        hashParam("2TS") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = mdecValMH2
        infoItem.LimitParam.decMin = mdecValML2
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecVal2MS
        hashParam("2MS") = infoItem

        infoItem = ITEM_INFO.Init()
        If IsInpType = INP_TYPE.TC Then
            If mintValDP = 0 Then
                infoItem.LimitParam.decMax = 999
                infoItem.LimitParam.decMin = 0
            Else
                infoItem.LimitParam.decMax = 999.9
                infoItem.LimitParam.decMin = 0
            End If
        Else
            infoItem.LimitParam.decMax = CDec(9999 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = 0
        End If
        infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
        infoItem.LimitParam.intDecimalPlaces = mintValDP
        infoItem.EditValue.decParam = mdecVal2PS
        hashParam("2PS") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 9999.0
        infoItem.LimitParam.decMin = 0.0
        infoItem.LimitParam.decIncriment = 1.0
        infoItem.LimitParam.intDecimalPlaces = 0
        infoItem.EditValue.decParam = mdecValLP2
        hashParam("LP2") = infoItem

        infoItem = ITEM_INFO.Init()
        If IsInpType = INP_TYPE.TC Then
            If mintValDP = 0 Then
                infoItem.LimitParam.decMax = 999
                infoItem.LimitParam.decMin = 0
            Else
                infoItem.LimitParam.decMax = 999.9
                infoItem.LimitParam.decMin = 0
            End If
        Else
            infoItem.LimitParam.decMax = CDec(9999 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = 0
        End If
        infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
        infoItem.LimitParam.intDecimalPlaces = mintValDP
        infoItem.EditValue.decParam = mdecValC2
        hashParam(" C2") = infoItem

        infoItem = ITEM_INFO.Init()
        If IsInpType = INP_TYPE.TC Then
            If mintValDP = 0 Then
                infoItem.LimitParam.decMax = 999
                infoItem.LimitParam.decMin = -999
            Else
                infoItem.LimitParam.decMax = 999.9
                infoItem.LimitParam.decMin = -999.9
            End If
        Else
            infoItem.LimitParam.decMax = CDec(9999 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = CDec(-9999 * Pow(10.0, -mintValDP))
        End If
        infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
        infoItem.LimitParam.intDecimalPlaces = mintValDP
        infoItem.EditValue.decParam = mdecValCP2
        hashParam("CP2") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 99.0
        infoItem.LimitParam.decMin = 0.0
        infoItem.LimitParam.decIncriment = 1.0
        infoItem.LimitParam.intDecimalPlaces = 0
        infoItem.EditValue.decParam = mdecValFD2
        hashParam("FD2") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 99.0
        infoItem.LimitParam.decMin = 0.0
        infoItem.LimitParam.decIncriment = 1.0
        infoItem.LimitParam.intDecimalPlaces = 0
        infoItem.EditValue.decParam = mdecValND2
        hashParam("ND2") = infoItem

        infoItem = ITEM_INFO.Init()
        ' PBB's range depends on the integer value of mstrIdxCNT. Values 3 and 4 allow -100.0 to
        ' 100.0; every other value, including the ones listed explicitly, gives 0.0 to 100.0.
        ' Integer.Parse throws if the string is Nothing or not an integer, and nothing in this
        ' method catches that.
        Select Case Integer.Parse(mstrIdxCNT)
            Case 0, 1, 2, 6
                infoItem.LimitParam.decMax = 100.0
                infoItem.LimitParam.decMin = 0.0
            Case 3, 4
                infoItem.LimitParam.decMax = 100.0
                infoItem.LimitParam.decMin = -100.0
            Case Else
                infoItem.LimitParam.decMax = 100.0
                infoItem.LimitParam.decMin = 0.0
        End Select
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValPBB
        hashParam("PBB") = infoItem

        infoItem = ITEM_INFO.Init()
        If IsInpType = INP_TYPE.TC Then
            If mintValDP = 0 Then
                infoItem.LimitParam.decMax = 999
                infoItem.LimitParam.decMin = -999
            Else
                infoItem.LimitParam.decMax = 999.9
                infoItem.LimitParam.decMin = -999.9
            End If
        Else
            infoItem.LimitParam.decMax = CDec(9999 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = CDec(-9999 * Pow(10.0, -mintValDP))
        End If
        infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
        infoItem.LimitParam.intDecimalPlaces = mintValDP
        infoItem.EditValue.decParam = mdecValDB
        hashParam(" DB") = infoItem

        ' Under TC, RMP always uses one decimal (0.0 to 999.9 in steps of 0.1) whatever mintValDP
        ' is, unlike the other TC blocks. Other input types use the scaled 9999-count range.
        infoItem = ITEM_INFO.Init()
        If IsInpType = INP_TYPE.TC Then
            infoItem.LimitParam.decMax = 999.9
            infoItem.LimitParam.decMin = 0.0
            infoItem.LimitParam.decIncriment = 0.1
            infoItem.LimitParam.intDecimalPlaces = 1
        Else
            infoItem.LimitParam.decMax = CDec(9999 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.decMin = 0.0
            infoItem.LimitParam.decIncriment = CDec(1 * Pow(10.0, -mintValDP))
            infoItem.LimitParam.intDecimalPlaces = mintValDP
        End If
        infoItem.EditValue.decParam = mdecValRMP
        hashParam("RMP") = infoItem

        ' VLT's floor of 0.1 keeps zero out of its range.
        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 999.9
        infoItem.LimitParam.decMin = 0.1
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValVLT
        hashParam("VLT") = infoItem

        ' VDB and ASP share a fixed range of 0.0 to 100.0 in tenths.
        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 100
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValVDB
        hashParam("VDB") = infoItem

        infoItem = ITEM_INFO.Init()
        infoItem.LimitParam.decMax = 100
        infoItem.LimitParam.decMin = 0
        infoItem.LimitParam.decIncriment = 0.1
        infoItem.LimitParam.intDecimalPlaces = 1
        infoItem.EditValue.decParam = mdecValASP
        hashParam("ASP") = infoItem

        ' All keys are written through the Hashtable indexer, so if a key were repeated, the later
        ' entry would replace the earlier one rather than raise an error.
        Return hashParam
    End Function

#End Region


#End Region
End Class
