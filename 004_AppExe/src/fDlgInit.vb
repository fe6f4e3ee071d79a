''' <summary>
''' Lets the user pick one of three product models with radio buttons, stores the choice in the
''' shared gintWorkType and gintSubWorkType, and ends the dialog with an OK or Cancel result. A
''' close flag set by the button handler tells FormClosing whether to ask for exit confirmation. All
''' titles and messages switch between Japanese and English according to gintOsLanguage.
''' </summary>
Public Class fDlgInit

    ''' <summary>
    ''' Set to 1 before DialogResult is assigned, so the close that follows isn't questioned again.
    ''' </summary>
    Private mintCloseFlg As Integer = 0 '閉じるフラグ（0;未 / 1;OK閉じる）


    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加してください。

    End Sub

    Private Sub fDlgInit_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub fDlgInit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '終了確認メッセージ設定
        Dim strMessage As String = "終了します。" & vbNewLine & "よろしいですか？"
        Dim strTitle As String = "終了"

        '表示言語日本語以外？
        If gintOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            strMessage = "Ok to exit?"
            strTitle = "Exit"
        End If

        ' Only user-initiated closes with the flag still 0 prompt; answering No cancels the close.
        If e.CloseReason = CloseReason.UserClosing Then 'ユーザー操作？
            If mintCloseFlg = 0 Then 'OK閉じる以外？
                If MessageBox.Show(strMessage, strTitle, _
                   MessageBoxButtons.YesNo, _
                   MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    '「はい」がクリックされたとき
                    e.Cancel = False
                Else
                    '「いいえ」がクリックされたとき
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    Private Sub fDlgInit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'タイトル設定(日本語)
        If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            Me.Text = "機種選択"
        Else 'タイトル設定(英語)
            Me.Text = "Select Model"
        End If

    End Sub

    Private Sub ctrlButton_OnButtonClick(ByVal intType As Integer) Handles ctrlButton.OnButtonClick
        Dim StrMsg As String
        Dim StrTitle As String

        'ボタンの種類で分岐
        Select Case intType

            Case 4 'OK

                'OK閉じる設定
                mintCloseFlg = 1

                '機種設定
                If rdoType1.Checked Then
                    ' The first two choices share a work type and differ in sub type. The third
                    ' sets only the work type and leaves gintSubWorkType as it was.
                    gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 '一体型
                    gintSubWorkType = SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM200
                ElseIf rdoType2.Checked Then
                    gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 '一体型
                    gintSubWorkType = SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM210
                ElseIf rdoType3.Checked Then
                    gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP '連動キッカー
                Else

                    'メッセージ表示（製品の種類が選択されていません）
                    'タイトル設定(日本語)
                    If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                        StrMsg = "製品の種類が選択されていません。"
                        StrTitle = "選択エラー"
                    Else 'タイトル設定(英語)
                        StrMsg = "Product kind not yet selected. "
                        StrTitle = "Select error"
                    End If
                    MessageBox.Show(StrMsg, StrTitle, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Hand)
                    ' Returns without setting DialogResult, so the dialog stays open for another
                    ' choice.
                    Exit Sub
                End If

                ' Assigning DialogResult closes the modal dialog with this result.
                DialogResult = Windows.Forms.DialogResult.OK

            Case 2 'キャンセル

                'タイトル/メッセージ設定(日本語)
                If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                    StrMsg = "終了します。" & vbNewLine & "よろしいですか？"
                    StrTitle = "終了"
                Else 'タイトル/メッセージ設定(英語)
                    StrMsg = "Ok to exit?"
                    StrTitle = "Exit"
                End If

                '終了確認ダイアログを表示する
                If MessageBox.Show(StrMsg, StrTitle, _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    '「はい」の場合
                    mintCloseFlg = 1
                    ' Only a Yes answer sets the flag and the Cancel result; after No the dialog
                    ' stays open.
                    DialogResult = Windows.Forms.DialogResult.Cancel
                End If

        End Select

    End Sub

End Class
