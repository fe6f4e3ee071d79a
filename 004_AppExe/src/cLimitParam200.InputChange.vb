Partial Public Class cLimitParam200
    Implements ICloneable

    '' テーブルデータ 

#Region "プロパティ"

    ''' <summary>
    ''' Changing INP runs in this order: rescale the values, narrow DP, store the new INP, then
    ''' clamp each value and raise one event for each value it changes.
    ''' </summary>
    Public Property ValINP As Integer
        Get
            Return mintValINP
        End Get
        Set(ByVal value As Integer)

            ' Used only by the RMP step near the end, but it is created on every call, including
            ' calls that pass the current INP.
            Dim mSysd As SystemDef.SystemDefWrap.cSystemDef = New SystemDef.SystemDefWrap.cSystemDef
            ' Setting the same INP again does nothing. No rescale, clamp or event happens.
            If mintValINP <> value Then

                ' Both bounds are reused. Each group of parameters below overwrites them with its
                ' own range before its checks run.
                Dim decMin, decMax As Decimal
                ' Read from the old INP before mintValINP is overwritten further down.
                Dim intInpEvtOld As Integer = IsInpEvt(mintValINP)
                ' Compared with the type of the new value to choose the rescale direction.
                Dim intInpTypeOld As Integer = IsInpType(mintValINP)

                ' The rescale runs only when DP is 0. It runs before the clamps, so values are
                ' limited on the new scale. For example, 125 becomes 1250 when the type goes from
                ' 0 to 1.
                If intInpTypeOld = 0 AndAlso ValDP = 0 AndAlso IsInpType(value) = 1 Then
                    ExtraInpTypeChangeProcForTempToVa()
                ElseIf intInpTypeOld = 1 AndAlso ValDP = 0 AndAlso IsInpType(value) = 0 Then
                    ' The reverse move, from type 1 to type 0, is also handled only when DP is 0.
                    ' With any other DP, neither direction rescales the values.
                    ExtraInpTypeChangeProcForVaToTemp()
                End If

                ' INPが変わったとき　DP 制限
                If intInpEvtOld <> IsInpEvt(value) Then

                    ' Starts at 0, so any event class other than 0, 1 or 2 caps DP at 0.
                    Dim intDP_paramVentType As Integer
                    ' The cap is chosen from the event class of the new value, not the old one.
                    Select Case IsInpEvt(value)
                        Case 0
                            ' Event class 0 allows DP up to 1.
                            intDP_paramVentType = 1
                        Case 1
                            ' Event class 1 allows no decimal places, so any non-zero DP is forced
                            ' to 0.
                            intDP_paramVentType = 0
                        Case 2 ' Vp true
                            ' Event class 2 allows DP up to 3.
                            intDP_paramVentType = 3
                    End Select

                    ' DP is only ever lowered here, never raised. For example, DP 2 with cap 1
                    ' becomes 1.
                    If intDP_paramVentType < mintValDP Then
                        ' Written through the IdxDP property as text rather than straight to
                        ' mintValDP, so that setter's logic runs here. At this point mintValINP
                        ' still holds the old INP.
                        Me.IdxDP = intDP_paramVentType.ToString

                    End If
                    ' Bank DPs are narrowed only when there is no first-group INP bank. The new
                    ' array is assigned through BnkDP rather than edited in place.
                    If mintBnkINP1 Is Nothing AndAlso Not mintBnkDP Is Nothing Then
                        ' A fresh array of the same length is built, so BnkDP receives a new
                        ' array.
                        Dim tmpBnkDP(mintBnkDP.Length - 1) As Integer
                        Dim cnt1 As Integer
                        For cnt1 = 0 To mintBnkDP.Length - 1
                            ' Each bank DP becomes the smaller of itself and the cap. For example,
                            ' bank DPs 0, 2, 3 with cap 1 become 0, 1, 1.
                            If intDP_paramVentType < mintBnkDP(cnt1) Then
                                tmpBnkDP(cnt1) = intDP_paramVentType
                            Else
                                tmpBnkDP(cnt1) = mintBnkDP(cnt1)
                            End If
                        Next
                        ' Assigned through the BnkDP property, so any logic in that setter runs.
                        Me.BnkDP = tmpBnkDP
                    End If
                End If
                ' メイン部
                mintValINP = value

                '' 
                '' PV範囲の設定
                ''
                '' 
                '' <設定上下限値>
                '' 
                '' SV, PV（増大値）, TS、WAI、POC、ATCは設定上下限値にて制限をかける。
                '' SLH,SLL　は、設定下限値±50　の範囲にて制限を掛ける。
                '' 
                '' 
                decMax = mintSlhTable(mintValCF, mintValINP)                ' Default　range
                ' After this point the ranges below are worked out from the new INP.
                decMin = mintSllTable(mintValCF, mintValINP)
                ' 定義域が小数点以下を含む場合
                decMax = IIf(IsInpType(-1) <> 1, decMax, decMax * 10 ^ -mintValDP)
                ' For type 1 both table bounds are scaled by 10^-DP, so a table maximum of 13000
                ' with DP 1 gives 1300.0. IIf evaluates both branches and returns Object, which is
                ' converted back to Decimal on assignment.
                decMin = IIf(IsInpType(-1) <> 1, decMin, decMin * 10 ^ -mintValDP)
                '上限側のPV基準値(PX1<PX2,PY1<PY2)//PX1,PY1
                If mdecValPX1 > (decMax - CDec(IIf(IsInpType(-1) <> 1, 1D, 10 * 10 ^ -mintValDP))) Then
                    Me.ValPX1 = decMax - CDec(IIf(IsInpType(-1) <> 1, 1D, 10 * 10 ^ -mintValDP))
                    ' The event reports the range maximum, not the value actually stored.
                    RaiseEvent OnUpperLimitOver(Me, "PX1", decMax)
                End If
                ' PX2 may reach the maximum itself.
                If mdecValPX2 > decMax Then
                    Me.ValPX2 = decMax
                    RaiseEvent OnUpperLimitOver(Me, "PX2", decMax)
                End If
                ' PY1 follows the same one-step rule as PX1.
                If mdecValPY1 > (decMax - CDec(IIf(IsInpType(-1) <> 1, 1D, 10 * 10 ^ -mintValDP))) Then
                    Me.ValPY1 = decMax - CDec(IIf(IsInpType(-1) <> 1, 1D, 10 * 10 ^ -mintValDP))
                    RaiseEvent OnUpperLimitOver(Me, "PY1", decMax)
                End If
                If mdecValPY2 > decMax Then
                    Me.ValPY2 = decMax
                    RaiseEvent OnUpperLimitOver(Me, "PY2", decMax)
                End If
                ' FH2 and FL2 are limited to the plain range, with no step.
                If mdecValFH2 > decMax Then
                    Me.ValFH2 = decMax
                    RaiseEvent OnUpperLimitOver(Me, "FH2", decMax)
                End If
                If mdecValFL2 > decMax Then
                    Me.ValFL2 = decMax
                    RaiseEvent OnUpperLimitOver(Me, "FL2", decMax)
                End If
                ' SLH may reach the maximum. Its gap rule applies on the lower side further down.
                If mdecValSLH > decMax Then
                    Me.ValSLH = decMax
                    RaiseEvent OnUpperLimitOver(Me, "SLH", decMax)
                End If
                ' SLL is kept a gap below max, and SLH the same gap above min. The gap is 5, or
                ' for type 1 it is 50 * 10^-DP, so DP 1 gives 5.0.
                If mdecValSLL > (decMax - CDec(IIf(IsInpType(-1) <> 1, 5D, 50 * 10 ^ -mintValDP))) Then
                    Me.ValSLL = decMax - CDec(IIf(IsInpType(-1) <> 1, 5D, 50 * 10 ^ -mintValDP))
                    ' As with PX1, the event passes decMax even though SLL was set to decMax minus
                    ' the gap.
                    RaiseEvent OnUpperLimitOver(Me, "SLL", decMax)
                End If
                '下限側のPV基準値(PX1>PX2,PY1>PY2)//PX1,PY1
                If mdecValPX1 < decMin Then
                    Me.ValPX1 = decMin
                    RaiseEvent OnLowerLimitOver(Me, "PX1", decMin)
                End If
                ' PX2 stays one step above the minimum, mirroring PX1 below the maximum. With
                ' minimum 300 and type 0, PX2 at 250 becomes 301.
                If mdecValPX2 < (decMin + CDec(IIf(IsInpType(-1) <> 1, 1D, 10 * 10 ^ -mintValDP))) Then
                    Me.ValPX2 = decMin + CDec(IIf(IsInpType(-1) <> 1, 1D, 10 * 10 ^ -mintValDP))
                    RaiseEvent OnLowerLimitOver(Me, "PX2", decMin)
                End If
                ' PY1, like PX1, FH2, FL2 and SLL, may go down to the minimum itself.
                If mdecValPY1 < decMin Then
                    Me.ValPY1 = decMin
                    RaiseEvent OnLowerLimitOver(Me, "PY1", decMin)
                End If
                If mdecValPY2 < (decMin + CDec(IIf(IsInpType(-1) <> 1, 1D, 10 * 10 ^ -mintValDP))) Then
                    Me.ValPY2 = decMin + CDec(IIf(IsInpType(-1) <> 1, 1D, 10 * 10 ^ -mintValDP))
                    RaiseEvent OnLowerLimitOver(Me, "PY2", decMin)
                End If
                If mdecValFH2 < decMin Then
                    Me.ValFH2 = decMin
                    RaiseEvent OnLowerLimitOver(Me, "FH2", decMin)
                End If
                If mdecValFL2 < decMin Then
                    Me.ValFL2 = decMin
                    RaiseEvent OnLowerLimitOver(Me, "FL2", decMin)
                End If
                ' SLH keeps the same gap above the minimum, so minimum 300 with type 0 puts SLH at
                ' no less than 305.
                If mdecValSLH < (decMin + CDec(IIf(IsInpType(-1) <> 1, 5D, 50 * 10 ^ -mintValDP))) Then
                    Me.ValSLH = decMin + CDec(IIf(IsInpType(-1) <> 1, 5D, 50 * 10 ^ -mintValDP))
                    RaiseEvent OnLowerLimitOver(Me, "SLH", decMin)
                End If
                If mdecValSLL < decMin Then
                    Me.ValSLL = decMin
                    RaiseEvent OnLowerLimitOver(Me, "SLL", decMin)
                End If

                '' 
                '' <<PV Startはslf_param1020_limit　CFG>>
                '' 
                '' 
                ''             | ORG_L500　 |　ORG_L200
                ''-----------------------------------------
                '' INP_TC　　   | 300   1300  |300    1300
                '' INP_TG,TH,RG | 300   1300  |300    1300
                '' INP_VA     | 3000  30000 |3000   30000
                '' DP=0
                '' 
                '' 
                '' DP=0
                '' 
                '' 
                '' DP=1,2       
                select case IsInpEvt(-1)
                    ' DP 0 gives -1999 to 2999. Any other DP gives -1999.9 to 2999.9.
                    case 0 '
                        ' These TH and TL bounds are fixed for each event class and do not come
                        ' from the tables.
                        if mintValDP = 0 then
                            decMax = 2999
                            decMin = -1999
                        else
                            decMax = 29999 * 10 ^ -1
                            decMin = -19999 * 10 ^ -1
                        end if
                    ' Event class 1 uses -1999 to 9999 whatever the DP.
                    case 1 '
                        decMax = 9999
                        decMin = -1999
                    ' For example, DP 2 gives -199.99 to 299.99.
                    case 2
                        decMax = 29999 * 10 ^ -mintValDP
                        decMin = -19999 * 10 ^ -mintValDP
                    ' With any other event class both bounds stay as the PV range worked out
                    ' above, so TH and TL are limited to that range.
                    case else
                end select

                '' TH1      

                If mdecValTHx(0) > decMax Then
                    ' Only elements 0 and 1 of THx and TLx are limited here, reported as TH1, TH2,
                    ' TL1 and TL2. So each array must hold at least two elements.
                    Me.ValTHx(0) = decMax
                    RaiseEvent OnUpperLimitOver(Me, "TH1", decMax)
                End If
                If mdecValTHx(1) > decMax Then
                    Me.ValTHx(1) = decMax
                    RaiseEvent OnUpperLimitOver(Me, "TH2", decMax)
                End If
                If mdecValTLx(0) > decMax Then
                    Me.ValTLx(0) = decMax
                    RaiseEvent OnUpperLimitOver(Me, "TL1", decMax)
                End If
                If mdecValTLx(1) > decMax Then
                    Me.ValTLx(1) = decMax
                    RaiseEvent OnUpperLimitOver(Me, "TL2", decMax)
                End If

                ' TH and TL share one range. Nothing here keeps TL below TH.
                If mdecValTHx(0) < decMin Then
                    Me.ValTHx(0) = decMin
                    RaiseEvent OnLowerLimitOver(Me, "TH1", decMin)
                End If
                If mdecValTHx(1) < decMin Then
                    Me.ValTHx(1) = decMin
                    RaiseEvent OnLowerLimitOver(Me, "TH2", decMin)
                End If
                If mdecValTLx(0) < decMin Then
                    Me.ValTLx(0) = decMin
                    RaiseEvent OnLowerLimitOver(Me, "TL1", decMin)
                End If
                If mdecValTLx(1) < decMin Then
                    Me.ValTLx(1) = decMin
                    RaiseEvent OnLowerLimitOver(Me, "TL2", decMin)
                End If

                ' This is the ASC and POC range. For type 0 with DP 2 or more, both bounds are 0,
                ' so these values are forced to 0.
                If IsInpType(-1) <> 0 Then
                    ' For any non-zero type the maximum is 9999 scaled by DP, so DP 2 gives 99.99.
                    decMax = 9999 * 10 ^ -mintValDP
                    decMin = 0
                Else
                    ' For type 0, DP 0 gives 0 to 999 and DP 1 gives 0 to 999.9.
                    Select Case mintValDP
                        Case 0
                            decMax = 999
                            decMin = 0
                        Case 1
                            decMax = 9999 * 10 ^ -1
                            decMin = 0
                        Case Else
                            decMax = 0
                            decMin = 0
                    End Select
                End If

                '''''ASC
                If mdecValASC < decMin Then
                    ' ASC is checked against the minimum first, then the maximum. When both bounds
                    ' are 0, a negative or positive value ends at 0 with one event.
                    Me.ValASC = decMin
                    RaiseEvent OnLowerLimitOver(Me, "ASC", decMin)
                End If

                If mdecValASC > decMax Then
                    Me.ValASC = decMax
                    RaiseEvent OnUpperLimitOver(Me, "ASC", decMax)
                End If

                '''POC
                If mdecValPOC < decMin Then
                    ' POC uses the same range as ASC.
                    Me.ValPOC = decMin
                    RaiseEvent OnLowerLimitOver(Me, "POC", decMin)
                End If

                If mdecValPOC > decMax Then
                    Me.ValPOC = decMax
                    RaiseEvent OnUpperLimitOver(Me, "POC", decMax)
                End If

                '''PVS

                If IsInpType(-1) <> 0 Then
                    ' For a non-zero type the range is symmetric and scaled by DP, so DP 1 gives
                    ' -999.9 to 999.9.
                    decMax = 9999 * 10 ^ -mintValDP
                    decMin = -9999 * 10 ^ -mintValDP
                Else
                    ' For type 0 the range is -999 to 999 with DP 0, and -999.9 to 999.9 with any
                    ' other DP.
                    decMax = IIf(mintValDP = 0, 999, 9999 * 10 ^ -1)
                    decMin = IIf(mintValDP = 0, -999, -9999 * 10 ^ -1)
                End If
                If mdecValPVS > decMax Then
                    Me.ValPVS = decMax
                    RaiseEvent OnUpperLimitOver(Me, "PVS", decMax)
                End If
                If mdecValPVS < decMin Then
                    Me.ValPVS = decMin
                    RaiseEvent OnLowerLimitOver(Me, "PVS", decMin)
                End If

                ' PS2, CP1, CP2 and DB share the PVS range.
                If mdecValPS2 > decMax Then
                    Me.ValPS2 = decMax
                    RaiseEvent OnUpperLimitOver(Me, "PS2", decMax)
                End If
                If mdecValPS2 < decMin Then
                    Me.ValPS2 = decMin
                    RaiseEvent OnLowerLimitOver(Me, "PS2", decMin)
                End If

                ' Each parameter is checked on its own, so one event is raised for each bound a
                ' value crosses.
                If mdecValCP1 > decMax Then
                    Me.ValCP1 = decMax
                    RaiseEvent OnUpperLimitOver(Me, "CP1", decMax)
                End If
                If mdecValCP1 < decMin Then
                    Me.ValCP1 = decMin
                    RaiseEvent OnLowerLimitOver(Me, "CP1", decMin)
                End If

                If mdecValCP2 > decMax Then
                    Me.ValCP2 = decMax
                    RaiseEvent OnUpperLimitOver(Me, "CP2", decMax)
                End If
                If mdecValCP2 < decMin Then
                    Me.ValCP2 = decMin
                    RaiseEvent OnLowerLimitOver(Me, "CP2", decMin)
                End If

                If mdecValDB > decMax Then
                    Me.ValDB = decMax
                    ' The label has a leading space, as C1 and C2 do, so each label is three
                    ' characters long.
                    RaiseEvent OnUpperLimitOver(Me, " DB", decMax)
                End If
                If mdecValDB < decMin Then
                    Me.ValDB = decMin
                    RaiseEvent OnLowerLimitOver(Me, " DB", decMin)
                End If

                '''ATC
                If IsInpType(-1) <> 0 Then
                    ' This uses the same maximum as the PVS range, but the minimum below is 0, so
                    ' negative values are raised to 0.
                    decMax = 9999 * 10 ^ -mintValDP
                Else
                    ' For type 0 the ATC maximum is 999 with DP 0, and 999.9 with any other DP.
                    decMax = IIf(mintValDP = 0, 999, 9999 * 10 ^ -1)
                End If


                ' ATC, 1TS, 1PS, C1, 2TS, 2PS, C2, ExC, TSx, PVC and WAI all share this range,
                ' which starts at 0.
                decMin = 0
                If mdecValATC > decMax Then
                    Me.ValATC = decMax
                    ' The label for this parameter is written AtC.
                    RaiseEvent OnUpperLimitOver(Me, "AtC", decMax)
                End If
                If mdecValATC < decMin Then
                    Me.ValATC = decMin
                    RaiseEvent OnLowerLimitOver(Me, "AtC", decMin)
                End If

                ' 1TS and 1PS use the ATC range.
                If mdecVal1TS > decMax Then
                    Me.Val1TS = decMax
                    RaiseEvent OnUpperLimitOver(Me, "1TS", decMax)
                End If
                If mdecVal1TS < decMin Then
                    Me.Val1TS = decMin
                    RaiseEvent OnLowerLimitOver(Me, "1TS", decMin)
                End If
                If mdecVal1PS > decMax Then
                    Me.Val1PS = decMax
                    RaiseEvent OnUpperLimitOver(Me, "1PS", decMax)
                End If
                If mdecVal1PS < decMin Then
                    Me.Val1PS = decMin
                    RaiseEvent OnLowerLimitOver(Me, "1PS", decMin)
                End If

                '''C1
                If mdecValC1 > decMax Then
                    Me.ValC1 = decMax
                    RaiseEvent OnUpperLimitOver(Me, " C1", decMax)
                End If
                If mdecValC1 < decMin Then
                    Me.ValC1 = decMin
                    RaiseEvent OnLowerLimitOver(Me, " C1", decMin)
                End If

                '''TS2
                If mdecVal2TS > decMax Then
                    ' 2TS, 2PS and C2 use the same range as their first-group counterparts.
                    Me.Val2TS = decMax
                    RaiseEvent OnUpperLimitOver(Me, "2TS", decMax)
                End If
                If mdecVal2TS < decMin Then
                    Me.Val2TS = decMin
                    RaiseEvent OnLowerLimitOver(Me, "2TS", decMin)
                End If
                '''PS2
                If mdecVal2PS > decMax Then
                    Me.Val2PS = decMax
                    RaiseEvent OnUpperLimitOver(Me, "2PS", decMax)
                End If
                If mdecVal2PS < decMin Then
                    Me.Val2PS = decMin
                    RaiseEvent OnLowerLimitOver(Me, "2PS", decMin)
                End If
                '''C2
                If mdecValC2 > decMax Then
                    Me.ValC2 = decMax
                    RaiseEvent OnUpperLimitOver(Me, " C2", decMax)
                End If
                If mdecValC2 < decMin Then
                    Me.ValC2 = decMin
                    RaiseEvent OnLowerLimitOver(Me, " C2", decMin)
                End If

                '''ExC
                For cnt = 0 To mdecValExC.Length - 1
                    ' The label numbers elements from 1, so element 0 is reported as E1C.
                    If mdecValExC(cnt) > decMax Then
                        Me.ValExC(cnt) = decMax
                        RaiseEvent OnUpperLimitOver(Me, "E" & (cnt + 1.ToString()) & "C", decMax)
                    End If
                    If mdecValExC(cnt) < decMin Then
                        Me.ValExC(cnt) = decMin
                        RaiseEvent OnLowerLimitOver(Me, "E" & (cnt + 1.ToString()) & "C", decMin)
                    End If
                Next

                '''TS1-n
                For cnt = 0 To mdecValTSx.Length - 1
                    ' Element 0 is reported as TSV and later ones as TS2, TS3 and so on.
                    If mdecValTSx(cnt) > decMax Then
                        Me.ValTSx(cnt) = decMax
                        RaiseEvent OnUpperLimitOver(Me, If(cnt = 0, "TSV", "TS" & (cnt + 1).ToString()), decMax)
                    End If
                    If mdecValTSx(cnt) < decMin Then
                        Me.ValTSx(cnt) = decMin
                        RaiseEvent OnLowerLimitOver(Me, If(cnt = 0, "TSV", "TS" & (cnt + 1).ToString()), decMin)
                    End If
                Next

                '''PVC
                If mdecValPVC > decMax Then
                    Me.ValPVC = decMax
                    RaiseEvent OnUpperLimitOver(Me, "PVC", decMax)
                End If
                If mdecValPVC < decMin Then
                    Me.ValPVC = decMin
                    RaiseEvent OnLowerLimitOver(Me, "PVC", decMin)
                End If

                '''WAI
                If mdecValWAI > decMax Then
                    Me.ValWAI = decMax
                    RaiseEvent OnUpperLimitOver(Me, "WAI", decMax)
                End If
                If mdecValWAI < decMin Then
                    Me.ValWAI = decMin
                    RaiseEvent OnLowerLimitOver(Me, "WAI", decMin)
                End If

                '''E H
                If IsInpType(-1) <> 0 Then
                    ' Non-zero types get -19999 to 29999 scaled by DP, so DP 1 gives -1999.9 to
                    ' 2999.9. Type 0 gives -1999 to 2999 with DP 0, and -1999.9 to 2999.9
                    ' otherwise.
                    decMax = 29999 * 10 ^ -mintValDP
                    decMin = -19999 * 10 ^ -mintValDP
                Else
                    decMax = IIf(mintValDP = 0, 2999, 29999 * 10 ^ -1)
                    decMin = IIf(mintValDP = 0, -1999, -19999 * 10 ^ -1)
                End If

                ' Each ExH element is limited to this range, and element 0 is reported as E1H.
                For cnt = 0 To mdecValExH.Length - 1
                    If mdecValExH(cnt) > decMax Then
                        Me.ValExH(cnt) = decMax
                        RaiseEvent OnUpperLimitOver(Me, "E" & (cnt + 1.ToString()) & "H", decMax)
                    End If
                    If mdecValExH(cnt) < decMin Then
                        Me.ValExH(cnt) = decMin
                        RaiseEvent OnLowerLimitOver(Me, "E" & (cnt + 1.ToString()) & "H", decMin)
                    End If
                Next

                '''E L
                For cnt = 0 To mdecValExL.Length - 1
                    ' ExL uses the same range as ExH.
                    If mdecValExL(cnt) > decMax Then
                        Me.ValExL(cnt) = decMax
                        RaiseEvent OnUpperLimitOver(Me, "E" & (cnt + 1.ToString()) & "L", decMax)
                    End If
                    If mdecValExL(cnt) < decMin Then
                        Me.ValExL(cnt) = decMin
                        RaiseEvent OnLowerLimitOver(Me, "E" & (cnt + 1.ToString()) & "L", decMin)
                    End If
                Next


                '''RMP
                If IsInpType(-1) = 0 Then
                    ' For type 0 the RMP maximum is 999.9 whatever the DP.
                    decMax = 9999 * 10 ^ -1
                Else
                    ' For non-zero types the maximum is 9999 scaled by DP, so DP 0 gives 9999.
                    decMax = 9999 * 10 ^ -mintValDP
                    If mintValDP = 0 Then '"999"
                        ' Applied before the bound check, and only for a non-zero type with DP 0.
                        Me.ValRMP = mSysd.MathFix(mdecValRMP)  ' Real Math に　「　999.xx　」表示をさせない　　　' "999"
                    End If
                End If
                ' RMP never goes below 0.
                decMin = 0

                ' With DP 0 and a non-zero type, this check reads the value just passed through
                ' MathFix.
                If mdecValRMP > decMax Then
                    Me.ValRMP = decMax
                    RaiseEvent OnUpperLimitOver(Me, "RMP", decMax)
                End If
                If mdecValRMP < decMin Then
                    Me.ValRMP = decMin
                    RaiseEvent OnLowerLimitOver(Me, "RMP", decMin)
                End If

            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Multiplies the backing fields directly, so no property setter runs and no event is raised.
    ''' The clamps in ValINP run afterwards. For example, 25 becomes 250.
    ''' </summary>
    Private Sub ExtraInpTypeChangeProcForTempToVa()
        '' 　マニュアル 出」力調整の上下限を10倍する
        mdecValSV1 *= 10 '' SV1
        ' SV1, PMx and SSx are scaled here but ValINP does not clamp them. ATC, PVC and RMP are
        ' clamped there but are not scaled here.
        mdecValSLH *= 10     '' SLH              (設定下限値＋50)
        mdecValSLL *= 10  '' SLL
        mdecValFH2 *= 10   '' FH2
        mdecValFL2 *= 10   '' FL2

        ' Each call multiplies again, so this must run once for each type change. Two calls turn
        ' 25 into 2500.
        mdecValPVS *= 10  '' PV　START  ( 300, パラメータ書込不能 "@@@@@"表示 )
        mdecValPX1 *= 10  '' PX1SP1
        mdecValPX2 *= 10  '' PX2SP2
        mdecValPY1 *= 10  '' PY1P1
        mdecValPY2 *= 10  '' PY2P2
        mdecValPS2 *= 10   '' PS2

        ' Every element of TSx is scaled, matching the full-length clamp loop in ValINP.
        For cnt As Integer = 0 To mdecValTSx.Length - 1
            mdecValTSx(cnt) *= 10
        Next

        For cnt As Integer = 0 To mdecValExH.Length - 1
            mdecValExH(cnt) *= 10
            ' ExL and ExC are indexed by the length of ExH, so they must be at least that long.
            mdecValExL(cnt) *= 10
            mdecValExC(cnt) *= 10
        Next
        ' All THx and TLx elements are scaled, while ValINP limits only the first two.
        For cnt As Integer = 0 To mdecValTHx.Length - 1

            mdecValTHx(cnt) *= 10
            ' TLx is indexed by the length of THx, so it must be at least that long.
            mdecValTLx(cnt) *= 10
        Next

        ' The first-group and second-group values are all scaled, as is DB.
        mdecVal1TS *= 10
        mdecVal1PS *= 10
        mdecValC1 *= 10
        mdecValCP1 *= 10
        mdecVal2TS *= 10
        mdecVal2PS *= 10
        mdecValC2 *= 10
        mdecValCP2 *= 10
        mdecValDB *= 10
        ' PMx is scaled over its full length.
        For cnt As Integer = 0 To mdecValPMx.Length - 1
            mdecValPMx(cnt) *= 10
        Next

        mdecValASC *= 10
        mdecValPOC *= 10

        mdecValWAI *= 10
        ' SSx is scaled only when there is no first-group INP bank. This matches the condition
        ' used for narrowing the bank DPs.
        If mintBnkINP1 Is Nothing Then
            ' Runs over every element of SSx.
            For cnt As Integer = 0 To mdecValSSx.Length - 1
                mdecValSSx(cnt) *= 10
            Next


        End If

    End Sub

End Class
