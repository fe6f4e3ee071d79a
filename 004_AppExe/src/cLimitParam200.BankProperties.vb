' Keeps the per-bank decimal-point positions and the bank upper and lower limits of cLimitParam200
' consistent with the SSx step values. Setting BnkDP rescales mdecValSSx, mdecBnkSLH and
' mdecBnkSLL by powers of ten. It picks the old scale from mLastSSxDP: Normal means the values are
' held at the common mintValDP, and Bank means each is held at its own bank's DP. ApplyBankDP and
' CancelBankDP move the SSx values between those two states and set the flag. The BnkSLH and
' BnkSLL setters call ApplyBankDP, then clamp each step listed in mstrIdxSBx to its limit from
' GetLimitSSx and raise limit-over events; the other properties are guarded setters, with ValSPN
' pulling EST or RST down to its value.
Imports SystemDef.Common.cLimitParamDef
Imports SystemDef.SystemDefWrap

Partial Public Class cLimitParam200
    Implements ICloneable

#Region "メンバ変数定義"

#End Region

#Region "プロパティ定義"

    ' 数値小数点位置
    Public Property BnkDP() As Integer()
        Get
            ' Returns the stored array reference, so a caller that edits its elements changes the
            ' DPs without any of the rescaling done in Set.
            Return mintBnkDP
        End Get
        Set(ByVal value As Integer())
            ' Assigning DPs equal to the current ones returns at once, so the same DPs are never
            ' applied twice to the stored values.
            If Me.IsIntArryEquals(mintBnkDP, value) Then
                Return
            End If

            ' Used here only for MathFix.
            Dim SystemDef As New cSystemDef
            ' Normal state: the SSx values and bank limits are currently held at the common DP
            ' mintValDP and are converted to the new per-bank DPs in value.
            If mLastSSxDP = LAST_SSX_APPLY_DP.Normal AndAlso Not value Is Nothing Then
                Dim i As Integer
                For i = 0 To mdecValSSx.Length - 1
                    ' mstrIdxSBx(i) holds the bank number of step i as text. Integer.Parse throws
                    ' unless it is an integer string, and the result indexes mintBnkINP1 and
                    ' value, so both must cover every listed bank.
                    Dim ii As Integer = Integer.Parse(mstrIdxSBx(i))

                    ' 今回の設定値が入力条件になっている場合
                    If Not mintBnkINP1 Is Nothing Then
                        ' A type-1 bank stores the scaled number: remove the common DP, then apply
                        ' the bank's. For example, mintValDP 1 and value(ii) 2 turn 12.3 into 123
                        ' and then into 1.23.
                        If Me.IsInpType(mintBnkINP1(ii)) = 1 Then
                            ' 変わっていた場合
                            ' 計算方法を変更
                            mdecValSSx(i) *= 10 ^ mintValDP
                            ' 10 ^ n is a Double, so each product is computed as Double and
                            ' converted back to Decimal when it is stored.
                            mdecValSSx(i) *= 10 ^ (-value(ii))

                            ' 前回の設定値が入力条件になっている場合
                        Else
                            ' A bank of another type keeps the same magnitude. When its DP
                            ' differs, the value only passes through MathFix and is written
                            ' through the ValSSx property rather than the field.
                            If (mintValDP <> value(ii)) Then
                                ' 変っていた場合
                                ' 計算方法を変更
                                ValSSx(i) = SystemDef.MathFix(mdecValSSx(i))
                            Else
                                ' 変わっていない場合
                            End If
                        End If

                        ' 今回の設定値が入力条件になっていない場合
                    Else
                        ' With no per-bank input-type table, the default type from IsInpType(-1)
                        ' decides the handling of every step in the same way.
                        If Me.IsInpType(-1) = 1 Then
                            ' 変わっていた場合
                            ' 計算方法を変更
                            mdecValSSx(i) *= 10 ^ mintValDP
                            mdecValSSx(i) *= 10 ^ (-value(ii))

                            ' 前回の設定値が入力条件になっている場合
                        Else
                            If (mintValDP <> value(ii)) Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                ValSSx(i) = SystemDef.MathFix(mdecValSSx(i))
                            Else
                                ' 変わっていない場合
                            End If
                        End If

                    End If
                Next

                ' The limit arrays are indexed by i directly, one entry per bank, so value and
                ' mintBnkINP1 must be at least as long as mdecBnkSLH.
                If Not mdecBnkSLH Is Nothing Then
                    For i = 0 To mdecBnkSLH.Length - 1
                        ' 入力条件になっている場合
                        If Not mintBnkINP1 Is Nothing Then
                            If Me.IsInpType(mintBnkINP1(i)) = 1 Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                mdecBnkSLH(i) *= 10 ^ mintValDP
                                mdecBnkSLH(i) *= 10 ^ (-value(i))

                                ' 前回の設定値が入力条件になっている場合
                            Else
                                ' Limits are written straight to the field here, bypassing any
                                ' property logic.
                                If (mintValDP <> value(i)) Then
                                    ' 変わっていた場合
                                    ' 計算方法を変更
                                    mdecBnkSLH(i) = SystemDef.MathFix(mdecBnkSLH(i))
                                Else
                                    ' 変わっていない場合
                                End If
                            End If
                            '入力条件になっていない場合
                        Else
                            If Me.IsInpType(-1) = 1 Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                mdecBnkSLH(i) *= 10 ^ mintValDP
                                mdecBnkSLH(i) *= 10 ^ (-value(i))
                                ' 前回の設定値が入力条件になっている場合
                            Else
                                If (mintValDP <> value(i)) Then
                                    ' 変わっていた場合
                                    ' 計算方法を変更
                                    mdecBnkSLH(i) = SystemDef.MathFix(mdecBnkSLH(i))
                                Else
                                    ' 変わっていない場合
                                End If
                            End If
                        End If
                    Next
                End If

                ' Lower limits follow exactly the same rules as the upper ones above.
                If Not mdecBnkSLL Is Nothing Then
                    For i = 0 To mdecBnkSLL.Length - 1
                        ' 入力条件になっている場合
                        If Not mintBnkINP1 Is Nothing Then
                            If Me.IsInpType(mintBnkINP1(i)) = 1 Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                mdecBnkSLL(i) *= 10 ^ mintValDP
                                mdecBnkSLL(i) *= 10 ^ (-value(i))

                                ' 前回の設定値が入力条件になっている場合
                            Else
                                If (mintValDP <> value(i)) Then
                                    ' 変わっていた場合
                                    ' 計算方法を変更
                                    mdecBnkSLL(i) = SystemDef.MathFix(mdecBnkSLL(i))
                                Else
                                    ' 変わっていない場合
                                End If

                            End If
                            ' 入力条件になっていない場合
                        Else
                            If Me.IsInpType(-1) = 1 Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                mdecBnkSLL(i) *= 10 ^ mintValDP
                                mdecBnkSLL(i) *= 10 ^ (-value(i))

                                ' 前回の設定値が入力条件になっている場合
                            Else
                                If (mintValDP <> value(i)) Then
                                    ' 変わっていた場合
                                    ' 計算方法を変更
                                    mdecBnkSLL(i) = SystemDef.MathFix(mdecBnkSLL(i))
                                Else
                                    ' 変わっていない場合
                                End If

                            End If

                        End If
                    Next
                End If

                ' Records that the SSx values and limits are now held at bank DPs, so the next
                ' change reads mintBnkDP as the old scale.
                mLastSSxDP = LAST_SSX_APPLY_DP.Bank

            ElseIf mLastSSxDP = LAST_SSX_APPLY_DP.Bank AndAlso Not value Is Nothing Then

                ' Bank state with new DPs: convert from each bank's old DP in mintBnkDP to its new
                ' one. For example, an old DP of 2 and a new one of 1 turn 1.23 into 123 and then
                ' into 12.3. mintBnkDP must not be Nothing on this path.
                Dim i As Integer
                For i = 0 To mdecValSSx.Length - 1

                    Dim ii As Integer = Integer.Parse(mstrIdxSBx(i))

                    ' 今回の設定値が入力条件になっていた場合
                    If Not mintBnkINP1 Is Nothing Then
                        ' Same type test as the Normal branch; only the old scale differs.
                        If Me.IsInpType(mintBnkINP1(ii)) = 1 Then
                            ' 変わっていた場合
                            ' 計算方法を変更
                            mdecValSSx(i) *= 10 ^ mintBnkDP(ii)
                            mdecValSSx(i) *= 10 ^ (-value(ii))

                            ' 前回の設定値が入力条件になっていない場合
                        Else
                            ' Compares the old and new DP of the same bank; equal DPs leave the
                            ' value as it is.
                            If (mintBnkDP(ii) <> value(ii)) Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                ValSSx(i) = SystemDef.MathFix(mdecValSSx(i))
                            Else
                                ' 変わっていない場合
                            End If

                        End If

                        ' 今回の設定値が入力条件になっていない場合
                    Else
                        If Me.IsInpType(-1) = 1 Then
                            ' 変わっていた場合
                            ' 計算方法を変更
                            mdecValSSx(i) *= 10 ^ mintBnkDP(ii)
                            mdecValSSx(i) *= 10 ^ (-value(ii))

                            ' 前回の設定値が入力条件になっていない場合
                        Else
                            If (mintBnkDP(ii) <> value(ii)) Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                ValSSx(i) = SystemDef.MathFix(mdecValSSx(i))
                            Else
                                ' 変わっていない場合
                            End If

                        End If

                    End If
                Next

                ' Upper limits are moved from the old bank DP to the new one with the same rules.
                If Not mdecBnkSLH Is Nothing Then
                    For i = 0 To mdecBnkSLH.Length - 1
                        ' 今回の設定値が入力条件になっていた場合
                        If Not mintBnkINP1 Is Nothing Then
                            If Me.IsInpType(mintBnkINP1(i)) = 1 Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                mdecBnkSLH(i) *= 10 ^ mintBnkDP(i)
                                mdecBnkSLH(i) *= 10 ^ (-value(i))

                                ' 前回の設定値が入力条件になっていない場合
                            Else
                                If (mintBnkDP(i) <> value(i)) Then
                                    ' 変わっていた場合
                                    ' 計算方法を変更
                                    mdecBnkSLH(i) = SystemDef.MathFix(mdecBnkSLH(i))
                                Else
                                    ' 変わっていない場合
                                End If

                            End If

                            ' 今回の設定値が入力条件になっていない場合
                        Else
                            If Me.IsInpType(-1) = 1 Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                mdecBnkSLH(i) *= 10 ^ mintBnkDP(i)
                                mdecBnkSLH(i) *= 10 ^ (-value(i))

                                ' 前回の設定値が入力条件になっていない場合
                            Else
                                If (mintBnkDP(i) <> value(i)) Then
                                    ' 変わっていた場合
                                    ' 計算方法を変更
                                    mdecBnkSLH(i) = SystemDef.MathFix(mdecBnkSLH(i))
                                Else
                                    ' 変わっていない場合
                                End If

                            End If

                        End If
                    Next
                End If

                ' Lower limits receive the same conversion.
                If Not mdecBnkSLL Is Nothing Then
                    For i = 0 To mdecBnkSLL.Length - 1
                        ' 今回の設定値が入力条件になっていた場合
                        If Not mintBnkINP1 Is Nothing Then
                            If Me.IsInpType(mintBnkINP1(i)) = 1 Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                mdecBnkSLL(i) *= 10 ^ mintBnkDP(i)
                                mdecBnkSLL(i) *= 10 ^ (-value(i))

                                ' 前回の設定値が入力条件になっていない場合
                            Else
                                If (mintBnkDP(i) <> value(i)) Then
                                    ' 変わっていた場合
                                    ' 計算方法を変更
                                    mdecBnkSLL(i) = SystemDef.MathFix(mdecBnkSLL(i))
                                Else
                                    ' 変わっていない場合
                                End If

                            End If

                            ' 今回の設定値が入力条件になっていない場合
                        Else
                            If Me.IsInpType(-1) = 1 Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                mdecBnkSLL(i) *= 10 ^ mintBnkDP(i)
                                mdecBnkSLL(i) *= 10 ^ (-value(i))

                                ' 前回の設定値が入力条件になっていない場合
                            Else
                                If (mintBnkDP(i) <> value(i)) Then
                                    ' 変わっていた場合
                                    ' 計算方法を変更
                                    mdecBnkSLL(i) = SystemDef.MathFix(mdecBnkSLL(i))
                                Else
                                    ' 変わっていない場合
                                End If

                            End If

                        End If
                    Next
                End If
                ' The state stays Bank because the values are still held at per-bank DPs.
                mLastSSxDP = LAST_SSX_APPLY_DP.Bank

            ElseIf mLastSSxDP = LAST_SSX_APPLY_DP.Bank AndAlso value Is Nothing Then
                ' Clearing the DPs while in Bank state converts the values back toward the common
                ' DP and ends in Normal. Clearing them in Normal state rescales nothing and only
                ' stores Nothing.
                Dim i As Integer

                For i = 0 To mdecValSSx.Length - 1
                    Dim ii As Integer = Integer.Parse(mstrIdxSBx(i))

                    ' 現在の設定をキャンセルしてから、今回の設定に切り替える
                    If Not mintBnkINP1 Is Nothing Then

                        ' First undo the bank DP on type-1 banks to get the unscaled count, for
                        ' example 1.23 with bank DP 2 becomes 123.
                        If Me.IsInpType(mintBnkINP1(ii)) = 1 Then

                            ' 計算方法を変更
                            mdecValSSx(i) *= 10 ^ mintBnkDP(ii)
                        End If

                        ' 小数点を設定
                        Dim intTempDP As Integer = mintValDP

                        ' When the bank's input event differs from the default one, the target DP
                        ' comes from the default event: 0 gives 1, 1 gives 0 and 2 gives 3. Any
                        ' other event keeps mintValDP.
                        If Me.IsInpEvt(mintBnkINP1(ii)) <> Me.IsInpEvt(-1) Then
                            Select Case Me.IsInpEvt(-1)
                                Case 0 : intTempDP = 1
                                Case 1 : intTempDP = 0
                                Case 2 : intTempDP = 3
                            End Select
                        End If

                        ' When the default type is not 1, a step of a type-1 bank takes back the
                        ' common DP it lost on entry; others pass through MathFix only when the
                        ' chosen DP is 0.
                        If Me.IsInpType(-1) = 1 Then
                            ' 変わっていた場合
                            ' 計算方法を変更
                            mdecValSSx(i) *= 10 ^ -intTempDP
                        ElseIf Me.IsInpType(mintBnkINP1(ii)) = 1 Then
                            ' With mintValDP 1, the unscaled 123 becomes 12.3.
                            mdecValSSx(i) *= 10 ^ -mintValDP
                        Else
                            ' 変わっていない場合
                            If (intTempDP = 0) Then
                                ' 計算方法を変更
                                mdecValSSx(i) = SystemDef.MathFix(mdecValSSx(i))
                            End If

                        End If
                    Else
                        ' Without a per-bank type table, only a type-1 default is rescaled,
                        ' swapping the bank DP for the common DP. For example, bank DP 2 and
                        ' mintValDP 1 turn 1.23 into 123 and then into 12.3.
                        If Me.IsInpType(-1) = 1 Then
                            ' 計算方法を変更
                            mdecValSSx(i) *= 10 ^ mintBnkDP(ii)
                            mdecValSSx(i) *= 10 ^ -mintValDP
                        End If

                    End If
                Next

                ' The bank upper limits are cancelled with the same three-way choice as the steps
                ' above.
                If Not mdecBnkSLH Is Nothing Then
                    For i = 0 To mdecBnkSLH.Length - 1
                        If Not mintBnkINP1 Is Nothing Then
                            ' 現在の設定をキャンセルしてから、今回の設定に切り替える
                            If Me.IsInpType(mintBnkINP1(i)) = 1 Then
                                ' 計算方法を変更
                                mdecBnkSLH(i) *= 10 ^ mintBnkDP(i)
                            End If

                            ' 小数点を設定
                            Dim intTempDP As Integer = mintValDP

                            ' Same event rule as for the steps, here indexed by bank number i.
                            If Me.IsInpEvt(mintBnkINP1(i)) <> Me.IsInpEvt(-1) Then
                                Select Case Me.IsInpEvt(-1)
                                    Case 0 : intTempDP = 1
                                    Case 1 : intTempDP = 0
                                    Case 2 : intTempDP = 3
                                End Select
                            End If

                            If Me.IsInpType(-1) = 1 Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                mdecBnkSLH(i) *= 10 ^ -intTempDP
                            ElseIf Me.IsInpType(mintBnkINP1(i)) = 1 Then
                                mdecBnkSLH(i) *= 10 ^ -mintValDP

                            Else
                                ' 変わっていない場合
                                If (intTempDP = 0) Then
                                    ' 計算方法を変更
                                    mdecBnkSLH(i) = SystemDef.MathFix(mdecBnkSLH(i))
                                End If

                            End If
                        Else
                            If Me.IsInpType(-1) = 1 Then
                                ' 計算方法を変更
                                mdecBnkSLH(i) *= 10 ^ mintBnkDP(i)
                                mdecBnkSLH(i) *= 10 ^ -mintValDP
                            End If
                        End If
                    Next
                End If

                ' Lower limits go through the identical cancel sequence.
                If Not mdecBnkSLL Is Nothing Then
                    For i = 0 To mdecBnkSLL.Length - 1
                        If Not mintBnkINP1 Is Nothing Then
                            ' 現在の設定をキャンセルしてから、今回の設定に切り替える
                            If Me.IsInpType(mintBnkINP1(i)) = 1 Then
                                ' 計算方法を変更
                                mdecBnkSLL(i) *= 10 ^ mintBnkDP(i)
                            End If

                            ' 小数点を設定
                            Dim intTempDP As Integer = mintValDP

                            If Me.IsInpEvt(mintBnkINP1(i)) <> Me.IsInpEvt(-1) Then
                                Select Case Me.IsInpEvt(-1)
                                    Case 0 : intTempDP = 1
                                    Case 1 : intTempDP = 0
                                    Case 2 : intTempDP = 3
                                End Select
                            End If

                            If Me.IsInpType(-1) = 1 Then
                                ' 変わっていた場合
                                ' 計算方法を変更
                                mdecBnkSLL(i) *= 10 ^ -intTempDP
                            ElseIf Me.IsInpType(mintBnkINP1(i)) = 1 Then
                                mdecBnkSLL(i) *= 10 ^ -mintValDP
                            Else
                                ' 変わっていない場合
                                If (intTempDP = 0) Then
                                    ' 計算方法を変更
                                    mdecBnkSLL(i) = SystemDef.MathFix(mdecBnkSLL(i))
                                End If
                            End If
                        Else
                            If Me.IsInpType(-1) = 1 Then
                                ' 計算方法を変更
                                mdecBnkSLL(i) *= 10 ^ mintBnkDP(i)
                                mdecBnkSLL(i) *= 10 ^ -mintValDP
                            End If
                        End If

                    Next
                End If

                ' 途中で、数値直接入力のデフォルトステップに関しては、DPの変化を考慮しない
                mLastSSxDP = LAST_SSX_APPLY_DP.Normal

            End If

            ' Stored last in every branch so that the conversions above still read the old DPs
            ' from mintBnkDP. Assigning earlier would make the old and new DPs equal.
            mintBnkDP = value
        End Set
    End Property

    ' 上限リミット数値
    Public Property BnkSLH() As Decimal()
        Get
            ' Returns the stored array reference itself.
            Return mdecBnkSLH
        End Get
        Set(ByVal value As Decimal())
            ' Unchanged limits skip both the rescale and the clamp.
            If Me.IsDecArryEquals(mdecBnkSLH, value) Then
                Return
            End If

            ' Stored before the rescale and clamp. Only in Normal state, with bank DPs present,
            ' are the SSx values moved to bank DPs through ApplyBankDP; in Bank state they are
            ' already there.
            mdecBnkSLH = value

            ' X段上限を小数点設定に合わせるため、下記の処理が必要
            If Not mdecBnkSLH Is Nothing AndAlso mLastSSxDP = LAST_SSX_APPLY_DP.Normal AndAlso Not mintBnkDP Is Nothing Then

                ' バンク上限の小数点で、X段上限を更新する
                ApplyBankDP()
            End If

            ' X段

            For i As Integer = 0 To mstrIdxSBx.Length - 1
                ' SBX役物
                Dim ii As Integer = Integer.Parse(mstrIdxSBx(i))
                ' decLimitSet receives the step's upper limit from GetLimitSSx as its second
                ' argument. The lower limit lands in decDummy and is ignored.
                Dim decLimitSet As Decimal
                Dim decDummy As Decimal
                GetLimitSSx(i, decLimitSet, decDummy, 0)

                ' Only values strictly above the limit are pulled down. For example, a limit of
                ' 5.0 and a step value of 6.2 store 5.0 and raise the event; a value equal to the
                ' limit is kept.
                If decLimitSet < mdecValSSx(i) Then
                    ValSSx(i) = decLimitSet

                    ' 1.ToString is "1", and i + "1" adds numerically, so i = 0 names the step
                    ' "SS1".
                    RaiseEvent OnUpperLimitOver(Me, "SS" & (i + 1.ToString), decLimitSet)
                End If
            Next

        End Set
    End Property

    ' 下限リミット数字
    Public Property BnkSLL() As Decimal()
        Get
            ' Returns the stored array reference itself.
            Return mdecBnkSLL
        End Get
        Set(ByVal value As Decimal())
            ' Unchanged limits skip both the rescale and the clamp.
            If Me.IsDecArryEquals(mdecBnkSLL, value) Then
                Return
            End If

            ' Stored before the rescale and clamp. As with BnkSLH, ApplyBankDP runs only in Normal
            ' state with bank DPs present.
            mdecBnkSLL = value

            ' X段下限を小数点設定に合わせるため、下記の処理が必要
            If Not mdecBnkSLL Is Nothing AndAlso mLastSSxDP = LAST_SSX_APPLY_DP.Normal AndAlso Not mintBnkDP Is Nothing Then

                ' バンク上限の小数点で、X段下限を更新する
                ApplyBankDP()
            End If

            ' X段

            For i As Integer = 0 To mstrIdxSBx.Length - 1
                ' SBX役物
                Dim ii As Integer = Integer.Parse(mstrIdxSBx(i))
                Dim decLimitSet As Decimal
                Dim decDummy As Decimal
                ' Here the lower limit goes into decLimitSet as the third argument, and the upper
                ' one is discarded.
                GetLimitSSx(i, decDummy, decLimitSet, 0)

                ' Only values strictly below the lower limit are raised to it. For example, a
                ' limit of 1.0 and a step value of 0.5 store 1.0 and raise OnLowerLimitOver.
                If decLimitSet > mdecValSSx(i) Then
                    ValSSx(i) = decLimitSet

                    RaiseEvent OnLowerLimitOver(Me, "SS" & (i + 1.ToString), decLimitSet)
                End If
            Next

        End Set
    End Property

    ' バンクの小数点をX段に適用する
    Private Sub ApplyBankDP()
        ' Without bank DPs there is nothing to apply, and mLastSSxDP keeps its current value.
        If mintBnkDP Is Nothing Then
            Return
        End If

        ' A type-1 default means every stored value carries the common DP, so it is multiplied out
        ' first: 12.3 with mintValDP 1 becomes 123.
        If Me.IsInpType(-1) = 1 Then
            For i As Integer = 0 To mdecValSSx.Length - 1
                mdecValSSx(i) *= 10 ^ mintValDP
            Next
        End If

        ' Each step whose bank is type 1, or whose default is type 1 when there is no table, then
        ' takes its bank DP: 123 with DP 2 becomes 1.23. Other steps under a type-1 default keep
        ' the unscaled 123.
        For i As Integer = 0 To mdecValSSx.Length - 1
            Dim ii As Integer = Integer.Parse(mstrIdxSBx(i))

            If Not mintBnkINP1 Is Nothing Then
                If Me.IsInpType(mintBnkINP1(ii)) = 1 Then
                    mdecValSSx(i) *= 10 ^ -mintBnkDP(ii)
                End If
            Else
                If Me.IsInpType(-1) = 1 Then
                    mdecValSSx(i) *= 10 ^ -mintBnkDP(ii)
                End If
            End If
        Next

        ' After this, BnkDP treats mintBnkDP as the scale the values are held in.
        mLastSSxDP = LAST_SSX_APPLY_DP.Bank
    End Sub

    ' バンクの小数点をX段から取り消す
    Private Sub CancelBankDP()
        ' Reverses ApplyBankDP: multiply out the bank DP, then divide by the common DP under a
        ' type-1 default, so 1.23 becomes 123 and then 12.3.
        For i As Integer = 0 To mdecValSSx.Length - 1
            Dim ii As Integer = Integer.Parse(mstrIdxSBx(i))

            If Not mintBnkINP1 Is Nothing Then
                If Me.IsInpType(mintBnkINP1(ii)) = 1 Then
                    mdecValSSx(i) *= 10 ^ mintBnkDP(ii)
                End If

                If Me.IsInpType(-1) = 1 Then
                    mdecValSSx(i) *= 10 ^ -mintValDP
                End If
            Else
                If Me.IsInpType(-1) = 1 Then
                    mdecValSSx(i) *= 10 ^ mintBnkDP(ii)
                    mdecValSSx(i) *= 10 ^ -mintValDP
                End If
            End If
        Next

        ' Back at the common DP, each step is clamped to mdecValSLH and mdecValSLL with the
        ' matching event. The upper limit is checked before the lower one.
        For i As Integer = 0 To mdecValSSx.Length - 1
            If mdecValSSx(i) > mdecValSLH Then
                ValSSx(i) = mdecValSLH

                RaiseEvent OnUpperLimitOver(Me, "SS" & (i + 1.ToString), mdecValSLH)
            End If

            If mdecValSSx(i) < mdecValSLL Then
                ValSSx(i) = mdecValSLL

                RaiseEvent OnLowerLimitOver(Me, "SS" & (i + 1.ToString), mdecValSLL)
            End If
        Next

        ' Marks the values as held at the common DP again.
        mLastSSxDP = LAST_SSX_APPLY_DP.Normal
    End Sub

#Region "バンクに属さないデータ"
    ' PCST．フェーズコマンド動作モード選択
    Public Property IdxCP() As String
        Get
            ' Returns the stored selection string.
            Return mstrIdxCP
        End Get
        Set(ByVal value As String)
            If mstrIdxCP = value Then
                Return
            End If

            mstrIdxCP = value
            ' "0" and "1" set mintCpType; any other string is still stored in mstrIdxCP but leaves
            ' mintCpType as it was.
            Select Case mstrIdxCP
                Case "0" : mintCpType = CP_TYPE.Normal_Mode
                Case "1" : mintCpType = CP_TYPE.Program_Mode
            End Select
        End Set
    End Property

    ' ＰＭＣＤパターンコマンド選択
    Public Property IdxPMD() As String
        Get
            ' Returns the stored pattern selection string.
            Return mstrIdxPMD
        End Get
        Set(ByVal value As String)
            ' Plain guarded store; no other value depends on it here.
            If mstrIdxPMD = value Then
                Return
            End If

            mstrIdxPMD = value
        End Set
    End Property

    ' Ｐ・Ｃコマンド選択
    Public Property ValPOC() As Decimal
        Get
            ' Returns the stored decimal value.
            Return mdecValPOC
        End Get
        Set(ByVal value As Decimal)
            ' Plain guarded store, like IdxPMD.
            If mdecValPOC = value Then
                Return
            End If

            mdecValPOC = value
        End Set
    End Property

    ' ホールド・Ｍコマンド選択
    Public Property IdxHMP() As String
        Get
            ' Returns the stored selection string.
            Return mstrIdxHMP
        End Get
        Set(ByVal value As String)
            ' Plain guarded store with no dependent updates.
            If mstrIdxHMP = value Then
                Return
            End If

            mstrIdxHMP = value
        End Set
    End Property

    ' スピンウェイト時間設定
    Public Property ValWAI() As Decimal
        Get
            ' Returns the stored decimal value.
            Return mdecValWAI
        End Get
        Set(ByVal value As Decimal)
            ' Plain guarded store with no dependent updates.
            If mdecValWAI = value Then
                Return
            End If

            mdecValWAI = value
        End Set
    End Property

    ' スピンウェイトデフォルト入力条件ステップ
    Public Property ValSPN() As Decimal
        Get
            ' Returns the stored decimal value.
            Return mdecValSPN
        End Get
        Set(ByVal value As Decimal)
            ' An equal value skips the EST and RST checks below.
            If mdecValSPN = value Then
                Return
            End If

            mdecValSPN = value

            'Combo 1段目リミット
            Dim decValEST As Decimal = Decimal.Parse(mstrIdxEST)

            ' mstrIdxEST must hold decimal text or Decimal.Parse throws. An EST of 9 switches the
            ' check to RST. Otherwise EST is pulled down to this value, so SPN 3 with EST "5" sets
            ' IdxEST to "3".
            If decValEST <> 9 AndAlso mdecValSPN < decValEST Then
                IdxEST = mdecValSPN.ToString
                RaiseEvent OnComboIndexChanged(Me, "EST")
            End If

            'RST 0～最終段リミット
            If decValEST = 9 AndAlso mdecValSPN < mdecValRST Then
                ' With EST at 9, RST above SPN is lowered to SPN. For example, SPN 4 and RST 7
                ' store 4 and raise OnUpperLimitOver for "RST".
                ValRST = mdecValSPN
                RaiseEvent OnUpperLimitOver(Me, "RST", mdecValSPN)
            End If

        End Set
    End Property

    ' SBXデフォルト入力条件ステップ
#End Region

#End Region

End Class
