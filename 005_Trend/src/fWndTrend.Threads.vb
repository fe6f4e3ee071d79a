' Runs two endless background loops for the trend screen. mThreadMeasure asks a MainControl for
' readings every gTrendSetting.intCircle seconds and writes each scan into slots 0 to 59999 of the
' shared gTrendInfo arrays, turning raw text into scaled numbers or fixed codes. mThreadDataSave
' sleeps for a set number of minutes and then writes gTrendInfo to a timestamped CSV through
' TrendData_SaveFile. Neither loop ever exits on its own. Each loop exposes ThreadCanEnd, whose
' flag is cleared only while a scan or save is in progress. CtrlMain must be assigned before
' tMeasure runs. The fWndTrend part holds chart constants and releases the error-message form once
' it closes.
Imports Trend.mTrendMemo


Partial Public Class fWndTrend
    Inherits System.Windows.Forms.Form

#Region "constant"

    ''' <summary>
    ''' Members take consecutive values from 0 (UNDO) to 10 (INTERVAL), so inserting or reordering
    ''' members changes the number each one stands for.
    ''' </summary>
    Private Enum GRAPH_TYPE_IDX
        UNDO
        ZOOMOUT
        ZOOMIN
        RIGHT1
        RIGHT2
        RIGHT3
        LEFT1
        LEFT2
        LEFT3
        STARTTIME
        INTERVAL
    End Enum
   
    ''' <summary>
    ''' These members work as named numbers rather than distinct choices: LineType and SymbolType
    ''' both equal 0, so a value of 0 converted back to CHART_LINE cannot tell them apart.
    ''' </summary>
    Private Enum CHART_LINE
        LineType = 0
        LineSize = 2
        SymbolType = 0
        SymbolSize = 3
        PlotFilterNum = 10
    End Enum


#End Region

#Region "<<Private fields=Winform。匯入>>"

    ''' <summary>
    ''' Setting the field to Nothing after Dispose leaves no reference to a disposed form, and
    ''' because the field is WithEvents, that assignment also unhooks this handler.
    ''' </summary>
    Private Sub mfrmErrorMsg_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles mfrmErrorMsg.FormClosed
        mfrmErrorMsg.Dispose()
        mfrmErrorMsg = Nothing
    End Sub


#End Region

End Class

''' <summary>
''' Class mThreadDataSave
''' </summary>
''' <remarks></remarks>
Public Class mThreadDataSave
    ''' <summary>
    ''' A new instance reports the idle state until ThreadMethod first clears the flag.
    ''' </summary>
    Sub New()
        mblnCanThreadEnd = True
    End Sub


    ''' <summary>ThreadCanEnd 取得執行緒關閉狀態值 0=Normal 1=execute</summary>
    Public ReadOnly Property ThreadCanEnd() As Integer
        Get
            ' CInt on a Boolean gives -1 for True and 0 for False, so this reads -1 while the loop
            ' sleeps and 0 while a save is running.
            Return CInt(mblnCanThreadEnd)
        End Get
    End Property
    ''' <summary>存取執行緒是否結束工作標誌位</summary>
    ''' <remarks></remarks>
    Private mblnCanThreadEnd As Boolean

    ''' <summary>ThreadMethod 執行緒函數(趨勢儲存檔案)</summary>
    ''' <remarks></remarks>
    Public Sub ThreadMethod()
        
        Dim execTime As Long
        Dim strCurPath As String
        Dim strTime As String

        ' The minimum of 30 is written back into the shared gTrendTransToTrend setting, so any
        ' other reader sees the raised value as well.
        If gTransToTrend.intTrendAutoSaveInterval < 30 Then
            gTransToTrend.intTrendAutoSaveInterval = 30
        End If
        ' The interval is in minutes; the minimum 30 gives 30 × 60 × 1000 = 1,800,000 ms, and the
        ' first save happens only after one full interval.
        execTime = gTransToTrend.intTrendAutoSaveInterval * 60 * 1000
        mblnCanThreadEnd = True

        Do While True

            System.Threading.Thread.Sleep(CInt(execTime))
            Application.DoEvents()
            ' The flag is False only from here until the save returns, which lets a caller polling
            ' ThreadCanEnd tell when a file write is under way.
            mblnCanThreadEnd = False

            strCurPath = System.Environment.CurrentDirectory()
            strTime = Format(Now(), "yyyyMMdd-HHmmss")

            ' The folder is built from the process's current directory at save time, so any change
            ' to CurrentDirectory changes where later saves land; the file name carries the time
            ' down to the second.
            strCurPath = strCurPath & "\AutoSave_TestData\" & strTime & ".CSV"
            ' gTrendInfo.dteTrendEnd is set just before the call, so it holds the time of this
            ' save while TrendData_SaveFile runs.
            gTrendInfo.dteTrendEnd = Format(Now(), "yyyy/MM/dd HH:mm:ss")
            TrendData_SaveFile(strCurPath)

            mblnCanThreadEnd = True
        Loop

    End Sub
End Class

Public Class mThreadMeasure
    ''' <summary>
    ''' Milliseconds per second, used to turn gTrendSetting.intCircle into a Thread.Sleep argument.
    ''' </summary>
    Private Const CIRCLE As Integer = 1000

    Sub New()
        mblnCanThreadEnd = True
    End Sub

    ''' <summary> MainControl屬性,僅可寫入 </summary>
    Private WithEvents mctrlMain As MainControl.uMainControl


    ''' <summary>ThreadCanEnd 取得執行緒關閉狀態值 0=Normal 1=execute</summary>
    Public ReadOnly Property ThreadCanEnd() As Integer
        Get
            ' As in mThreadDataSave, this gives -1 while idle and 0 during a scan.
            Return CInt(mblnCanThreadEnd)
        End Get
    End Property
    ''' <summary>存取執行緒是否結束工作標誌位</summary>
    ''' <remarks></remarks>
    Private mblnCanThreadEnd As Boolean

    ''' <summary>tMeasure 執行緒函數(趨勢畫面掃瞄)</summary>
    ''' <remarks></remarks>
    Public Sub tMeasure()

        mblnCanThreadEnd = True
        Do While True
            mblnCanThreadEnd = False
            ' GetTrendData is called from this worker thread; if CtrlMain was never set, mctrlMain
            ' is Nothing and this line throws.
            Call OnTrendComplete(mctrlMain.GetTrendData())

            mblnCanThreadEnd = True
            ' The pause comes after the scan, so the first reading is taken as soon as the loop
            ' starts; for example, an intCircle of 5 waits 5000 ms between scans.
            System.Threading.Thread.Sleep(gTrendSetting.intCircle * CIRCLE)
        Loop
    End Sub


    ''' <summary>MainControl屬性,僅可寫入 </summary>
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal Val As MainControl.uMainControl)
            ' This must be assigned before tMeasure starts, because the loop calls the control on
            ' its first pass.
            mctrlMain = Val
        End Set
    End Property

    ''' <summary>處理掃瞄結果</summary>
    ''' <param name="TrendData"></param>
    Private Sub OnTrendComplete(ByVal TrendData() As SystemDef.SystemDefWrap.cSystemDef.TREND_DATA_INFO)

        Dim intIdxAry(0) As Integer
        Dim i As Integer
        Dim intDocuNo As Integer
        Dim strDataAry(0) As String

        ' The index is advanced before anything is written, so each scan fills the slot after the
        ' previous scan's slot.
        gTrendInfo.intDataIndex += 1

        ' Advancing from 59999 gives 60000, which wraps to 0; from then on, older samples are
        ' overwritten, and each wrap is counted in intDataOverCount.
        If gTrendInfo.intDataIndex > 59999 Then
            gTrendInfo.intDataIndex = 0
            gTrendInfo.blnDataOverMax = True
            gTrendInfo.intDataOverCount += 1


        End If

        ' The timestamp goes into the same slot index as the channel values, so the X axis and
        ' every channel stay aligned by index.
        gTrendInfo.dteXData(gTrendInfo.intDataIndex) = Format(Now, "yyyy/MM/dd HH:mm:ss")

        'AI
        For i = 0 To 15            '全部
            ' TrendData may hold fewer than 16 entries; channels past its end are left untouched
            ' for this slot.
            If i >= TrendData.Length Then
                Exit For
            End If

            ' An unselected channel (intSelIdx 0 or below) keeps whatever its slot already held,
            ' which after a wrap is a sample from the previous pass.
            If gTrendSetting.AISet(i).intSelIdx <= 0 Then
                Continue For
            End If

            ' A channel that is not shown stores 1000002, the value the code marks as not present.
            If gTrendSetting.AISet(i).blnCheck = False Then    '不顯示
                gTrendInfo.AIData(i).decData(gTrendInfo.intDataIndex) = 1000002  '不存在
                Continue For
            End If

            ' The fixed markers are matched before the IsNumeric test, so they never reach the
            ' decimal scaling: HHHHH becomes 99999, LLLLL becomes -99999, and empty, five spaces
            ' or " ----" become 1000002.
            Select Case TrendData(i).strData
                Case ""
                    gTrendInfo.AIData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    Continue For
                Case "HHHHH"
                    gTrendInfo.AIData(i).decData(gTrendInfo.intDataIndex) = 99999
                    Continue For
                Case "LLLLL"
                    gTrendInfo.AIData(i).decData(gTrendInfo.intDataIndex) = -99999
                    Continue For
                Case "     "
                    gTrendInfo.AIData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    Continue For
                Case " ----"
                    gTrendInfo.AIData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    Continue For
                ' A reading equal to 1000000 (marked manual mode) or 1000001 is stored as given,
                ' without the decimal-point shift applied below.
                Case 1000000 '人工模式                
                    gTrendInfo.AIData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(i).strData)
                    Continue For
                Case 1000001
                    gTrendInfo.AIData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(i).strData)
                    Continue For
            End Select

            ' Text that is not numeric is stored as 1000003, and its trimmed text is kept in the
            ' strData array at the same index.
            If Not IsNumeric(TrendData(i).strData) Then
                gTrendInfo.AIData(i).decData(gTrendInfo.intDataIndex) = 1000003
                gTrendInfo.AIData(i).strData(gTrendInfo.intDataIndex) = TrendData(i).strData.Trim
                Continue For
            Else
                '4.1.03
                gTrendInfo.AIData(i).intValDP(gTrendInfo.intDataIndex) = SelectDPValue(gTrendSetting.AISet(i).intSelIdx, TrendData(i).intValDP)
                ' For example, "1234" with 2 decimal places gives 1234 × 10^-2 = 12.34.
                gTrendInfo.AIData(i).decData(gTrendInfo.intDataIndex) = Convert.ToDouble(CDec(TrendData(i).strData)) * Math.Pow(10, -gTrendInfo.AIData(i).intValDP(gTrendInfo.intDataIndex))

            End If


        Next

        'DO
        For i = 0 To 6           '全部
            ' TrendData entries 0 to 15 belong to AI channels, so DO channel 0 reads entry 16 and
            ' DO channel 6 reads entry 22.
            intDocuNo = i + 15 + 1

            If intDocuNo >= CInt(TrendData.Length) Then
                Exit For
            End If

            If gTrendSetting.DOSet(i).intSelIdx <= 0 Then
                Continue For
            End If

            If gTrendSetting.DOSet(i).blnCheck = False Then
                gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                Continue For
            End If

            Select Case TrendData(intDocuNo).strData
                Case ""
                    gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    Continue For
                ' As with AI, 1000000 (manual mode) and 1000001 are stored unchanged.
                Case 1000000 '人工模式                
                    gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData)
                    Continue For
                Case 1000001
                    gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData)
                    Continue For
            End Select
            ' Selecting a single character below requires exactly five characters; any other
            ' length stores 1000002, which also keeps Substring(4, 1) inside the string.
            If TrendData(intDocuNo).strData.Length <> 5 Then
                gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                Continue For
            End If

            ' intSelIdx picks the character that holds this output's state. Selections 1, 5 and 8
            ' read position 4; 2, 6 and 9 read position 3; 3, 7 and 10 read position 2; 4 and 11
            ' read position 1; and 12 to 15 parse the whole string. For example, "10110" with
            ' selection 2 reads "1". Any other selection writes nothing for this slot.
            Select Case gTrendSetting.DOSet(i).intSelIdx
                Case 1
                    ' TryParse checks the single character first, so a non-digit such as a space
                    ' stores 1000002 instead of making CDec throw.
                    If Decimal.TryParse(TrendData(intDocuNo).strData.Substring(4, 1), Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData.Substring(4, 1))
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 2
                    If Decimal.TryParse(TrendData(intDocuNo).strData.Substring(3, 1), Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData.Substring(3, 1))
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 3
                    If Decimal.TryParse(TrendData(intDocuNo).strData.Substring(2, 1), Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData.Substring(2, 1))
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 4
                    If Decimal.TryParse(TrendData(intDocuNo).strData.Substring(1, 1), Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData.Substring(1, 1))
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 5
                    If Decimal.TryParse(TrendData(intDocuNo).strData.Substring(4, 1), Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData.Substring(4, 1))
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 6
                    If Decimal.TryParse(TrendData(intDocuNo).strData.Substring(3, 1), Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData.Substring(3, 1))
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 7
                    If Decimal.TryParse(TrendData(intDocuNo).strData.Substring(2, 1), Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData.Substring(2, 1))
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 8
                    If Decimal.TryParse(TrendData(intDocuNo).strData.Substring(4, 1), Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData.Substring(4, 1))
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 9
                    If Decimal.TryParse(TrendData(intDocuNo).strData.Substring(3, 1), Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData.Substring(3, 1))
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 10
                    If Decimal.TryParse(TrendData(intDocuNo).strData.Substring(2, 1), Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData.Substring(2, 1))
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 11
                    If Decimal.TryParse(TrendData(intDocuNo).strData.Substring(1, 1), Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData.Substring(1, 1))
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                ' Whole-string selections parse all five characters as one number with no decimal
                ' scaling; for example, "00012" gives 12.
                Case 12
                    If Decimal.TryParse(TrendData(intDocuNo).strData, Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData)
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 13
                    If Decimal.TryParse(TrendData(intDocuNo).strData, Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData)
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 14
                    If Decimal.TryParse(TrendData(intDocuNo).strData, Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData)
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
                Case 15          '7.X+1
                    If Decimal.TryParse(TrendData(intDocuNo).strData, Nothing) = True Then
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = CDec(TrendData(intDocuNo).strData)
                    Else
                        gTrendInfo.DOData(i).decData(gTrendInfo.intDataIndex) = 1000002
                    End If
            End Select
        Next

    End Sub
End Class
