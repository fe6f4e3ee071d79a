' Handles the events raised by ctrlMain, plus the File and communication-settings menu items of
' the MDI main form. Parameter data delivered by ctrlMain is passed to each settings child form
' held in gfrmMdiChild, and the forms then refresh their displays. Set errors turn the matching
' mrdoFunc button red. Every handler branches on gintWorkType (TTM200 or TTM04SP), and relies on
' gfrmMdiChild and mrdoFunc sharing one index per settings screen, with each slot holding the
' exact form type cast. Completion handlers clear the status-bar progress bar and label, show a
' Japanese or English message chosen by gintOsLanguage, and set ControlEnabled back to True.
Option Strict Off
Option Explicit On

Imports MainControl.MainControlWrap
Imports System.Xml.XPath
Imports SystemDef.SystemDefWrap

Partial Public Class fMdiMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The / operator yields the Double 10.0 here, and Option Strict Off lets it narrow implicitly
    ''' to Integer, so OFFSET is 10.
    ''' </summary>
    Private Const OFFSET As Integer = 200 / 20

#Region "ctrlMainイベント"
    ''' <summary>
    ''' Flags which settings screen owns a parameter command that failed to be set. The command
    ''' string is looked up in the CommandString array of every screen for the current work type,
    ''' and each screen whose array contains it gets its mrdoFunc button painted red. Every screen
    ''' is checked, so a command present in several arrays flags several buttons, and a command
    ''' found nowhere changes nothing. Each gfrmMdiChild slot must already hold the exact form type
    ''' cast below, or CType throws.
    ''' </summary>
    Private Sub ctrlMain_OnSetParamError(ByVal strCommand As String) Handles ctrlMain.OnSetParamError

        ' i is reused by every check below, and only whether it is negative matters.
        Dim i As Integer
        '200施工者/200管理者の場合
        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            ' TTM200 screens are checked from slot 2. Slot 22 is left to the bank error handlers
            ' further down, so the checks cover slots 2–21 and 23–25, each with the mrdoFunc index
            ' equal to its slot.
            Dim Frm02 As fWnd200SEt01 = CType(gfrmMdiChild(2), fWnd200SEt01)
            ' Array.IndexOf returns -1 when the command is absent. For example, if CommandString
            ' is {"A","B"} and strCommand is "B", i is 1 and the button turns red; the position
            ' itself is not used.
            i = Array.IndexOf(Frm02.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(2).BackColor = Color.Red
            End If
            Dim Frm03 As fWnd200SEt02 = CType(gfrmMdiChild(3), fWnd200SEt02)
            i = Array.IndexOf(Frm03.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(3).BackColor = Color.Red
            End If
            Dim Frm04 As fWnd200SEt03 = CType(gfrmMdiChild(4), fWnd200SEt03)
            i = Array.IndexOf(Frm04.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(4).BackColor = Color.Red
            End If
            Dim Frm05 As fWnd200SEt04 = CType(gfrmMdiChild(5), fWnd200SEt04)
            i = Array.IndexOf(Frm05.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(5).BackColor = Color.Red
            End If
            Dim Frm06 As fWnd200SEt05 = CType(gfrmMdiChild(6), fWnd200SEt05)
            i = Array.IndexOf(Frm06.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(6).BackColor = Color.Red
            End If
            ' Slots 6 and 7 share form type fWnd200SEt05, and slots 8–12 share fWnd200SEt07, so
            ' the CommandString of each instance is checked separately.
            Dim Frm07 As fWnd200SEt05 = CType(gfrmMdiChild(7), fWnd200SEt05)
            i = Array.IndexOf(Frm07.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(7).BackColor = Color.Red
            End If
            Dim Frm08 As fWnd200SEt07 = CType(gfrmMdiChild(8), fWnd200SEt07)
            i = Array.IndexOf(Frm08.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(8).BackColor = Color.Red
            End If
            Dim Frm09 As fWnd200SEt07 = CType(gfrmMdiChild(9), fWnd200SEt07)
            i = Array.IndexOf(Frm09.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(9).BackColor = Color.Red
            End If
            Dim Frm010 As fWnd200SEt07 = CType(gfrmMdiChild(10), fWnd200SEt07)
            i = Array.IndexOf(Frm010.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(10).BackColor = Color.Red
            End If
            Dim Frm011 As fWnd200SEt07 = CType(gfrmMdiChild(11), fWnd200SEt07)
            i = Array.IndexOf(Frm011.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(11).BackColor = Color.Red
            End If
            Dim Frm012 As fWnd200SEt07 = CType(gfrmMdiChild(12), fWnd200SEt07)
            i = Array.IndexOf(Frm012.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(12).BackColor = Color.Red
            End If
            Dim Frm013 As fWnd200SEt12 = CType(gfrmMdiChild(13), fWnd200SEt12)
            i = Array.IndexOf(Frm013.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(13).BackColor = Color.Red
            End If
            Dim Frm014 As fWnd200SEt13 = CType(gfrmMdiChild(14), fWnd200SEt13)
            i = Array.IndexOf(Frm014.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(14).BackColor = Color.Red
            End If
            Dim Frm015 As fWnd200SEt14 = CType(gfrmMdiChild(15), fWnd200SEt14)
            i = Array.IndexOf(Frm015.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(15).BackColor = Color.Red
            End If
            Dim Frm016 As fWnd200SEt14 = CType(gfrmMdiChild(16), fWnd200SEt14)
            i = Array.IndexOf(Frm016.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(16).BackColor = Color.Red
            End If
            Dim Frm017 As fWnd200SEt14 = CType(gfrmMdiChild(17), fWnd200SEt14)
            i = Array.IndexOf(Frm017.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(17).BackColor = Color.Red
            End If
            Dim Frm018 As fWnd200SEt17 = CType(gfrmMdiChild(18), fWnd200SEt17)
            i = Array.IndexOf(Frm018.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(18).BackColor = Color.Red
            End If
            Dim Frm019 As fWnd200SEt18 = CType(gfrmMdiChild(19), fWnd200SEt18)
            i = Array.IndexOf(Frm019.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(19).BackColor = Color.Red
            End If
            Dim Frm020 As fWnd200SEt19 = CType(gfrmMdiChild(20), fWnd200SEt19)
            i = Array.IndexOf(Frm020.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(20).BackColor = Color.Red
            End If
            Dim Frm021 As fWnd200SEt20 = CType(gfrmMdiChild(21), fWnd200SEt20)
            i = Array.IndexOf(Frm021.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(21).BackColor = Color.Red
            End If
            ' From here the local names lag the slot number: Frm022 reads slot 23, Frm023 reads
            ' slot 24 and Frm024 reads slot 25. The button index follows the slot, not the name.
            Dim Frm022 As fWnd200SEt21 = CType(gfrmMdiChild(23), fWnd200SEt21)
            i = Array.IndexOf(Frm022.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(23).BackColor = Color.Red
            End If
            Dim Frm023 As fWnd200SEt22 = CType(gfrmMdiChild(24), fWnd200SEt22)
            i = Array.IndexOf(Frm023.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(24).BackColor = Color.Red
            End If
            Dim Frm024 As fWnd200SEt23 = CType(gfrmMdiChild(25), fWnd200SEt23)
            i = Array.IndexOf(Frm024.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(25).BackColor = Color.Red
            End If
        ElseIf gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            ' TTM04SP screens occupy slots 1–7, and slot 0 is not checked here.
            Dim Frm00S As fWnd04SpSEt00 = CType(gfrmMdiChild(1), fWnd04SpSEt00)
            i = Array.IndexOf(Frm00S.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(1).BackColor = Color.Red
            End If
            Dim Frm01S As fWnd04SpSEt01 = CType(gfrmMdiChild(2), fWnd04SpSEt01)
            i = Array.IndexOf(Frm01S.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(2).BackColor = Color.Red
            End If
            Dim Frm02S As fWnd04SpSEt02 = CType(gfrmMdiChild(3), fWnd04SpSEt02)
            i = Array.IndexOf(Frm02S.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(3).BackColor = Color.Red
            End If
            ' Slots 4 and 5 both hold fWnd04SpSEt03 instances, each checked against its own
            ' CommandString.
            Dim Frm03SMain As fWnd04SpSEt03 = CType(gfrmMdiChild(4), fWnd04SpSEt03)
            i = Array.IndexOf(Frm03SMain.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(4).BackColor = Color.Red
            End If
            Dim Frm03S As fWnd04SpSEt03 = CType(gfrmMdiChild(5), fWnd04SpSEt03)
            i = Array.IndexOf(Frm03S.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(5).BackColor = Color.Red
            End If
            Dim Frm04S As fWnd04SpSEt06 = CType(gfrmMdiChild(6), fWnd04SpSEt06)
            i = Array.IndexOf(Frm04S.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(6).BackColor = Color.Red
            End If
            Dim Frm05S As fWnd04SpSEt07 = CType(gfrmMdiChild(7), fWnd04SpSEt07)
            i = Array.IndexOf(Frm05S.CommandString, strCommand)
            If i >= 0 Then
                mrdoFunc(7).BackColor = Color.Red
            End If
        End If

    End Sub
    ''' <summary>
    ''' Any bank write error paints button 22, the bank screen slot, red. Both arguments are
    ''' ignored, so the colour does not depend on which command or bank number failed.
    ''' </summary>
    Private Sub ctrlMain_OnSetBankError(ByVal strCommand As String, ByVal intBankNo As Integer) Handles ctrlMain.OnSetBankError
        mrdoFunc(22).BackColor = Color.Red
    End Sub
    ''' <summary>
    ''' A bank read error does not flag red; it sets button 22 to Lime instead.
    ''' </summary>
    Private Sub ctrlMain_OnGetBankError(ByVal strCommand As String, ByVal intBankNo As Integer) Handles ctrlMain.OnGetBankError
        mrdoFunc(22).BackColor = Color.Lime '戻す処理
    End Sub

    ''' <summary>
    ''' Distributes a full parameter set to every settings screen. strData, intBlind and intExec are
    ''' parallel arrays indexed by parameter, and each screen's ParamReceivedComplete receives the
    ''' whole arrays. For TTM04SP, the first block fills gaps with defaults, notifies the screens,
    ''' finishes the status bar and re-enables the form, and the later If/ElseIf then runs as well.
    ''' For TTM200 only the later block runs: it fills defaults, notifies and refreshes, but leaves
    ''' the status bar, message box and ControlEnabled untouched.
    ''' </summary>
    Private Sub ctrlMain_OnParamReceivedComplete(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer) Handles ctrlMain.OnParamReceivedComplete
        '※ 内容は、この後のメインコントロールからのデリゲートで設定する

        Dim ii As Integer
        ' This block is a separate If rather than part of the If/ElseIf below, so for TTM04SP both
        ' are evaluated.
        If gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            Dim Wnd01 As fWndComSettings = CType(gfrmMdiChild(0), fWndComSettings)
            Dim Wnd02 As fWnd04SpSEt00 = CType(gfrmMdiChild(1), fWnd04SpSEt00)
            Dim Wnd03 As fWnd04SpSEt01 = CType(gfrmMdiChild(2), fWnd04SpSEt01)
            Dim Wnd04 As fWnd04SpSEt02 = CType(gfrmMdiChild(3), fWnd04SpSEt02)
            Dim Wnd05_Main As fWnd04SpSEt03 = CType(gfrmMdiChild(4), fWnd04SpSEt03)
            Dim Wnd05 As fWnd04SpSEt03 = CType(gfrmMdiChild(5), fWnd04SpSEt03)
            Dim Wnd06 As fWnd04SpSEt06 = CType(gfrmMdiChild(6), fWnd04SpSEt06)
            Dim Wnd07 As fWnd04SpSEt07 = CType(gfrmMdiChild(7), fWnd04SpSEt07)

            'デフォルトデータを取得する。
            Dim strDefData() As String = Me.IsSetData()
            'デフォルトブラインドステータスを取得する。
            Dim intDefBlind() As Integer = Me.IsBlindState()

            ' Gaps are filled from the defaults before any screen sees the data. The loop runs to
            ' strDefData.Length - 1, so strData and intBlind must be at least that long; entries
            ' beyond it pass on unchanged. Example: strData(3) = "" with strDefData(3) = "1"
            ' becomes "1", and intBlind(3) = -1 becomes intDefBlind(3), while a blind value of 0
            ' or more is kept. Arrays are reference types, so the caller's arrays are changed in
            ' place.
            For ii = 0 To strDefData.Length - 1
                If strData(ii) = String.Empty Then
                    strData(ii) = strDefData(ii) 'デフォルトデータをセットする。
                End If
                If intBlind(ii) < 0 Then
                    intBlind(ii) = intDefBlind(ii)
                End If
            Next ii

            ' The eight TTM04SP screens in slots 0–7 receive the same filled arrays, in slot
            ' order.
            Wnd01.ParamReceivedComplete(strData, intBlind, intExec)
            '流量計
            Wnd02.ParamReceivedComplete(strData, intBlind, intExec)
            '超音波風向風速計
            Wnd03.ParamReceivedComplete(strData, intBlind, intExec)
            '回転数センサ
            Wnd04.ParamReceivedComplete(strData, intBlind, intExec)
            '水門開度方式
            Wnd05_Main.ParamReceivedComplete(strData, intBlind, intExec)
            '水門開度計
            Wnd05.ParamReceivedComplete(strData, intBlind, intExec)
            '傾斜レベル
            Wnd06.ParamReceivedComplete(strData, intBlind, intExec)
            '加重平均
            Wnd07.ParamReceivedComplete(strData, intBlind, intExec)

            ' Setting Minimum, Maximum and Value to 0 empties the bar. Value 0 lies within the new
            ' 0–0 range, so no range exception occurs.
            Dim prgBar As ToolStripProgressBar = CType(stbMain.Items("prgStatus"), ToolStripProgressBar)
            prgBar.Minimum = 0
            prgBar.Maximum = 0
            prgBar.Value = 0
            Dim lblBar As ToolStripLabel = CType(stbMain.Items("lblStatus"), ToolStripLabel)
            lblBar.Text = String.Empty

            Dim strTitle As String = "読取り処理が完了しました。"
            Dim strCaption As String = "読取り"
            ' Any OS language other than JPN gets the English text.
            If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                strTitle = "Reading process completed."
                strCaption = "Read"
            End If
            MessageBox.Show(strTitle, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Re-enabling the form's controls marks the end of the read. In this handler it
            ' happens only in the TTM04SP block.
            Me.ControlEnabled = True
        End If
        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then

            ' Slots 1 (fWnd200SEt00) and 22 (fWnd200Bank) are cast here but get no
            ' ParamReceivedComplete call, and slot 24 is not cast at all. The casts still require
            ' each slot to hold the named type.
            Dim Wnd01 As fWndComSettings = CType(gfrmMdiChild(0), fWndComSettings)
            Dim Wnd02 As fWnd200SEt00 = CType(gfrmMdiChild(1), fWnd200SEt00)
            Dim Wnd03 As fWnd200SEt01 = CType(gfrmMdiChild(2), fWnd200SEt01)
            Dim Wnd04 As fWnd200SEt02 = CType(gfrmMdiChild(3), fWnd200SEt02)
            Dim Wnd05 As fWnd200SEt03 = CType(gfrmMdiChild(4), fWnd200SEt03)
            Dim Wnd06 As fWnd200SEt04 = CType(gfrmMdiChild(5), fWnd200SEt04)
            Dim Wnd07 As fWnd200SEt05 = CType(gfrmMdiChild(6), fWnd200SEt05)
            Dim Wnd08 As fWnd200SEt05 = CType(gfrmMdiChild(7), fWnd200SEt05)
            Dim Wnd09 As fWnd200SEt07 = CType(gfrmMdiChild(8), fWnd200SEt07)
            Dim Wnd010 As fWnd200SEt07 = CType(gfrmMdiChild(9), fWnd200SEt07)
            Dim Wnd011 As fWnd200SEt07 = CType(gfrmMdiChild(10), fWnd200SEt07)
            Dim Wnd012 As fWnd200SEt07 = CType(gfrmMdiChild(11), fWnd200SEt07)
            Dim Wnd013 As fWnd200SEt07 = CType(gfrmMdiChild(12), fWnd200SEt07)
            Dim Wnd014 As fWnd200SEt12 = CType(gfrmMdiChild(13), fWnd200SEt12)
            Dim Wnd015 As fWnd200SEt13 = CType(gfrmMdiChild(14), fWnd200SEt13)
            Dim Wnd016 As fWnd200SEt14 = CType(gfrmMdiChild(15), fWnd200SEt14)
            Dim Wnd017 As fWnd200SEt14 = CType(gfrmMdiChild(16), fWnd200SEt14)
            Dim Wnd018 As fWnd200SEt14 = CType(gfrmMdiChild(17), fWnd200SEt14)
            Dim Wnd019 As fWnd200SEt17 = CType(gfrmMdiChild(18), fWnd200SEt17)
            Dim Wnd020 As fWnd200SEt18 = CType(gfrmMdiChild(19), fWnd200SEt18)
            Dim Wnd021 As fWnd200SEt19 = CType(gfrmMdiChild(20), fWnd200SEt19)
            Dim Wnd022 As fWnd200SEt20 = CType(gfrmMdiChild(21), fWnd200SEt20)
            Dim Wnd023 As fWnd200Bank = CType(gfrmMdiChild(22), fWnd200Bank)
            Dim Wnd024 As fWnd200SEt21 = CType(gfrmMdiChild(23), fWnd200SEt21)
            Dim Wnd025 As fWnd200SEt23 = CType(gfrmMdiChild(25), fWnd200SEt23)

            'デフォルトデータを取得する。
            Dim strDefData() As String = Me.IsSetData()
            'デフォルトブラインドステータスを取得する。
            Dim intDefBlind() As Integer = Me.IsBlindState()

            For ii = 0 To strDefData.Length - 1
                If strData(ii) = String.Empty Then
                    strData(ii) = strDefData(ii) 'デフォルトデータをセットする。
                End If
                If intBlind(ii) < 0 Then
                    intBlind(ii) = intDefBlind(ii)
                End If
            Next ii

            ' Calls follow slot order, except that slots 6 and 7 (Wnd07, Wnd08) are notified
            ' before slot 5 (Wnd06).
            Wnd01.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd03.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd04.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd05.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd07.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd08.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd06.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd09.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd010.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd011.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd012.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd013.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd014.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd015.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd016.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd017.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd018.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd019.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd020.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd021.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd022.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd024.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd025.ParamReceivedComplete(strData, intBlind, intExec)

            ' Refreshing starts only after every screen has the data. The
            ' fWnd200SEt01/02/04/05/07/21/23 screens take an argument, passed as 0 here, while the
            ' others take none.
            Wnd03.RefleshValue(0)
            Wnd04.RefleshValue(0)
            Wnd05.RefleshValue()
            Wnd06.RefleshValue(0)
            Wnd07.RefleshValue(0)
            Wnd08.RefleshValue(0)
            Wnd09.RefleshValue(0) '基準痕跡水位設定値
            Wnd010.RefleshValue(0) '基準痕跡水位設定値
            Wnd011.RefleshValue(0) '基準痕跡水位設定値
            Wnd012.RefleshValue(0) '基準痕跡水位設定値
            Wnd013.RefleshValue(0) '基準痕跡水位設定値
            Wnd014.RefleshValue() 'シーケンス設定
            Wnd015.RefleshValue() 'チャタリングマスク
            Wnd016.RefleshValue()
            Wnd017.RefleshValue()
            Wnd018.RefleshValue()
            Wnd019.RefleshValue()
            Wnd020.RefleshValue()
            Wnd021.RefleshValue()
            Wnd022.RefleshValue()
            Wnd024.RefleshValue(0)
            Wnd025.RefleshValue(0)
        ElseIf gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            ' This branch is reached for TTM04SP after the first block has run, so slot 0 receives
            ' ParamReceivedComplete a second time, with the arrays already default-filled.
            Dim WndRetX As fWndComSettings = CType(gfrmMdiChild(0), fWndComSettings)

            WndRetX.ParamReceivedComplete(strData, intBlind, intExec)

        End If

    End Sub

    ''' <summary>
    ''' Counterpart of OnParamReceivedComplete for data arriving by the file path. The same TTM200
    ''' screens are notified in the same order, but no default filling is done, so empty strings and
    ''' negative blind values reach the screens as they are. For TTM04SP, this handler finishes the
    ''' status bar, shows the message and re-enables the form, then notifies slot 0 only; screens
    ''' 1–7 are not called here.
    ''' </summary>
    Private Sub ctrlMain_OnParamReceivedCompleteToFile(ByVal strData() As String, ByVal intBlind() As Integer, ByVal intExec() As Integer, ByVal strNotUse As List(Of String)) Handles ctrlMain.OnParamReceivedCompleteToFile
        '※ 内容は、この後のメインコントロールからのデリゲートで設定する

        If gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            ' This is the same status-bar reset as the device-read path, and the completion
            ' message text is identical for both.
            Dim prgBar As ToolStripProgressBar = CType(stbMain.Items("prgStatus"), ToolStripProgressBar)
            prgBar.Minimum = 0
            prgBar.Maximum = 0
            prgBar.Value = 0
            Dim lblBar As ToolStripLabel = CType(stbMain.Items("lblStatus"), ToolStripLabel)
            lblBar.Text = String.Empty

            Dim strTitle As String = "読取り処理が完了しました。"
            Dim strCaption As String = "読取り"
            If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                strTitle = "Reading process completed."
                strCaption = "Read"
            End If
            MessageBox.Show(strTitle, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Me.ControlEnabled = True
        End If

        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then

            Dim Wnd01 As fWndComSettings = CType(gfrmMdiChild(0), fWndComSettings)
            Dim Wnd02 As fWnd200SEt00 = CType(gfrmMdiChild(1), fWnd200SEt00)
            Dim Wnd03 As fWnd200SEt01 = CType(gfrmMdiChild(2), fWnd200SEt01)
            Dim Wnd04 As fWnd200SEt02 = CType(gfrmMdiChild(3), fWnd200SEt02)
            Dim Wnd05 As fWnd200SEt03 = CType(gfrmMdiChild(4), fWnd200SEt03)
            Dim Wnd06 As fWnd200SEt04 = CType(gfrmMdiChild(5), fWnd200SEt04)
            Dim Wnd07 As fWnd200SEt05 = CType(gfrmMdiChild(6), fWnd200SEt05)
            Dim Wnd08 As fWnd200SEt05 = CType(gfrmMdiChild(7), fWnd200SEt05)
            Dim Wnd09 As fWnd200SEt07 = CType(gfrmMdiChild(8), fWnd200SEt07)
            Dim Wnd010 As fWnd200SEt07 = CType(gfrmMdiChild(9), fWnd200SEt07)
            Dim Wnd011 As fWnd200SEt07 = CType(gfrmMdiChild(10), fWnd200SEt07)
            Dim Wnd012 As fWnd200SEt07 = CType(gfrmMdiChild(11), fWnd200SEt07)
            Dim Wnd013 As fWnd200SEt07 = CType(gfrmMdiChild(12), fWnd200SEt07)
            Dim Wnd014 As fWnd200SEt12 = CType(gfrmMdiChild(13), fWnd200SEt12)
            Dim Wnd015 As fWnd200SEt13 = CType(gfrmMdiChild(14), fWnd200SEt13)
            Dim Wnd016 As fWnd200SEt14 = CType(gfrmMdiChild(15), fWnd200SEt14)
            Dim Wnd017 As fWnd200SEt14 = CType(gfrmMdiChild(16), fWnd200SEt14)
            Dim Wnd018 As fWnd200SEt14 = CType(gfrmMdiChild(17), fWnd200SEt14)
            Dim Wnd019 As fWnd200SEt17 = CType(gfrmMdiChild(18), fWnd200SEt17)
            Dim Wnd020 As fWnd200SEt18 = CType(gfrmMdiChild(19), fWnd200SEt18)
            Dim Wnd021 As fWnd200SEt19 = CType(gfrmMdiChild(20), fWnd200SEt19)
            Dim Wnd022 As fWnd200SEt20 = CType(gfrmMdiChild(21), fWnd200SEt20)
            Dim Wnd023 As fWnd200Bank = CType(gfrmMdiChild(22), fWnd200Bank)
            Dim Wnd024 As fWnd200SEt21 = CType(gfrmMdiChild(23), fWnd200SEt21)
            Dim Wnd025 As fWnd200SEt23 = CType(gfrmMdiChild(25), fWnd200SEt23)

            Wnd01.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd03.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd04.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd05.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd07.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd08.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd06.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd09.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd010.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd011.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd012.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd013.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd014.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd015.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd016.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd017.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd018.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd019.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd020.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd021.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd022.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd024.ParamReceivedComplete(strData, intBlind, intExec)
            Wnd025.ParamReceivedComplete(strData, intBlind, intExec)

            ' iSw is the argument for the refresh calls below, and it holds 0 when they run,
            ' matching the device-read path.
            Dim iSw As Integer = 0
            If (Not strNotUse Is Nothing) AndAlso (strNotUse.Count <> 0) Then
            End If

            ' Refreshes run only after all ParamReceivedComplete calls, so each screen redraws
            ' from data already delivered to every screen.
            Wnd03.RefleshValue(iSw)
            Wnd04.RefleshValue(iSw)
            Wnd05.RefleshValue()
            Wnd06.RefleshValue(iSw)
            Wnd07.RefleshValue(iSw)
            Wnd08.RefleshValue(iSw)
            Wnd09.RefleshValue(iSw) '基準痕跡水位設定値
            Wnd010.RefleshValue(iSw) '基準痕跡水位設定値
            Wnd011.RefleshValue(iSw) '基準痕跡水位設定値
            Wnd012.RefleshValue(iSw) '基準痕跡水位設定値
            Wnd013.RefleshValue(iSw) '基準痕跡水位設定値
            Wnd014.RefleshValue() 'シーケンス設定
            Wnd015.RefleshValue() 'チャタリングマスク
            Wnd016.RefleshValue()
            Wnd017.RefleshValue()
            Wnd018.RefleshValue()
            Wnd019.RefleshValue()
            Wnd020.RefleshValue()
            Wnd021.RefleshValue()
            Wnd022.RefleshValue()
            Wnd024.RefleshValue(iSw)
            Wnd025.RefleshValue(iSw)
        ElseIf gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            Dim WndRetX As fWndComSettings = CType(gfrmMdiChild(0), fWndComSettings)
            WndRetX.ParamReceivedComplete(strData, intBlind, intExec)

        End If

    End Sub

    Private Sub ctrlMain_OnGetBankComplete(ByVal strData(,) As String, ByVal strParam() As String)
        '※ 内容は、この後のメインコントロールからのデリゲートで設定する
    End Sub
    ''' <summary>
    ''' Handles write completion for TTM04SP: it clears the status bar, shows the finished-writing
    ''' message and re-enables the form. For TTM200 this handler does nothing; TTM200 write
    ''' completion is finished in OnSetBankComplete.
    ''' </summary>
    Private Sub ctrlMain_OnParamSendComplete() Handles ctrlMain.OnParamSendComplete
        '※ 内容は、この後のメインコントロールからのデリゲートで設定する
        If gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            Dim prgBar As ToolStripProgressBar = CType(stbMain.Items("prgStatus"), ToolStripProgressBar)
            prgBar.Minimum = 0
            prgBar.Maximum = 0
            prgBar.Value = 0
            Dim lblBar As ToolStripLabel = CType(stbMain.Items("lblStatus"), ToolStripLabel)
            lblBar.Text = String.Empty

            Dim strTitle As String = "書込み処理が完了しました。"
            Dim strCaption As String = "書込み"
            If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                strTitle = "Writing process completed."
                strCaption = "Write"
            End If
            MessageBox.Show(strTitle, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Me.ControlEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' This error box is shown for any work type. Unlike the completion handlers, it leaves the
    ''' progress bar, status label and ControlEnabled as they are.
    ''' </summary>
    Private Sub ctrlMain_OnSendErrorMessage() Handles ctrlMain.OnSendErrorMessage
        '※ 内容は、この後のメインコントロールからのデリゲートで設定する
        Dim strTitle As String = String.Empty
        Dim strCaption As String = String.Empty

        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            strTitle = "送信に失敗しました。"
            strCaption = "通信エラー"
        Else
            strTitle = "Send Error"
            strCaption = "Communication Error"
        End If

        MessageBox.Show(strTitle, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' TTM200 counterpart of OnParamSendComplete: the same reset, message and re-enable, run when
    ''' ctrlMain reports the bank write complete.
    ''' </summary>
    Private Sub ctrlMain_OnSetBankComplete() Handles ctrlMain.OnSetBankComplete
        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            Dim prgBar As ToolStripProgressBar = CType(stbMain.Items("prgStatus"), ToolStripProgressBar)
            prgBar.Minimum = 0
            prgBar.Maximum = 0
            prgBar.Value = 0
            Dim lblBar As ToolStripLabel = CType(stbMain.Items("lblStatus"), ToolStripLabel)
            lblBar.Text = String.Empty

            Dim strTitle As String = "書込み処理が完了しました。"
            Dim strCaption As String = "書込み"
            If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                strTitle = "Writing process completed."
                strCaption = "Write"
            End If
            MessageBox.Show(strTitle, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Me.ControlEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' Mirrors each status text from ctrlMain into the status-bar label; the completion handlers
    ''' later blank it.
    ''' </summary>
    Private Sub ctrlMain_OnStatusChangedMessage(ByVal strMessage As String) Handles ctrlMain.OnStatusChangedMessage
        Dim lblBar As ToolStripLabel = CType(stbMain.Items("lblStatus"), ToolStripLabel)
        lblBar.Text = strMessage
    End Sub
    ''' <summary>
    ''' Drives the status-bar progress bar as ctrlMain reports progress. Maximum is set before Value
    ''' so that the new Value is checked against the new range. ToolStripProgressBar throws
    ''' ArgumentOutOfRangeException for a Value outside Minimum–Maximum, so intCurrent must lie
    ''' between 0 and intTotal. Example: 3 of 12 gives Maximum 12 and Value 3, a quarter-full bar.
    ''' </summary>
    Private Sub ctrlMain_OnProgresStatusChanged(ByVal intCurrent As Integer, ByVal intTotal As Integer) Handles ctrlMain.OnProgresStatusChanged
        ' A 0-of-0 report becomes 1 of 1, which shows a full bar rather than a 0–0 range.
        If intCurrent = 0 AndAlso intTotal = 0 Then
            intCurrent = 1
            intTotal = 1
        End If

        Dim prgBar As ToolStripProgressBar = CType(stbMain.Items("prgStatus"), ToolStripProgressBar)
        prgBar.Minimum = 0
        prgBar.Maximum = intTotal
        prgBar.Value = intCurrent
    End Sub

#End Region
    ''' <summary>
    ''' Routes the menu command through btnFileOpen so both share one handler. PerformClick has no
    ''' effect while that button is disabled.
    ''' </summary>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        Me.btnFileOpen.PerformClick()
    End Sub
    ''' <summary>
    ''' SaveFile does the saving, and only a return value of 1 counts as success.
    ''' </summary>
    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        If Me.SaveFile() <> 1 Then
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Follows the same pattern as mnuFileSave, but calls SaveAsFile.
    ''' </summary>
    Private Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        If Me.SaveAsFile() <> 1 Then
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Clicks function button 0, whose index matches slot 0 (fWndComSettings) in gfrmMdiChild, so
    ''' the menu and the button select the same screen.
    ''' </summary>
    Private Sub mnuComSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComSettings.Click
        mrdoFunc(0).PerformClick()
    End Sub
End Class
