' Provides the settings page for five program-function parameters (operation type, program mode,
' power-failure compensation range, time unit and wait range) and moves values between its edit
' controls and a shared cLimitParam200 object. RefleshValue reads that object into the controls,
' and edits in the controls are written back to it through the change handlers.
' ParamReceivedComplete stores device replies in the same object, and GetValue formats the
' controls into five-digit strings for sending. The limit and type objects must be assigned
' through the write-only properties before the form is shown, because showing it triggers a
' refresh. Language-dependent texts are indexed by gintOsLanguage.
Imports MainControl

Public Class fWnd200SEt21
    Private Const IDX__CP As Integer = 0
    Private Const IDX_PMD As Integer = 1
    Private Const IDX_POC As Integer = 2
    Private Const IDX_HMP As Integer = 3
    Private Const IDX_WAI As Integer = 4

    ''' <summary>
    ''' Command codes in index order, matching the IDX_ constants. Lookups from the main control,
    ''' error events and GetValue are all made by these strings.
    ''' </summary>
    Private mstrCommand() As String = {"C/P", "PMD", "POC", "HMP", "WAI"}
    ''' <summary>
    ''' Button captions in the same order. Menu check events and the SetSelectAll exclusion list
    ''' match against these captions, not against the command codes.
    ''' </summary>
    Private mstrCaption() As String = {"C/P", "PGMd", "PoC", "H/MP", "WAIt"}
    ''' <summary>
    ''' Row 0 holds the Japanese titles and row 1 the English titles, so gintOsLanguage must be 0 or
    ''' 1 to index this and mstrFormCaption.
    ''' </summary>
    Private mstrTitle(,) As String = {{"運転種類設定", "プログラムモード設定", "停電補償幅設定", "時間単位設定", "ウェイト幅設定"}, _
                                      {"Operation Type Setting", "Program Mode Setting", "Power Failure Compensation Range Setting", "Time Setting", "Wait Range Setting"}}
    Private mstrUnit(,) As String = {{String.Empty, String.Empty, "[°C,°F,dig]", String.Empty, "[°C,°F,dig]"}, _
                                     {String.Empty, String.Empty, "[°C,°F,dig]", String.Empty, "[°C,°F,dig]"}}
    Private mstrFormCaption() As String = {"プログラム機能設定(SEt21)", "PROGRAM FUNCTION SETTING (SEt21)"}
    Private mctrlValue() As uEditIfControl
    Private WithEvents mctrlMain As MainControl.uMainControl
    Private WithEvents mclsLimitParam As cLimitParam200
    ''' <summary>
    ''' Stays true while RefleshValue fills the controls, so that the change handlers do not write
    ''' the values straight back into mclsLimitParam.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False

    Private WithEvents mclsTypeParam As cTypeParam200
    Private WithEvents mfrmMdiMain As fMdiMain

    Public Sub New()
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()
        InitControl()
    End Sub

    Private Sub InitControl()
        Dim mcls As New SystemDef.SystemDefWrap.cSystemDef

        grpBase.Text = Me.mstrFormCaption(gintOsLanguage)
        Me.Text = grpBase.Text

        ' ReDim with upper bound 4 gives five slots, 0 to 4, one for each IDX_ constant.
        ReDim mctrlValue(4)
        mctrlValue(IDX__CP) = ctrlValue00
        mctrlValue(IDX__CP).CaptionTitle = mcls.ConvNarrow(mstrTitle(gintOsLanguage, 0))
        mctrlValue(IDX_PMD) = ctrlValue01
        mctrlValue(IDX_PMD).CaptionTitle = mcls.ConvNarrow(mstrTitle(gintOsLanguage, 1))
        mctrlValue(IDX_POC) = ctrlValue02
        mctrlValue(IDX_POC).CaptionTitle = mcls.ConvNarrow(mstrTitle(gintOsLanguage, 2))
        mctrlValue(IDX_HMP) = ctrlValue03
        mctrlValue(IDX_HMP).CaptionTitle = mcls.ConvNarrow(mstrTitle(gintOsLanguage, 3))
        mctrlValue(IDX_WAI) = ctrlValue04
        mctrlValue(IDX_WAI).CaptionTitle = mcls.ConvNarrow(mstrTitle(gintOsLanguage, 4))
        ' Every control gets its button caption, a fixed height and the same four handlers. The
        ' handlers find out which parameter fired from the sender's name.
        For i As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(i).CaptionButton = Me.mstrCaption(i)
            mctrlValue(i).Height = 40
            AddHandler mctrlValue(i).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(i).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(i).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(i).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next
        SetComboItem()
        ' Subscribes to the MDI main form's key-lock and menu-check events through the WithEvents
        ' field.
        Me.mfrmMdiMain = gfrmMdiMain
    End Sub

    ''' <summary>
    ''' Only C/P, PMD and HMP are combo items. POC and WAI are numeric, so they get no list here.
    ''' </summary>
    Private Sub SetComboItem()
        Dim mcls As New SystemDef.SystemDefWrap.cSystemDef
        Dim strItems() As String
        If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strItems = New String() {"0:定値運転モード", _
                                     "1:プログラムモード"}
        Else
            strItems = New String() {"0:Constant Operation Mode", _
                                     "1:Program Mode"}
        End If
        mctrlValue(IDX__CP).ComboValue = strItems

        If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strItems = New String() {"0:プログラム1（停電補償無し）", _
                                     "1:プログラム2（停電補償無し）", _
                                     "2:プログラム1（停電補償有り）", _
                                     "3:プログラム2（停電補償有り）"}
        Else
            strItems = New String() {"0:Program 1(w/o Power Failure Compensation)", _
                                     "1:Program 2(w/o Power Failure Compensation)", _
                                     "2:Program 1(w/ Power Failure Compensation)", _
                                     "3:Program 2(w/ Power Failure Compensation)"}
        End If
        mctrlValue(IDX_PMD).ComboValue = strItems

        If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strItems = New String() {"0:ステップ時間(時：分)", _
                                     "1:ソーク時間1(時：分)", _
                                     "2:ソーク時間2(時：分)", _
                                     "3:ステップ時間(分：秒)", _
                                     "4:ソーク時間1(分：秒)", _
                                     "5:ソーク時間2(分：秒)"}
        Else
            strItems = New String() {"0:Step Time(Hr/Min)", _
                                     "1:Soak Time1(Hr/Min)", _
                                     "2:Soak Time2(Hr/Min)", _
                                     "3:Step Time(Min/Sec)", _
                                     "4:Soak Time1(Min/Sec)", _
                                     "5:Soak Time2(Min/Sec)"}
        End If
        ' HMP's list goes into combo slot 0 through Item after narrow conversion, while the other
        ' two lists are assigned through ComboValue.
        mctrlValue(IDX_HMP).Item(0) = mcls.ConvNarrow(strItems)
    End Sub

    ''' <summary>
    ''' Clears the bulk blind and select toggles, loads the current values, and then lays out the
    ''' visible controls.
    ''' </summary>
    Public Sub InitDisplay()
        Me.ctrlFunction.btnAllBlindChange = False
        Me.ctrlFunction.btnAllSelectChange = False

        RefleshValue()

        ' AutoScroll is off while EditIfVisebled rearranges the controls and is turned back on
        ' afterwards.
        Me.pnlEditIf.AutoScroll = False
        mMain.EditIfVisebled(mctrlValue)
        Me.pnlEditIf.AutoScroll = True
    End Sub

    Public Function SetSelectAll() As Integer
        For i As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(i).IsSelectChecked = True
        Next i
    End Function

    ''' <summary>
    ''' With Nothing, every control is checked. Otherwise a control is checked only if its button
    ''' caption is absent from the list. For example, a list holding "PoC" leaves only the POC
    ''' control unchecked.
    ''' </summary>
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer
        For i As Integer = 0 To mctrlValue.Length - 1
            If strNotUse Is Nothing Then
                mctrlValue(i).IsSelectChecked = True
            Else
                If strNotUse.IndexOf(mctrlValue(i).CaptionButton) < 0 Then
                    mctrlValue(i).IsSelectChecked = True
                Else
                    mctrlValue(i).IsSelectChecked = False
                End If
            End If
        Next i
    End Function

    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal value As MainControl.uMainControl)
            mctrlMain = value
        End Set
    End Property

    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal value As cLimitParam200)
            mclsLimitParam = value
        End Set
    End Property

    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal value As cTypeParam200)
            mclsTypeParam = value
        End Set
    End Property

    Public ReadOnly Property CommandString() As String()
        Get
            Return mstrCommand
        End Get
    End Property

    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    ''' <summary>
    ''' Disables the group box while the change is applied and re-enables it at the end. Disabling
    ''' also resets each control's send status to IDLE, while enabling leaves the statuses
    ''' untouched.
    ''' </summary>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)
            Me.grpBase.Enabled = False
            For i As Integer = 0 To mctrlValue.Length - 1
                If Not value Then mctrlValue(i).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
            Next i
            Me.ctrlBlind.Enabled = value
            Me.ctrlFunction.Enabled = value
            Me.grpBase.Enabled = True
        End Set
    End Property

    ''' <summary>
    ''' Combo items are sent as their selected value padded to five digits. Numeric items are scaled
    ''' by 10^ValDP before padding, so 1.5 with ValDP = 1 becomes 15 and then "00015". An unknown
    ''' command returns an empty string.
    ''' </summary>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim strRet As String = String.Empty
            Dim intCmdIdx As Integer

            Dim intValue As Integer
            intCmdIdx = Array.IndexOf(mstrCommand, strCmd)
            Select Case intCmdIdx
                Case IDX__CP, IDX_PMD, IDX_HMP
                    strRet = Format(mctrlValue(intCmdIdx).IsComboValue, "00000")
                Case IDX_POC, IDX_WAI
                    ' CInt rounds the scaled double, so a value with more decimals than ValDP is
                    ' rounded instead of truncated.
                    intValue = CInt(Convert.ToDouble(mctrlValue(intCmdIdx).IsNumericValue) * Math.Pow(10, mclsLimitParam.ValDP))
                    strRet = Format(intValue, "00000")
                Case Else
                    strRet = String.Empty
            End Select
            Return strRet
        End Get
    End Property

    ''' <summary>
    ''' Returns 1 only when the work version is Ver3_xxUpper, the item is visible and its select box
    ''' is checked. In every other case it returns 0.
    ''' </summary>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            If mclsTypeParam.WorkVerType <> SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper Then
                Return 0
            End If
            Dim intCmdIdx As Integer = Array.IndexOf(mstrCommand, strCmd)
            If Not mctrlValue(intCmdIdx).ControlVisible Then
                Return 0
            End If
            If mctrlValue(intCmdIdx).IsSelectChecked Then
                Return 1
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            ' 0:表示状態, 1:非表示状態
            Dim intCmdIdx As Integer = Array.IndexOf(mstrCommand, strCmd)
            ' A checked blind box maps to 0 and an unchecked one to 1.
            If mctrlValue(intCmdIdx).IsBlindChecked Then
                Return 0
            Else
                Return 1
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds a snapshot for each of the five commands: four combo item lists, four selected
    ''' indexes, the numeric value and its limits, in mstrCommand order.
    ''' </summary>
    Public ReadOnly Property ComboInfo() As SystemDef.SystemDefWrap.cSystemDef.COMBO_INFO()
        Get
            Dim mItem(mstrCommand.Length - 1) As SystemDef.SystemDefWrap.cSystemDef.COMBO_INFO

            For i As Integer = 0 To mItem.Length - 1
                mItem(i).strCommand = mstrCommand(i)
                mItem(i).strCaption = mstrCaption(i)
                mItem(i).intComboCount = mctrlValue(i).ComboCount
                mItem(i).strItems1 = mctrlValue(i).Item(0)
                mItem(i).strItems2 = mctrlValue(i).Item(1)
                mItem(i).strItems3 = mctrlValue(i).Item(2)
                mItem(i).strItems4 = mctrlValue(i).Item(3)
                ReDim mItem(i).intSelectedIndex(3)
                For j As Integer = 0 To 3
                    mItem(i).intSelectedIndex(j) = mctrlValue(i).IsComboSelectedIndex(j)
                Next j
                mItem(i).decNUDValue = mctrlValue(i).IsNumericValue
                mItem(i).nudLimit = mctrlValue(i).LimitParam
            Next i
            Return mItem
        End Get
    End Property

    ''' <summary>
    ''' Forwards every change of the form's Enabled state to ControlEnabled.
    ''' </summary>
    Private Sub fWnd200SEt22_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        Me.ControlEnabled = Me.Enabled
    End Sub

    Private Sub fWnd200SEt22_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.grpBase.Text
        Me.ctrlBlind.SetNo = "21"
    End Sub

    ''' <summary>
    ''' Writes the newly selected combo value into the matching field of mclsLimitParam. IsContorlNo
    ''' turns the sender's control name into an IDX_ index. Events raised during a refresh, or
    ''' before a limit object is assigned, are ignored.
    ''' </summary>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        If mblnRefleshFlg Then Exit Sub

        Dim mcls As New SystemDef.SystemDefWrap.cSystemDef
        Dim strCmd As String = DirectCast(sender, uEditIfControl).Name
        If mclsLimitParam IsNot Nothing Then
            Select Case mcls.IsContorlNo(strCmd)
                Case IDX__CP
                    mclsLimitParam.IdxCP = mctrlValue(IDX__CP).IsComboValueString
                Case IDX_PMD
                    mclsLimitParam.IdxPMD = mctrlValue(IDX_PMD).IsComboValueString
                Case IDX_HMP
                    mclsLimitParam.IdxHMP = mctrlValue(IDX_HMP).IsComboValueString
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Writes the numeric POC or WAI value into mclsLimitParam. Other indexes have no numeric field
    ''' here and fall through the Select without effect.
    ''' </summary>
    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)
        If mblnRefleshFlg Then Exit Sub

        Dim mcls As New SystemDef.SystemDefWrap.cSystemDef
        Dim strName As String = DirectCast(sender, uEditIfControl).Name
        Dim NumBtn As uEditIfControl = DirectCast(sender, uEditIfControl)
        Dim intCmdIdx As Integer = mcls.IsContorlNo(strName)

        If mclsLimitParam IsNot Nothing Then
            Select Case mcls.IsContorlNo(strName)
                Case IDX_POC
                    mclsLimitParam.ValPOC = mctrlValue(IDX_POC).IsNumericValue
                Case IDX_WAI
                    mclsLimitParam.ValWAI = mctrlValue(IDX_WAI).IsNumericValue
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reads the command number from the last two characters of the control name and offsets a base
    ''' page of 72. A name ending in 00 gives 72, 01 or 02 gives 73, 03 gives 74, and 04 gives 75.
    ''' </summary>
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strName As String = DirectCast(sender, uEditIfControl).Name
        Dim intCmdNo As Integer = CInt(strName.Substring(strName.Length - 2, 2))
        Dim intPageNo As Integer = 72
        Dim intScrollPoint As Integer = 0

        If intCmdNo = 1 OrElse intCmdNo = 2 Then
            intPageNo += 1
        End If

        If intCmdNo = 3 Then
            intPageNo += 2
        End If

        If intCmdNo = 4 Then
            intPageNo += 3
        End If

        ' Hiding the dialog before setting the page and scroll point and then showing it again
        ' makes an already open help window move to the new page.
        gdlgHelp.Hide()
        gdlgHelp.PageNo = intPageNo
        gdlgHelp.ScrollPoint = intScrollPoint
        gdlgHelp.Show()
    End Sub

    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'コンボボックスが開いていた場合に閉じるためにパネルに 選択を行う（対策）
        Me.pnlEditIf.Focus()
    End Sub

    ''' <summary>
    ''' A key-lock value of 1 turns KeyLockEnabled off on every control and sets the function bar's
    ''' KeyLoc to False. Any other value turns both on. The blind control receives the raw integer.
    ''' </summary>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        Dim blnTmp As Boolean

        For i As Integer = 0 To mctrlValue.Length - 1
            If intKeyLoc = 1 Then
                mctrlValue(i).KeyLockEnabled = False
            Else
                mctrlValue(i).KeyLockEnabled = True
            End If
        Next

        blnTmp = CBool(IIf(intKeyLoc = 1, False, True))
        Me.ctrlFunction.KeyLoc = blnTmp
        Me.ctrlBlind.KeyLoc = intKeyLoc
    End Sub

    ''' <summary>
    ''' Shows or hides the item whose button caption matches the menu entry and then lays out the
    ''' panel again. Captions that belong to no item are ignored.
    ''' </summary>
    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        Dim intIdx As Integer = Array.IndexOf(mstrCaption, strCaption)
        If intIdx >= 0 Then
            mctrlValue(intIdx).ControlVisible = blnChecked
            mMain.EditIfVisebled(mctrlValue)
        End If
    End Sub

    ''' <summary>
    ''' Changes only items that are visible and selectable, so hidden or disabled items keep their
    ''' blind state. The page-level blind box always follows the bulk toggle.
    ''' </summary>
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        For i As Integer = 0 To mctrlValue.Length - 1
            If mctrlValue(i).ControlVisible Then
                If mctrlValue(i).SelectEnabled Then
                    mctrlValue(i).IsBlindChecked = blnChecked
                End If
            End If
        Next

        Me.ctrlBlind.IsBlindChecked = blnChecked
    End Sub

    ''' <summary>
    ''' Visible items that cannot be selected are forced to unchecked whatever the toggle says.
    ''' Hidden items are left as they are.
    ''' </summary>
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        If mctrlValue Is Nothing Then
            Exit Sub
        End If

        For i As Integer = 0 To mctrlValue.Length - 1
            If mctrlValue(i).ControlVisible Then
                If mctrlValue(i).SelectEnabled Then
                    mctrlValue(i).IsSelectChecked = blnChecked
                Else
                    mctrlValue(i).IsSelectChecked = False
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Items are editable only for the Ver3_xxUpper work version. Switching to any other version
    ''' disables them all and clears the page blind box, while switching back re-enables them
    ''' without restoring the blind box.
    ''' </summary>
    Private Sub mclsTypeParam_OnValChanged_Ver(ByVal intWorkVer As SystemDef.SystemDefWrap.cSystemDef.WORK_VER) Handles mclsTypeParam.OnValChanged_Ver
        Dim blnEnabled As Boolean = True

        If intWorkVer <> SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper Then
            blnEnabled = False
        End If

        For i As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(i).Enabled = blnEnabled
        Next

        If Not blnEnabled Then
            Me.ctrlBlind.IsBlindChecked = blnEnabled
        End If
    End Sub

    ''' <summary>
    ''' Marks the item whose read failed. Commands that do not belong to this page give index -1 and
    ''' are ignored.
    ''' </summary>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.GET_NG
        End If
    End Sub

    ''' <summary>
    ''' Marks the item whose write failed, ignoring commands that do not belong to this page in the
    ''' same way.
    ''' </summary>
    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        Dim intIdx As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.SET_NG
        End If
    End Sub

    ''' <summary>
    ''' Processes a reply for the selected items only. For each one, IsSendCommandIndex gives its
    ''' position in the parallel strData, intBlind and intExec arrays. The parsed value goes into
    ''' mclsLimitParam, the blind box follows the returned blind flag, and the select box is cleared
    ''' when the exec flag converts to True. Any parse or index failure stops the update and shows a
    ''' localized message box instead.
    ''' </summary>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)
        Dim mcls As New SystemDef.SystemDefWrap.cSystemDef
        Dim intTmp As Integer
        Try


            'すべて未設定(-1)を選択にする
            mcls.SetLimitMessageState(mctrlValue, 0)
            If mctrlValue(IDX__CP).IsSelectChecked Then
                intTmp = mctrlMain.IsSendCommandIndex(mstrCommand(IDX__CP))
                mclsLimitParam.IdxCP = Integer.Parse(strData(intTmp)).ToString
                mctrlValue(IDX__CP).IsBlindChecked = mcls.ConvBoolean(intBlind(intTmp))
                mctrlValue(IDX__CP).IsSelectChecked = Not mcls.ConvBoolean(intExec(intTmp))
            End If
            If mctrlValue(IDX_PMD).IsSelectChecked Then
                intTmp = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PMD))
                mclsLimitParam.IdxPMD = Integer.Parse(strData(intTmp))
                mctrlValue(IDX_PMD).IsBlindChecked = mcls.ConvBoolean(intBlind(intTmp))
                mctrlValue(IDX_PMD).IsSelectChecked = Not mcls.ConvBoolean(intExec(intTmp))
            End If
            If mctrlValue(IDX_POC).IsSelectChecked Then
                intTmp = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_POC))
                ' Undoes the scaling that GetValue applies. With ValDP = 1, the text "00015"
                ' becomes 15 × 10^-1 = 1.5.
                mclsLimitParam.ValPOC = Convert.ToDouble(Decimal.Parse(strData(intTmp))) * Math.Pow(10, -mclsLimitParam.ValDP)
                mctrlValue(IDX_POC).IsBlindChecked = mcls.ConvBoolean(intBlind(intTmp))
                mctrlValue(IDX_POC).IsSelectChecked = Not mcls.ConvBoolean(intExec(intTmp))
            End If
            If mctrlValue(IDX_HMP).IsSelectChecked Then
                intTmp = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_HMP))
                mclsLimitParam.IdxHMP = Integer.Parse(strData(intTmp)).ToString
                mctrlValue(IDX_HMP).IsBlindChecked = mcls.ConvBoolean(intBlind(intTmp))
                mctrlValue(IDX_HMP).IsSelectChecked = Not mcls.ConvBoolean(intExec(intTmp))
            End If
            If mctrlValue(IDX_WAI).IsSelectChecked Then
                intTmp = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_WAI))
                mclsLimitParam.ValWAI = Convert.ToDouble(Decimal.Parse(strData(intTmp))) * Math.Pow(10, -mclsLimitParam.ValDP)
                mctrlValue(IDX_WAI).IsBlindChecked = mcls.ConvBoolean(intBlind(intTmp))
                mctrlValue(IDX_WAI).IsSelectChecked = Not mcls.ConvBoolean(intExec(intTmp))
            End If
            ' The page-level blind flag comes from its own entry in the reply arrays, found by
            ' this fixed key instead of one of the item commands.
            intTmp = mctrlMain.IsSendCommandIndex("021")
            Me.ctrlBlind.IsBlindChecked = mcls.ConvBoolean(intBlind(intTmp))

            ' SetLimitMessageState is called with 0 before the controls are updated and with 1
            ' once they are done.
            mcls.SetLimitMessageState(mctrlValue, 1)
        Catch ex As Exception
            Dim strMsg As String
            Dim strCaption As String
            If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" & vbCrLf & "表示の更新ができません。" & vbCrLf & ex.Message & vbCrLf & Me.Name
                strCaption = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " & vbCrLf & "Unable to update display." & vbCrLf & ex.Message & vbCrLf & Me.Name
                strCaption = "Display update error"
            End If
            MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the refresh flag first so that assigning values to the controls does not fire writes
    ''' back into mclsLimitParam. The unit labels are then updated, each command found in the
    ''' GetSEt21Param table is copied into its control, and the flag is cleared at the end. Commands
    ''' missing from the table leave their controls unchanged.
    ''' </summary>
    Public Sub RefleshValue(Optional ByVal intShowMsg As Integer = 0)
        mblnRefleshFlg = True
        SetFunctionSettings()

        Dim htbl As Hashtable = mclsLimitParam.GetSEt21Param()
        Dim mcls As New SystemDef.SystemDefWrap.cSystemDef
        Dim mitem As SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO

        mcls.SetLimitMessageState(mctrlValue, intShowMsg)
        For i As Integer = 0 To mstrCommand.Length - 1
            If Not htbl.Contains(mstrCommand(i)) Then
                Continue For
            End If

            mitem = DirectCast(htbl.Item(mstrCommand(i)), SystemDef.SystemDefWrap.cSystemDef.ITEM_INFO)
            Select Case i
                Case IDX__CP
                    mctrlValue(IDX__CP).IsComboValueString = mitem.EditValue.strIdx(0)

                Case IDX_PMD
                    mctrlValue(IDX_PMD).IsComboValueString = mitem.EditValue.strIdx(0)

                Case IDX_POC
                    ' Limits are assigned before the value so that the new value is checked
                    ' against the new range rather than the old one.
                    mctrlValue(IDX_POC).LimitParam = mitem.LimitParam
                    mctrlValue(IDX_POC).IsNumericValue = mitem.EditValue.decParam

                Case IDX_HMP
                    mctrlValue(IDX_HMP).IsComboValueString = mitem.EditValue.strIdx(0)

                Case IDX_WAI
                    mctrlValue(IDX_WAI).LimitParam = mitem.LimitParam
                    mctrlValue(IDX_WAI).IsNumericValue = mitem.EditValue.decParam

            End Select
        Next i
        mcls.SetLimitMessageState(mctrlValue, 1)

        mblnRefleshFlg = False
    End Sub

    ''' <summary>
    ''' Uses ValCF as the unit index only when IsInpType is 0. Any other input type forces index 2.
    ''' For example, IsInpType 1 selects gstrUnitCFD(2) for both the POC and WAI units.
    ''' </summary>
    Private Sub SetFunctionSettings()
        Dim intCF As Integer = CInt(IIf(mclsLimitParam.IsInpType = 0, mclsLimitParam.ValCF, 2))
        mctrlValue(IDX_POC).IsUnit = gstrUnitCFD(intCF)
        mctrlValue(IDX_WAI).IsUnit = gstrUnitCFD(intCF)
    End Sub

    ''' <summary>
    ''' Reloads the values each time the form becomes visible, so the page shows the current
    ''' contents of mclsLimitParam.
    ''' </summary>
    Private Sub fWnd200SEt21_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If DirectCast(sender, fWnd200SEt21).Visible Then
            RefleshValue()
        End If
    End Sub

    ''' <summary>
    ''' Returns the select states in IDX_ order, one entry per control.
    ''' </summary>
    Public Function IsSelected() As Boolean()
        Dim oArray As List(Of Boolean) = New List(Of Boolean)
        For intIdx As Integer = 0 To mctrlValue.Length - 1
            oArray.Add(mctrlValue(intIdx).IsSelectChecked)
        Next
        Return oArray.ToArray
    End Function
End Class
