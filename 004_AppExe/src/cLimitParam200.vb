' Holds one complete parameter set in private fields, with combo selections kept as index strings
' and numeric settings as Decimal, plus fixed integer tables of limits. The constructor and
' InitializeValue both run InitControl to load defaults, and InitializeValue then raises
' OnRefleshBank. Two work-type codes in mintWorkTypeOut are written through WorkTypeOut or the
' default indexer, and each write runs the three TryChange methods in a fixed order. Those codes,
' together with the first two OxF selections, decide which of the two shared limit sets
' CreateLimitFAL1AndFAL2 returns. The AllFUxTo2 and AllDIFTo2 flags jointly guard the LOC
' selection and reset it when neither flag is set.
Imports SystemDef.SystemDefWrap.cSystemDef
Partial Public Class cLimitParam200
    Implements ICloneable

    Private Const CNT_ON_OFF_1 As Integer = 4
    Private Const CNT_ON_OFF_2 As Integer = 5
    Private Const CNT_ON_OFF_3 As Integer = 6

    ''' <summary>
    ''' Eleven fixed codes; mintMinPBB and mintMaxPBB below each have the same number of rows,
    ''' eleven.
    ''' </summary>
    Private ReadOnly mintCntIdx() As Integer = _
        New Integer() { _
              10 _
            , 11 _
            , 12 _
            , 13 _
            , 20 _
            , 22 _
            , 23 _
            , 110 _
            , 111 _
            , 112 _
            , 113 _
        }

    ''' <summary>
    ''' Two rows of 21 columns; in both rows the last six columns hold -19999.
    ''' </summary>
    Private ReadOnly mintSllTable(,) As Integer = _
        {{-200, -200, -200, -200, -50, -50, 0, -200, -200, -200, 0, 0, 0, -200, -200, -19999, -19999, -19999, -19999, -19999, -19999}, {-328, -328, -328, -328, -58, -58, 32, -328, -328, -328, 32, 32, 32, -328, -328, -19999, -19999, -19999, -19999, -19999, -19999}}

    ''' <summary>
    ''' Same 2-by-21 shape as mintSllTable; in both rows the last six columns hold 29999.
    ''' </summary>
    Private ReadOnly mintSlhTable(,) As Integer = _
        {{1372, 1200, 400, 1000, 1768, 1768, 1800, 1300, 400, 900, 2300, 1880, 1390, 850, 510, 29999, 29999, 29999, 29999, 29999, 29999}, {2502, 2192, 752, 1832, 3214, 3214, 3272, 2372, 752, 1652, 4172, 3416, 2534, 1562, 950, 29999, 29999, 29999, 29999, 29999, 29999}}

    ''' <summary>
    ''' Eleven rows of four values, each row either all 0 or all -100.
    ''' </summary>
    Private ReadOnly mintMinPBB(,) As Integer = _
        {{0, 0, 0, 0}, {-100, -100, -100, -100}, {-100, -100, -100, -100}, {0, 0, 0, 0}, {0, 0, 0, 0}, {-100, -100, -100, -100}, _
        {0, 0, 0, 0}, {0, 0, 0, 0}, {-100, -100, -100, -100}, {-100, -100, -100, -100}, {0, 0, 0, 0}}

    ''' <summary>
    ''' Same 11-by-4 shape as mintMinPBB, with 100 in every cell.
    ''' </summary>
    Private ReadOnly mintMaxPBB(,) As Integer = _
        {{100, 100, 100, 100}, {100, 100, 100, 100}, {100, 100, 100, 100}, {100, 100, 100, 100}, {100, 100, 100, 100}, _
        {100, 100, 100, 100}, {100, 100, 100, 100}, {100, 100, 100, 100}, {100, 100, 100, 100}, {100, 100, 100, 100}, {100, 100, 100, 100}}

    ''' <summary>
    ''' The only two values CreateLimitFAL1AndFAL2 ever assigns to FAL1 and FAL2.
    ''' </summary>
    Private Shared ReadOnly FAL_DEGITAL_LIMIT As LIMIT_PARAM
    Private Shared ReadOnly FAL_ANALOG_LIMIT As LIMIT_PARAM

    Private mstrIdxINP As String
    Private mintValINP As Integer
    Private mdecValFSH As Decimal
    Private mdecValFSL As Decimal

    Private mstrIdxPVF As String
    Private mdecValPVG As Decimal
    Private mdecValPVS As Decimal
    Private mdecValPX1 As Decimal
    Private mdecValPX2 As Decimal
    Private mdecValPY1 As Decimal
    Private mdecValPY2 As Decimal
    Private mdecValPDF As Decimal

    Private mstrIdxDP As String
    Private mintValDP As Integer

    Private mstrIdxCF As String
    Private mintValCF As Integer

    Private mstrIdxIN2 As String
    Private mdecValFH2 As Decimal
    Private mdecValFL2 As Decimal
    Private mdecValPG2 As Decimal
    Private mdecValPS2 As Decimal
    Private mdecValPF2 As Decimal

    Private mstrIdxLR As String

    ''' <summary>
    ''' Upper bound 4 gives five entries, each a two-string array that InitControl fills with "0".
    ''' </summary>
    Private mstrIdxFUx(4)() As String

    Private mstrIdxLOC As String

    Private mdecValBKH As Decimal

    Private mdecValSV1 As Decimal
    Private mdecValSLH As Decimal
    Private mdecValSLL As Decimal
    Private mstrIdxMD As String

    Private mstrIdxCNT As String
    Private mstrIdxTYP As String
    Private mstrIdxBMD As String
    ''' <summary>CPU DIR BIT</summary>
    Private mstrIdxDIR As String
    Private mdecValMV1 As Decimal
    Private mdecValM1G As Decimal
    Private mstrIdxTUN As String
    Private mdecValATG As Decimal
    Private mdecValATC As Decimal
    Private mstrIdxAT As String
    Private mdecValP1 As Decimal
    Private mdecValI1 As Decimal
    Private mdecValD1 As Decimal
    Private mdecValT1 As Decimal
    Private mdecValARW As Decimal
    Private mdecValMH1 As Decimal
    Private mdecValML1 As Decimal
    Private mdecValOU1 As Decimal
    Private mdecValOD1 As Decimal
    Private mdecValSFM As Decimal
    ''' <summary>
    ''' Declared with two slots, but InitControl replaces it with a fresh two-element array.
    ''' </summary>
    Private mstrIdxSFT(1) As String
    Private mdecValFA1 As Decimal
    Private mdecVal1TS As Decimal
    Private mdecVal1MS As Decimal
    Private mdecVal1PS As Decimal
    Private mdecValLP1 As Decimal
    Private mstrIdxCMD As String
    Private mdecValC1 As Decimal
    Private mdecValCP1 As Decimal
    Private mdecValFD1 As Decimal
    Private mdecValND1 As Decimal
    Private mdecValMV2 As Decimal
    Private mdecValM2G As Decimal
    Private mdecValP2 As Decimal
    Private mdecValT2 As Decimal
    Private mdecValMH2 As Decimal
    Private mdecValML2 As Decimal
    Private mdecValOU2 As Decimal
    Private mdecValOD2 As Decimal
    Private mdecValFA2 As Decimal
    Private mdecVal2TS As Decimal
    Private mdecVal2MS As Decimal
    Private mdecVal2PS As Decimal
    Private mdecValLP2 As Decimal
    Private mdecValC2 As Decimal
    Private mdecValCP2 As Decimal
    Private mdecValFD2 As Decimal
    Private mdecValND2 As Decimal
    Private mdecValPBB As Decimal
    Private mdecValDB As Decimal
    Private mdecValRMP As Decimal
    Private mdecValVLT As Decimal
    Private mdecValVDB As Decimal
    Private mdecValASP As Decimal

    ''' <summary>
    ''' Seven slots each, all filled by one loop in InitControl; the Ex1, Ex2 and Ex3 inner arrays
    ''' hold three strings and the Ex4 arrays hold two.
    ''' </summary>
    Private mstrIdxOxF(6) As String
    Private mstrIdxEx1(6)() As String
    Private mdecValExH(6) As Decimal
    Private mdecValExL(6) As Decimal
    Private mdecValExC(6) As Decimal
    Private mdecValExT(6) As Decimal
    Private mstrIdxEx2(6)() As String
    Private mstrIdxEx3(6)() As String
    Private mstrIdxEx4(6)() As String
    Private mstrIdxExP(6) As String

    ''' <summary>
    ''' Two entries each, filled together by one loop in InitControl.
    ''' </summary>
    Private mstrIdxTRx(1)() As String
    Private mdecValTHx(1) As Decimal
    Private mdecValTLx(1) As Decimal

    Private mstrIdxCI1 As String
    Private mdecValCM1 As Decimal
    Private mdecValCT1 As Decimal
    Private mstrIdxCI2 As String
    Private mdecValCM2 As Decimal
    Private mdecValCT2 As Decimal

    Private mstrIdxDIF(3) As String
    Private mstrIdxDIP(3) As String

    ''' <summary>
    ''' Three slots each; the ONx and OFx slots hold two-string inner arrays.
    ''' </summary>
    Private mstrIdxTMx(2) As String
    Private mstrIdxHMx(2) As String
    Private mdecValTSx(2) As Decimal
    Private mstrIdxONx(2)() As String
    Private mstrIdxOFx(2)() As String
    Private mdecValTCx(2) As Decimal
    Private mstrValTAx(2) As String

    Private mstrIdxPRT As String
    Private mstrIdxCOM() As String
    Private mstrIdxBPS As String
    Private mdecValADR As Decimal
    Private mdecValAWT As Decimal
    Private mstrIdxMOD As String
    ''' <summary>No Disp Select</summary>
    Private mstrIdxNDS As String
    Private mstrIdxADL As String
    Private mstrIdxADM As String
    Private mstrIdxADH As String
    Private mdecValPVC As Decimal
    Private mstrIdxE1D As String
    Private mstrIdxE2D As String
    Private mstrIdxE3D As String
    Private mstrIdxE4D As String
    Private mstrIdxBLD As String
    Private mstrIdxRES As String
    Private mstrValPAS As String
    ''' <summary>
    ''' Sixteen display strings each, for indexes 0 to 15.
    ''' </summary>
    Private mstrValPRx(15) As String
    Private mstrValBxx(15) As String

    ''' <summary>
    ''' InitControl never assigns these, so they stay Nothing until assigned and keep their contents
    ''' across InitializeValue.
    ''' </summary>
    Private mintBnkINP1() As Integer
    Private mintBnkDP() As Integer
    Private mdecBnkSLH() As Decimal
    Private mdecBnkSLL() As Decimal

    Private mstrIdxCP As String
    Private mstrIdxPMD As String
    Private mdecValPOC As Decimal
    Private mstrIdxHMP As String
    Private mdecValWAI As Decimal
    Private mdecValSPN As Decimal
    ''' <summary>
    ''' Eight slots each; the STx slots hold two-string inner arrays.
    ''' </summary>
    Private mstrIdxSBx(7) As String
    Private mdecValSSx(7) As Decimal
    Private mstrIdxSTx(7)() As String

    Private mdecValRST As Decimal
    Private mstrIdxEST As String
    Private mdecValSC As Decimal
    Private mstrIdxBAF As String
    Private mstrIdxBAS(1) As String
    Private mdecValPMx(6) As Decimal
    Private mdecValASC As Decimal

    ''' <summary>
    ''' InitControl does not reset this, so its value survives InitializeValue.
    ''' </summary>
    Private mintValCFBlind As Integer

    ''' <summary>
    ''' Two work-type codes, one for each of output indexes 0 and 1. The array starts as {0, 0}, and
    ''' InitControl does not reset it.
    ''' </summary>
    Private mintWorkTypeOut() As Integer = New Integer() {0, 0}

    Private mintCpType As CP_TYPE
    Private mLastSSxDP As LAST_SSX_APPLY_DP

    Private mblnAllFUxTo2 As Boolean

    Private mblnAllDIFTo2 As Boolean

    Public Event OnUpperLimitOver As OnUpperLimitOverEventHandler
    Public Event OnLowerLimitOver As OnLowerLimitOverEventHandler
    Public Event OnComboIndexChanged As OnComboIndexChangedEventHandler
    Public Event OnRefleshBank As OnRefleshBankEventHandler

    ''' <summary>
    ''' Defaults are loaded without raising OnRefleshBank, since no handler can be attached yet.
    ''' </summary>
    Public Sub New()
        InitControl()
    End Sub

    ''' <summary>
    ''' Resets every field to its default except mintValCFBlind, mintWorkTypeOut and the four Bnk
    ''' arrays. Each array-of-arrays slot gets a new inner array, so no slots share an inner array.
    ''' </summary>
    Private Sub InitControl()

        mstrIdxINP = "0"
        mintValINP = 0
        mdecValFSH = 10000
        mdecValFSL = -10000

        mstrIdxPVF = "0"
        mdecValPVG = 1
        mdecValPVS = 0
        mdecValPX1 = 0
        mdecValPX2 = 1200
        mdecValPY1 = 0
        mdecValPY2 = 1200
        mdecValPDF = 0

        mstrIdxDP = "0"
        mintValDP = 0

        mstrIdxCF = "0"
        mintValCF = 0

        mstrIdxIN2 = "18"
        mdecValFH2 = 1200
        mdecValFL2 = 0
        mdecValPG2 = 1
        mdecValPS2 = 0
        mdecValPF2 = 0

        mstrIdxLR = "0"

        For i As Integer = 0 To (mstrIdxFUx.Length - 1)
            mstrIdxFUx(i) = New String() {"0", "0"}
        Next i

        mstrIdxLOC = "0"

        mdecValBKH = 7

        mdecValSV1 = 0
        mdecValSLH = 1200
        mdecValSLL = 0
        mstrIdxMD = "0"

        mstrIdxCNT = "1"
        mstrIdxTYP = "1"
        mstrIdxBMD = "1"
        mstrIdxDIR = "0"
        mdecValMV1 = 0
        mdecValM1G = 100
        mstrIdxTUN = "1"
        mdecValATG = 1
        mdecValATC = 2
        mstrIdxAT = "0"
        mdecValP1 = 3
        mdecValI1 = 0
        mdecValD1 = 0
        mdecValT1 = 20
        mdecValARW = 110
        mdecValMH1 = 100
        mdecValML1 = 0
        mdecValOU1 = 0
        mdecValOD1 = 0
        mdecValSFM = 100
        mstrIdxSFT = New String() {"0", "0"}
        mdecValFA1 = 0
        mdecVal1TS = 0
        mdecVal1MS = 100
        mdecVal1PS = 0
        mdecValLP1 = 0
        mstrIdxCMD = "0"
        mdecValC1 = 1
        mdecValCP1 = 0
        mdecValFD1 = 0
        mdecValND1 = 0
        mdecValMV2 = 0
        mdecValM2G = 100
        mdecValP2 = 1
        mdecValT2 = 20
        mdecValMH2 = 100
        mdecValML2 = 0
        mdecValOU2 = 0
        mdecValOD2 = 0
        mdecValFA2 = 0
        mdecVal2TS = 0
        mdecVal2MS = 100
        mdecVal2PS = 0
        mdecValLP2 = 0
        mdecValC2 = 1
        mdecValCP2 = 0
        mdecValFD2 = 0
        mdecValND2 = 0
        mdecValPBB = 0
        mdecValDB = 0
        mdecValRMP = 0
        mdecValVLT = 3
        mdecValVDB = 1
        mdecValASP = 50

        For i As Integer = 0 To (mstrIdxOxF.Length - 1)
            ' Only slot 0 starts at "0" and slots 1 to 6 start at "2". By default,
            ' CreateLimitFAL1AndFAL2 therefore routes only the first output, because the second
            ' selection parses to 2 and matches no case.
            mstrIdxOxF(i) = IIf(i = 0, "0", "2").ToString()
            mstrIdxEx1(i) = New String() {"0", "0", "0"}
            mdecValExH(i) = 0
            mdecValExL(i) = 0
            mdecValExC(i) = 0
            mdecValExT(i) = 0
            mstrIdxEx2(i) = New String() {"0", "0", "0"}
            mstrIdxEx3(i) = New String() {"0", "0", "0"}
            mstrIdxEx4(i) = New String() {"0", "0"}
            mstrIdxExP(i) = "0"
        Next i

        For i As Integer = 0 To (mstrIdxTRx.Length - 1)
            mstrIdxTRx(i) = New String() {"0", "1"}
            mdecValTHx(i) = 1200
            mdecValTLx(i) = 0
        Next

        mstrIdxCI1 = "1"
        mdecValCM1 = 0
        mdecValCT1 = 0

        mstrIdxCI2 = "1"
        mdecValCT2 = 0
        mdecValCM2 = 0

        mstrIdxDIF = New String() {"0", "0", "0", "0"}
        mstrIdxDIP = New String() {"0", "0", "0", "0"}

        For i As Integer = 0 To (mstrIdxTMx.Length - 1)
            mstrIdxTMx(i) = "1"
            mstrIdxHMx(i) = "1"
            mdecValTSx(i) = 0
            mstrIdxONx(i) = New String() {"0", "0"}
            mstrIdxOFx(i) = New String() {"0", "0"}
            mdecValTCx(i) = 1
            mstrValTAx(i) = "00:00"
        Next

        mstrIdxPRT = "0"
        mstrIdxCOM = New String() {"b", "8", "N", "2"}
        ' Built around gstrOsDecimalSymbol; with "." this gives "9.6", and with "," it gives
        ' "9,6".
        mstrIdxBPS = "9" & gstrOsDecimalSymbol & "6"
        mdecValADR = 1
        mdecValAWT = 0

        mstrIdxMOD = "1"
        mstrIdxNDS = "0"
        mstrIdxADL = "1"
        mstrIdxADM = "0"
        mstrIdxADH = "2"
        mdecValPVC = 1
        mstrIdxE1D = "2"
        mstrIdxE2D = "1"
        mstrIdxE3D = "1"
        mstrIdxE4D = "1"
        mstrIdxBLD = "1"
        mstrIdxRES = "0"
        mstrValPAS = "0000"

        For i As Integer = 0 To (mstrValPRx.Length - 1)
            mstrValPRx(i) = "oFF"
        Next
        ' Slot 0 defaults to "CNt" and slots 1 to 15 default to "oFF".
        For i As Integer = 0 To (mstrValBxx.Length - 1)
            If i = 0 Then
                mstrValBxx(i) = "CNt"
            Else
                mstrValBxx(i) = "oFF"
            End If
        Next

        mstrIdxCP = "0"
        mstrIdxPMD = "0"
        mdecValPOC = 0
        mstrIdxHMP = "0"
        mdecValWAI = 2
        mdecValSPN = 8

        For i As Integer = 0 To (mstrIdxSBx.Length - 1)
            mstrIdxSBx(i) = "0"
            mdecValSSx(i) = 0
            mstrIdxSTx(i) = New String() {"0", "0"}
        Next

        mdecValRST = 1
        mstrIdxEST = "9"
        mdecValSC = 1
        mstrIdxBAF = "0"
        mstrIdxBAS = New String() {"0", "0"}

        For i As Integer = 0 To (mdecValPMx.Length - 1)
            mdecValPMx(i) = 1200
        Next

        mdecValASC = 2

        ' Written to the fields directly, so the LOC check in the AllFUxTo2 and AllDIFTo2 setters
        ' does not run during a reset.
        mblnAllFUxTo2 = False
        mblnAllDIFTo2 = False

        mintCpType = CP_TYPE.Normal_Mode
        mLastSSxDP = LAST_SSX_APPLY_DP.Normal

    End Sub

    Public Sub InitializeValue()

        ' Resetting comes first so that OnRefleshBank handlers read the default values.
        Call InitControl()

        RaiseEvent OnRefleshBank()

    End Sub

    ''' <summary>
    ''' Plain storage with no side effects; InitControl leaves it untouched.
    ''' </summary>
    Public Property ValCFBlind() As Integer
        Get
            Return mintValCFBlind
        End Get
        Set(ByVal Value As Integer)
            mintValCFBlind = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the internal array itself, and the setter stores the caller's array
    ''' reference. Element writes made later through either reference skip the TryChange calls.
    ''' </summary>
    Public Property WorkTypeOut() As Integer()
        Get
            Return mintWorkTypeOut
        End Get
        Set(ByVal value As Integer())
            ' The new array must be in place before the three TryChange calls run, in the order
            ' shown.
            mintWorkTypeOut = value
            TryChangeMLHandMLL()
            TryChangeMH2andML2()
            TryChangeFA1andFA2()
        End Set
    End Property

    ''' <summary>
    ''' Only indexes 0 and 1 exist in the default array, and any other index throws
    ''' IndexOutOfRangeException. The setter runs the same three TryChange calls as WorkTypeOut.
    ''' </summary>
    Default Public Property Item(ByVal intIndex As Integer) As Integer
        Get
            Return mintWorkTypeOut(intIndex)
        End Get
        Set(ByVal value As Integer)
            mintWorkTypeOut(intIndex) = value
            TryChangeMLHandMLL()
            TryChangeMH2andML2()
            TryChangeFA1andFA2()
        End Set
    End Property

    ''' <summary>
    ''' Reads both output types through the default indexer and parses the first two OxF selections.
    ''' Selection 0 routes an output to channel 1 and selection 1 routes it to channel 2, and each
    ''' channel then gets the analog or the digital limit set. A channel that nothing is routed to
    ''' stays DIGITAL.
    ''' </summary>
    Private Sub CreateLimitFAL1AndFAL2(ByRef FAL1 As LIMIT_PARAM, ByRef FAL2 As LIMIT_PARAM)

        Dim eOut1 As OutpType = CType(Me(0), OutpType)
        Dim eOut2 As OutpType = CType(Me(1), OutpType)
        ' Integer.Parse throws if an OxF selection is not a whole number.
        Dim eUcn1 As Integer = Integer.Parse(IdxOxF(0))
        Dim eUcn2 As Integer = Integer.Parse(IdxOxF(1))
        Dim eType1 As OutpType = OutpType.DIGITAL
        Dim eType2 As OutpType = OutpType.DIGITAL

        ' When both outputs are DIGITAL, the routing is skipped and both channels keep the digital
        ' limit set.
        If (eOut1 <> OutpType.DIGITAL) OrElse (eOut2 <> OutpType.DIGITAL) Then
            ' A selection of 2 or more routes to no channel; the block runs only when at least one
            ' selection is 0 or 1.
            If (eUcn1 < 2) OrElse (eUcn2 < 2) Then
                Select Case eUcn1
                    Case 0 : eType1 = eOut1
                    Case 1 : eType2 = eOut1
                End Select
                Select Case eUcn2
                    ' If both selections name the same channel, the two output types are OR'd, and
                    ' the channel gets the analog set only if the result equals ANALOG exactly.
                    ' Example: eUcn1 = 0, eUcn2 = 1, out1 ANALOG and out2 DIGITAL gives an analog
                    ' FAL1 and a digital FAL2.
                    Case 0 : eType1 = eType1 Or eOut2
                    Case 1 : eType2 = eType2 Or eOut2
                End Select
            End If
        End If

        If eType1 = OutpType.ANALOG Then
            FAL1 = FAL_ANALOG_LIMIT
        Else
            FAL1 = FAL_DEGITAL_LIMIT
        End If
        If eType2 = OutpType.ANALOG Then
            FAL2 = FAL_ANALOG_LIMIT
        Else
            FAL2 = FAL_DEGITAL_LIMIT
        End If
    End Sub

    ''' <summary>
    ''' Has no setter here; InitControl sets the underlying field to Normal_Mode.
    ''' </summary>
    Public ReadOnly Property ValTypeCP() As CP_TYPE
        Get
            Return mintCpType
        End Get
    End Property

    ''' <summary>
    ''' Both Nothing counts as equal, and one Nothing counts as unequal. Otherwise the lengths must
    ''' match and each pair must compare equal, so two empty arrays are equal. Decimal comparison
    ''' ignores scale, so {1.0} equals {1.00}.
    ''' </summary>
    Public Function IsDecArryEquals(ByVal decSrc() As Decimal, _
                                    ByVal decDst() As Decimal) As Boolean

        If decSrc Is Nothing OrElse decDst Is Nothing Then
            If decSrc Is Nothing AndAlso decDst Is Nothing Then
                Return True
            Else
                Return False
            End If
        End If

        If decSrc.Length = decDst.Length Then

            For i As Integer = 0 To decSrc.Length - 1
                If Not decSrc(i) = decDst(i) Then
                    Return False
                End If
            Next

            Return True

        End If

        Return False

    End Function

    ''' <summary>
    ''' Same rules as IsDecArryEquals for Integer arrays: both Nothing is equal, one Nothing is not,
    ''' and the lengths and every element must match.
    ''' </summary>
    Public Function IsIntArryEquals(ByVal intSrc() As Integer, _
                                    ByVal intDst() As Integer) As Boolean
        If intSrc Is Nothing OrElse intDst Is Nothing Then
            If intSrc Is Nothing AndAlso intDst Is Nothing Then
                Return True
            Else
                Return False
            End If
        End If

        If intSrc.Length = intDst.Length Then

            For i As Integer = 0 To intSrc.Length - 1
                If (intSrc(i) <> intDst(i)) Then
                    Return False
                End If
            Next

            Return True

        End If

        Return False

    End Function

    ''' <summary>
    ''' Together with AllDIFTo2, this controls whether LOC selection "7" may stay selected.
    ''' </summary>
    Public Property AllFUxTo2() As Boolean
        Get
            Return mblnAllFUxTo2
        End Get
        Set(ByVal value As Boolean)
            ' Assigning the current value again changes nothing and raises no event.
            If value <> mblnAllFUxTo2 Then
                mblnAllFUxTo2 = value
                ' LOC "7" is kept only while at least one of the two flags is True. Clearing the
                ' last one moves LOC to "0" through IdxLOC, then notifies listeners with the key
                ' "LOC".
                If Not mblnAllDIFTo2 AndAlso Not mblnAllFUxTo2 AndAlso mstrIdxLOC = "7" Then
                    IdxLOC = "0"
                    RaiseEvent OnComboIndexChanged(Me, "LOC")
                End If

            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirror of AllFUxTo2, with the same LOC reset rule applied when this flag changes.
    ''' </summary>
    Public Property AllDIFTo2() As Boolean
        Get
            Return mblnAllDIFTo2
        End Get
        Set(ByVal value As Boolean)
            ' Assigning the current value again changes nothing and raises no event.
            If value <> mblnAllDIFTo2 Then
                mblnAllDIFTo2 = value
                If Not mblnAllDIFTo2 AndAlso Not mblnAllFUxTo2 AndAlso mstrIdxLOC = "7" Then
                    IdxLOC = "0"
                    RaiseEvent OnComboIndexChanged(Me, "LOC")
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns True when either output index has work type 1 and its own OxF slot is "0". Output 0
    ''' is checked first, so for example mintWorkTypeOut {1, 0} with OxF(0) "0" returns True without
    ''' looking at output 1.
    ''' </summary>
    Private Function IsMLHandMLLAnalog() As Boolean

        If mintWorkTypeOut(0) = 1 _
        AndAlso mstrIdxOxF(0) = "0" Then

            Return True

        End If

        If mintWorkTypeOut(1) = 1 _
            AndAlso mstrIdxOxF(1) = "0" Then

            Return True

        End If

        Return False

    End Function

End Class
