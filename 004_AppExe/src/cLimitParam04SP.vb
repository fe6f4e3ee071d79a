''' <summary>
''' Holds the current selections of related setting commands and, from them, works out the allowed
''' maximum, minimum, step and decimal places for a given setting command code. Callers push each
''' selection in through the Val* properties, whose setters store the value and then raise the
''' matching On…Changed event. GetLimitParam reads those stored values each time it is asked about a
''' code. Some limits are fixed, some follow the decimal-point selection, some come from tables
''' indexed by the input or CNT selection, and some pair two settings so a low value cannot pass its
''' high partner. Nothing is cached, so limits must be requested again after a selection they depend
''' on changes.
''' </summary>
Public Class cLimitParam04SP
    '----- 定数宣言 -----------------------------------------------------------------------
    '----- 定数宣言 -----------------------------------------------------------------------
    Private Const MD_CNT As Integer = 3         'MD回数
    ''' <summary>
    ''' These are positions within mintCntIdx, not CNT values: positions 4, 5 and 6 hold CNT 20, 22
    ''' and 23, which the MV1 and MV2 cases treat specially.
    ''' </summary>
    Private Const CNT_ON_OFF_1 As Integer = 4   'MD ON/OFF1
    Private Const CNT_ON_OFF_2 As Integer = 5   'MD ON/OFF2
    Private Const CNT_ON_OFF_3 As Integer = 6   'MD ON/OFF3
    ''' <summary>
    ''' Compared against ValCF in the SLH/SLL case: 0 selects the Celsius tables and 1 the
    ''' Fahrenheit tables.
    ''' </summary>
    Private Enum CF As Integer
        C = 0
        F
    End Enum

    '----- 変数宣言 -----------------------------------------------------------------------
    Private mintCntIdx() As Integer = {10, 11, 12, 13, 20, 22, 23, 110, 111, 112, 113}
    Private mstrCmdIdx() As String = {"MV1", "TUN", "MH1", "ML1", "MV2", "MH2", "ML2", "PBB"}
    ''' <summary>
    ''' Three-dimensional table sized by the count of CNT codes above, four MD settings (0 to 3) and
    ''' the count of command codes in mstrCmdIdx.
    ''' </summary>
    Private mudtParam(mintCntIdx.Length - 1, 3, mstrCmdIdx.Length - 1) As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM

    '----- パラメータテーブル -------------------------------------------------------------
    '----- SLL・SLH（℃単位）-------
    Private mintSllTableC() As Integer = {-200, -200, 0, -200, -200, 0, 0, -199, -199}
    Private mintSlhTableC() As Integer = {1372, 850, 1700, 400, 1300, 1700, 1800, 500, 500}
    Private msngSllTableC() As Single = {-199.9, -199.9, 0, -199.9, -199.9, 0, 0, -199.9, -199.9}
    Private msngSlhTableC() As Single = {990, 850, 0, 400, 990, 0, 0, 500, 500}
    '----- SLL・SLH（°F単位）----
    Private mintSllTableF() As Integer = {-328, -328, 32, -328, -328, 32, 32, -327, -327}
    Private mintSlhTableF() As Integer = {2501, 1562, 3092, 752, 2372, 3092, 3272, 932, 932}
    Private msngSllTableF() As Single = {-199.9, -199.9, 0, -199.9, -199.9, 0, 0, -199.9, -199.9}
    Private msngSlhTableF() As Single = {990, 990, 0, 752, 990, 0, 0, 932, 932}
    '----- PBB -----------------------
    Private mintMinPBB(,) As Integer = {{0, 0, 0, 0}, {-100, -100, -100, -100}, {-100, -100, -100, -100},
                                        {0, 0, 0, 0}, {0, 0, 0, 0}, {-100, -100, -100, -100},
                                        {0, 0, 0, 0}, {0, 0, 0, 0}, {-100, -100, -100, -100},
                                        {-100, -100, -100, -100}, {0, 0, 0, 0}}
    ''' <summary>
    ''' 11 rows, one per mintCntIdx entry, by 4 columns, one per MD value; paired with mintMinPBB it
    ''' gives the PBB range. For the default CNT 113 (position 10) and MD 0 the range is 0 to 100,
    ''' while CNT 11 (position 1) gives -100 to 100.
    ''' </summary>
    Private mintMaxPBB(,) As Integer = {{100, 100, 100, 100}, {100, 100, 100, 100}, {100, 100, 100, 100},
                                        {100, 100, 100, 100}, {100, 100, 100, 100}, {100, 100, 100, 100},
                                        {100, 100, 100, 100}, {100, 100, 100, 100}, {100, 100, 100, 100},
                                        {100, 100, 100, 100}, {100, 100, 100, 100}}
    '----- 他コマンドの選択状態 -----
    Private mintValINP As Integer = 0
    ''' <summary>
    ''' These starting values apply until a caller sets each property: DP 0 means whole-number
    ''' steps, SLL 0 and SLH 1200 bound SV1, CNT 113 is the last entry of mintCntIdx, and each MH/ML
    ''' pair spans 0 to 100.
    ''' </summary>
    Private mintValDP As Integer = 0
    Private mintValCF As Integer = 0
    Private mdecValSLL As Decimal = 0
    Private mdecValSLH As Decimal = 1200
    Private mintValCNT As Integer = 113
    Private mintValMD As Integer = 0
    Private mdecValMH1 As Decimal = 100
    Private mdecValML1 As Decimal = 0
    Private mdecValMH2 As Decimal = 100
    Private mdecValML2 As Decimal = 0
    Private mintValH_M As Integer = 1

    '----- Blind設定変数 ------------------------------------------------------------------
    Private mintValCFBlind As Integer

    '----- 外部イベントの定義 -------------------------------------------------------------
    Public Event OnValINPChanged(ByVal intValINP As Integer)
    Public Event OnValDPChanged(ByVal intValDP As Integer)
    Public Event OnValCFChanged(ByVal intValCF As Integer)
    Public Event OnValSLLChanged(ByVal decValSLL As Decimal)
    Public Event OnValSLHChanged(ByVal decValSLH As Decimal)
    Public Event OnValCNTChanged(ByVal intValCNT As Integer)
    Public Event OnValMDChanged(ByVal intValMD As Integer)
    Public Event OnValMH1Changed(ByVal decValMH1 As Decimal)
    Public Event OnValML1Changed(ByVal decValML1 As Decimal)
    Public Event OnValMH2Changed(ByVal decValMH2 As Decimal)
    Public Event OnValML2Changed(ByVal decValML2 As Decimal)
    Public Event OnValH_MChanged(ByVal intValH_M As Integer)

    '----- プロパティ定義 -----------------------------------------------------------------
    Public Property ValINP() As Integer
        Get
            Return mintValINP
        End Get
        Set(ByVal Value As Integer)
            ' The field is stored before the event is raised, so a handler that reads the property
            ' or calls GetLimitParam already sees the new value; the event fires on every
            ' assignment, even when the value repeats. The other setters follow the same order.
            Me.mintValINP = Value
            RaiseEvent OnValINPChanged(Me.mintValINP)
        End Set
    End Property

    Public Property ValDP() As Integer
        Get
            Return mintValDP
        End Get
        Set(ByVal Value As Integer)
            Me.mintValDP = Value
            RaiseEvent OnValDPChanged(Me.mintValDP)
        End Set
    End Property

    Public Property ValCF() As Integer
        Get
            Return mintValCF
        End Get
        Set(ByVal Value As Integer)
            Me.mintValCF = Value
            RaiseEvent OnValCFChanged(Me.mintValCF)
        End Set
    End Property

    Public Property ValSLL() As Decimal
        Get
            Return mdecValSLL
        End Get
        Set(ByVal Value As Decimal)
            Me.mdecValSLL = Value
            RaiseEvent OnValSLLChanged(Me.mdecValSLL)
        End Set
    End Property

    Public Property ValSLH() As Decimal
        Get
            Return mdecValSLH
        End Get
        Set(ByVal Value As Decimal)
            Me.mdecValSLH = Value
            RaiseEvent OnValSLHChanged(Me.mdecValSLH)
        End Set
    End Property

    Public Property ValCNT() As Integer
        Get
            Return mintValCNT
        End Get
        Set(ByVal Value As Integer)
            Me.mintValCNT = Value
            RaiseEvent OnValCNTChanged(Me.mintValCNT)
        End Set
    End Property

    Public Property ValMD() As Integer
        Get
            Return mintValMD
        End Get
        Set(ByVal Value As Integer)
            Me.mintValMD = Value
            RaiseEvent OnValMDChanged(Me.mintValMD)
        End Set
    End Property

    Public Property ValMH1() As Decimal
        Get
            Return mdecValMH1
        End Get
        Set(ByVal Value As Decimal)
            Me.mdecValMH1 = Value
            RaiseEvent OnValMH1Changed(Me.mdecValMH1)
        End Set
    End Property

    Public Property ValML1() As Decimal
        Get
            Return mdecValML1
        End Get
        Set(ByVal Value As Decimal)
            Me.mdecValML1 = Value
            RaiseEvent OnValML1Changed(Me.mdecValML1)
        End Set
    End Property

    Public Property ValMH2() As Decimal
        Get
            Return mdecValMH2
        End Get
        Set(ByVal Value As Decimal)
            Me.mdecValMH2 = Value
            RaiseEvent OnValMH2Changed(Me.mdecValMH2)
        End Set
    End Property

    Public Property ValML2() As Decimal
        Get
            Return mdecValML2
        End Get
        Set(ByVal Value As Decimal)
            Me.mdecValML2 = Value
            RaiseEvent OnValML2Changed(Me.mdecValML2)
        End Set
    End Property

    Public Property ValH_M() As Integer
        Get
            Return mintValH_M
        End Get
        Set(ByVal Value As Integer)
            Me.mintValH_M = Value
            RaiseEvent OnValH_MChanged(Me.mintValH_M)
        End Set
    End Property

    ''' <summary>
    ''' Unlike every other property here, its setter stores the value without raising a change
    ''' event.
    ''' </summary>
    Public Property ValCFBlind() As Integer
        Get
            Return mintValCFBlind
        End Get
        Set(ByVal Value As Integer)
            Me.mintValCFBlind = Value
        End Set
    End Property

    '********************************************************************************
    '機能：動的切り替えが必要な設定値のパラメータ取得
    '引数：コマンド
    '戻値：パラメータ
    '********************************************************************************
    Public Function GetLimitParam(ByVal strCommand As String) As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM
        ' Starts with every field at its default, so an unlisted command, or a branch that assigns
        ' nothing, returns zeros.
        Dim udtParam As SystemDef.SystemDefWrap.cSystemDef.LIMIT_PARAM
        Dim intValIdx As Integer

        ' Matching is on the whole string, so codes written here with a leading space, such as "
        ' MD" or " P1", must be passed with that space to be found.
        Select Case strCommand
            Case ("PVG")
                With udtParam
                    .decMax = 2
                    .decMin = 0.5
                    .decIncriment = 0.01
                    .intDecimalPlaces = 2
                End With

            Case ("PVS")
                ' DP 0 gives whole-number limits and DP 1 tenths; any other DP leaves max, min and
                ' step at zero.
                Select Case Me.mintValDP
                    Case (0)
                        With udtParam
                            .decMax = 999
                            .decMin = -199
                            .decIncriment = 1
                            .intDecimalPlaces = 0
                        End With
                    Case (1)
                        With udtParam
                            .decMax = 999.9
                            .decMin = -199.9
                            .decIncriment = 0.1
                            .intDecimalPlaces = 1
                        End With
                    Case Else
                        With udtParam
                            .decMax = Nothing
                            .decMin = Nothing
                            .decIncriment = Nothing
                            .intDecimalPlaces = 0
                        End With
                End Select

            Case ("PDF")
                With udtParam
                    .decMax = 99
                    .decMin = 0
                    .decIncriment = 1
                    .intDecimalPlaces = 0
                End With

            ' SV1 must stay inside the stored SLL and SLH; the step is 10 to the power of -DP, so
            ' DP 1 gives 0.1 and DP 2 gives 0.01, and the Double result is converted to Decimal on
            ' assignment.
            Case ("SV1")
                With udtParam
                    .decMin = Me.mdecValSLL
                    .decMax = Me.mdecValSLH
                    .decIncriment = Math.Pow(10, -Me.mintValDP)
                    .intDecimalPlaces = mintValDP
                End With

            Case "SLH", "SLL"
                ' The INP selection picks the table position, for example INP 10 maps to position
                ' 7, giving -199 to 500 with CF 0 and DP 0. ValINP must be one of the codes
                ' IsInpIndex lists, because any other code yields -1, which no table accepts as an
                ' index.
                intValIdx = IsInpIndex(Me.mintValINP)
                Select Case Me.mintValCF
                    '°C単位
                    Case CF.C
                        ' DP 0 reads the whole-number tables; any other DP reads the Single
                        ' tables, so INP 0 with CF 1 and DP 1 gives -199.9 to 990.
                        If Me.mintValDP = 0 Then
                            udtParam.decMax = Me.mintSlhTableC(intValIdx)
                            udtParam.decMin = Me.mintSllTableC(intValIdx)
                        Else
                            udtParam.decMax = Me.msngSlhTableC(intValIdx)
                            udtParam.decMin = Me.msngSllTableC(intValIdx)
                        End If

                        '°F単位
                    Case CF.F
                        If Me.mintValDP = 0 Then
                            udtParam.decMax = Me.mintSlhTableF(intValIdx)
                            udtParam.decMin = Me.mintSllTableF(intValIdx)
                        Else
                            udtParam.decMax = Me.msngSlhTableF(intValIdx)
                            udtParam.decMin = Me.msngSllTableF(intValIdx)
                        End If

                    Case Else
                        ' A CF other than 0 or 1 resets every field; the two lines after this
                        ' Select still fill in step and decimal places, so only max and min stay
                        ' at zero.
                        udtParam = Nothing
                End Select
                ' Set after the unit choice for every CF value, so SLH and SLL always step by the
                ' same amount as SV1.
                udtParam.decIncriment = Math.Pow(10, -Me.mintValDP)
                udtParam.intDecimalPlaces = mintValDP

            Case ("PBB")
                ' The stored CNT is turned into a row position, and MD chooses the column, so MD
                ' must be 0 to 3, the range the " MD" case allows. A CNT not in mintCntIdx gives
                ' -1, and the result stays all zeros.
                intValIdx = Array.IndexOf(mintCntIdx, Me.mintValCNT)
                If intValIdx >= 0 Then
                    udtParam.decMax = Me.mintMaxPBB(intValIdx, Me.mintValMD)
                    udtParam.decMin = Me.mintMinPBB(intValIdx, Me.mintValMD)
                    udtParam.decIncriment = 0.1
                    udtParam.intDecimalPlaces = 1
                End If

            ' The leading space is part of the code; its 0 to 3 range matches the four columns of
            ' the PBB tables.
            Case (" MD")
                With udtParam
                    .decMax = 3
                    .decMin = 0
                    .decIncriment = 1
                    .intDecimalPlaces = 0
                End With

            ' MH1 cannot go below the current ML1, and the next case stops ML1 going above the
            ' current MH1, so the pair cannot cross; MH2 and ML2 below are tied the same way.
            Case ("MH1")
                With udtParam
                    .decMax = 100
                    .decMin = Me.mdecValML1
                    .decIncriment = 0.1
                    .intDecimalPlaces = 1
                End With

            Case ("ML1")
                With udtParam
                    .decMax = Me.mdecValMH1
                    .decMin = 0
                    .decIncriment = 0.1
                    .intDecimalPlaces = 1
                End With

            Case ("MH2")
                With udtParam
                    .decMax = 100
                    .decMin = Me.mdecValML2
                    .decIncriment = 0.1
                    .intDecimalPlaces = 1
                End With

            Case ("ML2")
                With udtParam
                    .decMax = Me.mdecValMH2
                    .decMin = 0
                    .decIncriment = 0.1
                    .intDecimalPlaces = 1
                End With

            Case ("MV1")
                ' CNT 20, 22 or 23 (positions 4 to 6) gives a 0 to 100 range with a step of 100,
                ' so only 0 and 100 are reachable; any other CNT, including one absent from
                ' mintCntIdx, limits MV1 to the current ML1 to MH1 band.
                If Array.IndexOf(mintCntIdx, Me.mintValCNT) = CNT_ON_OFF_1 OrElse
                                    Array.IndexOf(mintCntIdx, Me.mintValCNT) = CNT_ON_OFF_2 OrElse
                                    Array.IndexOf(mintCntIdx, Me.mintValCNT) = CNT_ON_OFF_3 Then
                    udtParam.decMax = 100
                    udtParam.decMin = 0
                    udtParam.decIncriment = 100
                    udtParam.intDecimalPlaces = 1
                Else
                    udtParam.decMax = Me.mdecValMH1
                    udtParam.decMin = Me.mdecValML1
                    udtParam.decIncriment = 0.1
                    udtParam.intDecimalPlaces = 1
                End If

            Case ("MV2")
                ' Same rule as MV1, except that for other CNT values the band comes from ML2 and
                ' MH2.
                If Array.IndexOf(mintCntIdx, Me.mintValCNT) = CNT_ON_OFF_1 OrElse
                                    Array.IndexOf(mintCntIdx, Me.mintValCNT) = CNT_ON_OFF_2 OrElse
                                    Array.IndexOf(mintCntIdx, Me.mintValCNT) = CNT_ON_OFF_3 Then
                    udtParam.decMax = 100
                    udtParam.decMin = 0
                    udtParam.decIncriment = 100
                    udtParam.intDecimalPlaces = 1
                Else
                    udtParam.decMax = Me.mdecValMH2
                    udtParam.decMin = Me.mdecValML2
                    udtParam.decIncriment = 0.1
                    udtParam.intDecimalPlaces = 1
                End If

            Case ("ATG")
                With udtParam
                    .decMax = 10
                    .decMin = 0.1
                    .decIncriment = 0.1
                    .intDecimalPlaces = 1
                End With

            Case ("ATC")
                ' Same DP pattern as PVS but with zero as the floor; any DP other than 0 or 1
                ' leaves the limits at zero.
                Select Case Me.mintValDP
                    Case (0)
                        With udtParam
                            .decMax = 999
                            .decMin = 0
                            .decIncriment = 1
                            .intDecimalPlaces = 0
                        End With
                    Case (1)
                        With udtParam
                            .decMax = 999.9
                            .decMin = 0
                            .decIncriment = 0.1
                            .intDecimalPlaces = 1
                        End With
                    Case Else
                        With udtParam
                            .decMax = Nothing
                            .decMin = Nothing
                            .decIncriment = Nothing
                            .intDecimalPlaces = 0
                        End With
                End Select

            Case (" P1")
                With udtParam
                    .decMax = 200
                    .decMin = 0.1
                    .decIncriment = 0.1
                    .intDecimalPlaces = 1
                End With

            ' Both codes share one fixed range of 0 to 3600 in whole steps.
            Case " I1", " D1"
                With udtParam
                    .decMax = 3600
                    .decMin = 0
                    .decIncriment = 1
                    .intDecimalPlaces = 0
                End With

            ' intDecimalPlaces is not assigned here, so it keeps its starting value of zero.
            Case (" T1")
                With udtParam
                    .decMax = 120
                    .decMin = 1
                    .decIncriment = 1
                End With

            Case ("ARW")
                With udtParam
                    .decMax = 100
                    .decMin = 0
                    .decIncriment = 0.1
                    .intDecimalPlaces = 1
                End With

            Case " C1", " C2"
                ' " C1" and " C2" share ATC's DP-dependent range, while CP1 and CP2 below share
                ' PVS's signed range.
                Select Case Me.mintValDP
                    Case (0)
                        With udtParam
                            .decMax = 999
                            .decMin = 0
                            .decIncriment = 1
                            .intDecimalPlaces = 0
                        End With
                    Case (1)
                        With udtParam
                            .decMax = 999.9
                            .decMin = 0
                            .decIncriment = 0.1
                            .intDecimalPlaces = 1
                        End With
                    Case Else
                        With udtParam
                            .decMax = Nothing
                            .decMin = Nothing
                            .decIncriment = Nothing
                            .intDecimalPlaces = 0
                        End With
                End Select

            Case "CP1", "CP2"
                Select Case Me.mintValDP
                    Case (0)
                        With udtParam
                            .decMax = 999
                            .decMin = -199
                            .decIncriment = 1
                            .intDecimalPlaces = 0
                        End With
                    Case (1)
                        With udtParam
                            .decMax = 999.9
                            .decMin = -199.9
                            .decIncriment = 0.1
                            .intDecimalPlaces = 1
                        End With
                    Case Else
                        With udtParam
                            .decMax = Nothing
                            .decMin = Nothing
                            .decIncriment = Nothing
                            .intDecimalPlaces = 0
                        End With
                End Select

            Case (" P2")
                With udtParam
                    .decMax = 10
                    .decMin = 0.1
                    .decIncriment = 0.01
                    .intDecimalPlaces = 2
                End With

            Case (" T2")
                With udtParam
                    .decMax = 120
                    .decMin = 1
                    .decIncriment = 1
                    .intDecimalPlaces = 0
                End With

            ' The span is fixed at -100 to 100 while the step follows DP, so with DP 1 values move
            ' in tenths.
            Case (" DB")
                With udtParam
                    .decMax = 100
                    .decMin = -100
                    .decIncriment = Math.Pow(10, -Me.mintValDP)
                    .intDecimalPlaces = mintValDP
                End With

            Case ("RP1")
                With udtParam
                    .decMax = 999.9
                    .decMin = 0
                    .decIncriment = 0.1
                    .intDecimalPlaces = 1
                End With

            Case "E1H", "E1L", "E2H", "E2L"
                With udtParam
                    ' Both ends scale with DP: DP 0 gives -1999 to 9999, DP 1 gives -199.9 to
                    ' 999.9 and DP 2 gives -19.99 to 99.99, each stepping by one unit of the last
                    ' shown digit.
                    .decMax = 9999 * Math.Pow(10, -Me.mintValDP)
                    .decMin = -1999 * Math.Pow(10, -Me.mintValDP)
                    .decIncriment = Math.Pow(10, -Me.mintValDP)
                    .intDecimalPlaces = mintValDP
                End With

            Case "E1C", "E2C"
                With udtParam
                    ' Same scaling as the E1H group but with zero as the floor, for example DP 1
                    ' gives 0 to 999.9.
                    .decMax = 9999 * Math.Pow(10, -Me.mintValDP)
                    .decMin = 0
                    .decIncriment = Math.Pow(10, -Me.mintValDP)
                    .intDecimalPlaces = mintValDP
                End With

            Case "E1T", "E2T"
                With udtParam
                    .decMax = 9999
                    .decMin = 0
                    .decIncriment = 1
                    .intDecimalPlaces = 0
                End With

            Case ("TSV")
                Select Case Me.mintValDP
                    Case (0)
                        With udtParam
                            .decMax = 999
                            .decMin = 0
                            .decIncriment = 1
                            .intDecimalPlaces = 0
                        End With
                    Case (1)
                        With udtParam
                            .decMax = 999.9
                            .decMin = 0
                            .decIncriment = 0.1
                            .intDecimalPlaces = 1
                        End With
                    Case Else
                        With udtParam
                            .decMax = Nothing
                            .decMin = Nothing
                            .decIncriment = Nothing
                            .intDecimalPlaces = 0
                        End With
                End Select
                ' Overrides the decimal places set above with DP itself, so a DP other than 0 or 1
                ' still reports its own value while max, min and step stay zero.
                udtParam.intDecimalPlaces = Me.mintValDP

            Case ("TIA")
                With udtParam
                    .decMax = 99.59
                    .decMin = 0
                    .decIncriment = 0.01
                    .intDecimalPlaces = 2
                End With

        End Select

        ' An unknown command returns the untouched starting value, with every field at zero.
        Return udtParam

    End Function

    '********************************************************************************
    '機能：対象INPであるか判定し、index取得
    '引数：現在のINP
    '戻値：対象INPであればテーブルのindex、その他は-1
    '********************************************************************************
    Private Function IsInpIndex(ByVal intValINP As Integer) As Integer
        ' The switch reads the stored mintValINP; the only caller passes that same field as the
        ' argument, so the two agree. Results 0 to 8 are positions in the nine-entry SLL/SLH
        ' tables, and INP codes 7 to 9 fall through to -1.
        Select Case Me.mintValINP
            Case 0              ' JPT(C)
                Return 0
            Case 1              ' JPT(F)
                Return 1
            Case 2              ' PT100(C)
                Return 2
            Case 3              ' PT100(F)
                Return 3
            Case 4              ' 0-100mV
                Return 4
            Case 5              ' 0-10V
                Return 5
            Case 6              ' 0-20mA
                Return 6
            Case 10             ' K熱電対(C)
                Return 7
            Case 11             ' K熱電対(F)
                Return 8
            ' -1 tells the caller the INP has no table entry; indexing an array with it raises
            ' IndexOutOfRangeException.
            Case Else
                Return -1       '対象INPではない
        End Select

    End Function


End Class
