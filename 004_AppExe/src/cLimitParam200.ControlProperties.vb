' Holds a parameter set as backing fields behind properties, and every setter here returns at once
' when the value is unchanged, while some setters then pull dependent values back inside new
' bounds. Changing ValCF looks up fresh upper and lower bounds in mintSlhTable and mintSllTable at
' the new CF and current INP index, rescales them by 10^-mintValDP when IsInpType(-1) is TC, and
' clamps PX1 through SLL through their own setters. Those setters can cascade: ValSLH and ValSLL
' clamp SV1 and each SSx and PMx entry, while ValMH1/ValML1 and ValMH2/ValML2 clamp MV1, SFM, 1MS
' and MV2, 2MS. Each forced change raises OnUpperLimitOver, OnLowerLimitOver or
' OnComboIndexChanged with the item's short name and the bound applied. Combo selections are
' stored as strings and are parsed only where a rule compares them as numbers.
Imports System.Math

Partial Public Class cLimitParam200
    Implements ICloneable

    Public Property ValCF() As Integer
        Get
            Return mintValCF
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value returns before any lookup, so no clamping happens and no
            ' events are raised.
            If mintValCF = Value Then Exit Property

            ' The field is stored first because both table lookups below index by mintValCF.
            mintValCF = Value

            '上下リミット値取得
            Dim decLimitUL As Decimal = mintSlhTable(mintValCF, mintValINP)
            ' Both bounds come from tables indexed by the new CF value and the current mintValINP.
            Dim decLimitLL As Decimal = mintSllTable(mintValCF, mintValINP)

            '温度種類かを判断する
            decLimitUL = IIf(IsInpType(-1) <> SystemDef.SystemDefWrap.cSystemDef.INP_TYPE.TC, decLimitUL, decLimitUL * 10 ^ -mintValDP)
            decLimitLL = IIf(IsInpType(-1) <> SystemDef.SystemDefWrap.cSystemDef.INP_TYPE.TC, decLimitLL, decLimitLL * 10 ^ -mintValDP)

            '上側リミット超え 
            If decLimitUL < mdecValPX1 Then
                ' PX1 is placed one step below the upper bound, where the step is 1 for non-TC
                ' input and 10×10^-DP for TC; with an upper bound of 400.0 and DP = 1 that gives
                ' 399.0. The event reports the bound, not the value that was written.
                ValPX1 = decLimitUL - CDec(IIf(IsInpType(-1) = SystemDef.SystemDefWrap.cSystemDef.INP_TYPE.TC, 10.0@ * 10 ^ -mintValDP, 1.0@))
                '上限オーバーイベント
                RaiseEvent OnUpperLimitOver(Me, "PX1", decLimitUL)
            End If
            ' PX2 takes the bound itself, so when both PX1 and PX2 were above the limit, PX1 ends
            ' up exactly one step below PX2; PY1 and PY2 follow the same pattern.
            If decLimitUL < mdecValPX2 Then
                ValPX2 = decLimitUL
                RaiseEvent OnUpperLimitOver(Me, "PX2", decLimitUL)
            End If
            If decLimitUL < mdecValPY1 Then
                ValPY1 = decLimitUL - CDec(IIf(IsInpType(-1) = SystemDef.SystemDefWrap.cSystemDef.INP_TYPE.TC, 10.0@ * 10 ^ -mintValDP, 1.0@))
                RaiseEvent OnUpperLimitOver(Me, "PY1", decLimitUL)
            End If
            If decLimitUL < mdecValPY2 Then
                ValPY2 = decLimitUL
                RaiseEvent OnUpperLimitOver(Me, "PY2", decLimitUL)
            End If
            If decLimitUL < mdecValFH2 Then
                ValFH2 = decLimitUL
                RaiseEvent OnUpperLimitOver(Me, "FH2", decLimitUL)
            End If
            If decLimitUL < mdecValFL2 Then
                ValFL2 = decLimitUL
                RaiseEvent OnUpperLimitOver(Me, "FL2", decLimitUL)
            End If
            If decLimitUL < mdecValSLH Then
                ' ValSLH is clamped before ValSLL, and its setter in turn pulls SV1, SSx and PMx
                ' down to the new SLH before SLL is checked.
                ValSLH = decLimitUL
                RaiseEvent OnUpperLimitOver(Me, "SLH", decLimitUL)
            End If
            If decLimitUL < mdecValSLL Then
                ' SLL is kept 5 below the upper bound for non-TC input and 50×10^-DP below it for
                ' TC; an upper bound of 1370 on non-TC input gives 1365, and with TC at DP = 1 a
                ' bound of 400.0 gives 395.0. The ValSLL setter then raises SV1, SSx and PMx to
                ' this floor where they lie under it.
                ValSLL = decLimitUL - CDec(IIf(IsInpType(-1) <> SystemDef.SystemDefWrap.cSystemDef.INP_TYPE.TC, 5D, 50.0@ * 10 ^ -mintValDP))
                RaiseEvent OnUpperLimitOver(Me, "SLL", decLimitUL)
            End If

            '下側リミット超え 
            If decLimitLL > mdecValPX1 Then
                ValPX1 = decLimitLL
                RaiseEvent OnLowerLimitOver(Me, "PX1", decLimitLL)
            End If
            If decLimitLL > mdecValPX2 Then
                ' This mirrors the upper case: PX2 and PY2 go one step above the lower bound,
                ' while PX1 and PY1 take the bound itself, so the X1 values stay below the X2
                ' values.
                ValPX2 = decLimitLL + CDec(IIf(IsInpType(-1) = SystemDef.SystemDefWrap.cSystemDef.INP_TYPE.TC, 10.0@ * 10 ^ -mintValDP, 1.0@))
                RaiseEvent OnLowerLimitOver(Me, "PX2", decLimitLL)
            End If
            If decLimitLL > mdecValPY1 Then
                ValPY1 = decLimitLL
                RaiseEvent OnLowerLimitOver(Me, "PY1", decLimitLL)
            End If
            If decLimitLL > mdecValPY2 Then
                ValPY2 = decLimitLL + CDec(IIf(IsInpType(-1) = SystemDef.SystemDefWrap.cSystemDef.INP_TYPE.TC, 10.0@ * 10 ^ -mintValDP, 1.0@))
                RaiseEvent OnLowerLimitOver(Me, "PY2", decLimitLL)
            End If
            If decLimitLL > mdecValFH2 Then
                ValFH2 = decLimitLL
                RaiseEvent OnLowerLimitOver(Me, "FH2", decLimitLL)
            End If
            If decLimitLL > mdecValFL2 Then
                ValFL2 = decLimitLL
                RaiseEvent OnLowerLimitOver(Me, "FL2", decLimitLL)
            End If
            If decLimitLL > mdecValSLH Then
                ' SLH is placed 5 above the lower bound for non-TC input, or 50×10^-DP above it
                ' for TC; a lower bound of -200 on non-TC input gives -195, and the ValSLH setter
                ' then lowers SV1, SSx and PMx to it where they exceed it.
                ValSLH = decLimitLL + CDec(IIf(IsInpType(-1) <> SystemDef.SystemDefWrap.cSystemDef.INP_TYPE.TC, 5D, 50.0@ * 10 ^ -mintValDP))
                RaiseEvent OnLowerLimitOver(Me, "SLH", decLimitLL)
            End If
            If decLimitLL > mdecValSLL Then
                ValSLL = decLimitLL
                RaiseEvent OnLowerLimitOver(Me, "SLL", decLimitLL)
            End If
        End Set
    End Property

#Region "(89) 内部制御パラメータ"

    Public Property IdxIN2() As String
        Get
            Return mstrIdxIN2
        End Get
        Set(ByVal Value As String)
            If mstrIdxIN2 = Value Then Exit Property
            mstrIdxIN2 = Value
        End Set
    End Property
    ''' <summary>
    ''' This setter only stores the value; FH2 is held inside the CF-derived bounds by the ValCF
    ''' setter, not here.
    ''' </summary>
    Public Property ValFH2() As Decimal
        Get
            Return mdecValFH2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValFH2 = Value Then Exit Property
            mdecValFH2 = Value
        End Set
    End Property
    Public Property ValFL2() As Decimal
        Get
            Return mdecValFL2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValFL2 = Value Then Exit Property
            mdecValFL2 = Value
        End Set
    End Property
    Public Property ValPG2() As Decimal
        Get
            Return mdecValPG2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPG2 = Value Then Exit Property
            mdecValPG2 = Value
        End Set
    End Property
    Public Property ValPS2() As Decimal
        Get
            Return mdecValPS2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPS2 = Value Then Exit Property
            mdecValPS2 = Value
        End Set
    End Property
    Public Property ValPF2() As Decimal
        Get
            Return mdecValPF2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPF2 = Value Then Exit Property
            mdecValPF2 = Value
        End Set
    End Property

    Public Property IdxLR() As String
        Get
            Return mstrIdxLR
        End Get
        Set(ByVal Value As String)
            If mstrIdxLR = Value Then Exit Property
            mstrIdxLR = Value
        End Set
    End Property
    ''' <summary>
    ''' mstrIdxFUx is a jagged array: the first index picks the function and the second picks the
    ''' combo within it.
    ''' </summary>
    Public Property IdxFUx(ByVal intFuncNo As Integer, ByVal intCboNo As Integer) As String
        Get
            Return mstrIdxFUx(intFuncNo)(intCboNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxFUx(intFuncNo)(intCboNo) = Value Then Exit Property
            mstrIdxFUx(intFuncNo)(intCboNo) = Value

            'ALL1からALL4のうち、いずれかが2の場合にTrue
            For ii As Integer = 0 To mstrIdxFUx.Length - 1
                ' The first row whose element 1 is "2" sets the flag and leaves the setter, so
                ' rows {"0","1"} and {"0","2"} give True.
                If mstrIdxFUx(ii)(1) = "2" Then AllFUxTo2 = True : Exit Property
            Next

            ' Reached only when no row had "2" at element 1.
            AllFUxTo2 = False
        End Set
    End Property
    Public Property IdxLOC() As String
        Get
            Return mstrIdxLOC
        End Get
        Set(ByVal Value As String)
            If mstrIdxLOC = Value Then Exit Property
            mstrIdxLOC = Value
        End Set
    End Property
    Public Property ValBKH() As Decimal
        Get
            Return mdecValBKH
        End Get
        Set(ByVal Value As Decimal)
            If mdecValBKH = Value Then Exit Property
            mdecValBKH = Value

            '[BKH]のリミットチェック
            Dim decValSBx As Decimal
            ' Each SBx selection is parsed as a decimal and compared with the new BKH;
            ' Decimal.Parse uses the current culture and throws FormatException on an empty or
            ' non-numeric entry.
            For ii As Integer = 0 To mstrIdxSBx.Length - 1
                decValSBx = Decimal.Parse(mstrIdxSBx(ii))
                If decValSBx > mdecValBKH Then
                    ' An entry above BKH is reset to "0" through the IdxSBx property; for example
                    ' an entry of "15" against a BKH of 10 is reset, while "10" is kept.
                    IdxSBx(ii) = "0"
                    ' The & operator binds looser than +, so ii + "1" is evaluated first as a
                    ' numeric sum and then appended, giving "SB1" for ii = 0 and "SB3" for ii = 2.
                    RaiseEvent OnComboIndexChanged(Me, "SB" & ii + 1.ToString)
                End If
            Next
        End Set
    End Property
    Public Property ValSV1() As Decimal
        Get
            Return mdecValSV1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValSV1 = Value Then Exit Property
            mdecValSV1 = Value
        End Set
    End Property
    Public Property ValSLH() As Decimal
        Get
            Return mdecValSLH
        End Get
        Set(ByVal Value As Decimal)
            If mdecValSLH = Value Then Exit Property
            mdecValSLH = Value

            '[SV1]のリミットチェック
            If mdecValSLH < mdecValSV1 Then
                ValSV1 = mdecValSLH
                RaiseEvent OnUpperLimitOver(Me, "SV1", mdecValSLH)
            End If

            Dim decUpper, decLower As Decimal
            '[SSx]
            For ii As Integer = 0 To mdecValSSx.Length - 1
                ' decUpper and decLower are read after this call as the bounds for SSx entry ii.
                GetLimitSSx(ii, decUpper, decLower, 0)
                If decUpper < mdecValSSx(ii) Then
                    ValSSx(ii) = mdecValSLH
                    ' The name is built as in the SB case, so ii = 0 yields "SS1".
                    RaiseEvent OnUpperLimitOver(Me, "SS" & (ii + 1.ToString), decUpper)
                End If
            Next

            For ii As Integer = 0 To mdecValPMx.Length - 1
                ' PMx entries are compared directly with SLH, not with a per-entry bound from
                ' GetLimitSSx.
                If mdecValSLH < mdecValPMx(ii) Then
                    ValPMx(ii) = mdecValSLH
                    RaiseEvent OnUpperLimitOver(Me, "PM" & (ii + 1.ToString), mdecValSLH)
                End If
            Next
        End Set
    End Property
    Public Property ValSLL() As Decimal
        Get
            Return mdecValSLL
        End Get
        Set(ByVal Value As Decimal)
            If mdecValSLL = Value Then Exit Property
            mdecValSLL = Value

            '[SV1]のリミットチェック
            If mdecValSLL > mdecValSV1 Then
                ValSV1 = mdecValSLL
                RaiseEvent OnLowerLimitOver(Me, "SV1", mdecValSLL)
            End If

            Dim decUpper, decLower As Decimal
            '[SSx]
            For ii As Integer = 0 To mdecValSSx.Length - 1
                GetLimitSSx(ii, decUpper, decLower, 0)
                ' Each SSx entry below the bound returned for its index is raised to that bound.
                If decLower > mdecValSSx(ii) Then
                    ValSSx(ii) = decLower
                    RaiseEvent OnLowerLimitOver(Me, "SS" & (ii + 1.ToString), decLower)
                End If
            Next

            For ii As Integer = 0 To mdecValPMx.Length - 1
                If mdecValSLL > mdecValPMx(ii) Then
                    ValPMx(ii) = mdecValSLL
                    RaiseEvent OnLowerLimitOver(Me, "PM" & (ii + 1.ToString), mdecValSLL)
                End If
            Next
        End Set
    End Property
    Public Property IdxMD() As String
        Get
            Return mstrIdxMD
        End Get
        Set(ByVal Value As String)
            If mstrIdxMD = Value Then Exit Property
            mstrIdxMD = Value
        End Set
    End Property
    Public Property IdxCNT() As String
        Get
            Return mstrIdxCNT
        End Get
        Set(ByVal Value As String)
            If mstrIdxCNT = Value Then Exit Property
            mstrIdxCNT = Value

            ' Both strings are parsed as integers, so a non-numeric IdxCNT or IdxTUN throws here;
            ' with CNT "2" and TUN "4" the TUN selection is forced back to "1".
            If Integer.Parse(mstrIdxCNT) <> 3 AndAlso Integer.Parse(IdxTUN) >= 3 Then
                ' Setting TUN to "1" does not trigger the TYP reset in the IdxTUN setter, which
                ' reacts only to "2" or "4".
                IdxTUN = "1"
                RaiseEvent OnComboIndexChanged(Me, "TUN")
            End If
        End Set
    End Property
    Public Property IdxTYP() As String
        Get
            Return mstrIdxTYP
        End Get
        Set(ByVal Value As String)
            If mstrIdxTYP = Value Then Exit Property
            mstrIdxTYP = Value
        End Set
    End Property
    Public Property IdxBMD() As String
        Get
            Return mstrIdxBMD
        End Get
        Set(ByVal Value As String)
            If mstrIdxBMD = Value Then Exit Property
            mstrIdxBMD = Value
        End Set
    End Property
    Public Property IdxDIR() As String
        Get
            Return mstrIdxDIR
        End Get
        Set(ByVal Value As String)
            If mstrIdxDIR = Value Then Exit Property
            mstrIdxDIR = Value
        End Set
    End Property
    Public Property ValMV1() As Decimal
        Get
            Return mdecValMV1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValMV1 = Value Then Exit Property
            mdecValMV1 = Value
        End Set
    End Property
    Public Property ValM1G() As Decimal
        Get
            Return mdecValM1G
        End Get
        Set(ByVal Value As Decimal)
            If mdecValM1G = Value Then Exit Property
            mdecValM1G = Value
        End Set
    End Property
    Public Property IdxTUN() As String
        Get
            Return mstrIdxTUN
        End Get
        Set(ByVal Value As String)
            If mstrIdxTUN = Value Then Exit Property
            mstrIdxTUN = Value

            ' TUN "2" or "4" cannot be paired with TYP "2", so TYP is moved to "1" and listeners
            ' are told through the combo event.
            If mstrIdxTUN = "2" OrElse mstrIdxTUN = "4" Then
                If IdxTYP = "2" Then
                    IdxTYP = "1"
                    RaiseEvent OnComboIndexChanged(Me, "TYP")
                End If
            End If
        End Set
    End Property
    Public Property ValATG() As Decimal
        Get
            Return mdecValATG
        End Get
        Set(ByVal Value As Decimal)
            If mdecValATG = Value Then Exit Property
            mdecValATG = Value
        End Set
    End Property
    Public Property ValATC() As Decimal
        Get
            Return mdecValATC
        End Get
        Set(ByVal Value As Decimal)
            If mdecValATC = Value Then Exit Property
            mdecValATC = Value
        End Set
    End Property
    Public Property IdxAT() As String
        Get
            Return mstrIdxAT
        End Get
        Set(ByVal Value As String)
            If mstrIdxAT = Value Then Exit Property
            mstrIdxAT = Value
        End Set
    End Property
    Public Property ValP1() As Decimal
        Get
            Return mdecValP1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValP1 = Value Then Exit Property
            mdecValP1 = Value
        End Set
    End Property
    Public Property ValI1() As Decimal
        Get
            Return mdecValI1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValI1 = Value Then Exit Property
            mdecValI1 = Value
        End Set
    End Property
    Public Property ValD1() As Decimal
        Get
            Return mdecValD1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValD1 = Value Then Exit Property
            mdecValD1 = Value
        End Set
    End Property
    Public Property ValT1() As Decimal
        Get
            Return mdecValT1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValT1 = Value Then Exit Property
            mdecValT1 = Value
        End Set
    End Property
    Public Property ValARW() As Decimal
        Get
            Return mdecValARW
        End Get
        Set(ByVal Value As Decimal)
            If mdecValARW = Value Then Exit Property
            mdecValARW = Value
        End Set
    End Property
    Public Property ValMH1() As Decimal
        Get
            Return mdecValMH1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValMH1 = Value Then Exit Property
            mdecValMH1 = Value

            '[MV1][SFM][1MS]の超えリミットチェック
            If ValMV1 > mdecValMH1 Then
                ValMV1 = mdecValMH1
                RaiseEvent OnUpperLimitOver(Me, "MV1", mdecValMH1)
            End If
            ' SFM and 1MS are bounded by the same MH1 ceiling as MV1.
            If ValSFM > mdecValMH1 Then
                ValSFM = mdecValMH1
                RaiseEvent OnUpperLimitOver(Me, "SFM", mdecValMH1)
            End If
            If Val1MS > mdecValMH1 Then
                Val1MS = mdecValMH1
                RaiseEvent OnUpperLimitOver(Me, "1MS", mdecValMH1)
            End If
        End Set
    End Property
    Public Property ValML1() As Decimal
        Get
            Return mdecValML1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValML1 = Value Then Exit Property
            mdecValML1 = Value

            '[MV1][SFM][1MS]の下回りリミットチェック
            If ValMV1 < mdecValML1 Then
                ValMV1 = mdecValML1
                RaiseEvent OnLowerLimitOver(Me, "MV1", mdecValML1)
            End If
            If ValSFM < mdecValML1 Then
                ValSFM = mdecValML1
                RaiseEvent OnLowerLimitOver(Me, "SFM", mdecValML1)
            End If
            If Val1MS < mdecValML1 Then
                Val1MS = mdecValML1
                RaiseEvent OnLowerLimitOver(Me, "1MS", mdecValML1)
            End If
        End Set
    End Property
    Public Property ValOU1() As Decimal
        Get
            Return mdecValOU1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValOU1 = Value Then Exit Property
            mdecValOU1 = Value
        End Set
    End Property
    Public Property ValOD1() As Decimal
        Get
            Return mdecValOD1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValOD1 = Value Then Exit Property
            mdecValOD1 = Value
        End Set
    End Property
    Public Property ValSFM() As Decimal
        Get
            Return mdecValSFM
        End Get
        Set(ByVal Value As Decimal)
            If mdecValSFM = Value Then Exit Property
            mdecValSFM = Value
        End Set
    End Property
    ''' <summary>
    ''' Indexed by combo number and only stores; nothing else depends on these selections here.
    ''' </summary>
    Public Property IdxSFT(ByVal intCboNo As Integer) As String
        Get
            Return mstrIdxSFT(intCboNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxSFT(intCboNo) = Value Then Exit Property
            mstrIdxSFT(intCboNo) = Value
        End Set
    End Property
    Public Property ValFA1() As Decimal
        Get
            Return mdecValFA1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValFA1 = Value Then Exit Property
            mdecValFA1 = Value
        End Set
    End Property
    Public Property Val1TS() As Decimal
        Get
            Return mdecVal1TS
        End Get
        Set(ByVal Value As Decimal)
            If mdecVal1TS = Value Then Exit Property
            mdecVal1TS = Value
        End Set
    End Property
    Public Property Val1MS() As Decimal
        Get
            Return mdecVal1MS
        End Get
        Set(ByVal Value As Decimal)
            If mdecVal1MS = Value Then Exit Property
            mdecVal1MS = Value
        End Set
    End Property
    Public Property Val1PS() As Decimal
        Get
            Return mdecVal1PS
        End Get
        Set(ByVal Value As Decimal)
            If mdecVal1PS = Value Then Exit Property
            mdecVal1PS = Value
        End Set
    End Property
    Public Property ValLP1() As Decimal
        Get
            Return mdecValLP1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValLP1 = Value Then Exit Property
            mdecValLP1 = Value
        End Set
    End Property
    Public Property IdxCMD() As String
        Get
            Return mstrIdxCMD
        End Get
        Set(ByVal Value As String)
            If mstrIdxCMD = Value Then Exit Property
            mstrIdxCMD = Value
        End Set
    End Property
    Public Property ValC1() As Decimal
        Get
            Return mdecValC1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValC1 = Value Then Exit Property
            mdecValC1 = Value
        End Set
    End Property
    Public Property ValCP1() As Decimal
        Get
            Return mdecValCP1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValCP1 = Value Then Exit Property
            mdecValCP1 = Value
        End Set
    End Property
    Public Property ValFD1() As Decimal
        Get
            Return mdecValFD1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValFD1 = Value Then Exit Property
            mdecValFD1 = Value
        End Set
    End Property
    Public Property ValND1() As Decimal
        Get
            Return mdecValND1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValND1 = Value Then Exit Property
            mdecValND1 = Value
        End Set
    End Property
    Public Property ValMV2() As Decimal
        Get
            Return mdecValMV2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValMV2 = Value Then Exit Property
            mdecValMV2 = Value
        End Set
    End Property
    Public Property ValM2G() As Decimal
        Get
            Return mdecValM2G
        End Get
        Set(ByVal Value As Decimal)
            If mdecValM2G = Value Then Exit Property
            mdecValM2G = Value
        End Set
    End Property
    Public Property ValP2() As Decimal
        Get
            Return mdecValP2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValP2 = Value Then Exit Property
            mdecValP2 = Value
        End Set
    End Property
    Public Property ValT2() As Decimal
        Get
            Return mdecValT2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValT2 = Value Then Exit Property
            mdecValT2 = Value
        End Set
    End Property
    Public Property ValMH2() As Decimal
        Get
            Return mdecValMH2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValMH2 = Value Then Exit Property
            mdecValMH2 = Value

            '[MV2][2MS]の超えリミットチェック
            If ValMV2 > mdecValMH2 Then
                ValMV2 = mdecValMH2
                RaiseEvent OnUpperLimitOver(Me, "MV2", mdecValMH2)
            End If
            If Val2MS > mdecValMH2 Then
                Val2MS = mdecValMH2
                RaiseEvent OnUpperLimitOver(Me, "2MS", mdecValMH2)
            End If
        End Set
    End Property
    Public Property ValML2() As Decimal
        Get
            Return mdecValML2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValML2 = Value Then Exit Property
            mdecValML2 = Value

            '[MV2][2MS]の下回りリミットチェック
            If ValMV2 < mdecValML2 Then
                ValMV2 = mdecValML2
                RaiseEvent OnLowerLimitOver(Me, "MV2", mdecValML2)
            End If
            If Val2MS < mdecValML2 Then
                Val2MS = mdecValML2
                RaiseEvent OnLowerLimitOver(Me, "2MS", mdecValML2)
            End If
        End Set
    End Property
    Public Property ValOU2() As Decimal
        Get
            Return mdecValOU2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValOU2 = Value Then Exit Property
            mdecValOU2 = Value
        End Set
    End Property
    Public Property ValOD2() As Decimal
        Get
            Return mdecValOD2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValOD2 = Value Then Exit Property
            mdecValOD2 = Value
        End Set
    End Property
    Public Property ValFA2() As Decimal
        Get
            Return mdecValFA2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValFA2 = Value Then Exit Property
            mdecValFA2 = Value
        End Set
    End Property
    Public Property Val2TS() As Decimal
        Get
            Return mdecVal2TS
        End Get
        Set(ByVal Value As Decimal)
            If mdecVal2TS = Value Then Exit Property
            mdecVal2TS = Value
        End Set
    End Property
    Public Property Val2MS() As Decimal
        Get
            Return mdecVal2MS
        End Get
        Set(ByVal Value As Decimal)
            If mdecVal2MS = Value Then Exit Property
            mdecVal2MS = Value
        End Set
    End Property
    Public Property Val2PS() As Decimal
        Get
            Return mdecVal2PS
        End Get
        Set(ByVal Value As Decimal)
            If mdecVal2PS = Value Then Exit Property
            mdecVal2PS = Value
        End Set
    End Property
    Public Property ValLP2() As Decimal
        Get
            Return mdecValLP2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValLP2 = Value Then Exit Property
            mdecValLP2 = Value
        End Set
    End Property
    Public Property ValC2() As Decimal
        Get
            Return mdecValC2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValC2 = Value Then Exit Property
            mdecValC2 = Value
        End Set
    End Property
    Public Property ValCP2() As Decimal
        Get
            Return mdecValCP2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValCP2 = Value Then Exit Property
            mdecValCP2 = Value
        End Set
    End Property
    Public Property ValFD2() As Decimal
        Get
            Return mdecValFD2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValFD2 = Value Then Exit Property
            mdecValFD2 = Value
        End Set
    End Property
    Public Property ValND2() As Decimal
        Get
            Return mdecValND2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValND2 = Value Then Exit Property
            mdecValND2 = Value
        End Set
    End Property
    Public Property ValPBB() As Decimal
        Get
            Return mdecValPBB
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPBB = Value Then Exit Property
            mdecValPBB = Value
        End Set
    End Property
    Public Property ValDB() As Decimal
        Get
            Return mdecValDB
        End Get
        Set(ByVal Value As Decimal)
            If mdecValDB = Value Then Exit Property
            mdecValDB = Value
        End Set
    End Property
    Public Property ValRMP() As Decimal
        Get
            Return mdecValRMP
        End Get
        Set(ByVal Value As Decimal)
            If mdecValRMP = Value Then Exit Property
            mdecValRMP = Value
        End Set
    End Property
    Public Property ValVLT() As Decimal
        Get
            Return mdecValVLT
        End Get
        Set(ByVal Value As Decimal)
            If mdecValVLT = Value Then Exit Property
            mdecValVLT = Value
        End Set
    End Property
    Public Property ValVDB() As Decimal
        Get
            Return mdecValVDB
        End Get
        Set(ByVal Value As Decimal)
            If mdecValVDB = Value Then Exit Property
            mdecValVDB = Value
        End Set
    End Property
    Public Property ValASP() As Decimal
        Get
            Return mdecValASP
        End Get
        Set(ByVal Value As Decimal)
            If mdecValASP = Value Then Exit Property
            mdecValASP = Value
        End Set
    End Property
    Public Property IdxOxF(ByVal intOutNo As Integer) As String
        Get
            Return mstrIdxOxF(intOutNo)
        End Get
        Set(ByVal Value As String)
            If mstrIdxOxF(intOutNo) = Value Then Exit Property
            mstrIdxOxF(intOutNo) = Value

            ' Only outputs 0 and 1 drive the cross-checks; for any other index the value is simply
            ' stored.
            If intOutNo = 0 Or intOutNo = 1 Then
                '[OU][OD]の上限・下限値を設定
                TryChangeMLHandMLL()

                '出力(OU1 or OD1)と出力(OU2 or OD2)が同一の場合、MH2とML2の値をあわせる
                TryChangeMH2andML2()

                '出力(OU1 or OD1)と出力(OU2 or OD2)が同一の場合、FA2をFA1と同じ値にする
                TryChangeFA1andFA2()
            End If
        End Set
    End Property
#End Region

End Class
