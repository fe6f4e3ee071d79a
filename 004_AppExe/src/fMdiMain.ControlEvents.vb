' Reacts to events raised by ctrlMain on the main MDI form and supplies two fixed string tables
' for the U8N parameter list. The AT-complete, AT-busy, communication-error and
' initialization-complete handlers each end by setting ControlEnabled to True. That re-enables
' pnlRadio, mnuBase, tspMain and every child form in mMemo.gfrmMdiChild. The three handlers that
' show a message pick Japanese or English text from mMemo.gintOsLanguage. The parameter-error
' handler uses mMemo.gintWorkType to choose which child forms to search for the failing command,
' and marks each matching mrdoFunc button lime. IsSendCaption and IsInitData200 each build a new
' 315-entry array on every call.
Option Strict Off
Option Explicit On
Imports SystemDef.SystemDefWrap

Partial Public Class fMdiMain
    Inherits Form

    '/* 定数宣言部                                                        */
    '***********************************************************************

#Region "プロパティ"
    ''' <summary>
    ''' Write-only switch that turns user input on or off for the whole main window in one
    ''' assignment. True and False run the same steps with opposite values: first pnlRadio, mnuBase
    ''' and tspMain, then each entry of mMemo.gfrmMdiChild from index 0 to Length - 1. An empty
    ''' array just skips the loop. A Nothing array or a Nothing entry raises NullReferenceException
    ''' partway through, and the controls set before that point keep their new state.
    ''' </summary>
    Public WriteOnly Property ControlEnabled() As Boolean
        Set(ByVal Value As Boolean)
            If Value = True Then
                '制御オフ_メニュー制御パネルコントロール操作有効
                pnlRadio.Enabled = True
                mnuBase.Enabled = True
                tspMain.Enabled = True
                ' The bound is read from the array each time the loop starts, so child forms
                ' present in mMemo.gfrmMdiChild at the moment of the assignment are the ones
                ' affected.
                For lngIndex = 0 To mMemo.gfrmMdiChild.Length - 1
                    ' Enabling or disabling a form also governs every control on it, because a
                    ' disabled WinForms container stops all of its children from taking input.
                    mMemo.gfrmMdiChild(lngIndex).Enabled = True
                Next
            Else
                '制御オンメニュー制御パネルコントロール操作無効
                pnlRadio.Enabled = False
                mnuBase.Enabled = False
                tspMain.Enabled = False
                ' Nothing here remembers the previous Enabled state of any control. A later
                ' assignment of True therefore re-enables every child form, including one that was
                ' disabled for some other reason.
                For lngIndex = 0 To mMemo.gfrmMdiChild.Length - 1
                    mMemo.gfrmMdiChild(lngIndex).Enabled = False
                Next
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Runs when ctrlMain reports the end of an AT command. Only intSw = 1 selects the started
    ''' text; any other value, for example 0, 2 or -1, selects the stopped text. The caption is the
    ''' same in both cases, and only the message changes.
    ''' </summary>
    Private Sub ctrlMain_OnAtCommandComplete(ByVal intSw As Integer) Handles ctrlMain.OnAtCommandComplete
        '******************************************************************
        '   処　理　概　要：AT応答完了イベント
        '   機能説明      ：自動チューニングボタンコマンド実行

        Dim strMsg As String
        Dim strCaption As String
        If intSw = 1 Then
            ' Only the JPN value of mMemo.gintOsLanguage gives Japanese text; every other language
            ' setting falls into the English branch. Changing a message therefore means editing
            ' both branches.
            If mMemo.gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then  '日本語表示
                strMsg = "AT起動しました。"
                strCaption = "オートチューニング"
            Else            '英語表示
                strMsg = "AT started."
                strCaption = "Auto-Tuning"
            End If
        Else
            If mMemo.gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then  '日本語表示
                strMsg = "AT停止しました。"
                strCaption = "オートチューニング"
            Else            '英語表示
                strMsg = "AT stopped."
                strCaption = "Auto-Tuning"
            End If
        End If
        ' MessageBox.Show is modal, so the next statement runs only after the user presses OK.
        ' Until then this handler has not set ControlEnabled back to True.
        MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        ' Placed after the message, so the panel, menu, toolbar and child forms come back only
        ' once the result has been acknowledged.
        ControlEnabled = True
    End Sub

    ''' <summary>
    ''' Raised while an AT command is still running. It only tells the user to end or stop AT first
    ''' and does not stop anything itself. After the message, ControlEnabled = True makes the window
    ''' accept input again.
    ''' </summary>
    Private Sub ctrlMain_OnAutoTuneExecute() Handles ctrlMain.OnAutoTuneExecute
        '******************************************************************
        '   処　理　概　要：ATコマンド実行中イベント
        '   機能説明      ：自動チューニングボタンコマンド実行中

        Dim strMsg As String
        Dim strCaption As String
        If mMemo.gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then  '日本語表示
            strMsg = "AT起動中の為、終了または停止してから行って下さい。"
            strCaption = "オートチューニング中"
        Else            '英語表示
            strMsg = "AT booting, exit or stop first."
            strCaption = "Auto-Tuning in progress"
        End If
        ' Modal like the other messages: the controls are re-enabled only after OK is pressed.
        MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        '操作制御
        ControlEnabled = True
    End Sub

    ''' <summary>
    ''' Handles a communication failure without showing any message. It calls ctrlMain.ExecCancel,
    ''' empties the status-bar progress bar and then re-enables the controls.
    ''' </summary>
    Private Sub ctrlMain_OnCommunicationError() Handles ctrlMain.OnCommunicationError
        '******************************************************************
        '   処　理　概　要：通信エラー発生イベント
        '   機能説明      ：通信エラーメッセージボックス表示

        Dim target As ToolStripProgressBar

        ' ExecCancel runs before the progress bar is touched and before ControlEnabled is set, so
        ' input returns only after ctrlMain has been called to cancel.
        ctrlMain.ExecCancel()

        'プログレスバーの初期化
        target = DirectCast(stbMain.Items("prgStatus"), ToolStripProgressBar)
        ' The item keyed "prgStatus" must exist in stbMain and be a ToolStripProgressBar. A
        ' missing key leaves target as Nothing and fails here, and another item type makes
        ' DirectCast throw. Minimum, Maximum and Value are then set to 0 in that order. Value must
        ' lie between Minimum and Maximum, so with both at 0 the only legal Value is 0. For
        ' example, a bar at Value 40 in 0..100 ends as 0..0 with Value 0.
        target.Minimum = 0
        target.Maximum = 0
        target.Value = 0

        '操作制御
        ControlEnabled = True
    End Sub

    ''' <summary>
    ''' Highlights the function button whose child form owns the command that failed. For each
    ''' checked slot n, mMemo.gfrmMdiChild(n) is cast to its expected form type and its
    ''' CommandString array is searched. A hit (index 0 or more) paints mrdoFunc(n) lime. The same
    ''' number indexes both the form and the button, so the two arrays must stay in step. Every slot
    ''' is checked independently, so a command listed in two forms colours both buttons. Nothing
    ''' here clears a lime colour set earlier.
    ''' </summary>
    Private Sub mctrlMain_OnGetParamError(ByVal strCommand As String) Handles ctrlMain.OnGetParamError
        '******************************************************************
        '   処　理　概　要：パラメータ取得エラー発生イベント
        '   機能説明      ：パラメータエラー時、対象ボタンの背景色を変更

        If mMemo.gintWorkType = 0 Then
            ' Work type 0 checks slots 2 to 21 and 23 to 25. Slots 0, 1 and 22 are not searched,
            ' so a command found only there changes no button.
            Dim intIndex As Integer
            ' Each CType needs the slot to hold that form type or a subclass. Any other form
            ' throws InvalidCastException and stops the remaining checks. A Nothing slot passes
            ' the cast but fails when CommandString is read.
            Dim Index00 As fWnd200SEt01 = CType(mMemo.gfrmMdiChild(2), fWnd200SEt01)
            ' Worked example: if CommandString were {"A","B","C"} and strCommand is "C", IndexOf
            ' returns 2 and the button is coloured; for "D" it returns -1 and nothing changes. The
            ' comparison is an exact, case-sensitive string match, and a Nothing CommandString
            ' throws ArgumentNullException.
            intIndex = Array.IndexOf(Index00.CommandString, strCommand)
            ' Lime is assigned whether or not the button already has it, so a repeated error for
            ' the same command leaves the colour unchanged.
            If intIndex >= 0 Then mrdoFunc(2).BackColor = Color.Lime

            Dim Index01 As fWnd200SEt02 = CType(mMemo.gfrmMdiChild(3), fWnd200SEt02)
            intIndex = Array.IndexOf(Index01.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(3).BackColor = Color.Lime

            Dim Index02 As fWnd200SEt03 = CType(mMemo.gfrmMdiChild(4), fWnd200SEt03)
            intIndex = Array.IndexOf(Index02.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(4).BackColor = Color.Lime

            Dim Index03 As fWnd200SEt04 = CType(mMemo.gfrmMdiChild(5), fWnd200SEt04)
            intIndex = Array.IndexOf(Index03.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(5).BackColor = Color.Lime

            Dim Index04 As fWnd200SEt05 = CType(mMemo.gfrmMdiChild(6), fWnd200SEt05)
            intIndex = Array.IndexOf(Index04.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(6).BackColor = Color.Lime

            ' Slots 6 and 7 share the type fWnd200SEt05, as slots 8 to 12 share fWnd200SEt07. The
            ' form type alone does not identify a slot; the index does.
            Dim Index05 As fWnd200SEt05 = CType(mMemo.gfrmMdiChild(7), fWnd200SEt05)
            intIndex = Array.IndexOf(Index05.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(7).BackColor = Color.Lime

            Dim Index06 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(8), fWnd200SEt07)
            intIndex = Array.IndexOf(Index06.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(8).BackColor = Color.Lime

            Dim Index07 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(9), fWnd200SEt07)
            intIndex = Array.IndexOf(Index07.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(9).BackColor = Color.Lime

            Dim Index08 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(10), fWnd200SEt07)
            intIndex = Array.IndexOf(Index08.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(10).BackColor = Color.Lime

            Dim Index09 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(11), fWnd200SEt07)
            intIndex = Array.IndexOf(Index09.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(11).BackColor = Color.Lime

            Dim Index10 As fWnd200SEt07 = CType(mMemo.gfrmMdiChild(12), fWnd200SEt07)
            intIndex = Array.IndexOf(Index10.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(12).BackColor = Color.Lime

            Dim Index11 As fWnd200SEt12 = CType(mMemo.gfrmMdiChild(13), fWnd200SEt12)
            intIndex = Array.IndexOf(Index11.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(13).BackColor = Color.Lime

            Dim Index12 As fWnd200SEt13 = CType(mMemo.gfrmMdiChild(14), fWnd200SEt13)
            intIndex = Array.IndexOf(Index12.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(14).BackColor = Color.Lime

            ' Slots 15 to 17 all hold fWnd200SEt14.
            Dim Index13 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(15), fWnd200SEt14)
            intIndex = Array.IndexOf(Index13.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(15).BackColor = Color.Lime

            Dim Index14 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(16), fWnd200SEt14)
            intIndex = Array.IndexOf(Index14.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(16).BackColor = Color.Lime

            Dim Index15 As fWnd200SEt14 = CType(mMemo.gfrmMdiChild(17), fWnd200SEt14)
            intIndex = Array.IndexOf(Index15.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(17).BackColor = Color.Lime

            Dim Index16 As fWnd200SEt17 = CType(mMemo.gfrmMdiChild(18), fWnd200SEt17)
            intIndex = Array.IndexOf(Index16.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(18).BackColor = Color.Lime

            ' The variables are named out of order here (Index18 before Index17). Each block uses
            ' only its own variable, so slot 19 is checked as fWnd200SEt18 and slot 20 as
            ' fWnd200SEt19.
            Dim Index18 As fWnd200SEt18 = CType(mMemo.gfrmMdiChild(19), fWnd200SEt18)
            intIndex = Array.IndexOf(Index18.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(19).BackColor = Color.Lime

            Dim Index17 As fWnd200SEt19 = CType(mMemo.gfrmMdiChild(20), fWnd200SEt19)
            intIndex = Array.IndexOf(Index17.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(20).BackColor = Color.Lime

            Dim Index19 As fWnd200SEt20 = CType(mMemo.gfrmMdiChild(21), fWnd200SEt20)
            intIndex = Array.IndexOf(Index19.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(21).BackColor = Color.Lime

            ' The checks jump from slot 21 to slot 23, and the button index jumps with them.
            Dim Index20 As fWnd200SEt21 = CType(mMemo.gfrmMdiChild(23), fWnd200SEt21)
            intIndex = Array.IndexOf(Index20.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(23).BackColor = Color.Lime

            Dim Index21 As fWnd200SEt22 = CType(mMemo.gfrmMdiChild(24), fWnd200SEt22)
            intIndex = Array.IndexOf(Index21.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(24).BackColor = Color.Lime

            Dim Index22 As fWnd200SEt23 = CType(mMemo.gfrmMdiChild(25), fWnd200SEt23)
            intIndex = Array.IndexOf(Index22.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(25).BackColor = Color.Lime

        ElseIf mMemo.gintWorkType = 1 Then
            ' Work type 1 checks slots 1 to 7 with the fWnd04SpSEt forms, and slot 0 is not
            ' searched. Any work type other than 0 or 1 leaves every button unchanged.
            Dim intIndex As Integer
            Dim Index00 As fWnd04SpSEt00 = CType(mMemo.gfrmMdiChild(1), fWnd04SpSEt00)
            intIndex = Array.IndexOf(Index00.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(1).BackColor = Color.Lime

            Dim Index01 As fWnd04SpSEt01 = CType(mMemo.gfrmMdiChild(2), fWnd04SpSEt01)
            intIndex = Array.IndexOf(Index01.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(2).BackColor = Color.Lime

            Dim Index02 As fWnd04SpSEt02 = CType(mMemo.gfrmMdiChild(3), fWnd04SpSEt02)
            intIndex = Array.IndexOf(Index02.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(3).BackColor = Color.Lime

            Dim Index03 As fWnd04SpSEt03 = CType(mMemo.gfrmMdiChild(4), fWnd04SpSEt03)
            intIndex = Array.IndexOf(Index03.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(4).BackColor = Color.Lime

            ' Slots 4 and 5 both hold fWnd04SpSEt03.
            Dim Index04 As fWnd04SpSEt03 = CType(mMemo.gfrmMdiChild(5), fWnd04SpSEt03)
            intIndex = Array.IndexOf(Index04.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(5).BackColor = Color.Lime

            Dim Index05 As fWnd04SpSEt06 = CType(mMemo.gfrmMdiChild(6), fWnd04SpSEt06)
            intIndex = Array.IndexOf(Index05.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(6).BackColor = Color.Lime

            Dim Index06 As fWnd04SpSEt07 = CType(mMemo.gfrmMdiChild(7), fWnd04SpSEt07)
            intIndex = Array.IndexOf(Index06.CommandString, strCommand)
            If intIndex >= 0 Then mrdoFunc(7).BackColor = Color.Lime
        End If
    End Sub

    ''' <summary>
    ''' Confirms the end of product initialization, then re-enables the controls in the same order
    ''' as the AT handlers. The controls return only after OK has been pressed on the modal message.
    ''' </summary>
    Private Sub ctrlMain_OnInitWorkComplete() Handles ctrlMain.OnInitWorkComplete
        '******************************************************************
        '   処　理　概　要：初期化完了イベント
        '   機能説明      ：初期処理完了メッセージボックス表示

        Dim strMsg As String
        Dim strCaption As String
        If mMemo.gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then  '日本語表示
            strMsg = "製品初期化が完了しました。"
            strCaption = "製品初期化"
        Else            '英語表示
            strMsg = "Product initialization completed."
            strCaption = "Product initialization"
        End If
        MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        '操作制御
        ControlEnabled = True
    End Sub

#Region "Is Method"
    'U8N用ラベル
    Private Function IsSendCaption() As String()
        '******************************************************************
        '   処　理　概　要：U8N用名称 項目設定
        '   機能説明      ：受信ボタン、送信ボタン、パラメータ送信ボタンの名称を
        '               ：取得する。
        '   返　　　値    ：名称の可変長配列

        Dim strCaption() As String

        ' Builds the caption table only for work type TTM200. ReDim strCaption(314) creates 315
        ' slots, indices 0 to 314, and every slot is filled with a fixed string below. ReDim
        ' without Preserve makes a new array on every call, so a change a caller makes to one
        ' result does not reach the next call.
        If mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            '機能名称 315個
            ReDim strCaption(314)
            ' Position is the only key into this table. Inserting an entry shifts every later
            ' caption by one and also needs the ReDim bound raised; with bound 314, an assignment
            ' to strCaption(315) throws IndexOutOfRangeException.
            strCaption(0) = "bANK"
            strCaption(1) = "INP1"
            strCaption(2) = "C/F1"
            strCaption(3) = "dP1"

            strCaption(4) = "INP2"
            strCaption(5) = "SLH"
            strCaption(6) = "SLL"
            strCaption(7) = "SV"

            strCaption(8) = "FSH1"
            strCaption(9) = "FSL1"
            strCaption(10) = "FSH2"
            strCaption(11) = "FSL2"

            strCaption(12) = "o1F"
            strCaption(13) = "tRH1"
            strCaption(14) = "tRL1"
            strCaption(15) = "o2F"

            strCaption(16) = "tRH2"
            strCaption(17) = "tRL2"
            strCaption(18) = "o3F"
            strCaption(19) = "o4F"

            strCaption(20) = "o5F"
            strCaption(21) = "o6F"
            strCaption(22) = "o7F"
            strCaption(23) = "CNt"

            strCaption(24) = "Md"
            strCaption(25) = "MLH1"
            strCaption(26) = "MLL1"
            strCaption(27) = "MLH2"

            strCaption(28) = "MLL2"
            strCaption(29) = "tUN"
            strCaption(30) = "tYP"
            strCaption(31) = "PVF1"

            strCaption(32) = "PVG1"
            strCaption(33) = "PVS1"
            strCaption(34) = "PX1"
            strCaption(35) = "PX2"

            strCaption(36) = "PY1"
            strCaption(37) = "PY2"
            strCaption(38) = "PdF1"
            strCaption(39) = "PVG2"

            strCaption(40) = "PVS2"
            strCaption(41) = "PdF2"
            strCaption(42) = "LR"
            strCaption(43) = "FU1"

            strCaption(44) = "FU2"
            strCaption(45) = "FU3"
            strCaption(46) = "FU4"
            strCaption(47) = "FU5"

            strCaption(48) = "LoC"
            strCaption(49) = "bANKH"
            strCaption(50) = "bMd"
            strCaption(51) = "dIR"

            strCaption(52) = "MV1"
            strCaption(53) = "MV1G"
            strCaption(54) = "AtG"
            strCaption(55) = "AtC"

            strCaption(56) = "At"
            strCaption(57) = "P1"
            strCaption(58) = "I"
            strCaption(59) = "d"

            strCaption(60) = "t1"
            strCaption(61) = "ARW"
            strCaption(62) = "oU1"
            strCaption(63) = "od1"

            strCaption(64) = "FAL1"
            strCaption(65) = "LoP1"
            strCaption(66) = "CMod"
            strCaption(67) = "C1"
            strCaption(68) = "CP1"

            strCaption(69) = "MV2"
            strCaption(70) = "MV2G"
            strCaption(71) = "P2"
            strCaption(72) = "t2"

            strCaption(73) = "oU2"
            strCaption(74) = "od2"
            strCaption(75) = "FAL2"
            strCaption(76) = "LoP2"

            strCaption(77) = "C2"
            strCaption(78) = "CP2"
            strCaption(79) = "Pbb"
            strCaption(80) = "db"

            strCaption(81) = "RMP"
            strCaption(82) = "VLt"
            strCaption(83) = "Vdb"
            strCaption(84) = "ASP"

            strCaption(85) = "SFM"
            strCaption(86) = "SFt"
            strCaption(87) = "Fdt1"
            strCaption(88) = "Ndt1"

            strCaption(89) = "Fdt2"
            strCaption(90) = "Ndt2"
            strCaption(91) = "tS1"
            strCaption(92) = "MS1"

            strCaption(93) = "PS1"
            strCaption(94) = "tS2"
            strCaption(95) = "MS2"
            strCaption(96) = "PS2"

            ' The E1 and E2 blocks hold ten entries each, because they end in tRN1 and tRN2. E3 to
            ' E7 hold nine each, so from E3 on, block k starts at 117 + 9 × (k − 3); for example,
            ' E5F1 is at 135.
            strCaption(97) = "E1F1"
            strCaption(98) = "E1H"
            strCaption(99) = "E1L"
            strCaption(100) = "E1C"

            strCaption(101) = "E1t"
            strCaption(102) = "E1F2"
            strCaption(103) = "E1F3"
            strCaption(104) = "E1F4"

            strCaption(105) = "E1P"
            strCaption(106) = "tRN1"
            strCaption(107) = "E2F1"
            strCaption(108) = "E2H"

            strCaption(109) = "E2L"
            strCaption(110) = "E2C"
            strCaption(111) = "E2t"
            strCaption(112) = "E2F2"

            strCaption(113) = "E2F3"
            strCaption(114) = "E2F4"
            strCaption(115) = "E2P"
            strCaption(116) = "tRN2"

            strCaption(117) = "E3F1"
            strCaption(118) = "E3H"
            strCaption(119) = "E3L"
            strCaption(120) = "E3C"

            strCaption(121) = "E3t"
            strCaption(122) = "E3F2"
            strCaption(123) = "E3F3"
            strCaption(124) = "E3F4"

            strCaption(125) = "E3P"
            strCaption(126) = "E4F1"
            strCaption(127) = "E4H"
            strCaption(128) = "E4L"

            strCaption(129) = "E4C"
            strCaption(130) = "E4t"
            strCaption(131) = "E4F2"
            strCaption(132) = "E4F3"

            strCaption(133) = "E4F4"
            strCaption(134) = "E4P"
            strCaption(135) = "E5F1"
            strCaption(136) = "E5H"

            strCaption(137) = "E5L"
            strCaption(138) = "E5C"
            strCaption(139) = "E5t"
            strCaption(140) = "E5F2"

            strCaption(141) = "E5F3"
            strCaption(142) = "E5F4"
            strCaption(143) = "E5P"
            strCaption(144) = "E6F1"

            strCaption(145) = "E6H"
            strCaption(146) = "E6L"
            strCaption(147) = "E6C"
            strCaption(148) = "E6t"

            strCaption(149) = "E6F2"
            strCaption(150) = "E6F3"
            strCaption(151) = "E6F4"
            strCaption(152) = "E6P"

            strCaption(153) = "E7F1"
            strCaption(154) = "E7H"
            strCaption(155) = "E7L"
            strCaption(156) = "E7C"

            strCaption(157) = "E7t"
            strCaption(158) = "E7F2"
            strCaption(159) = "E7F3"
            strCaption(160) = "E7F4"

            strCaption(161) = "E7P"
            strCaption(162) = "CI1"
            strCaption(163) = "CM1"
            strCaption(164) = "Ct1"

            strCaption(165) = "CI2"
            strCaption(166) = "CM2"
            strCaption(167) = "Ct2"
            strCaption(168) = "dIF"

            strCaption(169) = "dIP"
            ' The set tMF, H/M, tSV, oNt, oFt, RUN, tIA repeats for 1 to 3 with a stride of 7. Set
            ' k starts at 170 + 7 × (k − 1), so tMF3 is at 184.
            strCaption(170) = "tMF1"
            strCaption(171) = "H/M1"
            strCaption(172) = "tSV1"

            strCaption(173) = "oNt1"
            strCaption(174) = "oFt1"
            strCaption(175) = "RUN1"
            strCaption(176) = "tIA1"

            strCaption(177) = "tMF2"
            strCaption(178) = "H/M2"
            strCaption(179) = "tSV2"
            strCaption(180) = "oNt2"

            strCaption(181) = "oFt2"
            strCaption(182) = "RUN2"
            strCaption(183) = "tIA2"
            strCaption(184) = "tMF3"

            strCaption(185) = "H/M3"
            strCaption(186) = "tSV3"
            strCaption(187) = "oNt3"
            strCaption(188) = "oFt3"

            strCaption(189) = "RUN3"
            strCaption(190) = "tIA3"
            strCaption(191) = "PRt"
            strCaption(192) = "CoM"

            strCaption(193) = "bPS"
            strCaption(194) = "AdR"
            strCaption(195) = "AWt"
            strCaption(196) = "Mod"

            strCaption(197) = "PASS"
            strCaption(198) = "NdSP"
            strCaption(199) = "E1dSP"
            strCaption(200) = "E2dSP"

            strCaption(201) = "E3dSP"
            strCaption(202) = "E4dSP"
            strCaption(203) = "bLd"
            strCaption(204) = "bKUP"

            strCaption(205) = "RESEt"
            strCaption(206) = "AdSL"
            strCaption(207) = "AdSM"
            strCaption(208) = "AdSH"

            strCaption(209) = "PVC"
            ' PRI01 to PRI16 occupy 210 to 225, and bNK01 to bNK16 occupy 226 to 241. Entry k of
            ' each run is at 209 + k and 225 + k respectively.
            strCaption(210) = "PRI01"
            strCaption(211) = "PRI02"
            strCaption(212) = "PRI03"

            strCaption(213) = "PRI04"
            strCaption(214) = "PRI05"
            strCaption(215) = "PRI06"
            strCaption(216) = "PRI07"

            strCaption(217) = "PRI08"
            strCaption(218) = "PRI09"
            strCaption(219) = "PRI10"
            strCaption(220) = "PRI11"

            strCaption(221) = "PRI12"
            strCaption(222) = "PRI13"
            strCaption(223) = "PRI14"
            strCaption(224) = "PRI15"

            strCaption(225) = "PRI16"
            strCaption(226) = "bNK01"
            strCaption(227) = "bNK02"
            strCaption(228) = "bNK03"

            strCaption(229) = "bNK04"
            strCaption(230) = "bNK05"
            strCaption(231) = "bNK06"
            strCaption(232) = "bNK07"

            strCaption(233) = "bNK08"
            strCaption(234) = "bNK09"
            strCaption(235) = "bNK10"
            strCaption(236) = "bNK11"

            strCaption(237) = "bNK12"
            strCaption(238) = "bNK13"
            strCaption(239) = "bNK14"
            strCaption(240) = "bNK15"

            strCaption(241) = "bNK16"
            ' Entries 242 to 264 are the strings "001" to "023". They are kept as text, so the
            ' leading zeros stay.
            strCaption(242) = "001"
            strCaption(243) = "002"
            strCaption(244) = "003"

            strCaption(245) = "004"
            strCaption(246) = "005"
            strCaption(247) = "006"
            strCaption(248) = "007"

            strCaption(249) = "008"
            strCaption(250) = "009"
            strCaption(251) = "010"
            strCaption(252) = "011"

            strCaption(253) = "012"
            strCaption(254) = "013"
            strCaption(255) = "014"
            strCaption(256) = "015"

            strCaption(257) = "016"
            strCaption(258) = "017"
            strCaption(259) = "018"
            strCaption(260) = "019"

            strCaption(261) = "020"
            strCaption(262) = "021"
            strCaption(263) = "022"
            strCaption(264) = "023"
            strCaption(265) = "C/P"

            strCaption(266) = "PGMd"
            strCaption(267) = "PoC"
            strCaption(268) = "H/MP"
            strCaption(269) = "WAIt"
            strCaption(270) = "StEPN"
            strCaption(271) = "StRSt"
            strCaption(272) = "ENdSt"
            strCaption(273) = "RUNP"
            ' Entries 274 to 297 repeat the three captions St?bK, SV? and TIM? for steps 1 to 8.
            ' Step k starts at 274 + 3 × (k − 1); for example, step 3 fills 280 ("St3bK"), 281 and
            ' 282.
            strCaption(274) = "St1bK"
            strCaption(275) = "SV1"
            strCaption(276) = "TIM1"
            strCaption(277) = "St2bK"
            strCaption(278) = "SV2"
            strCaption(279) = "TIM2"
            strCaption(280) = "St3bK"
            strCaption(281) = "SV3"
            strCaption(282) = "TIM3"
            strCaption(283) = "St4bK"
            strCaption(284) = "SV4"
            strCaption(285) = "TIM4"
            strCaption(286) = "St5bK"
            strCaption(287) = "SV5"
            strCaption(288) = "TIM5"
            strCaption(289) = "St6bK"
            strCaption(290) = "SV6"
            strCaption(291) = "TIM6"
            strCaption(292) = "St7bK"
            strCaption(293) = "SV7"
            strCaption(294) = "TIM7"
            strCaption(295) = "St8bK"
            strCaption(296) = "SV8"
            strCaption(297) = "TIM8"
            strCaption(298) = "BAF"
            strCaption(299) = "BAS"
            ' PM1 to PM7 fill 300 to 306.
            strCaption(300) = "PM1"
            strCaption(301) = "PM2"
            strCaption(302) = "PM3"
            strCaption(303) = "PM4"
            strCaption(304) = "PM5"
            strCaption(305) = "PM6"
            strCaption(306) = "PM7"
            strCaption(307) = "ASC"
            strCaption(308) = "PV1"
            strCaption(309) = "TB1"
            strCaption(310) = "TB2"
            strCaption(311) = "TB3"
            strCaption(312) = "STS"
            strCaption(313) = "STM"
            ' PRM at 314 is the last slot that ReDim strCaption(314) allows.
            strCaption(314) = "PRM"

        Else
            ' For any other work type the result is Nothing rather than an empty array. A caller
            ' must test for Nothing before reading Length or indexing.
            strCaption = Nothing
        End If

        Return strCaption
    End Function

    'U8N用初期データ
    Private Function IsInitData200() As String()
        '******************************************************************
        '   処　理　概　要：U8N用初期データ 項目設定
        '   機能説明      ：各パラメータの初期データを取得する。
        '   返　　　値    ：初期データの配列

        Dim strResult As New System.Collections.Generic.List(Of String)

        ' Builds the initial-data list by appending 315 strings in a fixed order. The position of
        ' each value is set only by how many Add calls come before it, so inserting or removing
        ' one Add shifts every later value. Unlike IsSendCaption, there is no work-type check and
        ' Nothing is never returned.
        strResult.Add("00000")      ' -- インデックス[0]
        strResult.Add("00000")      ' -- インデックス[1]
        strResult.Add("00000")      ' -- インデックス[2]
        strResult.Add("00000")      ' -- " DP" (the labels [3] to [47] below are one less than the index)
        strResult.Add("00018")      ' -- インデックス[3]
        strResult.Add("01200")      ' -- インデックス[4]
        strResult.Add("00000")      ' -- インデックス[5]
        strResult.Add("00000")      ' -- インデックス[6]
        strResult.Add("10000")      ' -- インデックス[7]
        ' This value is six characters with a minus sign, unlike the five-character zero-padded
        ' strings around it. By count it sits at position 9.
        strResult.Add("-10000")     ' -- インデックス[8]
        strResult.Add("01200")      ' -- インデックス[9]
        strResult.Add("00000")      ' -- インデックス[10]
        strResult.Add("00000")      ' -- インデックス[11]
        strResult.Add("01200")      ' -- インデックス[12]
        strResult.Add("00000")      ' -- インデックス[13]
        strResult.Add("00002")      ' -- インデックス[14]
        strResult.Add("01200")      ' -- インデックス[15]
        strResult.Add("00000")      ' -- インデックス[16]
        strResult.Add("00002")      ' -- インデックス[17]
        strResult.Add("00002")      ' -- インデックス[18]
        strResult.Add("00002")      ' -- インデックス[19]
        strResult.Add("00002")      ' -- インデックス[20]
        strResult.Add("00002")      ' -- インデックス[21]
        strResult.Add("00001")      ' -- インデックス[22]
        strResult.Add("00000")      ' -- インデックス[23]
        strResult.Add("01000")      ' -- インデックス[24]
        strResult.Add("00000")      ' -- インデックス[25]
        strResult.Add("01000")      ' -- インデックス[26]
        strResult.Add("00000")      ' -- インデックス[27]
        strResult.Add("00001")      ' -- インデックス[28]
        strResult.Add("00001")      ' -- インデックス[29]
        strResult.Add("00000")      ' -- インデックス[30]
        strResult.Add("01000")      ' -- インデックス[31]
        strResult.Add("00000")      ' -- インデックス[32]
        strResult.Add("00000")      ' -- インデックス[33]
        strResult.Add("01200")      ' -- インデックス[34]
        strResult.Add("00000")      ' -- インデックス[35]
        strResult.Add("01200")      ' -- インデックス[36]
        strResult.Add("00000")      ' -- インデックス[37]
        strResult.Add("01000")      ' -- インデックス[38]
        strResult.Add("00000")      ' -- インデックス[39]
        strResult.Add("00000")      ' -- インデックス[40]
        strResult.Add("00000")      ' -- インデックス[41]
        strResult.Add("00000")      ' -- インデックス[42]
        strResult.Add("00000")      ' -- インデックス[43]
        strResult.Add("00000")      ' -- インデックス[44]
        strResult.Add("00000")      ' -- インデックス[45]
        strResult.Add("00000")      ' -- インデックス[46]
        ' This Add is position 48 under the [47] label. The next Add, labelled [49], is position
        ' 49, so no value carries a [48] label. From there on, each label equals its position up
        ' to [314].
        strResult.Add("00000")      ' -- インデックス[47]
        strResult.Add("00007")      ' -- インデックス[49]
        strResult.Add("00001")      ' -- インデックス[50]
        strResult.Add("00000")      ' -- インデックス[51]
        strResult.Add("00000")      ' -- インデックス[52]
        strResult.Add("01000")      ' -- インデックス[53]
        strResult.Add("00010")      ' -- インデックス[54]
        strResult.Add("00002")      ' -- インデックス[55]
        strResult.Add("00000")      ' -- インデックス[56]
        strResult.Add("00030")      ' -- インデックス[57]
        strResult.Add("00000")      ' -- インデックス[58]
        strResult.Add("00000")      ' -- インデックス[59]
        strResult.Add("00200")      ' -- インデックス[60]
        strResult.Add("01100")      ' -- インデックス[61]
        strResult.Add("00000")      ' -- インデックス[62]
        strResult.Add("00000")      ' -- インデックス[63]
        strResult.Add("00000")      ' -- インデックス[64]
        strResult.Add("00000")      ' -- インデックス[65]
        strResult.Add("00000")      ' -- インデックス[66]
        strResult.Add("00001")      ' -- インデックス[67]
        strResult.Add("00000")      ' -- インデックス[68]
        strResult.Add("00000")      ' -- インデックス[69]
        strResult.Add("01000")      ' -- インデックス[70]
        strResult.Add("00100")      ' -- インデックス[71]
        strResult.Add("00200")      ' -- インデックス[72]
        strResult.Add("00000")      ' -- インデックス[73]
        strResult.Add("00000")      ' -- インデックス[74]
        strResult.Add("00000")      ' -- インデックス[75]
        strResult.Add("00000")      ' -- インデックス[76]
        strResult.Add("00001")      ' -- インデックス[77]
        strResult.Add("00000")      ' -- インデックス[78]
        strResult.Add("00000")      ' -- インデックス[79]
        strResult.Add("00000")      ' -- インデックス[80]
        strResult.Add("00000")      ' -- インデックス[81]
        strResult.Add("00030")      ' -- インデックス[82]
        strResult.Add("00010")      ' -- インデックス[83]
        strResult.Add("00500")      ' -- インデックス[84]
        strResult.Add("01000")      ' -- インデックス[85]
        strResult.Add("00000")      ' -- インデックス[86]
        strResult.Add("00000")      ' -- インデックス[87]
        strResult.Add("00000")      ' -- インデックス[88]
        strResult.Add("00000")      ' -- インデックス[89]
        strResult.Add("00000")      ' -- インデックス[90]
        strResult.Add("00000")      ' -- インデックス[91]
        strResult.Add("01000")      ' -- インデックス[92]
        strResult.Add("00000")      ' -- インデックス[93]
        strResult.Add("00000")      ' -- インデックス[94]
        strResult.Add("01000")      ' -- インデックス[95]
        strResult.Add("00000")      ' -- インデックス[96]
        strResult.Add("00000")      ' -- インデックス[97]
        strResult.Add("00000")      ' -- インデックス[98]
        strResult.Add("00000")      ' -- インデックス[99]
        strResult.Add("00000")      ' -- インデックス[100]
        strResult.Add("00000")      ' -- インデックス[101]
        strResult.Add("00000")      ' -- インデックス[102]
        strResult.Add("00000")      ' -- インデックス[103]
        strResult.Add("00000")      ' -- インデックス[104]
        strResult.Add("00000")      ' -- インデックス[105]
        strResult.Add("00001")      ' -- インデックス[106]
        strResult.Add("00000")      ' -- インデックス[107]
        strResult.Add("00000")      ' -- インデックス[108]
        strResult.Add("00000")      ' -- インデックス[109]
        strResult.Add("00000")      ' -- インデックス[110]
        strResult.Add("00000")      ' -- インデックス[111]
        strResult.Add("00000")      ' -- インデックス[112]
        strResult.Add("00000")      ' -- インデックス[113]
        strResult.Add("00000")      ' -- インデックス[114]
        strResult.Add("00000")      ' -- インデックス[115]
        strResult.Add("00001")      ' -- インデックス[116]
        strResult.Add("00000")      ' -- インデックス[117]
        strResult.Add("00000")      ' -- インデックス[118]
        strResult.Add("00000")      ' -- インデックス[119]
        strResult.Add("00000")      ' -- インデックス[120]
        strResult.Add("00000")      ' -- インデックス[121]
        strResult.Add("00000")      ' -- インデックス[122]
        strResult.Add("00000")      ' -- インデックス[123]
        strResult.Add("00000")      ' -- インデックス[124]
        strResult.Add("00000")      ' -- インデックス[125]
        strResult.Add("00000")      ' -- インデックス[126]
        strResult.Add("00000")      ' -- インデックス[127]
        strResult.Add("00000")      ' -- インデックス[128]
        strResult.Add("00000")      ' -- インデックス[129]
        strResult.Add("00000")      ' -- インデックス[130]
        strResult.Add("00000")      ' -- インデックス[131]
        strResult.Add("00000")      ' -- インデックス[132]
        strResult.Add("00000")      ' -- インデックス[133]
        strResult.Add("00000")      ' -- インデックス[134]
        strResult.Add("00000")      ' -- インデックス[135]
        strResult.Add("00000")      ' -- インデックス[136]
        strResult.Add("00000")      ' -- インデックス[137]
        strResult.Add("00000")      ' -- インデックス[138]
        strResult.Add("00000")      ' -- インデックス[139]
        strResult.Add("00000")      ' -- インデックス[140]
        strResult.Add("00000")      ' -- インデックス[141]
        strResult.Add("00000")      ' -- インデックス[142]
        strResult.Add("00000")      ' -- インデックス[143]
        strResult.Add("00000")      ' -- インデックス[144]
        strResult.Add("00000")      ' -- インデックス[145]
        strResult.Add("00000")      ' -- インデックス[146]
        strResult.Add("00000")      ' -- インデックス[147]
        strResult.Add("00000")      ' -- インデックス[148]
        strResult.Add("00000")      ' -- インデックス[149]
        strResult.Add("00000")      ' -- インデックス[150]
        strResult.Add("00000")      ' -- インデックス[151]
        strResult.Add("00000")      ' -- インデックス[152]
        strResult.Add("00000")      ' -- インデックス[153]
        strResult.Add("00000")      ' -- インデックス[154]
        strResult.Add("00000")      ' -- インデックス[155]
        strResult.Add("00000")      ' -- インデックス[156]
        strResult.Add("00000")      ' -- インデックス[157]
        strResult.Add("00000")      ' -- インデックス[158]
        strResult.Add("00000")      ' -- インデックス[159]
        strResult.Add("00000")      ' -- インデックス[160]
        strResult.Add("00000")      ' -- インデックス[161]
        strResult.Add("00001")      ' -- インデックス[162]
        strResult.Add("00000")      ' -- インデックス[163]
        strResult.Add("00000")      ' -- インデックス[164]
        strResult.Add("00001")      ' -- インデックス[165]
        strResult.Add("00000")      ' -- インデックス[166]
        strResult.Add("00000")      ' -- インデックス[167]
        strResult.Add("00000")      ' -- インデックス[168]
        strResult.Add("00000")      ' -- インデックス[169]
        strResult.Add("00001")      ' -- インデックス[170]
        strResult.Add("00001")      ' -- インデックス[171]
        strResult.Add("00000")      ' -- インデックス[172]
        strResult.Add("00000")      ' -- インデックス[173]
        strResult.Add("00000")      ' -- インデックス[174]
        strResult.Add("00001")      ' -- インデックス[175]
        strResult.Add("00000")      ' -- インデックス[176]
        strResult.Add("00001")      ' -- インデックス[177]
        strResult.Add("00001")      ' -- インデックス[178]
        strResult.Add("00000")      ' -- インデックス[179]
        strResult.Add("00000")      ' -- インデックス[180]
        strResult.Add("00000")      ' -- インデックス[181]
        strResult.Add("00001")      ' -- インデックス[182]
        strResult.Add("00000")      ' -- インデックス[183]
        strResult.Add("00001")      ' -- インデックス[184]
        strResult.Add("00001")      ' -- インデックス[185]
        strResult.Add("00000")      ' -- インデックス[186]
        strResult.Add("00000")      ' -- インデックス[187]
        strResult.Add("00000")      ' -- インデックス[188]
        strResult.Add("00001")      ' -- インデックス[189]
        strResult.Add("00000")      ' -- インデックス[190]
        strResult.Add("00000")      ' -- インデックス[191]
        ' Not every entry is numeric. Position 192 holds " B8N2" with a leading space, and
        ' positions 210 to 241 hold space-padded text, each five characters wide.
        strResult.Add(" B8N2")      ' -- インデックス[192]
        strResult.Add("00096")      ' -- インデックス[193]
        strResult.Add("00001")      ' -- インデックス[194]
        strResult.Add("00000")      ' -- インデックス[195]
        strResult.Add("00001")      ' -- インデックス[196]
        ' Position 197 is "0000", four characters, one shorter than its neighbours.
        strResult.Add("0000")       ' -- インデックス[197]
        strResult.Add("00000")      ' -- インデックス[198]
        strResult.Add("00002")      ' -- インデックス[199]
        strResult.Add("00001")      ' -- インデックス[200]
        strResult.Add("00001")      ' -- インデックス[201]
        strResult.Add("00001")      ' -- インデックス[202]
        strResult.Add("00001")      ' -- インデックス[203]
        ' Position 204 is String.Empty, a zero-length entry rather than a padded string.
        strResult.Add(String.Empty) ' -- インデックス[204]
        strResult.Add("00000")      ' -- インデックス[205]
        strResult.Add("00001")      ' -- インデックス[206]
        strResult.Add("00000")      ' -- インデックス[207]
        strResult.Add("00002")      ' -- インデックス[208]
        strResult.Add("00001")      ' -- インデックス[209]
        strResult.Add("  oFF")      ' -- インデックス[210]
        strResult.Add("  oFF")      ' -- インデックス[211]
        strResult.Add("  oFF")      ' -- インデックス[212]
        strResult.Add("  oFF")      ' -- インデックス[213]
        strResult.Add("  oFF")      ' -- インデックス[214]
        strResult.Add("  oFF")      ' -- インデックス[215]
        strResult.Add("  oFF")      ' -- インデックス[216]
        strResult.Add("  oFF")      ' -- インデックス[217]
        strResult.Add("  oFF")      ' -- インデックス[218]
        strResult.Add("  oFF")      ' -- インデックス[219]
        strResult.Add("  oFF")      ' -- インデックス[220]
        strResult.Add("  oFF")      ' -- インデックス[221]
        strResult.Add("  oFF")      ' -- インデックス[222]
        strResult.Add("  oFF")      ' -- インデックス[223]
        strResult.Add("  oFF")      ' -- インデックス[224]
        strResult.Add("  oFF")      ' -- インデックス[225]
        ' Position 226 holds "  CNt", the one entry in 210 to 241 that is not "  oFF".
        strResult.Add("  CNt")      ' -- インデックス[226]
        strResult.Add("  oFF")      ' -- インデックス[227]
        strResult.Add("  oFF")      ' -- インデックス[228]
        strResult.Add("  oFF")      ' -- インデックス[229]
        strResult.Add("  oFF")      ' -- インデックス[230]
        strResult.Add("  oFF")      ' -- インデックス[231]
        strResult.Add("  oFF")      ' -- インデックス[232]
        strResult.Add("  oFF")      ' -- インデックス[233]
        strResult.Add("  oFF")      ' -- インデックス[234]
        strResult.Add("  oFF")      ' -- インデックス[235]
        strResult.Add("  oFF")      ' -- インデックス[236]
        strResult.Add("  oFF")      ' -- インデックス[237]
        strResult.Add("  oFF")      ' -- インデックス[238]
        strResult.Add("  oFF")      ' -- インデックス[239]
        strResult.Add("  oFF")      ' -- インデックス[240]
        strResult.Add("  oFF")      ' -- インデックス[241]
        ' Positions 242 to 264 hold String.Empty. These are the same positions where IsSendCaption
        ' places the captions "001" to "023".
        strResult.Add(String.Empty) ' -- インデックス[242]
        strResult.Add(String.Empty) ' -- インデックス[243]
        strResult.Add(String.Empty) ' -- インデックス[244]
        strResult.Add(String.Empty) ' -- インデックス[245]
        strResult.Add(String.Empty) ' -- インデックス[246]
        strResult.Add(String.Empty) ' -- インデックス[247]
        strResult.Add(String.Empty) ' -- インデックス[248]
        strResult.Add(String.Empty) ' -- インデックス[249]
        strResult.Add(String.Empty) ' -- インデックス[250]
        strResult.Add(String.Empty) ' -- インデックス[251]
        strResult.Add(String.Empty) ' -- インデックス[252]
        strResult.Add(String.Empty) ' -- インデックス[253]
        strResult.Add(String.Empty) ' -- インデックス[254]
        strResult.Add(String.Empty) ' -- インデックス[255]
        strResult.Add(String.Empty) ' -- インデックス[256]
        strResult.Add(String.Empty) ' -- インデックス[257]
        strResult.Add(String.Empty) ' -- インデックス[258]
        strResult.Add(String.Empty) ' -- インデックス[259]
        strResult.Add(String.Empty) ' -- インデックス[260]
        strResult.Add(String.Empty) ' -- インデックス[261]
        strResult.Add(String.Empty) ' -- インデックス[262]
        strResult.Add(String.Empty) ' -- インデックス[263]
        strResult.Add(String.Empty) ' -- インデックス[264]
        ' Five-character numeric strings resume at position 265 and run to the end.
        strResult.Add("00000")      ' -- インデックス[265]
        strResult.Add("00000")      ' -- インデックス[266]
        strResult.Add("00000")      ' -- インデックス[267]
        strResult.Add("00000")      ' -- インデックス[268]
        strResult.Add("00002")      ' -- インデックス[269]
        strResult.Add("00008")      ' -- インデックス[270]
        strResult.Add("00001")      ' -- インデックス[271]
        strResult.Add("00009")      ' -- インデックス[272]
        strResult.Add("00001")      ' -- インデックス[273]
        strResult.Add("00000")      ' -- インデックス[274]
        strResult.Add("00000")      ' -- インデックス[275]
        strResult.Add("00000")      ' -- インデックス[276]
        strResult.Add("00000")      ' -- インデックス[277]
        strResult.Add("00000")      ' -- インデックス[278]
        strResult.Add("00000")      ' -- インデックス[279]
        strResult.Add("00000")      ' -- インデックス[280]
        strResult.Add("00000")      ' -- インデックス[281]
        strResult.Add("00000")      ' -- インデックス[282]
        strResult.Add("00000")      ' -- インデックス[283]
        strResult.Add("00000")      ' -- インデックス[284]
        strResult.Add("00000")      ' -- インデックス[285]
        strResult.Add("00000")      ' -- インデックス[286]
        strResult.Add("00000")      ' -- インデックス[287]
        strResult.Add("00000")      ' -- インデックス[288]
        strResult.Add("00000")      ' -- インデックス[289]
        strResult.Add("00000")      ' -- インデックス[290]
        strResult.Add("00000")      ' -- インデックス[291]
        strResult.Add("00000")      ' -- インデックス[292]
        strResult.Add("00000")      ' -- インデックス[293]
        strResult.Add("00000")      ' -- インデックス[294]
        strResult.Add("00000")      ' -- インデックス[295]
        strResult.Add("00000")      ' -- インデックス[296]
        strResult.Add("00000")      ' -- インデックス[297]
        strResult.Add("00000")      ' -- インデックス[298]
        strResult.Add("00000")      ' -- インデックス[299]
        ' Positions 300 to 306 all hold "01200", the positions IsSendCaption names PM1 to PM7.
        strResult.Add("01200")      ' -- インデックス[300]
        strResult.Add("01200")      ' -- インデックス[301]
        strResult.Add("01200")      ' -- インデックス[302]
        strResult.Add("01200")      ' -- インデックス[303]
        strResult.Add("01200")      ' -- インデックス[304]
        strResult.Add("01200")      ' -- インデックス[305]
        strResult.Add("01200")      ' -- インデックス[306]
        strResult.Add("00002")      ' -- インデックス[307]
        strResult.Add("00000")      ' -- インデックス[308]
        strResult.Add("00000")      ' -- インデックス[309]
        strResult.Add("00000")      ' -- インデックス[310]
        strResult.Add("00000")      ' -- インデックス[311]
        strResult.Add("00000")      ' -- インデックス[312]
        strResult.Add("00000")      ' -- インデックス[313]
        ' Position 314 is the 315th Add, which gives the same length as the TTM200 caption array.
        strResult.Add("00000")      ' -- インデックス[314]

        ' ToArray copies the list into a new String array, so each caller gets its own array and
        ' can change it without affecting later calls.
        Return strResult.ToArray
    End Function


#End Region

End Class
