' Sets up and tears down the trend window, keeping its shared state in mTrendMemo. The constructor
' stores the system definition and the OS decimal and list separators there, then binds the
' designer controls into arrays. Load sets the title and Start caption by work type and language,
' and clears the trend state before the parameters, chart and display are initialised. Closing is
' refused while trending, and the user is offered a save when data exists and blnSaveFile is
' False. FormClosed then writes the setup to file and releases the error-message form.
#Region "IMPORT NAMESPACE"


#End Region

Partial Public Class fWndTrend
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
#End Region

#Region "CLASS MODULE VARIABLES"

    Private mintErrCount As Integer = 0

    '計測クラスオブジェクト

    Private WithEvents mfrmErrorMsg As fWndErrorMsg = Nothing  'エラーメッセージ
    Private WithEvents mctrlMain As MainControl.uMainControl   'メインコントロール

    Private mushtCtrlMainProc As Integer = 0
    ''' <summary>
    ''' Arrays declared with upper bound 15 hold 16 elements, so indices 0 to 15 map to CheckBox1 to
    ''' CheckBox16. The DO arrays with bound 6 hold seven elements.
    ''' </summary>
    Private mchkAI(15) As CheckBox
    Private mpicBoxAI(15) As PictureBox
    Private mchkDO(6) As CheckBox
    Private mpicBoxDO(6) As PictureBox
    ''' <summary>
    ''' While False, FormClosing asks whether to save any recorded data before the form closes.
    ''' </summary>
    Private blnSaveFile As Boolean = False
    Private mblnTimerStop As Boolean = False

#End Region

#Region "CLASS CONSTRUCTION"

    ''' <summary>
    ''' Runs InitializeComponent first because InitControl reads the designer-created controls and
    ''' would find them Nothing otherwise.
    ''' </summary>
    Public Sub New(ByVal myTransToTrend As SystemDef.SystemDefWrap.cSystemDef.TransToTrendInfo)

        ' 「この呼び出しは、Windows フォーム デザイナで必要です。」
        InitializeComponent()

        'システム定義を TREND MEMO に転送する
        mTrendMemo.gTransToTrend = myTransToTrend

        'OS設定から 小数点キャラクター、CSV区切り文字を取り出す
        mTrendMemo.gstrOSDecimalSymbol = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' Both separators are read once from the current culture when the form is built.
        mTrendMemo.gstrOSCsvSeparator = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator

        InitControl()

        mstrInitMsg = String.Empty
        mstrSaveMsg = String.Empty

    End Sub

#End Region

#Region "CLASS DESTRUCTION"

    ''' <summary>
    ''' Runs only after FormClosing has let the close go ahead, so the setup is saved only on a real
    ''' close.
    ''' </summary>
    Private Sub fWndTrend_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        'セットアップをファイルに書き込む
        mTrendMemo.TrendPara_SaveFile()

        mctrlMain = Nothing

        If mfrmErrorMsg IsNot Nothing Then
            mfrmErrorMsg.Dispose()
            mfrmErrorMsg = Nothing
        End If
    End Sub

#End Region

    Private Sub fWndTrend_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        '計測中だったらユーザー入力をキャンセル
        If mTrendMemo.gTrendInfo.blnTrend = True Then
            ' Closing is refused outright while trending, with no prompt.
            e.Cancel = True
            Exit Sub
        End If

        'トレンド記録データが未保存なら保存を確認する
        If mTrendMemo.gTrendInfo.intDataIndex >= 0 And blnSaveFile = False Then
            Dim strMsg As String = "情報"
            ' MessageBox.Show takes the text first and the caption second, so strTitle becomes the
            ' question and strMsg the caption.
            Dim strTitle As String = "データを保存しますか？"
            If mTrendMemo.gTransToTrend.intOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                strMsg = "Information"
                strTitle = "Save data?"
            End If

            If MessageBox.Show(strTitle, strMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' If the save fails, the close is cancelled so the data stays in memory. Answering
                ' No closes without saving.
                If Not mDataFileSaveProcess() Then
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    Private Sub fWndTrend_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'タイトル設定
        If mTrendMemo.gTransToTrend.intWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 Then
            If mTrendMemo.gTransToTrend.intSubWorkType = SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM200 Then
                Text = "TTM-200" & mTrendMemo.gTransToTrend.strVersion
            Else
                Text = "TTM-210" & mTrendMemo.gTransToTrend.strVersion
            End If
        ElseIf mTrendMemo.gTransToTrend.intWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP Then
            Text = "TTM-04SP" & mTrendMemo.gTransToTrend.strVersion
        Else
            Text = My.Application.Info.Title & mTrendMemo.gTransToTrend.strVersion
        End If

        '「開始」ボタン表示設定
        mnuMonitorTest.Text = "開始"
        ' Every language other than Japanese gets the English caption.
        If Not mTrendMemo.gTransToTrend.intOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            'メニュー切り替え
            mnuMonitorTest.Text = "Start"
        End If

        ' The button copies the menu caption so both show the same language.
        btnTest.Text = mnuMonitorTest.Text

        ' Resetting these before InitilizeTrendPara means a fresh window starts with trending off
        ' and no data to save.
        mTrendMemo.gTrendInfo.blnTrend = False
        mTrendMemo.gTrendInfo.intDataIndex = -1

        'トレンド関連の初期処理
        mTrendMemo.InitilizeTrendPara()

        'チャートの初期化
        InitilizeChart()

        'フォームとグラフの描画を行う
        SetDisplayParameter()

        mAdjustChart()
    End Sub

    Private Sub InitControl()

        Dim i As Integer

        'コンボボックス
        cboXInterval.Items.Clear()
        ' The first dimension of gstrInterval is indexed by OS language, so only the current
        ' language's row is added, one item per column.
        For i = 0 To mTrendMemo.gstrInterval.GetUpperBound(1)
            cboXInterval.Items.Add(mTrendMemo.gstrInterval(mTrendMemo.gTransToTrend.intOsLanguage, i))
        Next

        '測定データ用チェックボックス配列セット
        mchkAI(0) = CheckBox1
        mchkAI(1) = CheckBox2
        mchkAI(2) = CheckBox3
        mchkAI(3) = CheckBox4
        mchkAI(4) = CheckBox5
        mchkAI(5) = CheckBox6
        mchkAI(6) = CheckBox7
        mchkAI(7) = CheckBox8
        mchkAI(8) = CheckBox9
        mchkAI(9) = CheckBox10
        mchkAI(10) = CheckBox11
        mchkAI(11) = CheckBox12
        mchkAI(12) = CheckBox13
        mchkAI(13) = CheckBox14
        mchkAI(14) = CheckBox15
        mchkAI(15) = CheckBox16

        '測定データ用画像ボックス配列セット
        mpicBoxAI(0) = PictureBox1
        mpicBoxAI(1) = PictureBox2
        mpicBoxAI(2) = PictureBox3
        mpicBoxAI(3) = PictureBox4
        mpicBoxAI(4) = PictureBox5
        mpicBoxAI(5) = PictureBox6
        mpicBoxAI(6) = PictureBox7
        mpicBoxAI(7) = PictureBox8
        mpicBoxAI(8) = PictureBox9
        mpicBoxAI(9) = PictureBox10
        mpicBoxAI(10) = PictureBox11
        mpicBoxAI(11) = PictureBox12
        mpicBoxAI(12) = PictureBox13
        mpicBoxAI(13) = PictureBox14
        mpicBoxAI(14) = PictureBox15
        mpicBoxAI(15) = PictureBox16

        'チェックボックス イベントハンドラセット
        For i = 0 To 15
            ' All 16 analog checkboxes share one handler. The handlers are attached here in code
            ' rather than by Handles.
            AddHandler mchkAI(i).CheckedChanged, AddressOf mchkAI_CheckedChanged
        Next i

        '外部入力データ用チェックボックス配列
        mchkDO(0) = CheckBox24
        mchkDO(1) = CheckBox23
        mchkDO(2) = CheckBox22
        mchkDO(3) = CheckBox21
        mchkDO(4) = CheckBox20
        mchkDO(5) = CheckBox19
        mchkDO(6) = CheckBox18

        '外部入力データ用画像ボックス配列
        mpicBoxDO(0) = PictureBox24
        mpicBoxDO(1) = PictureBox23
        mpicBoxDO(2) = PictureBox22
        mpicBoxDO(3) = PictureBox21
        mpicBoxDO(4) = PictureBox20
        mpicBoxDO(5) = PictureBox19
        mpicBoxDO(6) = PictureBox18

        'チェックボックス イベントハンドラセット
        For i = 0 To 6
            AddHandler mchkDO(i).CheckedChanged, AddressOf mchkDO_CheckedChanged
        Next i

    End Sub

End Class
