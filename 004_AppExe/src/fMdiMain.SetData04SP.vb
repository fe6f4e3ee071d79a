' Collects the current setting values from the open MDI child setting forms into one string array,
' with the layout chosen by the global work type. IsSetData dispatches to IsSetData200 or
' IsSetData04SP. The 04SP builder takes the children from fixed positions of gfrmMdiChild and
' first moves focus on most of them. It then fills the slots in a fixed order with a running
' index. The array length comes from ctrlMain.SendCommand, so that control must be filled before
' any call.
Option Explicit On
Imports SystemDef

Partial Public Class fMdiMain
    Inherits System.Windows.Forms.Form

#Region "フォームデータ設定・EEPによる初期化処理・フォームセットデータ・値取得してRS232Ｃ送信"
    '************************************************
    '   設定データを配列に取り込む
    '   返り値:設定データ
    '************************************************
    Private Function IsSetData() As String()
        If gintWorkType = SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            Return IsSetData200()
        End If

        If gintWorkType = SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
            Return IsSetData04SP()
        End If

        ' Any work type other than TTM200 or TTM04SP gets Nothing, so callers must test the result
        ' before indexing it.
        Return Nothing

    End Function

    Private Function IsSetData04SP() As String()
        Dim intCnt As Integer
        ' This is the upper bound, not the count, so the array has exactly SendCommand.Length
        ' slots. The code below writes 73 slots (indices 0 to 72), so SendCommand needs at least
        ' 73 entries or the first write past the end throws IndexOutOfRangeException. Any extra
        ' slots stay Nothing.
        Dim intDataCnt As Integer = ctrlMain.SendCommand.Length - 1
        Dim strSetData(intDataCnt) As String

#Region "変数宣言"
        ' The children are read by fixed index 0 to 7, so gfrmMdiChild must hold these form types
        ' in this order or the implicit conversion fails at run time. frmSEt04 shares the
        ' fWnd04SpSEt03 type with frmSEt03 and is read with the E2 keys, while frmSEt03 gives the
        ' E1 keys.
        Dim frmDef As fWndComSettings = gfrmMdiChild(0)
        Dim frmSEt00 As fWnd04SpSEt00 = gfrmMdiChild(1)
        Dim frmSEt01 As fWnd04SpSEt01 = gfrmMdiChild(2)
        Dim frmSEt02 As fWnd04SpSEt02 = gfrmMdiChild(3)
        Dim frmSEt03 As fWnd04SpSEt03 = gfrmMdiChild(4)
        Dim frmSEt04 As fWnd04SpSEt03 = gfrmMdiChild(5)
        Dim frmSEt05 As fWnd04SpSEt06 = gfrmMdiChild(6)
        Dim frmSEt06 As fWnd04SpSEt07 = gfrmMdiChild(7)
#End Region

#Region "フォーカスセット"
        ' Moving focus onto ctrlBlind makes any control that had focus on that form lose it, so
        ' its Leave and Validating handlers run before GetValue reads the values.
        frmSEt01.ctrlBlind.Focus()
        frmSEt02.ctrlBlind.Focus()
        frmSEt03.ctrlBlind.Focus()
        frmSEt04.ctrlBlind.Focus()
        frmSEt05.ctrlBlind.Focus()
        frmSEt06.ctrlBlind.Focus()
#End Region

#Region "Pr1～Pr9を配列にセット"
        ' Slots 0 to 8 get PR1 to PR9. When the loop ends, VB leaves intCnt at 9, and the sequence
        ' below uses that value as the next free slot.
        For intCnt = 0 To 8
            strSetData(intCnt) = frmSEt00.GetValue("PR" & (intCnt + 1).ToString)
        Next
#End Region

#Region "01～11のPID設定データ及びOPT4・5データをセットする"
        ' From here on, each value goes into slot intCnt and then the index is raised by one. Line
        ' order is slot order, so adding or removing a line moves every later slot. Keys such as "
        ' DP" include the leading space and are passed exactly as written.
        strSetData(intCnt) = frmSEt01.GetValue("INP")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt01.GetValue(" DP")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt01.GetValue(" CF")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("SLH")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("SLL")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("SV1")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("CNT") '2014.5.15加
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("TUN")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("PBB") '2014.5.15加
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue(" MD")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("MH1")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("ML1")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("MV1")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("MH2")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("ML2")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("MV2")
        intCnt = intCnt + 1

        ' The E1 keys for frmSEt03 land in slots 16 to 18, and the E2 keys for frmSEt04 follow in
        ' slots 19 to 21.
        strSetData(intCnt) = frmSEt03.GetValue("E1H")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt03.GetValue("E1L")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt03.GetValue("E1C")
        intCnt = intCnt + 1

        strSetData(intCnt) = frmSEt04.GetValue("E2H")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt04.GetValue("E2L")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt04.GetValue("E2C")
        intCnt = intCnt + 1

        ' The code returns to frmSEt01 and frmSEt02 for slots 22 to 42. Forms are interleaved
        ' throughout, so a value's position depends only on its place in this sequence, not on
        ' which form it comes from.
        strSetData(intCnt) = frmSEt01.GetValue("PVG")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt01.GetValue("PDF")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt01.GetValue("PVS")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt01.GetValue(" FU")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt01.GetValue("LOC")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("DIR")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("ATG")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("ATC")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue(" P1")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue(" I1")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue(" D1")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue(" T1")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("ARW")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue(" C1")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("CP1")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue(" P2")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue(" T2")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue(" C2")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("CP2")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue(" DB")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt02.GetValue("RP1")
        intCnt = intCnt + 1

        strSetData(intCnt) = frmSEt03.GetValue("E1F")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt03.GetValue("E1T")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt03.GetValue("E1B")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt03.GetValue("E1P")
        intCnt = intCnt + 1

        strSetData(intCnt) = frmSEt04.GetValue("E2F")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt04.GetValue("E2T")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt04.GetValue("E2B")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt04.GetValue("E2P")
        intCnt = intCnt + 1

        strSetData(intCnt) = frmSEt06.GetValue("TMO")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt06.GetValue("TMF")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt06.GetValue("H/M")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt06.GetValue("TSV")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt06.GetValue("TIM")
        intCnt = intCnt + 1
        ' Slot 56 always holds the literal "00000" instead of a form value, between TIM in slot 55
        ' and TIA in slot 57.
        strSetData(intCnt) = "00000"
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt06.GetValue("TIA")
        intCnt = intCnt + 1
        ' The frmSEt05 values fill slots 58 to 63. The last write, MOD, lands at index 72 after
        ' the nine PR slots.
        strSetData(intCnt) = frmSEt05.GetValue("PRT")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt05.GetValue("COM")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt05.GetValue("BPS")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt05.GetValue("ADR")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt05.GetValue("AWT")
        intCnt = intCnt + 1
        strSetData(intCnt) = frmSEt05.GetValue("MOD")
        intCnt = intCnt + 1
#End Region

        Return strSetData
    End Function
#End Region

End Class
