' Stores a device's type-code fields as strings, turns each change into events that tell listeners
' which buttons and output or option channels are active, and rebuilds the full type code from the
' stored fields. Each output setter updates its slots in the shared mblnOut flags. It then raises
' OnValChanged_OutAndOpt with all three flag arrays, and OnValChanged_AnalogOut1234567 with flags
' recomputed from every stored output. ValOpt9 derives the mblnCT and mblnDI flags from letters in
' its code, then re-runs every output setter so all output events fire again. ValOut56 and ValOpt9
' read ValSize at the moment they are set, so size must be assigned first for them to follow it.
Imports SystemDef.SystemDefWrap
Public Class cTypeParam200

#Region "Terminal Parm Define"
    ''' <summary>
    ''' Flag arrays of two, four and six entries: mblnCT from the letters S and T of Opt9, mblnDI
    ''' from U, V and W, and mblnOut from outputs 1, 2, 34, 56 (two slots) and 7.
    ''' </summary>
    Private mblnCT(1) As Boolean
    Private mblnDI(3) As Boolean
    Private mblnOut(5) As Boolean

    Private mstrValSize As String
    Private mstrValColor As String
    Private mstrValOut1 As String
    Private mstrValOut2 As String
    Private mstrValOut34 As String
    Private mstrValOut56 As String
    Private mstrValOut7 As String
    Private mstrValAI As String
    Private mstrValOpt9 As String
    Private mstrValOpt10 As String
    Private mstrValPower As String
    Private mstrValVer As String

    ''' <summary>
    ''' Button indexes raised by this class are 3 (AI), 6 and 7 (Out1, Out2), 8 and 9 (Out34), 10
    ''' and 11 (Out56), 12 (Out7), and 13 and 14 (Opt9).
    ''' </summary>
    Public Event OnValChanged_RelateToButton(ByVal intIndex As Integer, ByVal blnVal As Boolean)
    Public Event OnValChanged_SizeTTM204(ByVal blnVal As Boolean)
    Public Event OnValChanged_AnalogOut1234567(ByVal blnVal1 As Boolean, ByVal blnVal2 As Boolean, ByVal blnVal34 As Boolean, ByVal blnVal56 As Boolean, ByVal blnVal7 As Boolean)
    Public Event OnValChanged_Out1_SSR(ByVal blnVal As Boolean)
    Public Event OnReadTypeComplete()
    ''' <summary>
    ''' Arrays are reference types, so handlers receive the class's own flag arrays rather than
    ''' snapshots of them.
    ''' </summary>
    Public Event OnValChanged_OutAndOpt(ByRef blnOut() As Boolean, ByRef blnCT() As Boolean, ByRef blnDI() As Boolean)
    Public Event OnValChanged_Opt(ByRef blnCT() As Boolean, ByRef blnDI() As Boolean)
    Public Event OnValChanged_Ver(ByVal intVer As cSystemDef.WORK_VER)

    ''' <summary>
    ''' Until ValVer is assigned, WorkVerType reports this default band.
    ''' </summary>
    Private mintWorkVer As cSystemDef.WORK_VER = cSystemDef.WORK_VER.Ver3_xxUpper

    ''' <summary>
    ''' Stays None only until the matching ValOut setter first runs, because that setter always
    ''' picks Analog or Digital.
    ''' </summary>
    Private mintOut1Type As OUT_TYPE = OUT_TYPE.None
    Private mintOut2Type As OUT_TYPE = OUT_TYPE.None
#End Region

    Public Sub New()
        ' Every field starts empty, which ValType renders as "-", except Opt9, Opt10 and Power,
        ' which add nothing.
        mstrValSize = ""
        mstrValColor = ""
        mstrValOut1 = ""
        mstrValOut2 = ""
        mstrValOut34 = ""
        mstrValOut56 = ""
        mstrValOut7 = ""
        mstrValAI = ""
        mstrValOpt9 = ""
        mstrValOpt10 = ""
        mstrValPower = ""
        mstrValVer = ""
    End Sub

#Region "Get/Set Button for Key ON/OFF and Display"

    Public Property ValSize() As String
        Get
            Return mstrValSize
        End Get
        Set(ByVal Value As String)
            Dim blnINRESET_TTM204 As Boolean

            mstrValSize = Value
            ' Only the exact text "4" reports True. This setter does not recompute output or
            ' option flags, so ValOut56 and ValOpt9 keep whatever size they read when they last
            ' ran.
            If Value = "4" Then
                blnINRESET_TTM204 = True
                RaiseEvent OnValChanged_SizeTTM204(blnINRESET_TTM204)
            Else
                blnINRESET_TTM204 = False
                RaiseEvent OnValChanged_SizeTTM204(blnINRESET_TTM204)
            End If

        End Set
    End Property

    Public Property ValColor() As String
        Get
            Return mstrValColor
        End Get
        Set(ByVal Value As String)
            mstrValColor = Value
        End Set
    End Property

    '+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+
    Public ReadOnly Property Out1Type() As OUT_TYPE
        Get
            Return mintOut1Type
        End Get
    End Property

    Public ReadOnly Property Out2Type() As OUT_TYPE
        Get
            Return mintOut2Type
        End Get
    End Property
    '+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+

    Public Property ValOut1() As String
        Get
            Return mstrValOut1
        End Get
        Set(ByVal Value As String)
            mstrValOut1 = Value
            '+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+
            If Me.CheckIfAnalog(Value) = True Then
                mintOut1Type = OUT_TYPE.Analog
            Else
                mintOut1Type = OUT_TYPE.Digital
            End If
            '+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+
            If Value = "P" Then
                RaiseEvent OnValChanged_Out1_SSR(True)
            Else
                RaiseEvent OnValChanged_Out1_SSR(False)
            End If

            ' Both empty and "N" count as no output here, although "N" still counts as analog
            ' above. For example, "N" gives Analog, SSR False, button 6 off and mblnOut(0) False.
            If Value = "" Or Value = "N" Then
                RaiseEvent OnValChanged_RelateToButton(6, False)
                mblnOut(0) = False
            Else
                RaiseEvent OnValChanged_RelateToButton(6, True)
                mblnOut(0) = True
            End If

            RaiseEvent OnValChanged_OutAndOpt(mblnOut, mblnCT, mblnDI)

            Dim blnOut1 As Boolean
            Dim blnOut2 As Boolean
            Dim blnOut34 As Boolean
            Dim blnOut56 As Boolean
            Dim blnOut7 As Boolean

            ' The five flags come from all stored fields, not just the new value, so listeners
            ' always get the full current picture. Outputs 1 and 2 report analog-ness, while 34,
            ' 56 and 7 report True only for "A" or "R".
            blnOut1 = Me.CheckIfAnalog(mstrValOut1)
            blnOut2 = Me.CheckIfAnalog(mstrValOut2)
            blnOut34 = Me.IsCheckOutPuts(mstrValOut34)
            blnOut56 = Me.IsCheckOutPuts(mstrValOut56)
            blnOut7 = Me.IsCheckOutPuts(mstrValOut7)

            RaiseEvent OnValChanged_AnalogOut1234567(blnOut1, blnOut2, blnOut34, blnOut56, blnOut7)


        End Set
    End Property

    Public Property ValOut2() As String
        Get
            Return mstrValOut2
        End Get
        Set(ByVal Value As String)
            mstrValOut2 = Value
            '+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+
            If Me.CheckIfAnalog(Value) = True Then
                mintOut2Type = OUT_TYPE.Analog
            Else
                mintOut2Type = OUT_TYPE.Digital
            End If
            '+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+
            If Value = "" Or Value = "N" Then
                RaiseEvent OnValChanged_RelateToButton(7, False)
                mblnOut(1) = False
            Else
                RaiseEvent OnValChanged_RelateToButton(7, True)
                mblnOut(1) = True
            End If

            RaiseEvent OnValChanged_OutAndOpt(mblnOut, mblnCT, mblnDI)

            Dim blnOut1 As Boolean
            Dim blnOut2 As Boolean
            Dim blnOut34 As Boolean
            Dim blnOut56 As Boolean
            Dim blnOut7 As Boolean

            blnOut1 = Me.CheckIfAnalog(mstrValOut1)
            blnOut2 = Me.CheckIfAnalog(mstrValOut2)
            blnOut34 = Me.IsCheckOutPuts(mstrValOut34)
            blnOut56 = Me.IsCheckOutPuts(mstrValOut56)
            blnOut7 = Me.IsCheckOutPuts(mstrValOut7)

            RaiseEvent OnValChanged_AnalogOut1234567(blnOut1, blnOut2, blnOut34, blnOut56, blnOut7)

        End Set
    End Property

    Public Property ValOut34() As String
        Get
            Return mstrValOut34
        End Get
        Set(ByVal Value As String)
            mstrValOut34 = Value
            ' Unlike Out1 and Out2, only an empty code counts as absent here, so "N" switches
            ' buttons 8 and 9 on. Both buttons share the single mblnOut(2) slot.
            If Value = "" Then
                RaiseEvent OnValChanged_RelateToButton(8, False)
                RaiseEvent OnValChanged_RelateToButton(9, False)
                mblnOut(2) = False
            Else
                RaiseEvent OnValChanged_RelateToButton(8, True)
                RaiseEvent OnValChanged_RelateToButton(9, True)
                mblnOut(2) = True
            End If

            RaiseEvent OnValChanged_OutAndOpt(mblnOut, mblnCT, mblnDI)

            Dim blnOut1 As Boolean
            Dim blnOut2 As Boolean
            Dim blnOut34 As Boolean
            Dim blnOut56 As Boolean
            Dim blnOut7 As Boolean

            blnOut1 = Me.CheckIfAnalog(mstrValOut1)
            blnOut2 = Me.CheckIfAnalog(mstrValOut2)
            blnOut34 = Me.IsCheckOutPuts(mstrValOut34)
            blnOut56 = Me.IsCheckOutPuts(mstrValOut56)
            blnOut7 = Me.IsCheckOutPuts(mstrValOut7)

            RaiseEvent OnValChanged_AnalogOut1234567(blnOut1, blnOut2, blnOut34, blnOut56, blnOut7)

        End Set
    End Property

    Public Property ValOut56() As String
        Get
            Return mstrValOut56
        End Get
        Set(ByVal Value As String)
            mstrValOut56 = Value
            ' An empty code clears both buttons and both flag slots 3 and 4.
            If Value = "" Then
                RaiseEvent OnValChanged_RelateToButton(10, False)
                RaiseEvent OnValChanged_RelateToButton(11, False)
                mblnOut(3) = False
                mblnOut(4) = False
            Else
                RaiseEvent OnValChanged_RelateToButton(10, True)
                ' With size "7", only button 10 is raised and slot 4 is False. No event goes to
                ' button 11 in this case, so its last reported state stands.
                If mstrValSize = "7" Then
                    mblnOut(3) = True
                    mblnOut(4) = False
                Else
                    RaiseEvent OnValChanged_RelateToButton(11, True)
                    mblnOut(3) = True
                    mblnOut(4) = True
                End If
            End If

            RaiseEvent OnValChanged_OutAndOpt(mblnOut, mblnCT, mblnDI)
            Dim blnOut1 As Boolean
            Dim blnOut2 As Boolean
            Dim blnOut34 As Boolean
            Dim blnOut56 As Boolean
            Dim blnOut7 As Boolean

            blnOut1 = Me.CheckIfAnalog(mstrValOut1)
            blnOut2 = Me.CheckIfAnalog(mstrValOut2)
            blnOut34 = Me.IsCheckOutPuts(mstrValOut34)
            blnOut56 = Me.IsCheckOutPuts(mstrValOut56)
            blnOut7 = Me.IsCheckOutPuts(mstrValOut7)

            RaiseEvent OnValChanged_AnalogOut1234567(blnOut1, blnOut2, blnOut34, blnOut56, blnOut7)
        End Set
    End Property

    Public Property ValOut7() As String
        Get
            Return mstrValOut7
        End Get
        Set(ByVal Value As String)
            mstrValOut7 = Value
            If Value = "" Then
                RaiseEvent OnValChanged_RelateToButton(12, False)
                mblnOut(5) = False
            Else
                RaiseEvent OnValChanged_RelateToButton(12, True)
                mblnOut(5) = True
            End If

            RaiseEvent OnValChanged_OutAndOpt(mblnOut, mblnCT, mblnDI)

            Dim blnOut1 As Boolean
            Dim blnOut2 As Boolean
            Dim blnOut34 As Boolean
            Dim blnOut56 As Boolean
            Dim blnOut7 As Boolean

            blnOut1 = Me.CheckIfAnalog(mstrValOut1)
            blnOut2 = Me.CheckIfAnalog(mstrValOut2)
            blnOut34 = Me.IsCheckOutPuts(mstrValOut34)
            blnOut56 = Me.IsCheckOutPuts(mstrValOut56)
            blnOut7 = Me.IsCheckOutPuts(mstrValOut7)

            RaiseEvent OnValChanged_AnalogOut1234567(blnOut1, blnOut2, blnOut34, blnOut56, blnOut7)

        End Set
    End Property

    Public Property ValAI() As String
        Get
            Return mstrValAI
        End Get
        Set(ByVal Value As String)
            mstrValAI = Value
            If Value = "" Then
                RaiseEvent OnValChanged_RelateToButton(3, False)
            Else
                RaiseEvent OnValChanged_RelateToButton(3, True)
            End If
        End Set
    End Property

    Public Property ValOpt9() As String
        Get
            Return mstrValOpt9
        End Get
        Set(ByVal Value As String)
            mstrValOpt9 = Value
            ' Buttons 13 and 14 follow an exact match against this list. A code outside it, such
            ' as "SU", turns both buttons off, yet the letter checks below still set mblnCT(0) and
            ' mblnDI(0).
            Select Case mstrValOpt9
                Case "ST"
                    RaiseEvent OnValChanged_RelateToButton(13, True)
                    RaiseEvent OnValChanged_RelateToButton(14, False)
                Case "SV", "STW", "SVW", "STUV", "STUVW"
                    RaiseEvent OnValChanged_RelateToButton(13, True)
                    RaiseEvent OnValChanged_RelateToButton(14, True)
                Case "UV", "UVW"
                    RaiseEvent OnValChanged_RelateToButton(13, False)
                    RaiseEvent OnValChanged_RelateToButton(14, True)
                Case Else
                    RaiseEvent OnValChanged_RelateToButton(13, False)
                    RaiseEvent OnValChanged_RelateToButton(14, False)
            End Select

            ' These checks are case-sensitive substring tests, so "STUVW" sets every flag. Value
            ' must not be Nothing, because IndexOf on Nothing throws.
            If Value.IndexOf("S") >= 0 Then
                mblnCT(0) = True
            Else
                mblnCT(0) = False
            End If
            If Value.IndexOf("T") >= 0 Then
                mblnCT(1) = True
            Else
                mblnCT(1) = False
            End If
            If Value.IndexOf("U") >= 0 Then
                mblnDI(0) = True
            Else
                mblnDI(0) = False
            End If
            If Value.IndexOf("V") >= 0 Then
                mblnDI(1) = True
            Else
                mblnDI(1) = False
            End If
            If Value.IndexOf("W") >= 0 Then
                ' W enables both remaining inputs for size "", "5" or "9", only the first for size
                ' "7", and neither for any other size.
                If mstrValSize = "" Or mstrValSize = "5" Or mstrValSize = "9" Then
                    mblnDI(2) = True
                    mblnDI(3) = True
                Else
                    If mstrValSize = "7" Then
                        mblnDI(2) = True
                        mblnDI(3) = False
                    Else
                        mblnDI(2) = False
                        mblnDI(3) = False
                    End If
                End If
            Else
                mblnDI(2) = False
                mblnDI(3) = False
            End If

            RaiseEvent OnValChanged_Opt(mblnCT, mblnDI)
            RaiseEvent OnValChanged_OutAndOpt(mblnOut, mblnCT, mblnDI)

            ' Assigning each output to itself re-runs its setter, so output buttons and flags
            ' follow the current size and option state. It also raises OnValChanged_OutAndOpt and
            ' OnValChanged_AnalogOut1234567 five more times each.
            Me.ValOut1 = mstrValOut1
            Me.ValOut2 = mstrValOut2
            Me.ValOut34 = mstrValOut34
            Me.ValOut56 = mstrValOut56
            Me.ValOut7 = mstrValOut7
        End Set
    End Property

    Public Property ValOpt10() As String
        Get
            Return mstrValOpt10
        End Get
        Set(ByVal Value As String)
            mstrValOpt10 = Value
        End Set
    End Property

    Public Property ValPower() As String
        Get
            Return mstrValPower
        End Get
        Set(ByVal Value As String)
            mstrValPower = Value
        End Set
    End Property

    Public Property ValVer() As String
        Get
            Return mstrValVer
        End Get
        Set(ByVal Value As String)
            mstrValVer = Value
            ' Sets mintWorkVer and raises OnValChanged_Ver. Bands: "2.06" gives Ver2_06Under, "2.5" gives
            ' Ver2_xx, "3.00" gives Ver3_xxUpper. Text that does not parse counts as 3, so it gives Ver3_xxUpper.
            Dim mdecVal As Decimal

            Try
                mdecVal = 0
                If Decimal.TryParse(Value, 111) Then
                    ' Parsing uses the current culture with NumberStyles.Number, so the decimal
                    ' separator depends on the machine's settings.
                    mdecVal = Decimal.Parse(Value, System.Globalization.NumberStyles.Number)
                Else
                    mdecVal = 3
                End If

                Dim intWorkVer As cSystemDef.WORK_VER = cSystemDef.WORK_VER.Ver3_xxUpper
                ' The bands compare as decimals. "2.99" lands in Ver2_xx, but "2.995" is above
                ' 2.99 and gives Ver3_xxUpper.
                Select Case mdecVal
                    Case Is <= 2.06D
                        intWorkVer = cSystemDef.WORK_VER.Ver2_06Under
                    Case Is <= 2.99D
                        intWorkVer = cSystemDef.WORK_VER.Ver2_xx
                    Case Else
                        intWorkVer = cSystemDef.WORK_VER.Ver3_xxUpper
                End Select
                ' If anything in the Try throws, the catch leaves mintWorkVer unchanged and raises
                ' no event, although mstrValVer has already been stored.
                mintWorkVer = intWorkVer

                RaiseEvent OnValChanged_Ver(intWorkVer)
            Catch ex As Exception
            End Try
        End Set
    End Property

#End Region


    Public ReadOnly Property WorkVerType() As cSystemDef.WORK_VER
        Get
            Return mintWorkVer
        End Get
    End Property


    ''' <summary>
    ''' Builds the type code in fixed field order, with "-" for each empty field. Example: size "4",
    ''' Out1 "R", Opt9 "ST", Power "A" and everything else empty gives "24-R-----STA", or
    ''' "214R-----STA" when the sub-work type is TTM210.
    ''' </summary>
    Public ReadOnly Property ValType() As String
        Get
            Dim strWork As String

            strWork = "2"

            ' Under TTM210 a "1" follows the leading "2", and the color field is left out below.
            If mMemo.gintSubWorkType = cSystemDef.SUBWORK_TYPE.TTM210 Then
                strWork += "1"
            End If

            If mstrValSize = "" Then
                strWork += "-"
            Else
                strWork += mstrValSize
            End If

            If mMemo.gintSubWorkType <> cSystemDef.SUBWORK_TYPE.TTM210 Then
                If mstrValColor = "" Then
                    strWork += "-"
                Else
                    strWork += mstrValColor
                End If
            End If

            If mstrValOut1 = "" Then
                strWork += "-"
            Else
                strWork += mstrValOut1
            End If

            If mstrValOut2 = "" Then
                strWork += "-"
            Else
                strWork += mstrValOut2
            End If

            If mstrValOut34 = "" Then
                strWork += "-"
            Else
                strWork += mstrValOut34
            End If

            If mstrValOut56 = "" Then
                strWork += "-"
            Else
                strWork += mstrValOut56
            End If

            If mstrValOut7 = "" Then
                strWork += "-"
            Else
                strWork += mstrValOut7
            End If


            If mstrValAI = "" Then
                strWork += "-"
            Else
                strWork += mstrValAI
            End If
            ' The last three fields have no "-" placeholder, so an empty Opt9, Opt10 or Power
            ' shortens the code rather than keeping its width.
            strWork += mstrValOpt9
            strWork += mstrValOpt10
            strWork += mstrValPower

            Return strWork
        End Get
    End Property

    ''' <summary>
    ''' Returns True for exactly the codes N, K, J, F, G, I, H and the empty string; every other
    ''' code counts as digital.
    ''' </summary>
    Private Function CheckIfAnalog(ByVal strOut As String) As Boolean
        If strOut = "N" Or strOut = "K" Or strOut = "J" Or strOut = "F" Or strOut = "G" Or _
           strOut = "I" Or strOut = "H" Or strOut = "" Then
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' Only "A" and "R" fall through the empty Case to the final Return True; every other code
    ''' returns False.
    ''' </summary>
    Private Function IsCheckOutPuts(ByVal strOut As String) As Boolean
        Select Case strOut
            Case "A", "R"
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Has no logic of its own; callers run it after assigning all fields to signal that a full
    ''' type code has been read.
    ''' </summary>
    Public Sub AnalizeTypeComplete()
        RaiseEvent OnReadTypeComplete()
    End Sub

    Public Enum OUT_TYPE
        None
        Analog
        Digital
    End Enum

End Class
