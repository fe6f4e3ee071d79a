' Wraps one check box, chkBlind, as a BLIND toggle. Its caption is built from a set number and the
' OS language. Whether it can be used depends on both a requested Enabled value and a key-lock
' setting. SetNo prepares both captions, and the SetNo setter and the check-changed handler pick
' one by the checked state. Enabled remembers the requested value, while KeyLoc can force the base
' control disabled and later reapplies the remembered value.
Imports SystemDef.SystemDefWrap

Public Class uCheckBlindControl

    Private mstrSetNo               As String                           'セット番号
    ''' <summary>
    ''' Requested enabled state; it can differ from MyBase.Enabled while key lock holds the control
    ''' disabled.
    ''' </summary>
    Private mblnMeEnabled           As Boolean                          'Enabledプロパティ値
    ''' <summary>
    ''' A value of 1 makes key lock disable the control; Enabled only reaches the base control while
    ''' this is 0.
    ''' </summary>
    Private mintKeyLocEnabled       As Integer = 0                      'キーロックによる抑止設定
    ''' <summary>
    ''' Index 0 holds the caption shown while checked (the off text) and index 1 the caption shown
    ''' while unchecked (the on text); both stay Nothing until SetNo is assigned.
    ''' </summary>
    Private mstrDspBlind(1)         As String                           'BLIND表示文字列

#Region "初期処理"

    '-----------------------------------------------------------------------------------
    '　機能：BLIND選択コントロールクラスのコンストラクタ
    '　引数：なし
    '　戻値：なし
    '-----------------------------------------------------------------------------------
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.InitControl()

    End Sub

    '-----------------------------------------------------------------------------------
    '　機能：コントロールの初期化
    '　引数：なし
    '　戻値：なし
    '-----------------------------------------------------------------------------------
    Private Sub InitControl()

        '初期値設定
        mblnMeEnabled = MyBase.Enabled

    End Sub
#End Region

    '-----------------------------------------------------------------------------------
    '　機能：セット番号プロパティ通知
    '　引数：なし
    '　戻値：なし
    '-----------------------------------------------------------------------------------
    Public Property SetNo() As String
        Get
            Return mstrSetNo
        End Get
        Set(ByVal value As String)
            Dim strOnBlind As String
            Dim strOffBlind As String
            'ボタンに表示する文字列を生成します。
            If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                strOnBlind = "表示"
                strOffBlind = "非表示"
            Else
                strOnBlind = Space(1) & "B.on"
                strOffBlind = Space(1) & "B.off"
            End If

            '表示文字列格納
            mstrSetNo = value
            ' Example outside Japanese: SetNo "2" gives "SEt2 B.on" here and "SEt2 B.off" below.
            mstrDspBlind(1) = "SEt" & mstrSetNo & strOnBlind
            mstrDspBlind(0) = "SEt" & mstrSetNo & strOffBlind

            '利用するボタンコントロールの表示

            If chkBlind.Checked = True Then
                chkBlind.Text = mstrDspBlind(0)
            Else
                chkBlind.Text = mstrDspBlind(1)
            End If
        End Set
    End Property

    '-----------------------------------------------------------------------------------
    '　機能：チェックボタンクリックイベント
    '　引数：sender : イベントを呼び出したオブジェクト
    '　　　：e : イベントデータ
    '　戻値：なし
    '-----------------------------------------------------------------------------------
    Private Sub chkBlind_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBlind.CheckedChanged

        ' The cast relies on this handler being wired only to chkBlind.
        Dim uckBox As CheckBox = CType(sender, CheckBox)

        If uckBox.Checked Then
            uckBox.Text = mstrDspBlind(0)
        Else
            uckBox.Text = mstrDspBlind(1)
        End If

    End Sub

    '-----------------------------------------------------------------------------------
    '　機能：選択状態プロパティ
    '　引数：なし
    '　戻値：なし
    '-----------------------------------------------------------------------------------
    Public Property IsBlindChecked() As Boolean
        Get
            Return chkBlind.Checked
        End Get
        Set(ByVal value As Boolean)
            chkBlind.Checked = value
        End Set
    End Property

    '-----------------------------------------------------------------------------------
    '　機能：サイズ変更イベント
    '　引数：sender : イベントを呼び出したオブジェクト
    '　　　：e : イベントデータ
    '　戻値：なし
    '-----------------------------------------------------------------------------------
    Private Sub uCheckBlindControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Dim sizForm As Size
        Dim pntForm As Point

        'コントロールの大きさを取得する
        sizForm = Me.Size
        ' The check box is pinned at the origin and given the whole control size, so it fills the
        ' control after every resize.
        pntForm.X = 0
        pntForm.Y = 0

        'コントロールサイズをチェックボタンに反映する
        chkBlind.Location = pntForm
        chkBlind.Size = sizForm

    End Sub

    '-----------------------------------------------------------------------------------
    '　機能：Enabledプロパティ通知
    '　引数：なし
    '　戻値：なし
    '-----------------------------------------------------------------------------------
    Public Overloads Property Enabled() As Boolean
        Get
            ' Returns the requested value, not MyBase.Enabled, so it can read True while key lock
            ' keeps the control disabled.
            Return mblnMeEnabled
        End Get
        Set(ByVal value As Boolean)
            mblnMeEnabled = value
            ' While key lock is active the value is only stored, and KeyLoc applies it later.
            If KeyLoc = 0 Then
                MyBase.Enabled = mblnMeEnabled
            End If
        End Set
    End Property

    '-----------------------------------------------------------------------------------
    '　機能：キーロック設定プロパティ
    '　引数：なし
    '　戻値：なし
    '-----------------------------------------------------------------------------------
    Public Overloads Property KeyLoc() As Integer
        Get
            Return mintKeyLocEnabled
        End Get
        Set(ByVal value As Integer)
            mintKeyLocEnabled = value
            If mintKeyLocEnabled = 1 Then
                '機能抑止設定の場合
                MyBase.Enabled = False
            Else
                ' Any value other than 1 releases the lock; the stored Enabled value is pushed
                ' through the setter again only when it differs from the base control, and the
                ' setter still writes it only if KeyLoc is 0.
                If Me.Enabled <> MyBase.Enabled Then
                    Enabled = Enabled
                End If
            End If
        End Set
    End Property
End Class
