' Edits six communication items (protocol, format, speed, address, response delay and switchover),
' each bound to one uEditIfControl in mctrlValue and indexed by the IDX constants, with
' mstrCommand and mstrCaption as parallel arrays. RefleshValue copies the GetSEt17Param table of
' mclsLimitParam into the controls. The combo and numeric change handlers write user edits back
' into mclsLimitParam, and a combo change also refreshes the display. ParamReceivedComplete stores
' received device data in mclsLimitParam and updates the blind and select checks, while GetValue,
' SelectState, BlindState and ComboInfo report the current state by command string. ClsLimitParam
' and CtrlMain must be assigned before the form becomes visible, because the visibility handler
' calls RefleshValue and that dereferences mclsLimitParam without a check.
Imports SystemDef.SystemDefWrap
Imports SystemDef.SystemDefWrap.cSystemDef

Public Class fWnd200SEt17

#Region "全体で使用する定数を定義します"

    ''' <summary>
    ''' ControlArray Index
    ''' </summary>
    Private Const IDX_PRT As Integer = 0            ' 通信プロトコル
    Private Const IDX_COM As Integer = 1            ' 通信フォーマット
    Private Const IDX_BPS As Integer = 2            ' 転送速度
    Private Const IDX_ADR As Integer = 3            ' 通信アドレス
    Private Const IDX_AWT As Integer = 4            ' 応答遅延
    Private Const IDX_MOD As Integer = 5            ' 通信切替

#End Region

#Region "全体で使用する変数を定義します"

    ''' <summary>
    ''' Command strings for the items in IDX order; Array.IndexOf on this array maps an incoming
    ''' command back to its control, and a string not listed yields -1.
    ''' </summary>
    Private mstrCommand() As String = {"PRT", "COM", "BPS", "ADR", "AWT", "MOD"}
    ''' <summary>
    ''' Button captions in IDX order, also used to match menu captions in the menu-checked handler,
    ''' for example "AdR" maps to index 3.
    ''' </summary>
    Private mstrCaption() As String = {"PRt", "CoM", "bPS", "AdR", "AWt", "Mod"}

    ''' <summary>
    ''' The first index is the language value gintOsLanguage, with row 0 in Japanese and row 1 in
    ''' English, and the second index is the IDX item; InitControl reads it as
    ''' mstrTitle(gintOsLanguage, index), so the language value must be 0 or 1.
    ''' </summary>
    Private mstrTitle(,) As String = {{ _
                                      "通信プロトコル設定", _
                                      "通信パラメータ設定", _
                                      "通信速度設定", _
                                      "通信アドレス設定", _
                                      "応答遅延時間設定", _
                                      "通信切り替え設定"}, _
                                      {"Communication protocol setting", _
                                      "Communication parameter setting", _
                                      "Communication speed setting", _
                                      "Communication address setting", _
                                      "Response delay time setting", _
                                      "Communication switchover setting"}}
    ''' <summary>
    ''' Laid out the same way as mstrTitle, with the language first and the item second, and handed
    ''' to IsUnit for each control in InitControl.
    ''' </summary>
    Private mstrUnit(,) As String = {{ _
                                      String.Empty, _
                                      String.Empty, _
                                      String.Empty, _
                                      String.Empty, _
                                      String.Empty, _
                                      String.Empty}, _
                                      {String.Empty, _
                                      String.Empty, _
                                      String.Empty, _
                                      String.Empty, _
                                      String.Empty, _
                                      String.Empty}}          ' Unit
    ''' <summary>
    ''' Filled in InitControl with the six designer controls ctrlValue00 to ctrlValue05; code that
    ''' uses it before InitControl has run would find it Nothing.
    ''' </summary>
    Private mctrlValue() As uEditIfControl                    ' IF含む設定値に関するコントロール

    ''' <summary>
    ''' Assigned only through CtrlMain; it supplies send indexes, base port settings and the
    ''' parameter error and completion events handled below.
    ''' </summary>
    Private WithEvents mctrlMain As MainControl.uMainControl
    ''' <summary>
    ''' Holds the editable values that RefleshValue displays, and it is the target of every edit
    ''' handler and of ParamReceivedComplete.
    ''' </summary>
    Private WithEvents mclsLimitParam As cLimitParam200      ' リミット設定値
    Private mblnRefleshFlg As Boolean = False                 ' True:更新中、False:起動中
    Private WithEvents mclsTypeParam As cTypeParam200        ' パラメータの設定
    ''' <summary>
    ''' Taken from gfrmMdiMain at the end of InitControl so that its key-lock and menu events reach
    ''' this form.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain

#End Region

#Region "プロパティを定義します"

    ''' <summary>
    ''' メインコントロールの設定
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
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

    ''' <summary>
    ''' コマンド文字列を取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CommandString() As String()
        Get
            Return mstrCommand
        End Get
    End Property

    ''' <summary>
    ''' コマンドキャプションを取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionString() As String()
        Get
            Return mstrCaption
        End Get
    End Property

    ''' <summary>
    ''' Controlが自由に使用可能かを設定します
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal value As Boolean)
            ' The items are only touched while the group box is disabled, and it is enabled again
            ' at the end.
            grpBase.Enabled = False ' グループBoxのEnabledがTrueの場合、Checkboxが反応しないため。

            For i As Integer = 0 To mctrlValue.Length - 1
                ' Disabling resets each item's send status to IDLE, while enabling leaves the
                ' status as it is.
                If Not value Then
                    mctrlValue(i).SendStatus = SEND_STATUS.IDLE
                End If
            Next

            ctrlBlind.Enabled = value
            ctrlFunction.Enabled = value

            grpBase.Enabled = True
        End Set
    End Property

    ''' <summary>
    ''' CommunicationSettings取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SetCommSettings() As COM_SETTINGS
        Get
            Dim clsComSetting As COM_SETTINGS

            ' The result starts as the main control's current settings, and only the BCC, data
            ' length, parity, stop bit, baud rate and address fields are overwritten from this
            ' form's controls.
            clsComSetting = mctrlMain.ComSettings

            ' Any BCC code other than "B" or "b" counts as off, so an empty or unknown selection
            ' also gives intBcc = 0.
            Select Case mctrlValue(IDX_COM).IsComboValueString(0)
                Case "B", "b"
                    clsComSetting.intBcc = 1
                Case "N", "n"
                    clsComSetting.intBcc = 0
                Case Else
                    clsComSetting.intBcc = 0
            End Select

            clsComSetting.intDataLen = mctrlValue(IDX_COM).IsComboValue(1)

            clsComSetting.strParity = mctrlValue(IDX_COM).IsComboValueString(2)

            clsComSetting.intStopBit = mctrlValue(IDX_COM).IsComboValue(3)

            ' The speed combo holds the rate divided by 1000, so a selection of 9.6 gives 9600
            ' here.
            clsComSetting.intBaudrate = CInt(mctrlValue(IDX_BPS).IsComboSingleValue * 1000.0)

            clsComSetting.intAddr = CInt(mctrlValue(IDX_ADR).IsNumericValue)

            Return clsComSetting
        End Get
        Set(ByVal value As COM_SETTINGS)
            ' Only intBcc = 1 selects "b"; any other value, not just 0, selects "N".
            If value.intBcc = 1 Then
                mctrlValue(IDX_COM).IsComboValueString(0) = "b"
            Else
                mctrlValue(IDX_COM).IsComboValueString(0) = "N"
            End If

            mctrlValue(IDX_COM).IsComboValue(1) = value.intDataLen

            mctrlValue(IDX_COM).IsComboValueString(2) = ConvertALRELIACharacter(value.strParity)

            mctrlValue(IDX_COM).IsComboValue(3) = value.intStopBit

            ' The baud rate is cut at its first zero digit and scaled down, for example 9600
            ' becomes "96" and then 9.6, and 19200 becomes "192" and then 19.2. The rate therefore
            ' needs a zero after its significant digits, because with no zero IndexOf returns -1
            ' and Substring throws.
            Dim inIndex As Integer = CStr(value.intBaudrate).IndexOf("0")
            mctrlValue(IDX_BPS).IsComboSingleValue = CSng(CStr(value.intBaudrate).Substring(0, inIndex)) * 0.1

            mctrlValue(IDX_ADR).IsNumericValue = value.intAddr
        End Set
    End Property

    ''' <summary>
    ''' 現在の設定されている値を取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property GetValue(ByVal strCmd As String) As String
        Get
            ' An unknown command gives -1 and falls to Case Else, so the result is an empty
            ' string.
            Dim inIndex As Integer = Array.IndexOf(mstrCommand, strCmd)
            Dim strRtn As String

            Select Case inIndex
                Case 0  ' 通信プロトコル
                    strRtn = Format(mctrlValue(inIndex).IsComboValue, "00000")
                Case 1  ' 通信フォーマット
                    ' The result is a leading space followed by BCC, data length, parity and stop
                    ' bit, with both letters in upper case, for example " B8N1" when b, 8, N and 1
                    ' are selected. ParamReceivedComplete trims received text and takes these same
                    ' four characters apart.
                    strRtn = CStr(Space(1) & _
                                  mctrlValue(inIndex).IsComboValueString(0).ToUpper & _
                                  mctrlValue(inIndex).IsComboValue(1) & _
                                  mctrlValue(inIndex).IsComboValueString(2).ToUpper & _
                                  mctrlValue(inIndex).IsComboValue(3))
                Case 2  ' 転送速度
                    ' The speed is scaled by 10 and zero-padded to five digits, so 9.6 is sent as
                    ' "00096" and 19.2 as "00192".
                    strRtn = Format(mctrlValue(inIndex).IsComboSingleValue * 10.0F, "00000")
                Case 3  ' 通信アドレス
                    strRtn = Format(mctrlValue(inIndex).IsNumericValue, "00000")
                Case 4  ' 応答遅延
                    strRtn = Format(mctrlValue(inIndex).IsNumericValue, "00000")
                Case 5  ' 通信切替
                    strRtn = Format(mctrlValue(inIndex).IsComboValue, "00000")
                Case Else
                    strRtn = String.Empty
            End Select

            Return strRtn
        End Get
    End Property

    ''' <summary>
    ''' 指定コマンドが選択されているかどうかを返します
    ''' </summary>
    ''' <value></value>
    ''' <returns>0…選択, 1…未選択</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SelectState(ByVal strCmd As String) As Integer
        Get
            ' The index is used without a range check, so a command missing from mstrCommand gives
            ' -1 and the array access throws.
            Dim inIndex As Integer = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(inIndex).IsSelectChecked Then
                Return 1
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' 指定コマンドにブラインド設定されているかどうかを返します
    ''' </summary>
    ''' <value></value>
    ''' <returns>0…入力, 1…ブラインド</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BlindState(ByVal strCmd As String) As Integer
        Get
            ' As in SelectState, an unknown command gives index -1 and the array access throws.
            Dim inIndex As Integer = Array.IndexOf(mstrCommand, strCmd)

            If mctrlValue(inIndex).IsBlindChecked Then
                Return 0
            Else
                Return 1
            End If
        End Get
    End Property

    ''' <summary>
    ''' コンボボックスの設定値を返します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ComboInfo() As cSystemDef.COMBO_INFO()
        Get
            Const CMBBOX_COUNT As Integer = 4
            Dim intRtnIndex As Integer
            Dim inIndex As Integer, i As Integer

            ' The array is sized for all six items and shrunk afterwards to the number of entries
            ' actually filled.
            Dim clsComboInfo(mstrCommand.Length - 1) As cSystemDef.COMBO_INFO

            intRtnIndex = 0

            For i = 0 To clsComboInfo.Length - 1
                ' Only the response-delay item (index 4) is copied, so the returned array always
                ' has exactly one element.
                If i = 4 Then
                    clsComboInfo(intRtnIndex).strCommand = mstrCommand(i)
                    clsComboInfo(intRtnIndex).strCaption = mstrCaption(i)
                    clsComboInfo(intRtnIndex).intComboCount = mctrlValue(i).ComboCount
                    clsComboInfo(intRtnIndex).strItems1 = mctrlValue(i)(0)
                    clsComboInfo(intRtnIndex).strItems2 = mctrlValue(i)(1)
                    clsComboInfo(intRtnIndex).strItems3 = mctrlValue(i)(2)
                    clsComboInfo(intRtnIndex).strItems4 = mctrlValue(i)(3)

                    ' The four combo selections are captured together with the numeric value and
                    ' its limits, because this item carries both kinds of input.
                    ReDim clsComboInfo(intRtnIndex).intSelectedIndex(3)
                    For inIndex = 0 To CMBBOX_COUNT - 1
                        clsComboInfo(intRtnIndex).intSelectedIndex(inIndex) = _
                            Me.mctrlValue(i).IsComboSelectedIndex(inIndex)
                    Next inIndex

                    clsComboInfo(intRtnIndex).decNUDValue = Me.mctrlValue(i).IsNumericValue
                    clsComboInfo(intRtnIndex).nudLimit = Me.mctrlValue(i).LimitParam

                    intRtnIndex += 1
                End If
            Next

            ' Shrinks the array to the filled entries, which here is index 0 only.
            ReDim Preserve clsComboInfo(intRtnIndex - 1)

            Return clsComboInfo
        End Get
    End Property

#End Region

    Public Sub New()
        MyBase.New()

        '    ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '    ' InitializeComponent() 呼び出しの後で、初期化を追加します。
        InitControl()

    End Sub

    ''' <summary>
    ''' コントロールの初期処理をします。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()
        Dim csBase As New cSystemDef

        ' ReDim to IDX_MOD gives six elements, 0 through 5, one for each item.
        ReDim mctrlValue(IDX_MOD)

        mctrlValue(IDX_PRT) = ctrlValue00
        mctrlValue(IDX_PRT).CaptionTitle = csBase.ConvNarrow(mstrTitle(gintOsLanguage, IDX_PRT))
        mctrlValue(IDX_PRT).IsUnit = mstrUnit(gintOsLanguage, IDX_PRT)
        mctrlValue(IDX_PRT).SetValueEnabled = False

        mctrlValue(IDX_COM) = ctrlValue01
        mctrlValue(IDX_COM).CaptionTitle = csBase.ConvNarrow(mstrTitle(gintOsLanguage, IDX_COM))
        mctrlValue(IDX_COM).IsUnit = mstrUnit(gintOsLanguage, IDX_COM)
        mctrlValue(IDX_COM).SetValueEnabled = False

        mctrlValue(IDX_BPS) = ctrlValue02
        mctrlValue(IDX_BPS).CaptionTitle = csBase.ConvNarrow(mstrTitle(gintOsLanguage, IDX_BPS))
        mctrlValue(IDX_BPS).IsUnit = mstrUnit(gintOsLanguage, IDX_BPS)
        mctrlValue(IDX_BPS).SetValueEnabled = False

        mctrlValue(IDX_ADR) = ctrlValue03
        mctrlValue(IDX_ADR).CaptionTitle = csBase.ConvNarrow(mstrTitle(gintOsLanguage, IDX_ADR))
        mctrlValue(IDX_ADR).IsUnit = mstrUnit(gintOsLanguage, IDX_ADR)
        mctrlValue(IDX_ADR).SetValueEnabled = False

        mctrlValue(IDX_AWT) = ctrlValue04
        mctrlValue(IDX_AWT).CaptionTitle = csBase.ConvNarrow(mstrTitle(gintOsLanguage, IDX_AWT))
        mctrlValue(IDX_AWT).IsUnit = mstrUnit(gintOsLanguage, IDX_AWT)
        ' Response delay is the only item whose value input is enabled here; the other five are
        ' set to False.
        mctrlValue(IDX_AWT).SetValueEnabled = True

        mctrlValue(IDX_MOD) = ctrlValue05
        mctrlValue(IDX_MOD).CaptionTitle = csBase.ConvNarrow(mstrTitle(gintOsLanguage, IDX_MOD))
        mctrlValue(IDX_MOD).IsUnit = mstrUnit(gintOsLanguage, IDX_MOD)
        mctrlValue(IDX_MOD).SetValueEnabled = False

        For i As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(i).CaptionButton = mstrCaption(i)
            ' The minimum height of 40 is applied before the handlers are attached, and only to
            ' controls that are shorter.
            If mctrlValue(i).Height < 40 Then
                mctrlValue(i).Height = 40
            End If
            ' All six controls share these four handlers, which tell the items apart by the
            ' sender's name or by the event arguments.
            AddHandler mctrlValue(i).OnComboSelectedIndexChanged, AddressOf mctrlValue_OnComboSelectedIndexChanged
            AddHandler mctrlValue(i).OnNumericValueChanged, AddressOf mctrlValue_OnNumericValueChanged
            AddHandler mctrlValue(i).OnHelpButtonClicked, AddressOf mctrlValue_OnHelpButtonClicked
            AddHandler mctrlValue(i).OnUserClick, AddressOf mctrlValue_OnUserClick
        Next i

        ' Combo items are loaded only after every control has been bound, because SetComboItem
        ' indexes mctrlValue by the IDX constants.
        SetComboItem()

        Me.mfrmMdiMain = gfrmMdiMain

    End Sub

    ''' <summary>
    ''' コンボボックスのアイテムを設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetComboItem()
        Dim lstBase As New cSystemDef

        Dim strItems() As String

        ' Each item text starts with a code followed by a colon, and the display text after the
        ' colon depends on the OS language.
        If gintOsLanguage = OS_LANGUAGE.JPN Then
            strItems = {"0:専用プロトコル", "1:MODBUS(RTU)", "2:MODBUS(ASCII)"}
        Else
            strItems = {"0:ALRELIA protocol", "1:MODBUS protocol (RTU mode)", "2:MODBUS protocol (ASCII mode)"}
        End If

        mctrlValue(IDX_PRT).ComboValue = lstBase.ConvNarrow(strItems)


        If gintOsLanguage = OS_LANGUAGE.JPN Then
            strItems = {"N:無し", "b:有り"}
        Else
            strItems = {"N:BCC check nonexistent(settable for ALRELIA protocol)", _
                        "b:BCC check existent(settable for ALRELIA protocol)"}
        End If
        ' The format control holds four separate combos, filled by index in this order: 0 BCC, 1
        ' data length, 2 parity and 3 stop bit. The getter, setter and refresh code use the same
        ' order.
        mctrlValue(IDX_COM)(0) = lstBase.ConvNarrow(strItems)

        If gintOsLanguage = OS_LANGUAGE.JPN Then
            strItems = {"7:7ビット", "8:8ビット"}
        Else
            strItems = {"7:Data length 7 bits", _
                        "8:Data length 8 bits"}
        End If
        mctrlValue(IDX_COM)(1) = lstBase.ConvNarrow(strItems)

        If gintOsLanguage = OS_LANGUAGE.JPN Then
            strItems = {"N:なし", "o:奇数", "E:偶数"}
        Else
            strItems = {"N:Parity none", _
                        "o:Parity odd No.", _
                        "E:Parity even No."}
        End If
        mctrlValue(IDX_COM)(2) = lstBase.ConvNarrow(strItems)

        If gintOsLanguage = OS_LANGUAGE.JPN Then
            strItems = {"1:1ビット", "2:2ビット"}
        Else
            strItems = {"1:Stop bit length 1 bit", _
                        "2:Stop bit length 2 bits"}
        End If
        mctrlValue(IDX_COM)(3) = lstBase.ConvNarrow(strItems)

        ' The speed entries are written in kbps using the OS decimal symbol, so that under a
        ' locale with a comma the text reads " 9,6" and stays consistent with the Single value
        ' handled by IsComboSingleValue.
        strItems = {" 1" & gstrOsDecimalSymbol & "2: 1200bps", _
                    " 2" & gstrOsDecimalSymbol & "4: 2400bps", _
                    " 4" & gstrOsDecimalSymbol & "8: 4800bps", _
                    " 9" & gstrOsDecimalSymbol & "6: 9600bps", _
                    "19" & gstrOsDecimalSymbol & "2:19200bps", _
                    "38" & gstrOsDecimalSymbol & "4:38400bps"}
        mctrlValue(IDX_BPS).ComboValue = lstBase.ConvNarrow(strItems)

        If gintOsLanguage = OS_LANGUAGE.JPN Then
            strItems = {"0:書き込み禁止", _
                        "1:書き込み可", _
                        "2:同時昇温マスタ", _
                        "3:同時昇温スレーブ"}
        Else
            strItems = {"0:Write inhibit", _
                        "1:Writable", _
                        "2:Concurrent temperature ascent master", _
                        "3:Concurrent temperature ascent slave"}
        End If
        mctrlValue(IDX_MOD).ComboValue = lstBase.ConvNarrow(strItems)


    End Sub

#Region "Public Methodを定義します"

    ''' <summary>
    ''' コントロールの初期値を設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitDisplay()
        ' The display is reloaded from mclsLimitParam first, and then both function buttons are
        ' returned to their unchecked state.
        RefleshValue()

        ctrlFunction.btnAllBlindChange = False
        ctrlFunction.btnAllSelectChange = False

    End Sub

    ''' <summary>
    ''' 全項目を選択にします。
    ''' </summary>
    ''' <remarks></remarks>
    Public Function SetSelectAll() As Integer
        ' Every item is checked, including hidden ones and ones whose selection is disabled,
        ' unlike the all-select handler, which skips hidden items.
        For i As Integer = 0 To mctrlValue.Length - 1
            mctrlValue(i).IsSelectChecked = True
        Next

    End Function

    ''' <summary>
    ''' パラメータの選択と反映をします。
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <param name="intBlind"></param>
    ''' <param name="intExec"></param>
    ''' <remarks></remarks>
    Public Sub ParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer)
        Dim csBase As New cSystemDef
        Dim intRtnIndex As Integer

        Try
            ' Each block runs only for an item that is currently selected, and it uses
            ' IsSendCommandIndex to find where that command sits in the three received arrays.
            If mctrlValue(IDX_PRT).IsSelectChecked Then

                intRtnIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_PRT))

                mclsLimitParam.IdxPRT = CInt(strData(intRtnIndex)).ToString()
                mctrlValue(IDX_PRT).IsBlindChecked = csBase.ConvBoolean(intBlind(intRtnIndex))
                ' Selection is cleared when the matching intExec entry converts to True, so items
                ' that were run no longer stay selected.
                mctrlValue(IDX_PRT).IsSelectChecked = Not csBase.ConvBoolean(intExec(intRtnIndex))

            End If

            '---------------
            If mctrlValue(IDX_COM).IsSelectChecked Then

                intRtnIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_COM))

                ' After trimming, the four characters are BCC, data length, parity and stop bit,
                ' for example " b8N1" gives b, 8, N and 1. Text shorter than four characters makes
                ' Substring throw, which is handled by the Catch below.
                Dim strTemp As String = strData(intRtnIndex).Trim()

                mclsLimitParam.IdxCOM(0) = ConvertALRELIACharacter(strTemp.Substring(0, 1))  ' BCC
                mclsLimitParam.IdxCOM(1) = strTemp.Substring(1, 1) ' データ長
                mclsLimitParam.IdxCOM(2) = ConvertALRELIACharacter(strTemp.Substring(2, 1))  ' パリティ
                mclsLimitParam.IdxCOM(3) = strTemp.Substring(3, 1) ' ストップビット

                mctrlValue(IDX_COM).IsBlindChecked = csBase.ConvBoolean(intBlind(intRtnIndex))
                mctrlValue(IDX_COM).IsSelectChecked = Not csBase.ConvBoolean(intExec(intRtnIndex))

            End If

            '---------------
            If mctrlValue(IDX_BPS).IsSelectChecked Then

                intRtnIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_BPS))

                Dim strTemp As String = strData(intRtnIndex).Trim()

                ' The trimmed speed text is converted by ConvertALRELIABitRate before it is
                ' stored, so the same text form must be used here and in RefleshValue.
                mclsLimitParam.IdxBPS = ConvertALRELIABitRate(strTemp)

                mctrlValue(IDX_BPS).IsBlindChecked = csBase.ConvBoolean(intBlind(intRtnIndex))
                mctrlValue(IDX_BPS).IsSelectChecked = Not csBase.ConvBoolean(intExec(intRtnIndex))

            End If

            '---------------
            If mctrlValue(IDX_ADR).IsSelectChecked Then

                intRtnIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_ADR))

                mclsLimitParam.ValADR = CInt(strData(intRtnIndex))

                mctrlValue(IDX_ADR).IsBlindChecked = csBase.ConvBoolean(intBlind(intRtnIndex))
                mctrlValue(IDX_ADR).IsSelectChecked = Not csBase.ConvBoolean(intExec(intRtnIndex))

            End If

            '---------------
            If mctrlValue(IDX_AWT).IsSelectChecked Then

                intRtnIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_AWT))

                mclsLimitParam.ValAWT = CInt(strData(intRtnIndex))

                mctrlValue(IDX_AWT).IsBlindChecked = csBase.ConvBoolean(intBlind(intRtnIndex))
                mctrlValue(IDX_AWT).IsSelectChecked = Not csBase.ConvBoolean(intExec(intRtnIndex))


            End If

            '---------------
            If mctrlValue(IDX_MOD).IsSelectChecked Then

                intRtnIndex = mctrlMain.IsSendCommandIndex(mstrCommand(IDX_MOD))

                mclsLimitParam.IdxMOD = CInt(strData(intRtnIndex)).ToString()

                mctrlValue(IDX_MOD).IsBlindChecked = csBase.ConvBoolean(intBlind(intRtnIndex))
                mctrlValue(IDX_MOD).IsSelectChecked = Not csBase.ConvBoolean(intExec(intRtnIndex))

            End If

            ' The set-wide blind flag is read from the entry for command "017", which is not part
            ' of mstrCommand.
            intRtnIndex = mctrlMain.IsSendCommandIndex("017")

            ctrlBlind.IsBlindChecked = csBase.ConvBoolean(intBlind(intRtnIndex))

        Catch ex As Exception

            ' Any failure above, such as a missing index, a short string or text that is not
            ' numeric, stops the rest of the processing. Items handled before the failure keep
            ' their new values, and a message naming this form is shown.
            Dim strMsg As String
            Dim strTitle As String

            If gintOsLanguage = OS_LANGUAGE.JPN Then
                strMsg = "設定データが不正です。" & vbCrLf & _
                         "表示の更新ができません。" & vbCrLf & ex.Message & vbCrLf & Me.Name
                strTitle = "表示更新エラー"
            Else
                strMsg = "Configured data is incorrect. " & vbCrLf & _
                         "Unable to update display." & vbCrLf & ex.Message & vbCrLf & Me.Name
                strTitle = "Display update error"
            End If


            MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

#Region "Event処理を定義します"

    Private Sub fWnd200SEt17_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged

        ' This keeps the inner controls in step with the form's own Enabled state, and disabling
        ' the form also resets every send status to IDLE.
        ControlEnabled = Me.Enabled

    End Sub

    Private Sub fWnd200SEt17_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub fWnd200SEt17_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub fWnd200SEt17_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'FormのcaptionをgrpBaseからとってくる
        Me.Text = grpBase.Text

        ' The blind control gets set number 17, and the select-all menu handler compares menu
        ' captions against this number.
        ctrlBlind.SetNo = 17

    End Sub

    Private Sub fWnd200SEt17_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    Private Sub fWnd200SEt17_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        ' Any size change forces the form back to maximized.
        Me.WindowState = FormWindowState.Maximized

    End Sub

    Private Sub fWnd200SEt17_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        ' 表示状態にされたことを感知

        If CType(sender, fWnd200SEt17).Visible Then

            ' The display is refreshed each time the form becomes visible, so it shows whatever
            ' mclsLimitParam holds at that moment.
            RefleshValue()

        End If

    End Sub

    Private Sub ctrlFunction_OnBlindCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllBlindFunction_Click

        For i As Integer = 0 To mctrlValue.Length - 1
            ' Only items that are both visible and selectable get the new blind state, while the
            ' set-wide blind check is always updated.
            If mctrlValue(i).ControlVisible AndAlso mctrlValue(i).SelectEnabled Then
                mctrlValue(i).IsBlindChecked = blnChecked
            End If
        Next

        ctrlBlind.IsBlindChecked = blnChecked

    End Sub

    Private Sub ctrlFunction_OnSelectCheckedChanged(ByVal blnChecked As Boolean) Handles ctrlFunction.OnAllSelectFunction_Click

        ' This guard covers events raised before InitControl has filled the array.
        If mctrlValue Is Nothing Then
            Exit Sub
        End If

        For i As Integer = 0 To mctrlValue.Length - 1
            ' Hidden items are left as they are, and visible items that cannot be selected are
            ' forced to unchecked.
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
        Dim inIndex As Integer = Array.IndexOf(mstrCommand, strCommand)

        ' Commands that belong to other forms give -1 and are ignored.
        If inIndex >= 0 Then
            mctrlValue(inIndex).SendStatus = SEND_STATUS.GET_NG
        End If

    End Sub

    Private Sub mctrlMain_OnSetParamError(ByVal strCommand As String) Handles mctrlMain.OnSetParamError
        Dim inIndex As Integer = Array.IndexOf(mstrCommand, strCommand)

        If inIndex >= 0 Then
            mctrlValue(inIndex).SendStatus = SEND_STATUS.SET_NG
        End If

    End Sub

    Private Sub mctrlMain_OnParamSendComplete() Handles mctrlMain.OnParamSendComplete
        ' If any of format, speed or address was selected in the send, the resulting port settings
        ' are copied to the communication-settings child form so that it uses the new values.
        If Me.mctrlValue(IDX_COM).IsSelectChecked OrElse _
            Me.mctrlValue(IDX_BPS).IsSelectChecked OrElse _
            Me.mctrlValue(IDX_ADR).IsSelectChecked Then
            Dim frmComSettings As fWndComSettings = CType(gfrmMdiChild(fMdiMain.WndIndex.WND_C_PARAMSET), fWndComSettings)
            frmComSettings.SetCommSettings = Me.SetCommSettings
        End If

    End Sub

#End Region

    Private Sub mctrlValue_OnComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal intComboIndex As Integer, ByVal intSelectedIndex As Integer)

        ' Set by RefleshValue while it fills the controls, so that filling them does not write
        ' back into mclsLimitParam or trigger another refresh.
        If mblnRefleshFlg Then Exit Sub ' 画面更新中は、処理をしない

        Dim csBase As New cSystemDef
        Dim strControlName As String

        strControlName = CType(sender, uEditIfControl).Name

        If Not mclsLimitParam Is Nothing Then

            ' IsContorlNo turns the sender's name into a number that is compared with the IDX
            ' constants; the address and delay items have no combo work here.
            Select Case csBase.IsContorlNo(strControlName)
                Case IDX_PRT
                    mclsLimitParam.IdxPRT = mctrlValue(IDX_PRT).IsComboValueString
                Case IDX_COM

                    mclsLimitParam.IdxCOM(0) = mctrlValue(IDX_COM).IsComboValueString(0)
                    mclsLimitParam.IdxCOM(1) = mctrlValue(IDX_COM).IsComboValueString(1)
                    mclsLimitParam.IdxCOM(2) = mctrlValue(IDX_COM).IsComboValueString(2)
                    mclsLimitParam.IdxCOM(3) = mctrlValue(IDX_COM).IsComboValueString(3)
                Case IDX_BPS
                    mclsLimitParam.IdxBPS = mctrlValue(IDX_BPS).IsComboValueString
                Case IDX_ADR
                Case IDX_AWT
                Case IDX_MOD
                    mclsLimitParam.IdxMOD = mctrlValue(IDX_MOD).IsComboValueString
            End Select

            ' The refresh re-reads every item from mclsLimitParam, so the display follows whatever
            ' the limit object holds after the write.
            RefleshValue()

        End If
    End Sub


    Private Sub mctrlValue_OnNumericValueChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal decValue As Decimal)

        If mblnRefleshFlg Then Exit Sub ' 画面更新中は、処理をしない

        ' Commandを保持している場合は、スタートボタンを使用可能にする

        Dim csBase As New cSystemDef
        Dim strControlName As String

        strControlName = CType(sender, uEditIfControl).Name

        If Not mclsLimitParam Is Nothing Then

            ' Only address and delay write back their numeric value, and unlike the combo handler,
            ' no refresh follows.
            Select Case csBase.IsContorlNo(strControlName)
                Case IDX_PRT
                Case IDX_COM
                Case IDX_BPS
                Case IDX_ADR
                    mclsLimitParam.ValADR = mctrlValue(IDX_ADR).IsNumericValue
                Case IDX_AWT
                    mclsLimitParam.ValAWT = mctrlValue(IDX_AWT).IsNumericValue
                Case IDX_MOD
            End Select

        End If

    End Sub

    Private Sub mctrlValue_OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strName As String
        Dim intNo As Integer
        Dim intPageNo As Integer
        Dim intPoint As Integer

        strName = CType(sender, uEditIfControl).Name
        ' The item number comes from the last two characters of the control name, for example
        ' ctrlValue05 gives 5, so the controls must keep this naming.
        intNo = CInt(strName.Substring(strName.Length - 2, 2))

        intPageNo = &H40
        intPoint = &H0

        If intNo = 1 Then
            intPoint = &H12C
        End If
        If intNo = 2 Then
            intPoint = &H1F4
        End If
        If intNo = 5 Then
            intPoint = &H1F4
        End If

        ' Items 3 and above use the next page, for example item 5 opens page &H41 at point &H1F4,
        ' and item 0 opens page &H40 at point 0.
        If intNo >= 3 Then
            intPageNo += 1
        End If

        ' The help window is hidden before its page and scroll position are changed, and then it
        ' is shown again.
        gdlgHelp.Hide()
        gdlgHelp.PageNo = intPageNo
        gdlgHelp.ScrollPoint = intPoint
        gdlgHelp.Show()

    End Sub

    Private Sub mctrlValue_OnUserClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Moving focus to the panel takes it away from the item that was clicked.
        Me.pnlEditIf.Focus()

    End Sub

    Private Sub mfrmMdiMain_OnKeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged

        For i As Integer = 0 To mctrlValue.Length - 1

            ' A key-lock value of 1 turns KeyLockEnabled off, and any other value turns it on.
            If intKeyLoc = 1 Then
                mctrlValue(i).KeyLockEnabled = False
            Else
                mctrlValue(i).KeyLockEnabled = True

            End If

        Next

        Dim blnKeyLock As Boolean = CBool(IIf(intKeyLoc = 1, False, True))

        ctrlFunction.KeyLoc = blnKeyLock
        ' Unlike the other controls, the blind control receives the raw integer rather than a
        ' Boolean.
        ctrlBlind.KeyLoc = intKeyLoc

    End Sub

    Private Sub mfrmMdiMain_OnMenuCheckedStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuCheckedStatusChanged

        ' A caption match shows or hides one item, and EditIfVisebled is then given the whole
        ' array.
        Dim inIndex As Integer = Array.IndexOf(mstrCaption, strCaption)

        If inIndex >= 0 Then
            mctrlValue(inIndex).ControlVisible = blnChecked
            EditIfVisebled(mctrlValue)
        End If

    End Sub

    Private Sub mfrmMdiMain_OnMenuSelectAllStatusChanged(ByVal strCaption As String, ByVal blnChecked As Boolean) Handles mfrmMdiMain.OnMenuSelectAllStatusChanged
        ' Only events whose caption matches this form's set number 17, assigned in Load, change
        ' the all-select button.
        If strCaption = ctrlBlind.SetNo Then
            ctrlFunction.btnAllSelectChange = blnChecked
        End If

    End Sub

    ''' <summary>
    ''' 表示を更新します
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefleshValue()
        mblnRefleshFlg = True

        Dim csEditIfBase As cSystemDef.ITEM_INFO
        Dim hsValue As Hashtable

        ' The table is keyed by the strings in mstrCommand, and an item missing from it keeps its
        ' current control value.
        hsValue = mclsLimitParam.GetSEt17Param

        For i As Integer = 0 To mstrCommand.Length - 1
            If hsValue.Contains(mstrCommand(i)) Then

                csEditIfBase = CType(hsValue(mstrCommand(i)), cSystemDef.ITEM_INFO)

                Select Case i
                    Case IDX_PRT
                        mctrlValue(IDX_PRT).IsComboValueString(0) = csEditIfBase.EditValue.strIdx(0)
                    Case IDX_COM
                        mctrlValue(IDX_COM).IsComboValueString(0) = csEditIfBase.EditValue.strIdx(0)
                        mctrlValue(IDX_COM).IsComboValueString(1) = csEditIfBase.EditValue.strIdx(1)
                        mctrlValue(IDX_COM).IsComboValueString(2) = csEditIfBase.EditValue.strIdx(2)
                        mctrlValue(IDX_COM).IsComboValueString(3) = csEditIfBase.EditValue.strIdx(3)
                    Case IDX_BPS
                        ' The speed is stored as text and converted to Single, so it has to be in
                        ' the OS decimal format, for example "9.6".
                        mctrlValue(IDX_BPS).IsComboSingleValue = CSng(csEditIfBase.EditValue.strIdx(0))
                    Case IDX_ADR
                        ' Limits are applied before the value, so the new value is checked against
                        ' the new range.
                        mctrlValue(IDX_ADR).LimitParam = csEditIfBase.LimitParam
                        mctrlValue(IDX_ADR).IsNumericValue = csEditIfBase.EditValue.decParam
                    Case IDX_AWT
                        mctrlValue(IDX_AWT).LimitParam = csEditIfBase.LimitParam
                        mctrlValue(IDX_AWT).IsNumericValue = csEditIfBase.EditValue.decParam
                    Case IDX_MOD
                        mctrlValue(IDX_MOD).IsComboValueString(0) = csEditIfBase.EditValue.strIdx(0)
                End Select

            End If
        Next

        ' Clearing the flag re-enables the change handlers that were suppressed while the controls
        ' were being filled.
        mblnRefleshFlg = False

    End Sub

    Public Function IsSelected() As Boolean()
        ' The selection flags are returned in IDX order, one for each item, whether the item is
        ' visible or not.
        Dim rev As New System.Collections.Generic.List(Of Boolean)
        For i As Integer = 0 To mctrlValue.Length - 1
            rev.Add(mctrlValue(i).IsSelectChecked)
        Next
        Return rev.ToArray()
    End Function

End Class
