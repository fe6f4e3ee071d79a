' Provides the settings form for two digital-input rows, DI function (DIF) and DI polarity (DIP),
' where each row has four combo boxes for DI1 to DI4. Values reach the combos from cLimitParam200
' through RefleshValue, which runs from InitDisplay and each time the form becomes visible. User
' combo changes are copied back into the same limit object. Device replies arrive through
' ParamReceivedComplete, and outgoing command strings are read through the default GetValue
' property. The host must assign CtrlMain, ClsLimitParam and ClsTypeParam before those paths run,
' since most of them use these objects without a Nothing check.
Imports SystemDef.SystemDefWrap
Imports SystemDef.SystemDefWrap.cSystemDef

Public Class fWnd200SEt13
#Region "変数宣言"

    ''' <summary>
    ''' Row positions shared by mstrCommand, mstrCaption, mctrlValue and the second index of
    ''' mstrTitle. The combo handler also compares IsContorlNo of the sender's name against them.
    ''' </summary>
    Private Const IDX_DIF As Integer = 0
    Private Const IDX_DIP As Integer = 1
    Private strParam_DIFCombox As String()

    ''' <summary>
    ''' Command codes in row order. Lookups use Array.IndexOf, which returns -1 for a code not in
    ''' this list.
    ''' </summary>
    Private mstrCommand() As String = New String() {"DIF", "DIP"}
    ''' <summary>
    ''' Captions shown on each row's button. The menu handlers and SetSelectAll look rows up by
    ''' these texts.
    ''' </summary>
    Private mstrCaption() As String = New String() {"dIF", "dIP"}
    ''' <summary>
    ''' The first index is the language value held in gintOsLanguage, and the second is the row
    ''' index.
    ''' </summary>
    Private mstrTitle(,) As String = New String(,) {{"DI機能設定", "DI極性設定"}, {"DI function setting", "DI polarity setting"}}

    ''' <summary>
    ''' Holds the two designer controls ctrlValue00 and ctrlValue01, in row order. InitControl fills
    ''' it before anything else touches it.
    ''' </summary>
    Private mctrlValue() As uEditIfControl
    Private WithEvents mctrlMain As MainControl.uMainControl
    Private WithEvents mclsLimitParam As cLimitParam200
    ''' <summary>
    ''' Set to True while RefleshValue writes into the combos, so the change handlers return at
    ''' once.
    ''' </summary>
    Private mblnRefleshFlg As Boolean = False
    Private WithEvents mclsTypeParam As cTypeParam200
    ''' <summary>
    ''' Assigned from gfrmMdiMain in InitControl, so that the key-lock and menu event handlers below
    ''' receive events.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain

#End Region

#Region "外部メソッド"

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
    ''' Disables grpBase while the rows are updated and re-enables it afterwards whatever the value.
    ''' When the value is False, each row's send status is also reset to IDLE.
    ''' </summary>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)
            Dim intCnt As Integer

            grpBase.Enabled = False

            For intCnt = 0 To mctrlValue.Length - 1
                If value = False Then
                    mctrlValue(intCnt).SendStatus = SEND_STATUS.IDLE
                End If
            Next
            ctrlBlind.Enabled = value
            ctrlFunction.Enabled = value
            grpBase.Enabled = True
        End Set

    End Property

    ''' <summary>
    ''' Builds a five-character value: "0" followed by the values of combos 3, 2, 1 and 0, in that
    ''' order. For example, DIF combos DI1..DI4 holding "1","0","2","0" give "00201". DIF reads
    ''' IsComboValueString and DIP reads IsComboValue. An unknown command gives index -1, which
    ''' falls to Case Else and returns an empty string.
    ''' </summary>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim intIndex As Integer
            Dim strVal As String = String.Empty

            intIndex = Array.IndexOf(mstrCommand, strCmd)

            Select Case intIndex
                Case 0
                    strVal = "0" & mctrlValue(intIndex).IsComboValueString(3).ToString & mctrlValue(intIndex).IsComboValueString(2).ToString & mctrlValue(intIndex).IsComboValueString(1).ToString & mctrlValue(intIndex).IsComboValueString(0).ToString
                Case 1
                    strVal = "0" & mctrlValue(intIndex).IsComboValue(3).ToString & mctrlValue(intIndex).IsComboValue(2).ToString & mctrlValue(intIndex).IsComboValue(1).ToString & mctrlValue(intIndex).IsComboValue(0).ToString
                Case Else
                    strVal = String.Empty
            End Select
            Return strVal
        End Get
    End Property

    ''' <summary>
    ''' strCmd must be one of mstrCommand. Any other code gives index -1, which is not a valid
    ''' position in mctrlValue.
    ''' </summary>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intIndex As Integer = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(intIndex).IsSelectChecked = True Then
                Return SELECT_STATE.STATE_SELECT_ON
            Else
                Return SELECT_STATE.STATE_SELECT_OFF
            End If
        End Get
    End Property


    ''' <summary>
    ''' A checked blind box maps to STATE_BLIND_OFF and an unchecked one to STATE_BLIND_ON. The same
    ''' precondition on strCmd applies here.
    ''' </summary>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get

            Dim intIndex As Integer = Array.IndexOf(mstrCommand, strCmd)
            If mctrlValue(intIndex).IsBlindChecked = True Then
                Return BLIND_STATE.STATE_BLIND_OFF
            Else
                Return BLIND_STATE.STATE_BLIND_ON
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns one snapshot per command, in row order. Each snapshot holds the item lists of the
    ''' four combos, their selected indexes, the numeric value and the limit object.
    ''' </summary>
    Public ReadOnly Property ComboInfo() As COMBO_INFO()
        Get
            Dim intLoopID As Integer
            Dim intLoopID2 As Integer
            Dim typComboInfo() As COMBO_INFO = New COMBO_INFO(mstrCommand.Length - 1) {}

            For intLoopID = 0 To typComboInfo.Length - 1
                typComboInfo(intLoopID).strCommand = mstrCommand(intLoopID)
                typComboInfo(intLoopID).strCaption = mstrCaption(intLoopID)
                typComboInfo(intLoopID).intComboCount = mctrlValue(intLoopID).ComboCount
                typComboInfo(intLoopID).strItems1 = mctrlValue(intLoopID).ComboValue(0)
                typComboInfo(intLoopID).strItems2 = mctrlValue(intLoopID).ComboValue(1)
                typComboInfo(intLoopID).strItems3 = mctrlValue(intLoopID).ComboValue(2)
                typComboInfo(intLoopID).strItems4 = mctrlValue(intLoopID).ComboValue(3)
                ' Sizes the array for indexes 0 to 3, one per combo.
                ReDim typComboInfo(intLoopID).intSelectedIndex(3)
                For intLoopID2 = 0 To 3
                    typComboInfo(intLoopID).intSelectedIndex(intLoopID2) = mctrlValue(intLoopID).IsComboSelectedIndex(intLoopID2)
                Next
                typComboInfo(intLoopID).decNUDValue = mctrlValue(intLoopID).IsNumericValue
                typComboInfo(intLoopID).nudLimit = mctrlValue(intLoopID).LimitParam
            Next

            Return typComboInfo
        End Get
    End Property

    Public ReadOnly Property CtrlValue() As uEditIfControl()
        Get
            Return mctrlValue
        End Get
    End Property

#End Region

#Region "フォームイベント"

    Public Sub New()
        InitializeComponent()
        ' InitControl needs the designer controls that InitializeComponent creates.
        InitControl()
    End Sub

    ''' <summary>
    ''' Binds the designer controls to the row array, sets language-specific titles and button
    ''' captions, and wires the four control events to shared handlers. Those handlers tell the rows
    ''' apart by the sender. SetComboItem must run after the array is filled.
    ''' </summary>
    Private Sub InitControl()
        Dim clsSysDef As New cSystemDef
        Dim intCnt As Integer

        '制御ユーザコントロールの初期化
        ReDim mctrlValue(1)

        mctrlValue(0) = Me.ctrlValue00
        mctrlValue(0).CaptionTitle = clsSysDef.ConvNarrow(mstrTitle(gintOsLanguage, 0))
        mctrlValue(1) = Me.ctrlValue01
        mctrlValue(1).CaptionTitle = clsSysDef.ConvNarrow(mstrTitle(gintOsLanguage, 1))

        For intCnt = 0 To mctrlValue.Length - 1
            mctrlValue(intCnt).CaptionButton = mstrCaption(intCnt)
            AddHandler mctrlValue(intCnt).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(intCnt).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(intCnt).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(intCnt).OnUserClick, AddressOf mctrlValue_OnUserClick

        Next

        Call SetComboItem()

        Me.mfrmMdiMain = gfrmMdiMain
    End Sub


    ''' <summary>
    ''' Loads the starting item lists and selects index 0 in every combo. DIF starts from the
    ''' Ver3_xxUpper Normal_Mode list, which has 11 items, and ChangeComboBoxItem later replaces it
    ''' with the list for the actual version and type. DIP gets a fixed two-item list in the OS
    ''' language.
    ''' </summary>
    Private Sub SetComboItem()
        Dim clsSp As New cSystemDef
        Dim strComboItem As String()
        Dim intLoopID As Integer

        Dim objComboItem As New ComboItemSelecter
        Dim lstStr As New List(Of String)

        lstStr.AddRange(objComboItem.GetDIFItemText(gintOsLanguage, WORK_VER.Ver3_xxUpper, cLimitParam200.CP_TYPE.Normal_Mode))

        For intLoopID = 0 To 3
            ' Assigns the item list of combo intLoopID through the control's default indexed
            ' property. ToArray makes a separate array for each combo.
            mctrlValue(IDX_DIF)(intLoopID) = lstStr.ToArray
        Next
        For intLoopID = 0 To 3
            mctrlValue(IDX_DIF).IsComboSelectedIndex(intLoopID) = 0
        Next

        If gintOsLanguage = OS_LANGUAGE.JPN Then
            strComboItem = New String() {"0:ｸﾛｰｽﾞｱｸﾃｨﾌﾞ", _
                                         "1:ｵｰﾌﾟﾝｱｸﾃｨﾌﾞ"}
        Else
            strComboItem = New String() {"0:Close active", _
                                         "1:Open active"}
        End If

        For intLoopID = 0 To 3
            mctrlValue(IDX_DIP)(intLoopID) = strComboItem
            mctrlValue(IDX_DIP).IsComboSelectedIndex(intLoopID) = 0
        Next
    End Sub

    ''' <summary>
    ''' Sets the DI1 to DI4 unit labels on both rows, reloads the values, and then clears the two
    ''' batch toggle buttons.
    ''' </summary>
    Public Sub InitDisplay()
        Dim strCommboItem As String() = New String() {"DI1", "DI2", "DI3", "DI4"}

        mctrlValue(0).IsUnits = strCommboItem
        mctrlValue(1).IsUnits = strCommboItem

        Call RefleshValue()
        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False

    End Sub

    Public Function SetSelectAll() As Integer
        Dim intCnt As Integer

        For intCnt = 0 To mctrlValue.Length - 1
            Me.mctrlValue(intCnt).IsSelectChecked = True
        Next
    End Function

    ''' <summary>
    ''' Rows whose caption text ("dIF" or "dIP") appears in strNotUse are unchecked, and all other
    ''' rows are checked. Passing Nothing checks every row.
    ''' </summary>
    Public Function SetSelectAll(ByVal strNotUse As List(Of String)) As Integer
        Dim intCnt As Integer

        For intCnt = 0 To mctrlValue.Length - 1
            If strNotUse Is Nothing Then
                Me.mctrlValue(intCnt).IsSelectChecked = True
            ElseIf strNotUse.IndexOf(mctrlValue(intCnt).CaptionButton) < 0 Then
                Me.mctrlValue(intCnt).IsSelectChecked = True
            Else
                Me.mctrlValue(intCnt).IsSelectChecked = False
            End If
        Next
    End Function

    ''' <summary>初期化時に上限下限値の入ったcLimitParamを紐付けます。必要な上下限等の取出しが行われます</summary>
    ''' <remarks></remarks>
    Public Sub ParamReceivedComplete(ByVal strData As String(), ByVal intBlind As Integer(), ByVal intExec As Integer())
        ' Only rows whose select box is already checked take data. Each row's position in strData,
        ' intBlind and intExec comes from mctrlMain.IsSendCommandIndex for its command code.
        Dim clsSp As New cSystemDef
        Dim intDataIndex As Integer

        Try
            'DI機能設定（DIF)
            If mctrlValue(IDX_DIF).IsSelectChecked = True Then
                intDataIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_DIF))

                ' Reverses the layout that GetValue builds: the characters at positions 4, 3, 2
                ' and 1 go to indexes 0 to 3. For example, "00201" gives IdxDIF(0)="1", (1)="0",
                ' (2)="2" and (3)="0".
                mclsLimitParam.IdxDIF(0) = strData(intDataIndex).Substring(4, 1)
                mclsLimitParam.IdxDIF(1) = strData(intDataIndex).Substring(3, 1)
                mclsLimitParam.IdxDIF(2) = strData(intDataIndex).Substring(2, 1)
                mclsLimitParam.IdxDIF(3) = strData(intDataIndex).Substring(1, 1)


                '伝文表示onoff表示
                mctrlValue(IDX_DIF).IsBlindChecked = clsSp.ConvBoolean(intBlind(intDataIndex))
                '選択onoff表示
                mctrlValue(IDX_DIF).IsSelectChecked = Not clsSp.ConvBoolean(intExec(intDataIndex))
            End If

            '_________________________________________
            'DI極性設定 (DIP)
            If mctrlValue(IDX_DIP).IsSelectChecked = True Then
                intDataIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_DIP))

                mclsLimitParam.IdxDIP(0) = strData(intDataIndex).Substring(4, 1)
                mclsLimitParam.IdxDIP(1) = strData(intDataIndex).Substring(3, 1)
                mclsLimitParam.IdxDIP(2) = strData(intDataIndex).Substring(2, 1)
                mclsLimitParam.IdxDIP(3) = strData(intDataIndex).Substring(1, 1)

                '伝文表示onoff表示
                mctrlValue(IDX_DIP).IsBlindChecked = clsSp.ConvBoolean(intBlind(intDataIndex))
                '選択onoff表示
                mctrlValue(IDX_DIP).IsSelectChecked = Not clsSp.ConvBoolean(intExec(intDataIndex))
            End If

            '____________________________________
            'ファンクション行
            '伝文表示onoff表示
            intDataIndex = mctrlMain.IsSendCommandIndex("013")
            ' The function row's blind box takes its flag from the entry for command "013".
            ctrlBlind.IsBlindChecked = clsSp.ConvBoolean(intBlind(intDataIndex))

        Catch ex As Exception

            ' Any failure, such as a string shorter than five characters or an index outside an
            ' array, shows a message in the OS language that includes the form name. Updates made
            ' before the failure stay in place.
            If gintOsLanguage = OS_LANGUAGE.JPN Then
                Dim strMsg As String = "設定データが不正です。" & vbNewLine & _
                    "表示の更新ができません。" & vbNewLine & _
                    ex.Message & vbNewLine & _
                    Me.Name
                MessageBox.Show( _
                    strMsg, _
                    "表示更新エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Dim strMsg As String = "Configured data is incorrect. " & vbNewLine & _
                    "Unable to update display." & vbNewLine & _
                    ex.Message & vbNewLine & _
                    Me.Name
                MessageBox.Show( _
                    strMsg, _
                    "Display update error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End Try

    End Sub

    Private Sub fWnd200SEt13_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.EnabledChanged
        ' Keeps the rows and function controls in step with the form's own Enabled state.
        ControlEnabled = Me.Enabled
    End Sub

    Private Sub fWnd200SEt13_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub fWnd200SEt13_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub fWnd200SEt13_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.Text = grpBase.Text             'ウィンドウタイトルもグループボックスに習います
        ' OnMenuSelectAllStatusChanged compares menu captions against this set number.
        ctrlBlind.SetNo = "13"

    End Sub

    Private Sub fWnd200SEt13_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

    End Sub


    Private Sub fWnd200SEt13_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        ' Any size change puts the form back to maximized.
        Me.WindowState = FormWindowState.Maximized
    End Sub


    Private Sub fWnd200SEt13_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged

        '表示が変わったときに行いたい処理
        If CType(sender, fWnd200SEt13).Visible = True Then
            ' Reloads the values from the limit object each time the form is shown.
            Call RefleshValue()
        End If

    End Sub

    ''' <summary>
    ''' Applies the batch blind state only to rows that are visible and select-enabled. The function
    ''' row's blind box is always set.
    ''' </summary>
    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        Dim intCnt As Integer

        For intCnt = 0 To mctrlValue.Length - 1

            If mctrlValue(intCnt).ControlVisible = True AndAlso _
               mctrlValue(intCnt).SelectEnabled = True Then
                mctrlValue(intCnt).IsBlindChecked = blnChecked
            End If

        Next

        ctrlBlind.IsBlindChecked = blnChecked
    End Sub
    ''' <summary>
    ''' Visible rows take the batch state, except that select-disabled rows are forced unchecked.
    ''' Hidden rows are left as they are.
    ''' </summary>
    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click

        Dim intLoopID As Integer

        If Not mctrlValue Is Nothing Then
            For intLoopID = 0 To mctrlValue.Length - 1
                If mctrlValue(intLoopID).ControlVisible = True Then
                    If mctrlValue(intLoopID).SelectEnabled = True Then
                        mctrlValue(intLoopID).IsSelectChecked = blnChecked
                    Else
                        mctrlValue(intLoopID).IsSelectChecked = False
                    End If
                End If
            Next

        End If

    End Sub


    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        ' Marks the row for the failed command as a read failure. Codes that belong to no row are
        ' ignored.
        Dim intIndex As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intIndex >= 0 Then
            mctrlValue(intIndex).SendStatus = SEND_STATUS.GET_NG
        End If
    End Sub

    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        ' Marks the row for the failed command as a write failure. Codes that belong to no row are
        ' ignored.
        Dim intIndex As Integer = Array.IndexOf(mstrCommand, strCommand)
        If intIndex >= 0 Then
            mctrlValue(intIndex).SendStatus = SEND_STATUS.SET_NG
        End If
    End Sub

#End Region

#Region "ユーザーコントロール　値変更"
    ''' <summary>
    ''' 項目が選択されたときに、下部の機能部分の表示をその項目と連動させたい時に作成
    ''' 全てのコントロールに一括で選択ボタンのイベントメソッドを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)
        ' Whichever combo changed, all four values of that row are copied into IdxDIF or IdxDIP in
        ' natural order, 0 to 3. Nothing is copied while no limit object is set.
        If mblnRefleshFlg = True Then Exit Sub

        Dim clsSys As New cSystemDef
        Dim strCtrlName As String

        strCtrlName = CType(sender, uEditIfControl).Name

        If Not mclsLimitParam Is Nothing Then
            Select Case clsSys.IsContorlNo(strCtrlName)
                Case IDX_DIF
                    mclsLimitParam.IdxDIF(0) = mctrlValue(IDX_DIF).IsComboValueString(0)
                    mclsLimitParam.IdxDIF(1) = mctrlValue(IDX_DIF).IsComboValueString(1)
                    mclsLimitParam.IdxDIF(2) = mctrlValue(IDX_DIF).IsComboValueString(2)
                    mclsLimitParam.IdxDIF(3) = mctrlValue(IDX_DIF).IsComboValueString(3)
                Case IDX_DIP
                    mclsLimitParam.IdxDIP(0) = mctrlValue(IDX_DIP).IsComboValueString(0)
                    mclsLimitParam.IdxDIP(1) = mctrlValue(IDX_DIP).IsComboValueString(1)
                    mclsLimitParam.IdxDIP(2) = mctrlValue(IDX_DIP).IsComboValueString(2)
                    mclsLimitParam.IdxDIP(3) = mctrlValue(IDX_DIP).IsComboValueString(3)
            End Select
        End If

    End Sub

    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)
        If mblnRefleshFlg = True Then Exit Sub

        Dim clsSys As New cSystemDef
        Dim strCtrlName As String


        strCtrlName = CType(sender, uEditIfControl).Name
        If Not mclsLimitParam Is Nothing Then
            Select Case clsSys.IsContorlNo(strCtrlName)
                Case 0
            End Select
        End If

    End Sub
#End Region

#Region "その他メソッド"

    ''' <summary>
    ''' Reads the row number from the last two characters of the control name. "ctrlValue01" gives
    ''' 1, which opens page 60 scrolled to 500; any other row opens page 58 scrolled to 0. The
    ''' dialog is hidden before the page and scroll are set, and then shown again.
    ''' </summary>
    Private Sub mctrlValue_OnHelpButtonClicked(sender As Object, e As EventArgs)
        Dim strCtrlName As String
        Dim intCtrlNo As Integer
        Dim intPageNo As Integer
        Dim intScrollPoint As Integer

        strCtrlName = CType(sender, uEditIfControl).Name
        intCtrlNo = CInt(strCtrlName.Substring(strCtrlName.Length - 2, 2))

        '開くヘルプページを選択
        intPageNo = 58
        '既定のスクロール量
        intScrollPoint = 0

        If intCtrlNo = 1 Then
            intScrollPoint = 500
        End If

        'DI極性設定
        If intCtrlNo = 1 Then
            intPageNo = intPageNo + 2
        End If


        'ヘルプをセットして開く
        gdlgHelp.Hide()
        gdlgHelp.PageNo = intPageNo
        gdlgHelp.ScrollPoint = intScrollPoint
        gdlgHelp.Show()
    End Sub

    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, e As EventArgs)
        ' Moves focus to the edit panel after any click inside a row.
        pnlEditIf.Focus()
    End Sub

    ''' <summary>
    ''' For each input i, blnDI(i) enables or disables combo i in both rows, and a disabled combo is
    ''' reset to index 0. blnDI must have at least four elements, and blnCT is not read here.
    ''' </summary>
    Private Sub mclsTypeParam_OnValChanged_Opt(ByRef blnCT() As Boolean, ByRef blnDI() As Boolean) Handles mclsTypeParam.OnValChanged_Opt
        'OPテーブルによる表示非表示

        '▼DI
        mctrlValue(IDX_DIF).SetComboEnabled(0, blnDI(0))
        mctrlValue(IDX_DIP).SetComboEnabled(0, blnDI(0))

        mctrlValue(IDX_DIF).SetComboEnabled(1, blnDI(1))
        mctrlValue(IDX_DIP).SetComboEnabled(1, blnDI(1))

        mctrlValue(IDX_DIF).SetComboEnabled(2, blnDI(2))
        mctrlValue(IDX_DIP).SetComboEnabled(2, blnDI(2))

        mctrlValue(IDX_DIF).SetComboEnabled(3, blnDI(3))
        mctrlValue(IDX_DIP).SetComboEnabled(3, blnDI(3))

        If Not blnDI(0) Then
            mctrlValue(IDX_DIF).IsComboSelectedIndex(0) = 0
            mctrlValue(IDX_DIP).IsComboSelectedIndex(0) = 0
        End If
        If Not blnDI(1) Then
            mctrlValue(IDX_DIF).IsComboSelectedIndex(1) = 0
            mctrlValue(IDX_DIP).IsComboSelectedIndex(1) = 0
        End If
        If Not blnDI(2) Then
            mctrlValue(IDX_DIF).IsComboSelectedIndex(2) = 0
            mctrlValue(IDX_DIP).IsComboSelectedIndex(2) = 0
        End If
        If Not blnDI(3) Then
            mctrlValue(IDX_DIF).IsComboSelectedIndex(3) = 0
            mctrlValue(IDX_DIP).IsComboSelectedIndex(3) = 0
        End If
    End Sub

    Private Sub mclsTypeParam_OnValChanged_RelateToButton(ByVal intIndex As Integer, ByVal blnVal As Boolean) Handles mclsTypeParam.OnValChanged_RelateToButton
        ' Only index 14 has an effect: it enables or disables both rows together.
        If intIndex = 14 Then
            If blnVal = False Then
                For Each uctrl As uEditIfControl In mctrlValue
                    uctrl.Enabled = False
                Next
            Else
                For Each uctrl As uEditIfControl In mctrlValue
                    uctrl.Enabled = True
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' A key-lock value of 1 turns KeyLockEnabled off on both rows and sets ctrlFunction.KeyLoc to
    ''' False. Any other value turns them on. ctrlBlind receives the raw integer.
    ''' </summary>
    Private Sub mfrmMdiMain_OnLeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        Dim intCnt As Integer
        Dim blnLoc As Boolean

        For intCnt = 0 To mctrlValue.Length - 1
            If intKeyLoc = 1 Then
                mctrlValue(intCnt).KeyLockEnabled = False
            Else
                mctrlValue(intCnt).KeyLockEnabled = True
            End If
        Next

        blnLoc = IIf(intKeyLoc = 1, False, True)
        ctrlFunction.KeyLoc = blnLoc
        ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        ' Shows or hides the row whose caption matches, then lets mMain reposition every row.
        ' Captions that match no row are ignored.
        Dim intIndex As Integer = Array.IndexOf(mstrCaption, strCaption)

        If intIndex >= 0 Then
            mctrlValue(intIndex).ControlVisible = blnChecked

            'すべてのコントロールを参照し、表示位置を決定する
            Call mMain.EditIfVisebled(mctrlValue)
        End If
    End Sub

    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged
        ' Acts only on the menu entry whose caption equals the "13" set number assigned in Load.
        If strCaption = ctrlBlind.SetNo Then
            ctrlFunction.btnAllSelectChange = blnChecked
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Rebuilds the DIF item list for the current work version and CP type. The four combos are
    ''' replaced only when the list differs from combo 0's current items, so unchanged lists keep
    ''' their selections.
    ''' </summary>
    Private Sub ChangeComboBoxItem(ByVal intCPType As cLimitParam200.CP_TYPE)
        Dim objComboItem As ComboItemSelecter
        Dim lstStr As List(Of String) = New List(Of String)
        Dim intLoopID As Integer

        objComboItem = New ComboItemSelecter

        lstStr.AddRange(objComboItem.GetDIFItemText(gintOsLanguage, mclsTypeParam.WorkVerType, intCPType))

        If ArrayEquals(mctrlValue(IDX_DIF)(0), lstStr.ToArray) = False Then
            For intLoopID = 0 To 3
                mctrlValue(IDX_DIF)(intLoopID) = lstStr.ToArray
            Next
        End If

    End Sub

    ''' <summary>
    ''' cLimitParam からすべてを読み込み反映
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefleshValue()
        ' mclsLimitParam must be set before this runs. The flag blocks the combo handlers while
        ' values are written, and it is cleared only after both rows are done.
        Dim hasStringID As Integer
        Dim iLoopID As Integer

        mblnRefleshFlg = True

        ChangeComboBoxItem(mclsLimitParam.ValTypeCP)

        Dim typCInfo As ITEM_INFO
        Dim hasEtcParam = mclsLimitParam.GetSEt13Param

        For hasStringID = 0 To mstrCommand.Length - 1
            ' GetSEt13Param is used as a keyed collection. Commands it does not contain leave
            ' their row unchanged.
            If hasEtcParam.Contains(mstrCommand(hasStringID)) Then
                typCInfo = CType(hasEtcParam(mstrCommand(hasStringID)), ITEM_INFO)

                Select Case hasStringID
                    Case 0
                        For iLoopID = 0 To typCInfo.EditValue.strIdx.Length - 1
                            mctrlValue(0).IsComboValueString(iLoopID) = typCInfo.EditValue.strIdx(iLoopID)
                            ' Reads the value back from the combo, so IdxDIF holds what the combo
                            ' actually accepted.
                            mclsLimitParam.IdxDIF(iLoopID) = mctrlValue(0).IsComboValueString(iLoopID)
                        Next
                    Case 1
                        ' DIP reads exactly four entries and updates only the combos; IdxDIP is
                        ' not written here.
                        mctrlValue(1).IsComboValueString(0) = typCInfo.EditValue.strIdx(0)
                        mctrlValue(1).IsComboValueString(1) = typCInfo.EditValue.strIdx(1)
                        mctrlValue(1).IsComboValueString(2) = typCInfo.EditValue.strIdx(2)
                        mctrlValue(1).IsComboValueString(3) = typCInfo.EditValue.strIdx(3)
                End Select
            End If
        Next


        mblnRefleshFlg = False

    End Sub

    ''' <summary>
    ''' Returns the select states in row order, DIF first and then DIP.
    ''' </summary>
    Public Function IsSelected() As Boolean()
        Dim blnTemps As New List(Of Boolean)
        Dim intCnt As Integer

        For intCnt = 0 To mctrlValue.Length - 1
            blnTemps.Add(mctrlValue(intCnt).IsSelectChecked)
        Next

        Return blnTemps.ToArray
    End Function

    ''' <summary>
    ''' Builds the DIF item texts. In each table, row 0 is Japanese and row 1 is English.
    ''' </summary>
    Private Class ComboItemSelecter
        Private mstrDIFNormal(,) As String = New String(,) { _
            {"0:無し", "1:ﾊﾞﾝｸ切り替え", "2:MD/READY", "3:MD/MANUAL", "4:逆動作/正動作", "5:AT停止/AT起動", "6:ﾀｲﾏｽﾄｯﾌﾟ/ﾀｲﾏｽﾀｰﾄ"}, _
            {"0:None / None", "1:Bank switchover /Bank switchover", "2:MD / READY", "3:MD / MANUAL", "4:Reverse operation / Forward operation", "5:AT stop / AT start", "6:Timer stop / Timer start"}}
        Private mstrDIFEdit(,) As String = New String(,) { _
            {"2:MD / READY", "2:ｽﾀｰﾄ / ｽﾄｯﾌﾟ"}, _
            {"2:MD / READY", "2:Start / Stop"}}
        Private mstrDIFProcon(,) As String = New String(,) { _
            {"7:定値運転ﾓｰﾄﾞ / ﾌﾟﾛｸﾞﾗﾑﾓｰﾄﾞ", "8:ｽﾃｯﾌﾟ送り(ﾌﾟﾛｸﾞﾗﾑﾓｰﾄﾞ時)", "9:一時停止(ﾌﾟﾛｸﾞﾗﾑﾓｰﾄﾞ時)", "A:ｲﾝﾀｰﾛｯｸ"}, _
            {"7:Constant Operation Mode / Program Mode", "8:Step Forward(during program mode)", "9:Pause(during program mode)", "A:InerLock"}}

        ''' <summary>
        ''' Returns the seven base items. For Ver3_xxUpper, item 2 is replaced by column 0 of
        ''' mstrDIFEdit in Normal_Mode or column 1 otherwise, and the four extra items are appended.
        ''' For example, English, Ver3_xxUpper and a non-normal type give "0:None / None", "1:…",
        ''' "2:Start / Stop", "3:…" to "6:…", then "7:…" to "A:…", 11 items in all. Other versions
        ''' get the seven base items only.
        ''' </summary>
        Public Function GetDIFItemText(ByVal intOsLanguage As OS_LANGUAGE, ByVal WorkVer As WORK_VER, ByVal TypeCP As cLimitParam200.CP_TYPE) As String()
            Dim intLang As Integer = 0
            If intOsLanguage <> OS_LANGUAGE.JPN Then
                intLang = 1
            End If

            Dim lstStr As New List(Of String)
            Dim intLoopID As Integer
            Dim intLoopID2 As Integer

            For intLoopID = 0 To mstrDIFNormal.GetLength(1) - 1
                If intLoopID = 2 AndAlso WorkVer = WORK_VER.Ver3_xxUpper Then
                    lstStr.Add(mstrDIFEdit(intLang, CInt(IIf(TypeCP = cLimitParam200.CP_TYPE.Normal_Mode, 0, 1))))
                Else
                    lstStr.Add(mstrDIFNormal(intLang, intLoopID))
                End If
            Next

            If WorkVer = WORK_VER.Ver3_xxUpper Then
                For intLoopID2 = 0 To mstrDIFProcon.GetLength(1) - 1
                    lstStr.Add(mstrDIFProcon(intLang, intLoopID2))
                Next
            End If

            Return lstStr.ToArray
        End Function
    End Class

End Class
