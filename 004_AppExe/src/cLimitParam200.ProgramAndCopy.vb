' Keeps the cLimitParam200 parameters consistent when one of them changes. Giving a step a new
' bank rescales that step's SS value and clamps it to the bank's limits. An EST index can lower
' RST, switching BAF to "1" clears SV/SLH/SLL entries in the Bxx table, and a PM value lifts every
' later PM value up to it. Setters act only when the new value differs, and each forced change is
' reported through an event whose caption names the item. DeepCopy takes a MemberwiseClone and
' then swaps in copies of the array fields through the hidden Clone_ setters.
Imports SystemDef.SystemDefWrap

Partial Public Class cLimitParam200
	Implements ICloneable


    Private Enum CF As Integer
        C = 0
        F = 1
    End Enum
    Private Enum CON_TERM As Integer
        TERM_MAIN = 0
        TERM_SUB = 1
        TER_OTHE = 2
    End Enum
    Public Enum CP_TYPE As Integer
        Normal_Mode = 0
        Program_Mode = 1
    End Enum
    Private Enum INP_ITEM As Integer
        INPS = 0
        OUTP = 1
    End Enum
    ''' <summary>
    ''' The SSx setter rescales by per-bank decimal points only when mLastSSxDP is Bank and
    ''' mintBnkDP exists; otherwise only the input-type switch between banks is applied.
    ''' </summary>
    Private Enum LAST_SSX_APPLY_DP
        Normal = 0
        Bank = 1
    End Enum
    ''' <summary>IsInpEvt result: 0 thermocouple, 1 event, 2 analog input.</summary>
    Public Enum INPU_EVT As Integer
        MODE1 = 0
        MODE2 = 1
        MODE3 = 2
    End Enum
    ''' <summary>
    ''' These delegates match the events raised here. strCap names the item that was forced, such as
    ''' "SS1", "RST", "B05" or "PM4", and decLimit is the value it was forced to.
    ''' </summary>
    Public Delegate Sub OnComboIndexChangedEventHandler(ByVal sender As Object, ByVal strCap As String)
    Public Delegate Sub OnLowerLimitOverEventHandler(ByVal sender As Object, ByVal strCap As String, ByVal decLimit As Decimal)
    Public Delegate Sub OnRefleshBankEventHandler()
    Public Delegate Sub OnUpperLimitOverEventHandler(ByVal sender As Object, ByVal strCap As String, ByVal decLimit As Decimal)

#Region "SSx"
    ''' <summary>
    ''' The getter returns the step's bank number as a string. The setter also converts the step's
    ''' SS value into the new bank's scale and clamps it to that bank's limits.
    ''' </summary>
    Public Property IdxSBx(ByVal intStepNo As Integer) As String
        Get
            Return mstrIdxSBx(intStepNo)
        End Get
        Set(ByVal value As String)
            ' Setting the same bank again skips all rescaling and clamping, so no event fires.
            If mstrIdxSBx(intStepNo) <> value Then
                Dim intNewBank As Integer
                Dim intOldBank As Integer
                Dim cSys As New cSystemDef
                ' Both the new and the stored value must parse as integers, because they are used
                ' directly as indices into the bank tables; a non-numeric string throws here.
                intNewBank = Integer.Parse(value)
                intOldBank = Integer.Parse(mstrIdxSBx(intStepNo))

                'DPでの処理
                If Me.mLastSSxDP = LAST_SSX_APPLY_DP.Bank AndAlso Me.mintBnkDP IsNot Nothing Then
                    If Me.mintBnkINP1 Is Nothing Then
                        If Me.IsInpType(-1) = 1 Then
                            ' For example, with old DP 1 and new DP 2, 12.3 becomes 12.3 × 10 ×
                            ' 0.01 = 1.23. The powers are Double and are converted back to Decimal
                            ' on assignment.
                            mdecValSSx(intStepNo) *= (10 ^ mintBnkDP(intOldBank))
                            mdecValSSx(intStepNo) *= (10 ^ -mintBnkDP(intNewBank))
                        ElseIf mintBnkDP(intNewBank) = 0 Then
                            mdecValSSx(intStepNo) = cSys.MathFix(mdecValSSx(intStepNo))
                        End If
                    Else
                        ' When switching between input types 0 and 1 with both decimal points 0,
                        ' the value is scaled by 10 (0→1, for example 25 → 250) or by 0.1 (1→0).
                        ' The block below may scale it again.
                        If Me.IsInpType(mintBnkINP1(intOldBank)) = 0 AndAlso mintBnkDP(intOldBank) = 0 _
                        AndAlso Me.IsInpType(mintBnkINP1(intNewBank)) = 1 AndAlso mintBnkDP(intNewBank) = 0 Then
                            mdecValSSx(intStepNo) *= 10
                        ElseIf Me.IsInpType(mintBnkINP1(intOldBank)) = 1 AndAlso mintBnkDP(intOldBank) = 0 _
                        AndAlso Me.IsInpType(mintBnkINP1(intNewBank)) = 0 AndAlso mintBnkDP(intNewBank) = 0 Then
                            mdecValSSx(intStepNo) *= 0.1
                        End If

                        ' When the bank's input changes, the old input's type decides the rule.
                        ' Type 1 shifts by the difference in decimal points, 0→1 divides by the
                        ' new decimal point only (new DP 2: 1500 → 15), and 0→0 passes through
                        ' MathFix when the new DP is 0.
                        If mintBnkINP1(intOldBank) <> mintBnkINP1(intNewBank) Then
                            If Me.IsInpType(mintBnkINP1(intOldBank)) = 1 Then
                                mdecValSSx(intStepNo) *= (10 ^ mintBnkDP(intOldBank))
                                mdecValSSx(intStepNo) *= (10 ^ -mintBnkDP(intNewBank))
                            ElseIf Me.IsInpType(mintBnkINP1(intOldBank)) = 0 AndAlso Me.IsInpType(mintBnkINP1(intNewBank)) = 1 Then
                                mdecValSSx(intStepNo) *= (10 ^ -mintBnkDP(intNewBank))
                            ElseIf Me.IsInpType(mintBnkINP1(intOldBank)) = 0 AndAlso Me.IsInpType(mintBnkINP1(intNewBank)) = 0 Then
                                If mintBnkDP(intNewBank) = 0 Then
                                    mdecValSSx(intStepNo) = cSys.MathFix(mdecValSSx(intStepNo))
                                End If
                            End If
                        Else
                            ' With the same input on both banks, only a change of decimal point
                            ' matters: type 1 shifts by the difference, and type 0 goes through
                            ' MathFix when the new DP is 0.
                            If mintBnkDP(intOldBank) <> mintBnkDP(intNewBank) Then
                                If Me.IsInpType(mintBnkINP1(intNewBank)) = 1 Then
                                    mdecValSSx(intStepNo) *= (10 ^ mintBnkDP(intOldBank))
                                    mdecValSSx(intStepNo) *= (10 ^ -mintBnkDP(intNewBank))
                                ElseIf mintBnkDP(intNewBank) = 0 Then
                                    mdecValSSx(intStepNo) = cSys.MathFix(mdecValSSx(intStepNo))
                                End If
                            End If
                        End If
                    End If
                ElseIf (Me.mintBnkINP1 IsNot Nothing) Then
                    If Me.IsInpType(mintBnkINP1(intOldBank)) = 0 AndAlso Me.ValDP = 0 _
                    AndAlso Me.IsInpType(mintBnkINP1(intNewBank)) = 1 Then
                        mdecValSSx(intStepNo) *= 10
                    ElseIf Me.IsInpType(mintBnkINP1(intOldBank)) = 1 AndAlso Me.ValDP = 0 _
                    AndAlso Me.IsInpType(mintBnkINP1(intNewBank)) = 0 Then
                        mdecValSSx(intStepNo) *= 0.1
                    End If
                End If

                ' The new index must be stored before GetLimitSSx runs, because GetLimitSSx reads
                ' mstrIdxSBx(intStepNo) to find the bank whose limits apply.
                mstrIdxSBx(intStepNo) = value

                Dim decMaxResult As Decimal
                Dim decMinResult As Decimal
                Me.GetLimitSSx(intStepNo, decMaxResult, decMinResult)
                ' The value is clamped to the new bank's range, and an event is raised only when
                ' the value was actually moved.
                If mdecValSSx(intStepNo) > decMaxResult Then
                    mdecValSSx(intStepNo) = decMaxResult
                    ' intStepNo + "1" is numeric addition, so step index 0 reports as "SS1".
                    RaiseEvent OnUpperLimitOver(Me, "SS" & (intStepNo + "1"), decMaxResult)
                End If
                If mdecValSSx(intStepNo) < decMinResult Then
                    mdecValSSx(intStepNo) = decMinResult
                    RaiseEvent OnLowerLimitOver(Me, "SS" & (intStepNo + "1"), decMinResult)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Computes the SS range for the step's current bank. It returns the upper and lower limits
    ''' through the ByRef arguments and the bank's decimal point through intDecimalPoint. The return
    ''' value is always 1.
    ''' </summary>
    Private Function GetLimitSSx(ByVal intStepNo As Integer, ByRef decMaxResult As Decimal, ByRef decMinResult As Decimal, Optional ByRef intDecimalPoint As Integer = 0) As Integer
        Dim decMaxRange As Decimal
        Dim decMinRange As Decimal
        Dim intNewBank As Integer
        Dim intNewBankInp As Integer
        intNewBank = Integer.Parse(mstrIdxSBx(intStepNo))

        ' The input for the bank comes from the per-bank input table when it exists, otherwise
        ' from the single ValINP. The decimal point falls back to mintValDP in the same way.
        If Me.BnkINP1 IsNot Nothing Then
            intNewBankInp = Me.BnkINP1(intNewBank)
        Else
            intNewBankInp = Me.ValINP
        End If
        If Me.mintBnkDP IsNot Nothing Then
            intDecimalPoint = Me.mintBnkDP(intNewBank)
        Else
            intDecimalPoint = mintValDP
        End If

        ' Without a per-bank upper-limit table, the single SLH is converted into the bank's scale;
        ' with the table, the bank's own entry is used unchanged.
        If Me.mdecBnkSLH Is Nothing Then
            If Me.IsInpType(intNewBankInp) = 1 AndAlso intDecimalPoint = 0 AndAlso Me.IsInpType(-1) = 0 AndAlso Me.ValDP = 0 Then
                ' A type-0 single input at DP 0 moving to a type-1 bank at DP 0 multiplies SLH by
                ' 10 (for example 1370 → 13700); the next branch is the reverse, ×0.1.
                decMaxRange = mdecValSLH * 10
            ElseIf Me.IsInpType(intNewBankInp) = 0 AndAlso intDecimalPoint = 0 AndAlso Me.IsInpType(-1) = 1 AndAlso Me.ValDP = 0 Then
                decMaxRange = mdecValSLH * 0.1
            ElseIf Me.IsInpType(intNewBankInp) = 0 Then
                If intDecimalPoint = 0 Then
                    decMaxRange = mdecValSLH
                Else
                    ' A type-0 bank with a nonzero decimal point uses the whole part of SLH. Floor
                    ' rounds toward negative infinity, so −0.5 would become −1.
                    decMaxRange = System.Math.Floor(mdecValSLH)
                End If
            Else
                ' Type 1 rescales by the difference in decimal points. For example, SLH 200.0 with
                ' mintValDP 1 and bank DP 0 gives 200 × 10 × 1 = 2000.
                decMaxRange = mdecValSLH * (10 ^ mintValDP) * (10 ^ -intDecimalPoint)
            End If
        Else
            decMaxRange = Me.mdecBnkSLH(intNewBank)
        End If
        ' The lower limit follows exactly the same rules as the upper limit, using SLL and the
        ' per-bank lower-limit table.
        If Me.mdecBnkSLL Is Nothing Then
            If Me.IsInpType(intNewBankInp) = 1 AndAlso intDecimalPoint = 0 AndAlso Me.IsInpType(-1) = 0 AndAlso Me.ValDP = 0 Then
                decMinRange = mdecValSLL * 10
            ElseIf Me.IsInpType(intNewBankInp) = 0 AndAlso intDecimalPoint = 0 AndAlso Me.IsInpType(-1) = 1 AndAlso Me.ValDP = 0 Then
                decMinRange = mdecValSLL * 0.1
            ElseIf Me.IsInpType(intNewBankInp) = 0 Then
                If intDecimalPoint = 0 Then
                    decMinRange = mdecValSLL
                Else
                    decMinRange = System.Math.Floor(mdecValSLL)
                End If
            Else
                decMinRange = mdecValSLL * (10 ^ mintValDP) * (10 ^ -intDecimalPoint)
            End If
        Else
            decMinRange = Me.mdecBnkSLL(intNewBank)
        End If

        decMaxResult = decMaxRange
        decMinResult = decMinRange
        Return 1
    End Function
    ''' <summary>
    ''' This setter stores the value without range checking or events. Only a bank change through
    ''' IdxSBx clamps SS values.
    ''' </summary>
    Public Property ValSSx(ByVal intStepNo As Integer) As Decimal
        Get
            Return mdecValSSx(intStepNo)
        End Get
        Set(ByVal Value As Decimal)
            If mdecValSSx(intStepNo) <> Value Then
                mdecValSSx(intStepNo) = Value
            End If
        End Set
    End Property
#End Region

#Region "STx"
    ''' <summary>
    ''' mstrIdxSTx is jagged: the first index selects the step, the second selects the combo within
    ''' that step, so each step's inner array must exist.
    ''' </summary>
    Public Property IdxSTx(ByVal intStepNo As Integer, ByVal intCboNo As Integer) As String
        Get
            Return mstrIdxSTx(intStepNo)(intCboNo)
        End Get
        Set(ByVal value As String)
            If mstrIdxSTx(intStepNo)(intCboNo) <> value Then
                mstrIdxSTx(intStepNo)(intCboNo) = value
            End If
        End Set
    End Property
#End Region

#Region "RST"
    Public Property ValRST() As Decimal
        Get
            Return mdecValRST
        End Get
        Set(ByVal value As Decimal)
            If mdecValRST <> value Then
                mdecValRST = value
            End If
        End Set
    End Property
#End Region

#Region "EST"
    ''' <summary>
    ''' Storing an EST index can lower RST. The value must parse as an integer or Integer.Parse
    ''' throws after the new string has already been stored.
    ''' </summary>
    Public Property IdxEST() As String
        Get
            Return mstrIdxEST
        End Get
        Set(ByVal value As String)
            If mstrIdxEST <> value Then
                mstrIdxEST = value
                Dim intValue As Integer = Integer.Parse(value)
                ' Index 9 is exempt. Any other index that is below the current RST becomes the new
                ' RST.
                If intValue <> &H9 Then
                    If intValue < Me.ValRST Then
                        Me.ValRST = intValue
                        ' This is reported through OnUpperLimitOver with the caption "RST",
                        ' because EST acts as an upper bound on RST.
                        RaiseEvent OnUpperLimitOver(Me, "RST", mdecValRST)
                    End If
                End If
            End If
        End Set
    End Property
#End Region

    Public Property ValSC() As Decimal
        Get
            Return mdecValSC
        End Get
        Set(ByVal value As Decimal)
            If mdecValSC <> value Then
                mdecValSC = value
            End If
        End Set
    End Property

#Region "BAF"
    ''' <summary>
    ''' Only a change to "1" triggers CheckBAFInfluence. Changing away from "1" leaves the Bxx table
    ''' as it is.
    ''' </summary>
    Public Property IdxBAF() As String
        Get
            Return mstrIdxBAF
        End Get
        Set(ByVal value As String)
            If mstrIdxBAF <> value Then
                mstrIdxBAF = value
                If mstrIdxBAF = "1" Then
                    Me.CheckBAFInfluence()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Finds the first Bxx entry holding "SV", then "SLH", then "SLL", and sets each one found to
    ''' "oFF". Array.IndexOf returns only the first match, so duplicates beyond it are untouched.
    ''' </summary>
    Private Sub CheckBAFInfluence()
        Dim intIdx As Integer

        intIdx = Array.IndexOf(mstrValBxx, "SV")
        If intIdx >= 0 Then
            mstrValBxx(intIdx) = "oFF"
            ' The caption is one-based and two digits wide, so index 4 reports as "B05".
            RaiseEvent OnComboIndexChanged(Me, "B" & Format(intIdx + 1, "00"))
        End If

        intIdx = Array.IndexOf(mstrValBxx, "SLH")
        If intIdx >= 0 Then
            mstrValBxx(intIdx) = "oFF"
            RaiseEvent OnComboIndexChanged(Me, "B" & Format(intIdx + 1, "00"))
        End If

        intIdx = Array.IndexOf(mstrValBxx, "SLL")
        If intIdx >= 0 Then
            mstrValBxx(intIdx) = "oFF"
            RaiseEvent OnComboIndexChanged(Me, "B" & Format(intIdx + 1, "00"))
        End If

        ' OnRefleshBank is raised even when none of the three entries was found.
        RaiseEvent OnRefleshBank()
    End Sub
#End Region

#Region "BAS"
    Public Property IdxBAS(ByVal intCboNo As Integer) As String
        Get
            Return mstrIdxBAS(intCboNo)
        End Get
        Set(ByVal value As String)
            If mstrIdxBAS(intCboNo) <> value Then
                mstrIdxBAS(intCboNo) = value
            End If
        End Set
    End Property
#End Region

#Region "PMx"
    ''' <summary>
    ''' Names the seven PM positions in zero-based index order, PM1 = 0 through PM7 = 6.
    ''' </summary>
    Private Enum IDX_PMx
        PM1
        PM2
        PM3
        PM4
        PM5
        PM6
        PM7
    End Enum
    ''' <summary>
    ''' Setting a PM value keeps the table non-decreasing from that index onward. Entries before
    ''' intIdx are not checked.
    ''' </summary>
    Public Property ValPMx(ByVal intIdx As Integer) As Decimal
        Get
            Return mdecValPMx(intIdx)
        End Get
        Set(ByVal decValue As Decimal)
            If mdecValPMx(intIdx) <> decValue Then
                ' The work is done on a copy, so handlers of OnLowerLimitOver still read the old
                ' values through ValPMx until the copy is written back below.
                Dim decTempPM(0 To mdecValPMx.Length - 1) As Decimal
                Array.Copy(mdecValPMx, decTempPM, mdecValPMx.Length)
                decTempPM(intIdx) = decValue
                ' Each later entry below the new value is raised to it. For example, {10, 20, 30}
                ' with index 0 set to 25 becomes {25, 25, 30} and reports only "PM2".
                For i As Integer = intIdx + 1 To mdecValPMx.Length - 1
                    If decTempPM(i) < decValue Then
                        decTempPM(i) = decValue
                        ' The caption is one-based, so index 3 reports as "PM4".
                        RaiseEvent OnLowerLimitOver(Me, "PM" & ((i + 1).ToString), decValue)
                    End If
                Next
                ' The whole array is written back only after every event for this change has been
                ' raised.
                Array.Copy(decTempPM, mdecValPMx, decTempPM.Length)
            End If
        End Set
    End Property
#End Region

    Public Property ValASC() As Decimal
        Get
            Return mdecValASC
        End Get
        Set(ByVal value As Decimal)
            If mdecValASC <> value Then
                mdecValASC = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns a copy whose arrays are independent of this instance, so that editing the copy
    ''' through these setters does not change the original.
    ''' </summary>
    Public Function DeepCopy() As cLimitParam200
        ' MemberwiseClone copies value and string fields, but it leaves every array shared with
        ' the original until it is replaced below.
        Dim myClone As cLimitParam200 = CType(Me.Clone, cLimitParam200)
        ' None of these arrays may be Nothing, or Clone throws; only the four bank tables below
        ' may be Nothing. Array.Clone copies one level only, so the jagged arrays such as
        ' mstrIdxSTx and mstrIdxFUx are copied through CloneJagged, which also copies their
        ' inner arrays.
        myClone.Clone_FUx = CloneJagged(mstrIdxFUx)
        myClone.Clone_SFT = mstrIdxSFT.Clone
        myClone.Clone_OxF = mstrIdxOxF.Clone
        myClone.Clone_Ex1 = CloneJagged(mstrIdxEx1)
        myClone.Clone_ExH = mdecValExH.Clone
        myClone.Clone_ExL = mdecValExL.Clone
        myClone.Clone_ExC = mdecValExC.Clone
        myClone.Clone_ExT = mdecValExT.Clone
        myClone.Clone_Ex2 = CloneJagged(mstrIdxEx2)
        myClone.Clone_Ex3 = CloneJagged(mstrIdxEx3)
        myClone.Clone_Ex4 = CloneJagged(mstrIdxEx4)
        myClone.Clone_ExP = mstrIdxExP.Clone
        myClone.Clone_TRx = CloneJagged(mstrIdxTRx)
        myClone.Clone_THx = mdecValTHx.Clone
        myClone.Clone_TLx = mdecValTLx.Clone
        myClone.Clone_DIF = mstrIdxDIF.Clone
        myClone.Clone_DIP = mstrIdxDIP.Clone
        myClone.Clone_TMx = mstrIdxTMx.Clone
        myClone.Clone_HMx = mstrIdxHMx.Clone
        myClone.Clone_TSx = mdecValTSx.Clone
        myClone.Clone_ONx = CloneJagged(mstrIdxONx)
        myClone.Clone_OFx = CloneJagged(mstrIdxOFx)
        myClone.Clone_TCx = mdecValTCx.Clone
        myClone.Clone_TAx = mstrValTAx.Clone
        myClone.Clone_COM = mstrIdxCOM.Clone
        myClone.Clone_PRx = mstrValPRx.Clone
        myClone.Clone_Bxx = mstrValBxx.Clone
        myClone.Clone_SBx = mstrIdxSBx.Clone
        myClone.Clone_SSx = mdecValSSx.Clone
        myClone.Clone_STx = CloneJagged(mstrIdxSTx)
        myClone.Clone_BAS = mstrIdxBAS.Clone
        myClone.Clone_PMx = mdecValPMx.Clone
        ' Flat arrays are copied with Array.Clone, which is enough for one level of elements.
        myClone.Clone_WorkTypeOut = mintWorkTypeOut.Clone

        ' The four bank tables may be absent; the copy keeps Nothing so that GetLimitSSx and
        ' IdxSBx take the same fallback paths as the original.
        If mdecBnkSLH IsNot Nothing Then
            myClone.Clone_BnkSLH = mdecBnkSLH.Clone
        Else
            myClone.Clone_BnkSLH = Nothing
        End If

        If mdecBnkSLL IsNot Nothing Then
            myClone.Clone_BnkSLL = mdecBnkSLL.Clone
        Else
            myClone.Clone_BnkSLL = Nothing
        End If

        If mintBnkDP IsNot Nothing Then
            myClone.Clone_BnkDP = mintBnkDP.Clone
        Else
            myClone.Clone_BnkDP = Nothing
        End If

        If mintBnkINP1 IsNot Nothing Then
            myClone.Clone_BnkINP1 = mintBnkINP1.Clone
        Else
            myClone.Clone_BnkINP1 = Nothing
        End If
        Return myClone
    End Function

    ''' <summary>
    ''' This is a shallow copy: every array field is shared with this instance. Use DeepCopy when
    ''' the copy will be edited.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return MemberwiseClone()
    End Function
    ''' <summary>
    ''' Copies the outer array and each inner row. A row that is Nothing stays Nothing, so a source
    ''' of length 3 whose row 1 is Nothing yields a copy whose row 1 is Nothing. A source that is
    ''' Nothing throws at src.Length.
    ''' </summary>
    Private Shared Function CloneJagged(ByVal src()() As String) As String()()
        Dim dst(src.Length - 1)() As String
        For i As Integer = 0 To src.Length - 1
            If src(i) IsNot Nothing Then dst(i) = CType(src(i).Clone, String())
        Next
        Return dst
    End Function
    ''' <summary>
    ''' The Clone_ setters exist only so DeepCopy can assign copied arrays to the clone's private
    ''' fields. They are Protected and hidden from the editor, and they accept Array, which is
    ''' converted to the field's element type on assignment.
    ''' </summary>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_FUx() As Array
        Set(ByVal value As Array)
            mstrIdxFUx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_SFT() As Array
        Set(ByVal value As Array)
            mstrIdxSFT = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_OxF() As Array
        Set(ByVal value As Array)
            mstrIdxOxF = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_Ex1() As Array
        Set(ByVal value As Array)
            mstrIdxEx1 = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_ExH() As Array
        Set(ByVal value As Array)
            mdecValExH = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_ExL() As Array
        Set(ByVal value As Array)
            mdecValExL = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_ExC() As Array
        Set(ByVal value As Array)
            mdecValExC = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_ExT() As Array
        Set(ByVal value As Array)
            mdecValExT = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_Ex2() As Array
        Set(ByVal value As Array)
            mstrIdxEx2 = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_Ex3() As Array
        Set(ByVal value As Array)
            mstrIdxEx3 = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_Ex4() As Array
        Set(ByVal value As Array)
            mstrIdxEx4 = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_ExP() As Array
        Set(ByVal value As Array)
            mstrIdxExP = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_TRx() As Array
        Set(ByVal value As Array)
            mstrIdxTRx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_THx() As Array
        Set(ByVal value As Array)
            mdecValTHx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_TLx() As Array
        Set(ByVal value As Array)
            mdecValTLx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_DIF() As Array
        Set(ByVal value As Array)
            mstrIdxDIF = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_DIP() As Array
        Set(ByVal value As Array)
            mstrIdxDIP = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_TMx() As Array
        Set(ByVal value As Array)
            mstrIdxTMx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_HMx() As Array
        Set(ByVal value As Array)
            mstrIdxHMx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_TSx() As Array
        Set(ByVal value As Array)
            mdecValTSx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_ONx() As Array
        Set(ByVal value As Array)
            mstrIdxONx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_OFx() As Array
        Set(ByVal value As Array)
            mstrIdxOFx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_TCx() As Array
        Set(ByVal value As Array)
            mdecValTCx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_TAx() As Array
        Set(ByVal value As Array)
            mstrValTAx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_COM() As Array
        Set(ByVal value As Array)
            mstrIdxCOM = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_PRx() As Array
        Set(ByVal value As Array)
            mstrValPRx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_Bxx() As Array
        Set(ByVal value As Array)
            mstrValBxx = value
        End Set
    End Property
    ''' <summary>
    ''' Replacing the bank index array gives the copy its own step-to-bank mapping, which IdxSBx and
    ''' GetLimitSSx index into.
    ''' </summary>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_SBx() As Array
        Set(ByVal value As Array)
            mstrIdxSBx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_SSx() As Array
        Set(ByVal value As Array)
            mdecValSSx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_STx() As Array
        Set(ByVal value As Array)
            mstrIdxSTx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_BAS() As Array
        Set(ByVal value As Array)
            mstrIdxBAS = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_PMx() As Array
        Set(ByVal value As Array)
            mdecValPMx = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_WorkTypeOut() As Array
        Set(ByVal value As Array)
            mintWorkTypeOut = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing is a valid value for this setter and the three bank setters that follow, and it
    ''' selects the fallback to the single SLH, SLL, DP and INP values.
    ''' </summary>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_BnkSLH() As Array
        Set(ByVal value As Array)
            mdecBnkSLH = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_BnkSLL() As Array
        Set(ByVal value As Array)
            mdecBnkSLL = value
        End Set
    End Property
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_BnkDP() As Array
        Set(ByVal value As Array)
            mintBnkDP = value
        End Set
    End Property
    ''' <summary>
    ''' The clone's per-bank input table decides which input type IdxSBx and GetLimitSSx use for
    ''' each bank.
    ''' </summary>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Protected WriteOnly Property Clone_BnkINP1() As Array
        Set(ByVal value As Array)
            mintBnkINP1 = value
        End Set
    End Property
End Class
