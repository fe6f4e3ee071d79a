' Keeps a set of decimal input-range settings and rescales them when the decimal-place count (DP)
' or the input type changes. The ValDP setter drives most of this. It first calls ApplyDpToSSx
' while mintValDP still holds the old DP. It then either passes the listed values through MathFix
' (when IsInpType(-1) returns 0) or shifts them by 10^(old DP − new DP). It rescales FSH and FSL
' last and only then stores the new DP. IdxDP and IdxCF take text, parse it, and route it into
' ValDP and ValCF. The optional arrays mintBnkINP1, mintBnkDP, mdecBnkSLH and mdecBnkSLL change
' which SSx and bank values are touched, depending on whether they are Nothing.
Option Strict Off
Option Explicit On


Imports SystemDef.SystemDefWrap
Partial Public Class cLimitParam200 : Implements System.ICloneable

    ''' <summary>
    ''' Divides each listed scalar and every element of the TSx, ExH, ExL, ExC, THx, TLx and PMx
    ''' arrays by ten, by way of Double: 25 becomes 2.5 and 3 becomes 0.3. Because each value goes
    ''' through CDbl and back through CDec, results follow Double arithmetic rather than exact
    ''' Decimal arithmetic. Every array read here must be non-null, or reading Length throws. FSH,
    ''' FSL, ATC, RMP and PVC are not touched here, although ValDP rescales them.
    ''' </summary>
    Private Sub ExtraInpTypeChangeProcForVaToTemp()
        Dim intPn As Integer    ' 一般ユース
        Dim intSBx As Integer
        Dim intCJ1 As Integer
        Dim intNLx As Integer

        mdecValSV1 = CDec(CDbl(mdecValSV1) * 0.1)
        mdecValSLH = CDec(CDbl(mdecValSLH) * 0.1)
        mdecValSLL = CDec(CDbl(mdecValSLL) * 0.1)
        mdecValFH2 = CDec(CDbl(mdecValFH2) * 0.1)
        mdecValFL2 = CDec(CDbl(mdecValFL2) * 0.1)

        mdecValPVS = CDec(CDbl(mdecValPVS) * 0.1)
        mdecValPX1 = CDec(CDbl(mdecValPX1) * 0.1)
        mdecValPX2 = CDec(CDbl(mdecValPX2) * 0.1)
        mdecValPY1 = CDec(CDbl(mdecValPY1) * 0.1)
        mdecValPY2 = CDec(CDbl(mdecValPY2) * 0.1)
        mdecValPS2 = CDec(CDbl(mdecValPS2) * 0.1)
        ' TSx and PMx are each scaled over their full length with a separate loop, so their
        ' lengths are independent of the other arrays.
        For intPn = 0 To mdecValTSx.Length - 1
            mdecValTSx(intPn) = CDec(CDbl(mdecValTSx(intPn)) * 0.1)
        Next
        ' The length of ExH bounds this loop for ExL and ExC as well, so those two arrays must
        ' have at least as many elements as ExH.
        For intSBx = 0 To mdecValExH.Length - 1
            mdecValExH(intSBx) = CDec(CDbl(mdecValExH(intSBx)) * 0.1)
            mdecValExL(intSBx) = CDec(CDbl(mdecValExL(intSBx)) * 0.1)
            mdecValExC(intSBx) = CDec(CDbl(mdecValExC(intSBx)) * 0.1)
        Next
        ' The length of THx bounds TLx here, so TLx must be at least as long as THx.
        For intNLx = 0 To mdecValTHx.Length - 1
            mdecValTHx(intNLx) = CDec(CDbl(mdecValTHx(intNLx)) * 0.1)
            mdecValTLx(intNLx) = CDec(CDbl(mdecValTLx(intNLx)) * 0.1)
        Next
        mdecVal1TS = CDec(CDbl(mdecVal1TS) * 0.1)
        mdecVal1PS = CDec(CDbl(mdecVal1PS) * 0.1)
        mdecValC1 = CDec(CDbl(mdecValC1) * 0.1)
        mdecValCP1 = CDec(CDbl(mdecValCP1) * 0.1)
        mdecVal2TS = CDec(CDbl(mdecVal2TS) * 0.1)
        mdecVal2PS = CDec(CDbl(mdecVal2PS) * 0.1)
        mdecValC2 = CDec(CDbl(mdecValC2) * 0.1)
        mdecValCP2 = CDec(CDbl(mdecValCP2) * 0.1)
        mdecValDB = CDec(CDbl(mdecValDB) * 0.1)
        For intPn = 0 To mdecValPMx.Length - 1
            mdecValPMx(intPn) = CDec(CDbl(mdecValPMx(intPn)) * 0.1)
        Next
        mdecValASC = CDec(CDbl(mdecValASC) * 0.1)
        mdecValPOC = CDec(CDbl(mdecValPOC) * 0.1)
        mdecValWAI = CDec(CDbl(mdecValWAI) * 0.1)

        ' SSx is scaled only when no per-entry input types are loaded. When mintBnkINP1 is set,
        ' SSx keeps its values in this method.
        If mintBnkINP1 Is Nothing Then
            For intCJ1 = 0 To mdecValSSx.Length - 1
                mdecValSSx(intCJ1) = CDec(CDbl(mdecValSSx(intCJ1)) * 0.1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The setters for FSH and FSL only store the value. The ValDP setter later rescales these two
    ''' fields by 10^(old DP − new DP), after all other fields.
    ''' </summary>
    Public Property ValFSH() As Decimal
        Get
            ValFSH = mdecValFSH
        End Get
        Set(ByVal Value As Decimal)
            If mdecValFSH <> Value Then
                mdecValFSH = Value
            End If
        End Set
    End Property
    Public Property ValFSL() As Decimal
        Get
            ValFSL = mdecValFSL
        End Get
        Set(ByVal Value As Decimal)
            If mdecValFSL <> Value Then
                mdecValFSL = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' A plain text setting. Unlike IdxDP and IdxCF, setting it triggers no parsing and no
    ''' rescaling.
    ''' </summary>
    Public Property IdxPVF() As String
        Get
            IdxPVF = mstrIdxPVF
        End Get
        Set(ByVal Value As String)
            If mstrIdxPVF <> Value Then
                mstrIdxPVF = Value
            End If
        End Set
    End Property

    ' P1(ACALC)で使用
    Public Property ValPVG() As Decimal
        Get
            ValPVG = mdecValPVG
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPVG <> Value Then
                mdecValPVG = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' PVS, PX1, PX2, PY1 and PY2 are plain stores here, but the ValDP setter and
    ''' ExtraInpTypeChangeProcForVaToTemp rewrite these fields in place. A value read before a DP
    ''' change can differ from the same value read after it.
    ''' </summary>
    Public Property ValPVS() As Decimal
        Get
            ValPVS = mdecValPVS
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPVS <> Value Then
                mdecValPVS = Value
            End If
        End Set
    End Property

    Public Property ValPX1() As Decimal
        Get
            ValPX1 = mdecValPX1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPX1 <> Value Then
                mdecValPX1 = Value
            End If
        End Set
    End Property

    Public Property ValPX2() As Decimal
        Get
            ValPX2 = mdecValPX2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPX2 <> Value Then
                mdecValPX2 = Value
            End If
        End Set
    End Property

    Public Property ValPY1() As Decimal
        Get
            ValPY1 = mdecValPY1
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPY1 <> Value Then
                mdecValPY1 = Value
            End If
        End Set
    End Property

    Public Property ValPY2() As Decimal
        Get
            ValPY2 = mdecValPY2
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPY2 <> Value Then
                mdecValPY2 = Value
            End If
        End Set
    End Property

    Public Property ValPDF() As Decimal
        Get
            ValPDF = mdecValPDF
        End Get
        Set(ByVal Value As Decimal)
            If mdecValPDF <> Value Then
                mdecValPDF = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of the decimal-place count. Setting a different string also sets ValDP, so it
    ''' triggers the full rescale.
    ''' </summary>
    Public Property IdxDP() As String
        Get
            IdxDP = mstrIdxDP
        End Get
        Set(ByVal Value As String)
            If mstrIdxDP <> Value Then
                mstrIdxDP = Value
                ' mstrIdxDP is assigned before the parse. If the text is not an integer,
                ' Integer.Parse throws FormatException after the string has already changed, and
                ' ValDP keeps its old value.
                ValDP = Integer.Parse(mstrIdxDP)
            End If
        End Set
    End Property

    ' 1.09
    Public Property ValDP() As Integer
        Get
            ValDP = mintValDP
        End Get
        Set(ByVal Value As Integer)
            ' A new cSystemDef is created on every set, even when the value does not change. It is
            ' used only for its MathFix calls below.
            Dim clsFormat As New cSystemDef

            ' All the work runs only when the DP actually changes, so setting the same DP again
            ' does not scale the values a second time. ApplyDpToSSx runs first and receives the
            ' old DP from mintValDP. It also reads mintValDP itself, which at that point still
            ' holds the old DP.
            If mintValDP <> Value Then
                '+++ 104.08.19 SSx設定単位を入力の単位に変更 +++++++++++++++++++++++++++++++++++++++++ START
                ApplyDpToSSx(mintValDP, Value)
                '+++ 104.08.19 SSx設定単位を入力の単位に変更 +++++++++++++++++++++++++++++++++++++++++ END

                '+++ 104.08.19 SSx設定単位を入力の単位に変更 +++++++++++++++++++++++++++++++++++++++++ START
                '入力タイプ変更に係る将来の流用時には、コンパイルスイッチを切ること ＊*********
                Dim intPn As Integer    ' 一般ユース
                Dim intSBx As Integer
                Dim intCJ1 As Integer
                Dim intNLx As Integer


                ' In this branch no field is shifted by DP. Each listed value is only passed
                ' through MathFix. FSH and FSL are still shifted by the old and new DP after this
                ' If block.
                If IsInpType(-1) = 0 Then
                    'MODELの入力が「℃」の時
                    'DP使用項目ではないが、ここでまとめて整数化
                    mdecValSV1 = clsFormat.MathFix(mdecValSV1)
                    mdecValSLH = clsFormat.MathFix(mdecValSLH)
                    mdecValSLL = clsFormat.MathFix(mdecValSLL)
                    mdecValFH2 = clsFormat.MathFix(mdecValFH2)
                    mdecValFL2 = clsFormat.MathFix(mdecValFL2)

                    mdecValPVS = clsFormat.MathFix(mdecValPVS)
                    mdecValPX1 = clsFormat.MathFix(mdecValPX1)
                    mdecValPX2 = clsFormat.MathFix(mdecValPX2)
                    mdecValPY1 = clsFormat.MathFix(mdecValPY1)
                    mdecValPY2 = clsFormat.MathFix(mdecValPY2)
                    mdecValPS2 = clsFormat.MathFix(mdecValPS2)
                    For intPn = 0 To mdecValTSx.Length - 1
                        mdecValTSx(intPn) = clsFormat.MathFix(mdecValTSx(intPn))
                    Next
                    For intSBx = 0 To mdecValExH.Length - 1
                        mdecValExH(intSBx) = clsFormat.MathFix(mdecValExH(intSBx))
                        mdecValExL(intSBx) = clsFormat.MathFix(mdecValExL(intSBx))
                        mdecValExC(intSBx) = clsFormat.MathFix(mdecValExC(intSBx))
                    Next
                    For intNLx = 0 To mdecValTHx.Length - 1
                        mdecValTHx(intNLx) = clsFormat.MathFix(mdecValTHx(intNLx))
                        mdecValTLx(intNLx) = clsFormat.MathFix(mdecValTLx(intNLx))
                    Next
                    mdecVal1TS = clsFormat.MathFix(mdecVal1TS)
                    mdecVal1PS = clsFormat.MathFix(mdecVal1PS)
                    mdecValC1 = clsFormat.MathFix(mdecValC1)
                    mdecValCP1 = clsFormat.MathFix(mdecValCP1)
                    mdecVal2TS = clsFormat.MathFix(mdecVal2TS)
                    mdecVal2PS = clsFormat.MathFix(mdecVal2PS)
                    mdecValC2 = clsFormat.MathFix(mdecValC2)
                    mdecValCP2 = clsFormat.MathFix(mdecValCP2)
                    mdecValDB = clsFormat.MathFix(mdecValDB)
                    For intPn = 0 To mdecValPMx.Length - 1
                        mdecValPMx(intPn) = clsFormat.MathFix(mdecValPMx(intPn))
                    Next
                    mdecValASC = clsFormat.MathFix(mdecValASC)
                    mdecValPOC = clsFormat.MathFix(mdecValPOC)
                    mdecValWAI = clsFormat.MathFix(mdecValWAI)

                    ' SSx takes part here only when mintBnkINP1 is Nothing. When per-entry input
                    ' types exist, ApplyDpToSSx has already handled SSx entry by entry.
                    If mintBnkINP1 Is Nothing Then          ' 1.16(#120)
                        If IsInpType(-1) = 0 Then
                            For intCJ1 = 0 To mdecValSSx.Length - 1
                                mdecValSSx(intCJ1) = clsFormat.MathFix(mdecValSSx(intCJ1))
                            Next
                        End If
                    End If                                  ' 1.16(#120)

                Else
                    'MODELの入力が「℃」以外の時
                    'ACALCで使用：DPは変わっても「1」の範囲制約は同じ
                    mdecValFH2 = CDec(CDbl(mdecValFH2) * (10 ^ CDbl(mintValDP)))
                    ' The first pass multiplies by 10^(old DP). The second pass, from FH2 onward
                    ' further down, multiplies by 10^(−new DP). The net result keeps the digits
                    ' and moves the decimal point. For example, with old DP 1 and new DP 2, 12.5
                    ' becomes 125 and then 1.25.
                    mdecValFL2 = CDec(CDbl(mdecValFL2) * (10 ^ CDbl(mintValDP)))
                    mdecValPVS = CDec(CDbl(mdecValPVS) * (10 ^ CDbl(mintValDP)))
                    mdecValPX1 = CDec(CDbl(mdecValPX1) * (10 ^ CDbl(mintValDP)))
                    mdecValPX2 = CDec(CDbl(mdecValPX2) * (10 ^ CDbl(mintValDP)))
                    mdecValPY1 = CDec(CDbl(mdecValPY1) * (10 ^ CDbl(mintValDP)))
                    mdecValPY2 = CDec(CDbl(mdecValPY2) * (10 ^ CDbl(mintValDP)))
                    mdecValPS2 = CDec(CDbl(mdecValPS2) * (10 ^ CDbl(mintValDP)))
                    mdecValSV1 = CDec(CDbl(mdecValSV1) * (10 ^ CDbl(mintValDP)))
                    mdecValSLH = CDec(CDbl(mdecValSLH) * (10 ^ CDbl(mintValDP)))
                    mdecValSLL = CDec(CDbl(mdecValSLL) * (10 ^ CDbl(mintValDP)))

                    ' ATC, RMP and PVC are shifted only in this branch. The MathFix branch above
                    ' leaves them unchanged.
                    mdecValATC = CDec(CDbl(mdecValATC) * (10 ^ CDbl(mintValDP)))

                    mdecVal1TS = CDec(CDbl(mdecVal1TS) * (10 ^ CDbl(mintValDP)))
                    mdecVal1PS = CDec(CDbl(mdecVal1PS) * (10 ^ CDbl(mintValDP)))
                    mdecValC1 = CDec(CDbl(mdecValC1) * (10 ^ CDbl(mintValDP)))
                    mdecValCP1 = CDec(CDbl(mdecValCP1) * (10 ^ CDbl(mintValDP)))
                    mdecVal2TS = CDec(CDbl(mdecVal2TS) * (10 ^ CDbl(mintValDP)))
                    mdecVal2PS = CDec(CDbl(mdecVal2PS) * (10 ^ CDbl(mintValDP)))
                    mdecValC2 = CDec(CDbl(mdecValC2) * (10 ^ CDbl(mintValDP)))
                    mdecValCP2 = CDec(CDbl(mdecValCP2) * (10 ^ CDbl(mintValDP)))
                    mdecValDB = CDec(CDbl(mdecValDB) * (10 ^ CDbl(mintValDP)))
                    mdecValRMP = CDec(CDbl(mdecValRMP) * (10 ^ CDbl(mintValDP)))
                    For intSBx = 0 To mdecValExH.Length - 1
                        mdecValExH(intSBx) = CDec(CDbl(mdecValExH(intSBx)) * (10 ^ CDbl(mintValDP)))
                        mdecValExL(intSBx) = CDec(CDbl(mdecValExL(intSBx)) * (10 ^ CDbl(mintValDP)))
                        mdecValExC(intSBx) = CDec(CDbl(mdecValExC(intSBx)) * (10 ^ CDbl(mintValDP)))
                    Next
                    For intNLx = 0 To mdecValTHx.Length - 1
                        mdecValTHx(intNLx) = CDec(CDbl(mdecValTHx(intNLx)) * (10 ^ CDbl(mintValDP)))
                        mdecValTLx(intNLx) = CDec(CDbl(mdecValTLx(intNLx)) * (10 ^ CDbl(mintValDP)))
                    Next
                    For intPn = 0 To mdecValTSx.Length - 1
                        mdecValTSx(intPn) = CDec(CDbl(mdecValTSx(intPn)) * (10 ^ CDbl(mintValDP)))
                    Next
                    mdecValPVC = CDec(CDbl(mdecValPVC) * (10 ^ CDbl(mintValDP)))
                    For intPn = 0 To mdecValPMx.Length - 1
                        mdecValPMx(intPn) = CDec(CDbl(mdecValPMx(intPn)) * (10 ^ CDbl(mintValDP)))
                    Next
                    mdecValASC = CDec(CDbl(mdecValASC) * (10 ^ CDbl(mintValDP)))
                    mdecValPOC = CDec(CDbl(mdecValPOC) * (10 ^ CDbl(mintValDP)))
                    mdecValWAI = CDec(CDbl(mdecValWAI) * (10 ^ CDbl(mintValDP)))
                    ' Spec_Ver.1 ADD Start
                    If Not mdecBnkSLH Is Nothing Then   ' NULL以外？
                        ' The bank arrays are optional. A Nothing array is skipped, while a
                        ' present one has every element shifted in both passes.
                        For intPn = 0 To mdecBnkSLH.Length - 1
                            mdecBnkSLH(intPn) = CDec(CDbl(mdecBnkSLH(intPn)) * (10 ^ CDbl(mintValDP)))
                        Next intPn
                    End If
                    If Not mdecBnkSLL Is Nothing Then   ' NULL以外？
                        For intPn = 0 To mdecBnkSLL.Length - 1
                            mdecBnkSLL(intPn) = CDec(CDbl(mdecBnkSLL(intPn)) * (10 ^ CDbl(mintValDP)))
                        Next intPn
                    End If
                    ' Spec_Ver.1 ADD End

                    mdecValFH2 = CDec(CDbl(mdecValFH2) * (10 ^ CDbl(0 - Value)))
                    ' The second pass divides by 10^(new DP) and must cover the same fields as the
                    ' first pass. A field scaled in only one pass would end up off by a factor of
                    ' 10^(old DP) or 10^(−new DP).
                    mdecValFL2 = CDec(CDbl(mdecValFL2) * (10 ^ CDbl(0 - Value)))
                    mdecValPVS = CDec(CDbl(mdecValPVS) * (10 ^ CDbl(0 - Value)))
                    mdecValPX1 = CDec(CDbl(mdecValPX1) * (10 ^ CDbl(0 - Value)))
                    mdecValPX2 = CDec(CDbl(mdecValPX2) * (10 ^ CDbl(0 - Value)))
                    mdecValPY1 = CDec(CDbl(mdecValPY1) * (10 ^ CDbl(0 - Value)))
                    mdecValPY2 = CDec(CDbl(mdecValPY2) * (10 ^ CDbl(0 - Value)))
                    mdecValPS2 = CDec(CDbl(mdecValPS2) * (10 ^ CDbl(0 - Value)))
                    mdecValSV1 = CDec(CDbl(mdecValSV1) * (10 ^ CDbl(0 - Value)))
                    mdecValSLH = CDec(CDbl(mdecValSLH) * (10 ^ CDbl(0 - Value)))
                    mdecValSLL = CDec(CDbl(mdecValSLL) * (10 ^ CDbl(0 - Value)))
                    mdecValATC = CDec(CDbl(mdecValATC) * (10 ^ CDbl(0 - Value)))

                    ' 1TS is scaled in this second pass like the other fields, completing its
                    ' first-pass shift. The net factor is again 10^(old DP − new DP).
                    mdecVal1TS = CDec(CDbl(mdecVal1TS) * (10 ^ CDbl(0 - Value)))

                    mdecVal1PS = CDec(CDbl(mdecVal1PS) * (10 ^ CDbl(0 - Value)))
                    mdecValC1 = CDec(CDbl(mdecValC1) * (10 ^ CDbl(0 - Value)))
                    mdecValCP1 = CDec(CDbl(mdecValCP1) * (10 ^ CDbl(0 - Value)))
                    mdecVal2TS = CDec(CDbl(mdecVal2TS) * (10 ^ CDbl(0 - Value)))
                    mdecVal2PS = CDec(CDbl(mdecVal2PS) * (10 ^ CDbl(0 - Value)))
                    mdecValC2 = CDec(CDbl(mdecValC2) * (10 ^ CDbl(0 - Value)))
                    mdecValCP2 = CDec(CDbl(mdecValCP2) * (10 ^ CDbl(0 - Value)))
                    mdecValDB = CDec(CDbl(mdecValDB) * (10 ^ CDbl(0 - Value)))
                    mdecValRMP = CDec(CDbl(mdecValRMP) * (10 ^ CDbl(0 - Value)))
                    For intSBx = 0 To mdecValExH.Length - 1
                        mdecValExH(intSBx) = CDec(CDbl(mdecValExH(intSBx)) * (10 ^ CDbl(0 - Value)))
                        mdecValExL(intSBx) = CDec(CDbl(mdecValExL(intSBx)) * (10 ^ CDbl(0 - Value)))
                        mdecValExC(intSBx) = CDec(CDbl(mdecValExC(intSBx)) * (10 ^ CDbl(0 - Value)))
                    Next
                    ' The same pairing as the first pass: the length of THx bounds TLx, so TLx
                    ' must be at least as long as THx.
                    For intNLx = 0 To mdecValTHx.Length - 1
                        mdecValTHx(intNLx) = CDec(CDbl(mdecValTHx(intNLx)) * (10 ^ CDbl(0 - Value)))
                        mdecValTLx(intNLx) = CDec(CDbl(mdecValTLx(intNLx)) * (10 ^ CDbl(0 - Value)))
                    Next
                    For intPn = 0 To mdecValTSx.Length - 1
                        mdecValTSx(intPn) = CDec(CDbl(mdecValTSx(intPn)) * (10 ^ CDbl(0 - Value)))
                    Next
                    mdecValPVC = CDec(CDbl(mdecValPVC) * (10 ^ CDbl(0 - Value)))
                    For intPn = 0 To mdecValPMx.Length - 1
                        mdecValPMx(intPn) = CDec(CDbl(mdecValPMx(intPn)) * (10 ^ CDbl(0 - Value)))
                    Next
                    mdecValASC = CDec(CDbl(mdecValASC) * (10 ^ CDbl(0 - Value)))
                    mdecValPOC = CDec(CDbl(mdecValPOC) * (10 ^ CDbl(0 - Value)))
                    mdecValWAI = CDec(CDbl(mdecValWAI) * (10 ^ CDbl(0 - Value)))
                    ' Spec_Ver.1 ADD Start
                    If Not mdecBnkSLH Is Nothing Then   ' NULL以外？
                        For intPn = 0 To mdecBnkSLH.Length - 1
                            mdecBnkSLH(intPn) = CDec(CDbl(mdecBnkSLH(intPn)) * (10 ^ CDbl(0 - Value)))
                        Next intPn
                    End If
                    If Not mdecBnkSLL Is Nothing Then   ' NULL以外？
                        For intPn = 0 To mdecBnkSLL.Length - 1
                            mdecBnkSLL(intPn) = CDec(CDbl(mdecBnkSLL(intPn)) * (10 ^ CDbl(0 - Value)))
                        Next intPn
                    End If
                    ' Spec_Ver.1 ADD End

                End If
                '+++ 104.08.19 SSx設定単位を入力の単位に変更 +++++++++++++++++++++++++++++++++++++++++ END

                'SSxの既存有効小数点桁数を移行しないは、呼び出し元で実施

                'FSHは最後に設定（元フルスケールが演算されるのを避けるため）
                mdecValFSH = CDec(CDbl(mdecValFSH) * (10 ^ CDbl(mintValDP))) ' 1.17(#124)
                ' FSH and FSL are shifted in both branches, after every other field. With old DP 0
                ' and new DP 1, an FSH of 1000 becomes 1000 × 1 and then × 0.1, giving 100.
                mdecValFSL = CDec(CDbl(mdecValFSL) * (10 ^ CDbl(mintValDP))) ' 1.17(#124)
                ' This second step divides by 10^(new DP), completing the same old-to-new shift
                ' applied to the other fields.
                mdecValFSH = CDec(CDbl(mdecValFSH) * (10 ^ CDbl(0 - Value))) ' 1.17(#124)
                mdecValFSL = CDec(CDbl(mdecValFSL) * (10 ^ CDbl(0 - Value))) ' 1.17(#124)
                ' The new DP is stored only after all scaling. Every step above reads the old DP
                ' through mintValDP and the new DP through Value. Storing it earlier would make
                ' the first pass use the new DP, and the net factor would become 10^0.
                mintValDP = Value
            End If
            ' Only the local reference is cleared. The object was used solely for MathFix in this
            ' call.
            clsFormat = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Decides whether SSx may be rescaled for a DP change from intBeforDp to intNewDp, then shifts
    ''' or passes each SSx entry through MathFix. The rescale runs when there is no bank DP data, or
    ''' when bank DP data exists but both bank SLH and SLL arrays are Nothing. In those cases
    ''' mLastSSxDP is also set to Normal. If either bank limit array is present, SSx is left
    ''' untouched and mLastSSxDP keeps its previous value.
    ''' </summary>
    Private Sub ApplyDpToSSx(ByVal intBeforDp As Integer, ByVal intNewDp As Integer)
        '--- 104.11.07 SSx設定SLx移行処理見直し ------------------------ START
        Dim blnChgExecFlg As Boolean ' SSx設定値DP丸め込み実行要求フラグ
        blnChgExecFlg = False

        If (mintBnkDP Is Nothing) Then
            blnChgExecFlg = True
            mLastSSxDP = LAST_SSX_APPLY_DP.Normal
        Else
            If (Not mintBnkDP Is Nothing) AndAlso (mdecBnkSLH Is Nothing) AndAlso (mdecBnkSLL Is Nothing) Then
                blnChgExecFlg = True
                mLastSSxDP = LAST_SSX_APPLY_DP.Normal
            Else
                ' This path explicitly keeps the flag False when bank DP data coexists with at
                ' least one bank limit array.
                If Not mintBnkDP Is Nothing Then
                    If Not mdecBnkSLH Is Nothing OrElse Not mdecBnkSLL Is Nothing Then
                        blnChgExecFlg = False
                    End If
                End If
            End If
        End If


        If blnChgExecFlg = True Then
            Dim clsFormat As New cSystemDef
            '--- 104.11.07 SSx設定SLx移行処理見直し ------------------------ END
            Dim intPn As Integer    ' 一般ユース
            Dim intPn2 As Integer    ' 一般ユース
            ' Each SSx entry is treated on its own, so the length of mdecValSSx sets how many
            ' entries are checked.
            For intPn = 0 To mdecValSSx.Length - 1
                ' Without per-entry input types, the single result of IsInpType(-1) decides the
                ' handling of every entry.
                If mintBnkINP1 Is Nothing Then                      ' 1.16(#120)
                    If IsInpType(-1) <> 0 Then                          ' 1.16(#120)
                        ' This is the same shift as in ValDP. Multiplying by 10^(old DP) and then
                        ' by 10^(−new DP) turns 5.0 into 0.5 when DP goes from 1 to 2.
                        mdecValSSx(intPn) = CDec(CDbl(mdecValSSx(intPn)) * (10 ^ CDbl(intBeforDp)))
                        mdecValSSx(intPn) = CDec(CDbl(mdecValSSx(intPn)) * (10 ^ CDbl(0 - intNewDp)))
                    Else                                                ' 1.16(#120)
                        'MODELの入力が「℃」の時
                        If mintValDP = 0 Then
                            ' mintValDP still holds the old DP here, because ValDP stores the new
                            ' value only after this method returns. MathFix is therefore applied
                            ' only when the previous DP was zero. intNewDp is not consulted in
                            ' this case.
                            mdecValSSx(intPn) = clsFormat.MathFix(mdecValSSx(intPn))
                        End If
                    End If                                              ' 1.16(#120)
                Else
                    ' The SBx text for the same position selects which input type in mintBnkINP1
                    ' applies. mstrIdxSBx must have an entry for every SSx index, and that entry
                    ' must parse to an integer within the bounds of mintBnkINP1. Otherwise
                    ' Integer.Parse or the array access throws.
                    intPn2 = Integer.Parse(mstrIdxSBx(intPn))
                    ' Per entry: a non-zero input type gets the decimal shift, while a zero type
                    ' goes to MathFix only under the same old-DP-zero rule as above.
                    If IsInpType(mintBnkINP1(intPn2)) <> 0 Then
                        mdecValSSx(intPn) = CDec(CDbl(mdecValSSx(intPn)) * (10 ^ CDbl(intBeforDp)))
                        mdecValSSx(intPn) = CDec(CDbl(mdecValSSx(intPn)) * (10 ^ CDbl(0 - intNewDp)))
                    Else
                        'MODELの入力が「℃」の時
                        If mintValDP = 0 Then
                            mdecValSSx(intPn) = clsFormat.MathFix(mdecValSSx(intPn))
                        End If
                    End If
                End If
            Next intPn
        End If

    End Sub

    ' 
    ' CF(修正関数)の処理小数点桁数
    ' 
    Public Property IdxCF() As String
        Get
            ' Text form of the CF decimal-place count. Like IdxDP, setting a different string also
            ' sets ValCF with the parsed integer.
            IdxCF = mstrIdxCF
        End Get
        Set(ByVal Value As String)
            ' The string is stored before the parse. Text that is not an integer throws after
            ' mstrIdxCF has changed, and ValCF is left unset for that call.
            If mstrIdxCF <> Value Then
                mstrIdxCF = Value
                ValCF = Integer.Parse(mstrIdxCF)
            End If
        End Set
    End Property

End Class
