''' <summary>
''' Holds nine priority-screen editors, each paired with a command "PR1" to "PR9" and a caption
''' "Prl1" to "Prl9". All three arrays share positions, so every handler finds an editor by looking
''' up its command or caption. SetComboItem must run before GetValue or ParamReceivedComplete can
''' map combo positions, because it builds mstrValue, the list of commands behind each combo entry,
''' from six other child forms. ParamReceivedComplete writes received parameters into the checked
''' editors, while GetValue, SelectState and BlindState read them back by command. Events from the
''' main control and the MDI main form change send status, key lock and visibility through the same
''' lookups.
''' </summary>
Public Class fWnd04SpSEt00
    Private Const IDX_PR1 As Integer = 0
    Private Const IDX_PR2 As Integer = 1
    Private Const IDX_PR3 As Integer = 2
    Private Const IDX_PR4 As Integer = 3
    Private Const IDX_PR5 As Integer = 4
    Private Const IDX_PR6 As Integer = 5
    Private Const IDX_PR7 As Integer = 6
    Private Const IDX_PR8 As Integer = 7
    Private Const IDX_PR9 As Integer = 8

    Private mstrCommand() As String
    Private mstrCaption() As String
    Private mstrValue() As String
    Private mctrlValue() As uEditIfControl

    Private WithEvents mctrlMain As MainControl.uMainControl
    Private WithEvents mfrmMdiMain As fMdiMain

    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォームデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        Call InitControl()
    End Sub

    Private Sub InitControl()
        ' ReDim with an upper bound of 8 gives nine slots, 0 to 8, which matches IDX_PR1 through
        ' IDX_PR9.
        ReDim mctrlValue(8)
        ReDim mstrCommand(8)
        ReDim mstrCaption(8)

        mctrlValue(IDX_PR1) = ctrlValue01
        mctrlValue(IDX_PR2) = ctrlValue02
        mctrlValue(IDX_PR3) = ctrlValue03
        mctrlValue(IDX_PR4) = ctrlValue04
        mctrlValue(IDX_PR5) = ctrlValue05
        mctrlValue(IDX_PR6) = ctrlValue06
        mctrlValue(IDX_PR7) = ctrlValue07
        mctrlValue(IDX_PR8) = ctrlValue08
        mctrlValue(IDX_PR9) = ctrlValue09

        ' For i = 0 this produces command "PR1", caption "Prl1" and, outside Japanese, the title
        ' "Priority screen 1". Later lookups depend on these exact strings.
        For i As Int32 = 0 To mctrlValue.Length - 1
            mstrCommand(i) = "PR" & (i + 1).ToString
            mstrCaption(i) = "Prl" & (i + 1).ToString
            If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                mctrlValue(i).CaptionTitle = "優先画面" & (i + 1).ToString & "設定"
            Else
                mctrlValue(i).CaptionTitle = "Priority screen " & (i + 1).ToString
            End If
            mctrlValue(i).CaptionButton = mstrCaption(i)
            ' The handlers are attached once per editor, here at construction, so every editor
            ' shares the same two handlers.
            AddHandler mctrlValue(i).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(i).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next

        '2006/01/25 追加
        mfrmMdiMain = mMemo.gfrmMdiMain
    End Sub

    ''' <summary>
    ''' ヘルプボタンが押された時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Whichever editor raised the event, the same help file opens at page 1.
        Dim cPdf As New cPdfReader

        cPdf.FileName = mMemo.gstrHelpFile
        cPdf.PageNo = 1
        cPdf.ShowPdfReader()
        cPdf = Nothing
    End Sub

    ''' <summary>
    ''' uEditControlでユーザーがクリックした場合の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'pnlEditIfにフォーカスをセットする
        pnlEditIf.Focus()
    End Sub
    ''' <summary>
    ''' Blind.Select画面のコンボボックスの要素を変更する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetComboItem()

        ' The child forms come from fixed slots 2 to 7 of mMemo.gfrmMdiChild. Slots 4 and 5 are
        ' both read as fWnd04SpSEt03. A slot holding another form type makes CType throw.
        Dim frmWnd01 As fWnd04SpSEt01 = CType(mMemo.gfrmMdiChild(2), fWnd04SpSEt01)
        Dim frmWnd02 As fWnd04SpSEt02 = CType(mMemo.gfrmMdiChild(3), fWnd04SpSEt02)
        Dim frmWnd03 As fWnd04SpSEt03 = CType(mMemo.gfrmMdiChild(4), fWnd04SpSEt03)
        Dim frmWnd04 As fWnd04SpSEt03 = CType(mMemo.gfrmMdiChild(5), fWnd04SpSEt03)
        Dim frmWnd05 As fWnd04SpSEt06 = CType(mMemo.gfrmMdiChild(6), fWnd04SpSEt06)
        Dim frmWnd06 As fWnd04SpSEt07 = CType(mMemo.gfrmMdiChild(7), fWnd04SpSEt07)

        Dim i As Integer
        Dim intIdx As Integer
        Dim intLen As Integer
        Dim strItem() As String
        ReDim strItem(0)

        ' Position 0 of both lists is "OFF", so combo index 0 always maps to "OFF".
        strItem(0) = "OFF"
        mstrValue = New String() {"OFF"}

        ' These counts are subtracted from the array size for the entries the loops below skip:
        ' one "C/F" from the first form and one " Sv" from the second.
        Const FF_INDEX_BASE As Integer = 1      'CF設定・F7.Sの最後のC/F分
        Const DIR_INDEX_BASE As Integer = 1      'CF設定・DIRの最後のC/F分
        Const SAMP_INDEX_BASE As Integer = 0 'Timer.Samp Hld.Fixはリストなし
        Const SEM_INDEX_BASE As Integer = 0  'Timer.Semiはリストなし


        intLen = strItem.Length
        intIdx = 1

        ' Size = 1 + the sum of all caption lengths - 2. Example: with lengths 10, 6, 4, 4, 3 and
        ' 2, the total is 1 + 29 - 2 = 28 slots. The loops then fill 1 + 9 + 5 + 4 + 4 + 3 + 2 =
        ' 28, provided exactly one "C/F" and one " Sv" are present.
        ReDim Preserve strItem(intLen + frmWnd01.CaptionString.Length + frmWnd02.CaptionString.Length + frmWnd03.CaptionString.Length + frmWnd04.CaptionString.Length + frmWnd05.CaptionString.Length + frmWnd06.CaptionString.Length - 1 - (FF_INDEX_BASE + DIR_INDEX_BASE + SAMP_INDEX_BASE + SEM_INDEX_BASE))

        ' Preserve keeps "OFF" at index 0, and mstrValue takes the same length, so strItem(k) and
        ' mstrValue(k) always describe the same entry.
        ReDim Preserve mstrValue(strItem.Length - 1)

        For i = 0 To frmWnd01.CaptionString.Length - 1
            If Not (frmWnd01.CaptionString(i).Equals("C/F")) Then
                strItem.SetValue(frmWnd01.CaptionString(i), intIdx)
                mstrValue.SetValue(frmWnd01.CommandString(i), intIdx)
                intIdx = intIdx + 1
            End If
        Next

        For i = 0 To frmWnd02.CaptionString.Length - 1
            ' The skipped caption has a leading space, so only " Sv" is matched and "Sv" would not
            ' be.
            If Not (frmWnd02.CaptionString(i).Equals(" Sv")) Then
                strItem.SetValue(frmWnd02.CaptionString(i), intIdx)
                mstrValue.SetValue(frmWnd02.CommandString(i), intIdx)
                intIdx = intIdx + 1
            End If
        Next

        For i = 0 To frmWnd03.CaptionString.Length - 1
            strItem.SetValue(frmWnd03.CaptionString(i), intIdx)
            mstrValue.SetValue(frmWnd03.CommandString(i), intIdx)
            intIdx = intIdx + 1
        Next

        For i = 0 To frmWnd04.CaptionString.Length - 1
            strItem.SetValue(frmWnd04.CaptionString(i), intIdx)
            mstrValue.SetValue(frmWnd04.CommandString(i), intIdx)
            intIdx = intIdx + 1
        Next

        For i = 0 To frmWnd05.CaptionString.Length - 1
            strItem.SetValue(frmWnd05.CaptionString(i), intIdx)
            mstrValue.SetValue(frmWnd05.CommandString(i), intIdx)
            intIdx = intIdx + 1
        Next

        For i = 0 To frmWnd06.CaptionString.Length - 1
            strItem.SetValue(frmWnd06.CaptionString(i), intIdx)
            mstrValue.SetValue(frmWnd06.CommandString(i), intIdx)
            intIdx = intIdx + 1
        Next

        ' All nine combos receive the same array instance.
        For i = 0 To mctrlValue.Length - 1
            mctrlValue(i).ComboValue = strItem
        Next

        ' Combos are reset to index 0 ("OFF") and the checkboxes are cleared once the new list is
        ' in place.
        Call InitDisplay()
    End Sub
    ''' <summary>
    ''' 表示を初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitDisplay()
        For i As Int32 = 0 To mctrlValue.Length - 1
            mctrlValue(i).IsComboSelectedIndex = 0
            If mctrlValue(i).BlindVisible Then
                mctrlValue(i).IsBlindChecked = False
            End If
            mctrlValue(i).IsSelectChecked = False
        Next
        ' Both all-buttons are driven to True and then to False, so they end unset whatever state
        ' they were in.
        ctrlFunction.btnAllBlindChange = True
        ctrlFunction.btnAllSelectChange = True
        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False
    End Sub

    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal Value As MainControl.uMainControl)
            mctrlMain = Value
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
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal Value As Boolean)
            Dim i As Integer
            ' grpBase is disabled during the update and always ends enabled, whatever Value is.
            grpBase.Enabled = False

            For i = 0 To mctrlValue.Length - 1
                If Not Value Then
                    ' Only disabling resets send status, returning each editor to IDLE.
                    mctrlValue(i).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.IDLE
                End If
            Next

            ctrlBlind.Enabled = Value
            ctrlFunction.Enabled = Value

            grpBase.Enabled = True
        End Set
    End Property

    ''' <summary>
    ''' No Return is given, so the function yields 0.
    ''' </summary>
    Public Function SetSelectAll() As Integer
        For i As Int32 = 0 To mctrlValue.Length - 1
            mctrlValue(i).IsSelectChecked = True
        Next
    End Function

    Private Sub fWnd04SpSEt00_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        ' Form enablement is mirrored onto the child controls through ControlEnabled.
        Me.ControlEnabled = Me.Enabled

    End Sub

    Private Sub fWnd04SpSEt00_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    Private Sub fWnd04SpSEt00_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub fWnd04SpSEt00_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            Me.Text = ("優先画面設定モード")
        Else
            Me.Text = ("Priority screen setting mode")
        End If

        ' ctrlBlind.SetNo is compared later against menu captions in
        ' mfrmMdiMain_OnMenuSelectAllStatusChanged.
        ctrlBlind.SetNo = CStr(FUNC_CODE.iBLIND_SET)
    End Sub

    Private Sub fWnd04SpSEt00_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize


    End Sub

    Private Sub fWnd04SpSEt00_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Any size change forces the form back to maximized.
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click
        Dim i As Integer

        ' Only visible editors follow the all-blind button. The master ctrlBlind follows as well.
        For i = 0 To mctrlValue.Length - 1
            If mctrlValue(i).ControlVisible Then
                mctrlValue(i).IsBlindChecked = blnChecked
            End If

        Next
        ctrlBlind.IsBlindChecked = blnChecked
    End Sub

    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click
        Dim i As Integer

        If mctrlValue Is Nothing Then
            Exit Sub
        End If

        For i = 0 To mctrlValue.Length - 1

            ' A visible editor whose select is disabled is forced unchecked, even when checking
            ' all.
            If mctrlValue(i).ControlVisible Then
                If mctrlValue(i).SelectEnabled Then
                    mctrlValue(i).IsSelectChecked = blnChecked
                Else
                    mctrlValue(i).IsSelectChecked = False
                End If
            End If

        Next
    End Sub


    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles mctrlMain.OnGetParamError
        Dim intIdx As Integer

        ' IndexOf returns -1 for commands this form does not own, so errors meant for other forms
        ' are ignored.
        intIdx = Array.IndexOf(mstrCommand, strCommand)

        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.GET_NG
        End If
    End Sub

    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        Dim intIdx As Integer

        intIdx = Array.IndexOf(mstrCommand, strCommand)

        If intIdx >= 0 Then
            mctrlValue(intIdx).SendStatus = SystemDef.SystemDefWrap.cSystemDef.SEND_STATUS.SET_NG
        End If
    End Sub

    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)

        Dim cDef As New SystemDef.SystemDefWrap.cSystemDef
        Dim i As Integer
        Dim intIdx As Integer
        Dim strTitle As String
        Dim strMsg As String

        Try


            ' Only editors whose select box is checked are refreshed from the received data.
            For i = 0 To mctrlValue.Length - 1
                If mctrlValue(i).IsSelectChecked Then
                    ' IsSendCommandIndex gives the position of this command in the received arrays
                    ' strData, intBlind and intExec.
                    intIdx = mctrlMain.IsSendCommandIndex("PR" & (i + 1).ToString)
                    ' The three characters from offset 2 of the received string are looked up in
                    ' mstrValue. If they are not found, IndexOf gives -1, which leaves the combo
                    ' with no selection.
                    CType(mctrlValue(i).cboValue1, ComboBox).SelectedIndex = Array.IndexOf(mstrValue, strData(intIdx).Substring(2, 3))
                    mctrlValue(i).IsBlindChecked = cDef.ConvBoolean(intBlind(intIdx))
                    ' The select box stays checked only when the exec flag converts to False.
                    mctrlValue(i).IsSelectChecked = Not (cDef.ConvBoolean(intExec(intIdx)))
                End If
            Next

            ' The "000" entry carries the master blind state for ctrlBlind.
            intIdx = mctrlMain.IsSendCommandIndex("000")
            ctrlBlind.IsBlindChecked = cDef.ConvBoolean(intBlind(intIdx))

        Catch ex As Exception
            ' Any exception stops the loop and shows this message. Editors updated before the
            ' failure keep their new values.
            If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" & vbCrLf & _
                                    "表示の更新ができません。" & vbCrLf & _
                                    ex.Message & vbCrLf & _
                                    Me.Name

                strTitle = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " & vbCrLf & "Unable to update display." & vbCrLf & _
                                    ex.Message & vbCrLf & _
                                    Me.Name

                strTitle = "Display update error"
            End If
            MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' This is the default property, so form("PR3") reads it. The combo position is mapped through
    ''' mstrValue and right-aligned to five characters. For example, "AB" becomes "   AB", and a
    ''' longer value keeps only its last five characters. An unknown command or a missing mstrValue
    ''' makes the lookup throw, so String.Empty is returned.
    ''' </summary>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            Dim intIdx As Integer

            Try
                intIdx = Array.IndexOf(mstrCommand, strCmd)
                GetValue = Space(5) & mstrValue(mctrlValue(intIdx).IsComboSelectedIndex)
                GetValue = GetValue.Substring(GetValue.Length - 5, 5)

            Catch ex As Exception
                GetValue = String.Empty
            End Try
        End Get

    End Property

    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer
            ' There is no range check here, so an unknown command gives index -1 and the access
            ' throws.
            intIdx = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(intIdx).IsSelectChecked Then
                SelectState = 1
            Else
                SelectState = 0
            End If
        End Get
    End Property

    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            Dim intIdx As Integer
            intIdx = Array.IndexOf(mstrCommand, strCmd)

            ' The result is inverted: 0 when blind is checked and 1 when it is not.
            If mctrlValue(intIdx).IsBlindChecked Then
                BlindState = 0
            Else
                BlindState = 1
            End If
        End Get
    End Property

    Private Sub mfrmMdiMain_OnKeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged
        Dim i As Integer
        Dim blnKeyLoc As Boolean

        For i = 0 To mctrlValue.Length - 1
            ' A key-lock value of 1 disables the editors, and any other value enables them.
            If intKeyLoc = 1 Then
                mctrlValue(i).KeyLockEnabled = False
            Else
                mctrlValue(i).KeyLockEnabled = True
            End If
        Next

        blnKeyLoc = CBool(IIf(intKeyLoc = 1, False, True))

        ctrlFunction.KeyLoc = blnKeyLoc
        ' ctrlFunction receives the boolean, while ctrlBlind receives the raw integer.
        ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged
        Dim intIdx As Integer

        ' Menu captions are matched against mstrCaption ("Prl1" and so on). After a visibility
        ' change, the whole editor array is passed on so the layout can be recomputed.
        intIdx = Array.IndexOf(mstrCaption, strCaption)
        If intIdx >= 0 Then
            mctrlValue(intIdx).ControlVisible = blnChecked
            mMain.EditIfVisebled(mctrlValue)
        End If

    End Sub

    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged
        ' Only the menu whose caption equals ctrlBlind.SetNo, set during Load, drives the
        ' all-select button.
        If strCaption = ctrlBlind.SetNo Then
            ctrlFunction.btnAllSelectChange = blnChecked
        End If
    End Sub
End Class
