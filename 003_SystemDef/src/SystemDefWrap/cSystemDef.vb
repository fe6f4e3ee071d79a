Imports System.Drawing
Imports System.Windows.Forms

Namespace SystemDefWrap

    ''' <summary>システム定数値・構造体定義クラス</summary>
    ''' <remarks>START DATE 2009/7/1</remarks>
    <CLSCompliant(True)> Public Class cSystemDef

#Region " 定数値の定義 "

        ''' <summary> ACK 結果(OK) </summary>
        ''' <remarks>START DATE 2009/7/1</remarks>
        Public Const FLG_OK As Integer = 1

        ''' <summary> ACK 結果(NG) </summary>
        ''' <remarks>START DATE 2009/7/1</remarks>
        Public Const FLG_NG As Integer = 0

        ''' <summary> スイッチ(ON) </summary>
        ''' <remarks>START DATE 2009/7/1</remarks>
        Public Const SW_ON As Integer = 1

        ''' <summary> スイッチ(OFF) </summary>
        ''' <remarks>START DATE 2009/7/1</remarks>
        Public Const SW_OFF As Integer = 0

        ''' <summary> 閉じるボタン制御：閉じるボタン</summary>
        ''' <remarks>START DATE 2009/4/17</remarks>
        Public Const TYP_OK As Integer = 1

        ''' <summary> 閉じるボタン制御：キャンセルボタン</summary>
        ''' <remarks>START DATE 2009/4/17</remarks>
        Public Const TYP_CANCEL As Integer = 2

        ''' <summary> 閉じるボタン制御：適用ボタン(ウィザード画面)</summary>
        ''' <remarks>START DATE 2009/4/21</remarks>
        Public Const TYP_APPLY As Integer = 3

        ''' <summary> 閉じるボタン制御：次へボタン</summary>
        ''' <remarks>START DATE 2009/4/17</remarks>
        Public Const TYP_NEXT As Integer = 4

        ''' <summary> 画面非表示制御 表示</summary>
        ''' <remarks>START DATE 2009/6/08</remarks>
        Public Const BLND_ON As Integer = 0

        ''' <summary> 画面非表示制御 非表示</summary>
        ''' <remarks>START DATE 2009/6/08</remarks>
        Public Const BLND_OFF As Integer = 1

        ''' <summary> シフトジス コード番号</summary>
        ''' <remarks>START DATE 2012/10/12</remarks>
        Public Const SHIFT_JIS_CODE As Integer = 932

        ''' <summary> CSVファイルのセパレータ</summary>
        ''' <remarks>START DATE 2014/01/07</remarks>
        Public Const CSV_SEPARATOR As String = ","

        ''' <summary> 単位(gstrUnitCFD)のインデックス：温度入力以外(dig)</summary>
        Public Const CF_WIDE As Integer = 2

#End Region


#Region " メンバ変数 "

        ''' <summary>オペレーティングシステムの使用言語を判定</summary>
        ''' <remarks>START DATE 2012/10/05</remarks>
        Private mintOsLanguage As OS_LANGUAGE

#End Region


        ''' <summary>デフォルトコンストラクタ</summary>
        ''' <remarks>START DATE 2009/7/1</remarks>
        Public Sub New()
            ' The language is read once, here, and cached in mintOsLanguage; both ConvNarrow
            ' overloads test that cached value, so a change to CurrentCulture after this object is
            ' built has no effect on them.
            Dim strLang As String = System.Globalization.CultureInfo.CurrentCulture.ThreeLetterWindowsLanguageName

            ' Only an exact "JPN" selects Japanese handling; every other culture falls to ENG, and
            ' the constructor never assigns SPN.
            If strLang = "JPN" Then
                mintOsLanguage = OS_LANGUAGE.JPN
            Else
                mintOsLanguage = OS_LANGUAGE.ENG
            End If
        End Sub


        ''' <summary>パネルが画面の中央に来るよう、位置を設定します</summary>
        ''' <param name="frmObject">呼び出し元のフォーム</param>
        ''' <param name="pnlObject">パネルコントロール</param>
        ''' <remarks>START DATE 2009/4/15</remarks>
        Public Sub CenteringPanel(ByVal frmObject As System.Windows.Forms.Form, _
                                  ByRef pnlObject As Panel)

            Dim ptTarget As New Point

            ' Integer division on both halves centres the panel in the form's DisplayRectangle: a
            ' 800x600 display with a 300x200 panel gives (400-150, 300-100) = (250, 200). A panel
            ' larger than the display gets negative coordinates. The position comes from the
            ' form's rectangle regardless of which container actually holds the panel.
            ptTarget.X = frmObject.DisplayRectangle.Width \ 2 - pnlObject.Width \ 2
            ptTarget.Y = frmObject.DisplayRectangle.Height \ 2 - pnlObject.Height \ 2

            pnlObject.Location = ptTarget

        End Sub


        ''' <summary>グループボックスがパネルの中央に来るよう、位置を設定します</summary>
        ''' <param name="frmObject">呼び出し元のフォーム</param>
        ''' <param name="grpObject">グループボックスコントロール</param>
        ''' <remarks>START DATE 2009/4/15</remarks>
        Public Sub CenteringGropBox(ByVal frmObject As System.Windows.Forms.Form, _
                           ByRef grpObject As System.Windows.Forms.GroupBox)

            Dim ptTarget As New Point

            ' Scrolling back to the origin first keeps the scroll offset out of DisplayRectangle's
            ' Left and Top, which feed both the size tests and the centred position below.
            frmObject.AutoScrollPosition = New Point(0, 0)

            ' X and Y first hold the right and bottom edges of the display area, only so they can
            ' be compared against the fixed thresholds; they are overwritten in both branches.
            ptTarget.X = frmObject.DisplayRectangle.Width + frmObject.DisplayRectangle.Left
            ptTarget.Y = frmObject.DisplayRectangle.Height + frmObject.DisplayRectangle.Top

            ' Below the threshold the group box is pinned 16 pixels from the left edge instead of
            ' being centred.
            If ptTarget.X < 789 Then

                ptTarget.X = 16
            Else
                ' Left appears inside the halved term and again after it: Width 1000, Left 0 and a
                ' 600-wide group box give 500-300+0 = 200; with Left 10 the result is 505-300+10 =
                ' 215.
                ptTarget.X = (frmObject.DisplayRectangle.Width + frmObject.DisplayRectangle.Left) \ 2 - grpObject.Width \ 2 + _
                                frmObject.DisplayRectangle.Left
            End If


            ' The same rule vertically: below 650 the box is pinned at 16, otherwise Height 800,
            ' Top 0 and a 400-high box give 400-200 = 200.
            If ptTarget.Y < 650 Then
                ptTarget.Y = 16
            Else
                ptTarget.Y = (frmObject.DisplayRectangle.Height + frmObject.DisplayRectangle.Top) \ 2 - grpObject.Height \ 2 + _
                                frmObject.DisplayRectangle.Top
            End If

            grpObject.Location = ptTarget

        End Sub


        ''' <summary>設定値のチェック処理を行います</summary>
        ''' <param name="objText">対象のテキストボックス</param>
        ''' <returns>チェック結果 True：設定値OK / False：設定値NG</returns>
        ''' <remarks>START DATE 2009/4/15</remarks>
        Public Function CheckText(ByVal objText As TextBox) As Boolean

            Dim blnVal As Boolean
            Dim strWork As String
            Dim strMsg As String
            Dim strCap As String

            ' Empty text is accepted without any message, so callers must handle a blank value
            ' themselves.
            If objText.Text <> "" Then

                '数値判定
                If IsNumeric(objText.Text) Then

                    '小数点の位置を取得
                    Dim intIdx As Integer = 0
                    ' IndexOf > 0 leaves intIdx at 0 when the dot is the first character, so ".5"
                    ' is measured whole (length 2, accepted). Only "." is searched for; digits
                    ' after it are unlimited.
                    If objText.Text.IndexOf(".") > 0 Then
                        intIdx = objText.Text.IndexOf(".")
                    End If

                    If intIdx = 0 Then
                        strWork = objText.Text
                    Else
                        strWork = objText.Text.Substring(0, intIdx)
                    End If

                    '小数点以外の桁数が6以下
                    If strWork.Length <= 6 Then
                        blnVal = True
                    Else
                        blnVal = False
                    End If

                Else
                    blnVal = False
                End If
            Else
                blnVal = True
            End If

            ' On failure the user gets a beep and a modal message, and the text is selected so
            ' typing replaces it; the same flag is then returned to the caller.
            If Not blnVal Then

                strMsg = "設定値を確認して下さい。"
                strCap = "入力エラー"
                Beep()
                MessageBox.Show(strMsg, strCap, MessageBoxButtons.OK, MessageBoxIcon.Information)
                objText.SelectAll()

            End If

            Return blnVal

        End Function


        ''' <summary>チェックボックスのチェック状態からASCIIコードを生成します</summary>
        ''' <param name="intSw">対象スイッチ状態</param>
        ''' <returns>ASCIIコード ON：0 / OFF：1</returns>
        ''' <remarks>START DATE 2009/4/15</remarks>
        Public Function ConvBoolean(ByVal intSw As Integer) As Boolean

            ' Only SW_ON (1) maps to False; SW_OFF and any unexpected value map to True.
            ' ConvInteger reverses this exactly for 0 and 1, so ConvInteger(ConvBoolean(1)) = 1
            ' and ConvInteger(ConvBoolean(0)) = 0.
            If intSw = SW_ON Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>ASCIIコードからチェックボックスのチェック状態を生成します</summary>
        ''' <param name="blnCheck">対象スイッチ状態</param>
        ''' <returns>ASCIIコード ON：0 / OFF：1</returns>
        ''' <remarks>START DATE 2009/4/15</remarks>
        Public Function ConvInteger(ByVal blnCheck As Boolean) As Integer

            ' True becomes SW_OFF (0) and False becomes SW_ON (1), mirroring ConvBoolean.
            If blnCheck Then
                Return SW_OFF
            Else
                Return SW_ON
            End If

        End Function


        ''' <summary>コントロール名称の末尾の数字をInteger値に変換します</summary>
        ''' <param name="strName">コントロール名称</param>
        ''' <returns>Integer値</returns>
        ''' <remarks>START DATE 2009/4/15</remarks>
        Public Function IsContorlNo(ByVal strName As String) As Integer

            ' Always the last two characters: "txtValue05" gives 5 and "txt12" gives 12, but a
            ' one-digit suffix such as "lbl5" yields "l5" and returns -1. A name shorter than two
            ' characters makes Substring throw ArgumentOutOfRangeException. Results are meant to
            ' match the IDX_SETTING values.
            Dim strVal As String = strName.Substring(strName.Length - 2, 2)

            If IsNumeric(strVal) Then
                Return CInt(strVal)
            Else
                Return -1
            End If

        End Function


        ''' <summary>Math.Fixメソッドの結果を正に補正する</summary>
        ''' <param name="decValue">対象の数値</param>
        ''' <returns>丸めた結果の数値</returns>
        ''' <remarks>START DATE 2009/4/28</remarks>
        Public Function MathFix(ByVal decValue As Decimal) As Decimal

            ' Decimal Mod 1 is zero only for whole numbers, for which Ceiling returns the value
            ' itself.
            If decValue Mod 1 = 0 Then
                Return Math.Ceiling(decValue)

            ElseIf decValue > 0D Then
                ' A positive fraction drops to the integer below: 2.7 gives 3 - 1 = 2.
                Return Math.Ceiling(decValue) - 1

            Else
                ' A negative fraction rises toward zero: -2.7 gives -2. Together the three
                ' branches truncate toward zero, the same result as Math.Truncate.
                Return Math.Ceiling(decValue)
            End If

        End Function


        ''' <summary>指定されたポート番号が使用可能かどうか調べます</summary>
        ''' <param name="intNo">対象ポート番号</param>
        ''' <returns>チェック結果 真(1)/偽(0)</returns>
        ''' <remarks>START DATE 2009/5/14</remarks>
        Public Function CheckCommNo(ByVal intNo As Integer) As Integer

            Dim intRtn As Integer

            ' The port is probed by opening and closing it at once. Any exception (no such port,
            ' port held by another process, or held by this program itself) yields SW_OFF; success
            ' yields SW_ON.
            Try
                Dim objPort As New System.IO.Ports.SerialPort
                objPort.PortName = "COM" & intNo.ToString
                objPort.Open()
                objPort.Close()
                intRtn = SW_ON
            Catch ex As Exception
                intRtn = SW_OFF
            End Try

            Return intRtn

        End Function


        ''' <summary>OSの使用言語が日本語版のときに文字列を半角に変換します</summary>
        ''' <param name="strValue">対象の文字列</param>
        ''' <returns>変換結果</returns>
        ''' <remarks>START DATE 2012/10/05</remarks>
        Public Function ConvNarrow(ByVal strValue() As String) As String()

            ' The caller's array is changed in place and the same reference is returned, so the
            ' input and the result are one array; an empty array passes through untouched.
            If mintOsLanguage = OS_LANGUAGE.JPN Then

                For intIdx As Integer = 0 To strValue.Length - 1
                    strValue(intIdx) = StrConv(strValue(intIdx), VbStrConv.Narrow)
                Next

            End If

            Return strValue

        End Function

        ''' <summary>OSの使用言語が日本語版のときに文字列を半角に変換します</summary>
        ''' <param name="strValue">対象の文字列</param>
        ''' <returns>変換結果</returns>
        ''' <remarks>START DATE 2012/10/05</remarks>
        Public Function ConvNarrow(ByVal strValue As String) As String

            ' On non-Japanese systems the string is returned unchanged; StrConv's Narrow
            ' conversion turns full-width characters into their half-width forms.
            If mintOsLanguage = OS_LANGUAGE.JPN Then
                Return StrConv(strValue, VbStrConv.Narrow)
            End If

            Return strValue

        End Function


        ''' <summary>範囲設定メッセージの状態設定を一括で行います</summary>
        ''' <param name="objValue">状態設定する対象のコントロール配列</param>
        ''' <param name="intSw">設定する状態</param>
        ''' <remarks>START DATE 2012/09/14</remarks>
        Public Sub SetLimitMessageState(ByVal objValue() As Object, ByVal intSw As Integer)

            ' Each element is late bound, so it must expose a settable LimitMessage member or a
            ' MissingMemberException is thrown at run time; elements before the failing one keep
            ' the new value. intSw is meant to take LIMIT_MODE values.
            For intIdx As Integer = 0 To objValue.Length - 1

                objValue(intIdx).LimitMessage = intSw

            Next

        End Sub


        ''' <summary>
        ''' コンボボックスの文字列を参照し、ドロップダウン幅を自動的に調節します。
        ''' </summary>
        ''' <param name="cbo">ドロップダウン幅を調節するコンボボックス。</param>
        ''' <remarks>START DATE 2013/12/16</remarks>
        Public Shared Sub ComboBoxAutoDropDownWidth(ByVal cbo As ComboBox)

            ' グラフィックオブジェクトを取得します。
            Dim g As Graphics = cbo.CreateGraphics()
            ' コンボボックスのフォントを取得します。
            Dim f As Font = cbo.Font

            ' ドロップダウン幅
            ' 開始時の値としてコンボボックスの ComboBox.Width を設定します。
            Dim maxDropDownWidth As Integer = cbo.Width

            ' コンボボックス内の項目を繰り返し取得します。
            For Each s As String In cbo.Items
                ' コンボボックス項目の幅をグラフィックオブジェクトを使用して計測します。
                ' 左右に少しマージンを設けます。
                maxDropDownWidth = CInt(Math.Max( _
                                    maxDropDownWidth, g.MeasureString(s, f).Width + 5))
            Next

            ' ドロップダウン幅を計測結果と比較します。
            If cbo.Width < maxDropDownWidth Then
                ' 項目の幅が既定値より大きい場合、 
                ' 垂直スクロールバーのサイズを換算します。
                ' (使用するフォントに小数ポイント使用時、 
                '  幅の小数点以下が切り捨てられ必要幅が不足する場合に対応)
                If cbo.Items.Count > cbo.MaxDropDownItems Then
                    ' Worked case: Width 100 and a longest item measuring 137.4 give Math.Max(100,
                    ' 142.4), which CInt rounds to 142; with 12 items and MaxDropDownItems 8 the
                    ' scroll-bar width is added on top.
                    maxDropDownWidth += SystemInformation.VerticalScrollBarWidth
                End If

                ' ドロップダウン幅を設定します。
                cbo.DropDownWidth = maxDropDownWidth
            Else
                ' 項目の幅が既定値より小さいため、コンボボックスの幅を設定します。
                cbo.DropDownWidth = cbo.Width
            End If
            ' Disposal comes after all measuring and assignment, so the Graphics object stays
            ' valid for every MeasureString call in the loop.
            g.Dispose()
        End Sub

        ''' <summary>コンボボックスの文字列を参照し、ドロップダウン幅を自動的に調節します。</summary>
        ''' <param name="cbo">ドロップダウン幅を調節するコンボボックス</param>
        ''' <remarks>START DATE 2017/9/16</remarks>
        Public Shared Sub ComboBoxAutoDropDownWidth(ByVal cbo As NotWheelComboBox)
            ' ドロップダウン幅
            Dim maxDropDownWidth As Integer = 0
            ' グラフィックオブジェクトを取得します。
            Using g As Graphics = cbo.CreateGraphics()
                ' コンボボックスのフォントを取得します。
                Dim f As Font = cbo.Font
                ' 開始時の値としてコンボボックスの ComboBox.Width を設定します。
                maxDropDownWidth = cbo.Width

                ' コンボボックス内の項目を繰り返し取得します。
                For Each s As String In cbo.Items
                    ' コンボボックス項目の幅をグラフィックオブジェクトを使用して計測します。
                    ' 左右に少しマージンを設けます。
                    maxDropDownWidth = CInt(Math.Max( _
                                        maxDropDownWidth, g.MeasureString(s, f).Width + 5))
                Next

                ' ドロップダウン幅を計測結果と比較します。
                If cbo.Width < maxDropDownWidth Then
                    ' 項目の幅が既定値より大きい場合、 
                    ' 垂直スクロールバーのサイズを換算します。
                    ' (使用するフォントに小数ポイント使用時、 
                    '  幅の小数点以下が切り捨てられ必要幅が不足する場合に対応)
                    If cbo.Items.Count > cbo.MaxDropDownItems Then
                        ' Only when the list needs a scroll bar, that is when it holds more items
                        ' than MaxDropDownItems, is its width added, so the widest item is not
                        ' hidden under the bar.
                        maxDropDownWidth += SystemInformation.VerticalScrollBarWidth
                    End If

                    ' ドロップダウン幅を設定します。
                    cbo.DropDownWidth = maxDropDownWidth
                Else
                    ' 項目の幅が既定値より小さいため、コンボボックスの幅を設定します。
                    If 0 < cbo.Width Then
                        ' A zero-width combo box leaves DropDownWidth untouched, since that
                        ' property does not accept values below 1; the Using block disposes the
                        ' Graphics object even if an exception is raised.
                        cbo.DropDownWidth = cbo.Width
                    End If
                End If
            End Using
        End Sub

        ''' <summary>２つの配列の内容（順番与全て）を判断し、一致だったらTrueを返します</summary>
        ''' <param name="obj1">比較元の配列</param>
        ''' <param name="obj2">比較先の配列</param>
        ''' <returns>一致：true 、不一致：false</returns>
        ''' <remarks>START DATE 2014/05/23</remarks>
        Public Shared Function ArrayEquals(ByVal obj1() As Integer, ByVal obj2() As Integer) As Boolean

            ' Both arrays must be non-Nothing, or reading Length throws; two empty arrays compare
            ' equal.
            If obj1.Length <> obj2.Length Then
                Return False
            End If

            For intIdx As Integer = 0 To obj1.Length - 1
                ' Values are compared element by element in index order, and the loop stops at the
                ' first mismatch.
                If obj1(intIdx) <> obj2(intIdx) Then Return False
            Next

            Return True

        End Function

        ''' <summary>２つの配列の内容（順番与全て）を判断し、一致だったらTrueを返します</summary>
        ''' <param name="obj1">比較元の配列</param>
        ''' <param name="obj2">比較先の配列</param>
        ''' <returns>一致：true 、不一致：false</returns>
        ''' <remarks>START DATE 2014/05/23</remarks>
        Public Shared Function ArrayEquals(ByVal obj1() As String, ByVal obj2() As String) As Boolean

            If obj1.Length <> obj2.Length Then
                Return False
            End If

            For intIdx As Integer = 0 To obj1.Length - 1
                ' VB string comparison treats Nothing as equal to "", so {Nothing} and {""}
                ' compare equal here but not in the generic overload, which uses Object.Equals.
                If obj1(intIdx) <> obj2(intIdx) Then Return False
            Next

            Return True

        End Function

        ''' <summary>２つの配列の内容（順番与全て）を判断し、一致だったらTrueを返します</summary>
        ''' <param name="obj1">比較元の配列</param>
        ''' <param name="obj2">比較先の配列</param>
        ''' <returns>一致：true 、不一致：false</returns>
        Public Shared Function ArrayEquals(Of T)(ByVal obj1() As T, ByVal obj2() As T) As Boolean

            If obj1.Length <> obj2.Length Then
                Return False
            End If

            For intIdx As Integer = 0 To obj1.Length - 1
                ' Object.Equals treats two Nothing elements as equal and otherwise calls the first
                ' element's Equals; nested arrays are therefore compared by reference. Calls with
                ' Integer() or String() arrays bind to the specific overloads above, not to this
                ' one.
                If Not Object.Equals(obj1(intIdx), obj2(intIdx)) Then Return False
            Next

            Return True

        End Function


        ''' <summary>ショートカット英単語(A-Z)を、アルファベットの日本語対応文字に変換します</summary>
        ''' <param name="strChar">対象の文字</param>
        ''' <returns>日本語対応文字</returns>
        ''' <remarks>START DATE 2013/05/28</remarks>
        Public Shared Function ConvertALRELIACharacter(ByVal strChar As String) As String

            ' Any input not exactly one character long, including "", is returned as given;
            ' Nothing makes the Length check throw.
            If strChar.Length <> 1 Then
                Return strChar
            End If

            ' Upper-casing lets "a" and "A" share one case; ToUpper follows the current culture.
            Dim strInp As String = strChar.ToUpper
            Dim strOtp As String = String.Empty

            ' Only B, D, O and T produce lowercase output; every other letter comes out uppercase,
            ' so "b" gives "b" while "a" gives "A".
            Select Case strInp
                Case "A" : strOtp = "A"
                Case "B" : strOtp = "b"
                Case "C" : strOtp = "C"
                Case "D" : strOtp = "d"
                Case "E" : strOtp = "E"
                Case "F" : strOtp = "F"
                Case "G" : strOtp = "G"
                Case "H" : strOtp = "H"
                Case "I" : strOtp = "I"
                Case "J" : strOtp = "J"
                Case "K" : strOtp = "K"
                Case "L" : strOtp = "L"
                Case "M" : strOtp = "M"
                Case "N" : strOtp = "N"
                Case "O" : strOtp = "o"
                Case "P" : strOtp = "P"
                Case "Q" : strOtp = "Q"
                Case "R" : strOtp = "R"
                Case "S" : strOtp = "S"
                Case "T" : strOtp = "t"
                Case "U" : strOtp = "U"
                Case "V" : strOtp = "V"
                Case "W" : strOtp = "W"
                Case "X" : strOtp = "X"
                Case "Y" : strOtp = "Y"
                Case "Z" : strOtp = "Z"
                ' The original character, not its upper-cased form, is returned for anything
                ' outside A to Z, e.g. "1" stays "1".
                Case Else : strOtp = strChar
            End Select

            Return strOtp

        End Function


        ''' <summary>変化量表示時の定型文字列を生成します</summary>
        ''' <param name="intDecimalPoint">小数点以下桁</param>
        ''' <returns>定型文字列</returns>
        ''' <remarks>START DATE 2013/06/17</remarks>
        Public Shared Function CreateFormatFilter(ByVal intDecimalPoint As Integer) As String

            Dim sb As New System.Text.StringBuilder

            ' The eight leading placeholders require at least one integer digit and do not cap the
            ' length of the integer part.
            sb.Append("#######0")

            ' Zero or a negative count gives "#######0" (integer only); 2 gives "#######0.00",
            ' which formats 3.14159 as "3.14" and 3 as "3.00".
            If intDecimalPoint > 0 Then
                sb.Append(".")
                For intIdx As Integer = 1 To intDecimalPoint
                    sb.Append("0")
                Next
            End If

            Return sb.ToString

        End Function


        ''' <summary>バージョン情報から判定フラグを生成します</summary>
        ''' <param name="decVer">バージョン情報</param>
        ''' <returns>判定フラグ</returns>
        ''' <remarks>START DATE 2013/09/18</remarks>
        Public Shared Function CreateVerFlg(ByVal decVer As Decimal) As WORK_VER

            ' The first matching case wins: 2.06 and anything lower, negatives included, give
            ' Ver2_06Under; 2.5 gives Ver2_xx; 2.995 and 3.05 give Ver3_xxUpper; 3.1 gives
            ' Ver3_10Upper.
            Select Case decVer
                Case Is <= 2.06D : Return WORK_VER.Ver2_06Under
                Case Is <= 2.99D : Return WORK_VER.Ver2_xx
                Case Is <= 3.09D : Return WORK_VER.Ver3_xxUpper
                Case Else : Return WORK_VER.Ver3_10Upper
            End Select

        End Function


        ''' <summary>文字列を暗号化する</summary>
        ''' <param name="str">暗号化する文字列</param>
        ''' <param name="key">
        ''' <para>暗号化文字列</para>
        ''' <para>keySizeプロパティ値以内のサイズの文字列であること</para>
        ''' </param>
        ''' <returns>暗号化された文字列 (base64形式)</returns>
        Public Function EncryptString(ByVal str As String, ByVal key As String) As String

            ' UTF-8 here must match the UTF-8 StreamReader in DecryptString for text to survive
            ' the round trip.
            Dim bytesEncryptBeforeData As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
            Dim bytesEncryptAfterData As Byte()
            Dim bytesKey As Byte()

            'オブジェクトの作成
            Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

            '鍵を作成する
            bytesKey = System.Text.Encoding.UTF8.GetBytes(key)
            ' Key and IV are both derived from the same key bytes through ResizeBytesArray, fitted
            ' to the provider's lengths; DecryptString repeats exactly this derivation, which the
            ' round trip depends on.
            des.Key = ResizeBytesArray(bytesKey, des.Key.Length)
            des.IV = ResizeBytesArray(bytesKey, des.IV.Length)

            '暗号化
            Dim msEncrypt As New System.IO.MemoryStream()
            ' The provider's defaults apply (CBC mode with PKCS7 padding), so output length rounds
            ' up to whole 8-byte blocks: 5 input bytes give 8 bytes (12 Base64 characters), and 8
            ' input bytes give 16 bytes (24 characters), since full blocks gain a whole padding
            ' block.
            Dim encrypt As System.Security.Cryptography.ICryptoTransform = des.CreateEncryptor()
            Dim csEncrypt As New System.Security.Cryptography.CryptoStream(msEncrypt, encrypt, _
                                                                           System.Security.Cryptography.CryptoStreamMode.Write)
            csEncrypt.Write(bytesEncryptBeforeData, 0, bytesEncryptBeforeData.Length)
            ' FlushFinalBlock writes the padded last block; reading the MemoryStream before this
            ' call would lose it.
            csEncrypt.FlushFinalBlock()

            '暗号化されたデータ
            bytesEncryptAfterData = msEncrypt.ToArray()

            'リソースを解放する
            csEncrypt.Close()
            ' Closing the CryptoStream also closes the MemoryStream beneath it; ToArray has
            ' already copied the data.
            msEncrypt.Close()

            'base64形式の文字列に変換して結果を返す
            Return System.Convert.ToBase64String(bytesEncryptAfterData)

        End Function


        ''' <summary>文字列を復号する</summary>
        ''' <param name="str">暗号化された文字列 (base64形式)</param>
        ''' <param name="key">
        ''' <para>暗号化文字列</para>
        ''' <para>keySizeプロパティ値以内のサイズの文字列であること</para>
        ''' </param>
        ''' <returns>復号された文字列</returns>
        Public Function DecryptString(ByVal str As String, ByVal key As String) As String

            Dim bytesDecryptBeforeData As Byte()
            Dim bytesKey As Byte()

            'オブジェクトの作成
            Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

            '鍵を作成する
            bytesKey = System.Text.Encoding.UTF8.GetBytes(key)

            ' The same derivation as in EncryptString; any difference in the key string produces a
            ' different Key and IV.
            des.Key = ResizeBytesArray(bytesKey, des.Key.Length)
            des.IV = ResizeBytesArray(bytesKey, des.IV.Length)
            '復号化する文字列をbase64構文からbyte型配列へ変換
            bytesDecryptBeforeData = System.Convert.FromBase64String(str)

            '復号化
            Dim msDecrypt As New System.IO.MemoryStream(bytesDecryptBeforeData)
            Dim decrypt As System.Security.Cryptography.ICryptoTransform = des.CreateDecryptor()
            Dim csDecrypt As New System.Security.Cryptography.CryptoStream(msDecrypt, decrypt, _
                                                                           System.Security.Cryptography.CryptoStreamMode.Read)
            '復号化されたデータを取得する
            Dim DecryptedString As String
            Dim srDecrypt As New System.IO.StreamReader(csDecrypt, System.Text.Encoding.UTF8)
            ' The whole plaintext is read through the decrypting stream; a wrong key or altered
            ' data can fail the padding check with a CryptographicException here, or yield garbled
            ' text.
            DecryptedString = srDecrypt.ReadToEnd()

            'リソースを解放する
            srDecrypt.Close()
            csDecrypt.Close()
            msDecrypt.Close()

            Return DecryptedString

        End Function


        ''' <summary>
        ''' バイト配列を合成して元のbyte配列の長さを改変する
        ''' </summary>
        ''' <param name="bytes">元のbyte配列</param>
        ''' <param name="newSize">新しいbyte配列の長さ</param>
        ''' <returns>新しいbyte配列</returns>
        Private Function ResizeBytesArray( _
                                  ByVal bytes() As Byte, _
                                  ByVal newSize As Integer) As Byte()
            Dim i As Integer
            ' The new array starts zero-filled with exactly newSize elements, so a short key is
            ' padded with zero bytes: a 3-byte key fitted to 8 keeps its 3 bytes followed by five
            ' zeros.
            Dim newBytes(newSize - 1) As Byte
            Dim j As Integer

            ' The limit is in bytes, not characters; a UTF-8 character outside ASCII takes several
            ' bytes.
            If bytes.Length <= newSize Then

                'newSize分になるまでコピー
                For i = 0 To bytes.Length - 1
                    newBytes(i) = bytes(i)
                Next
            Else
                'あふれた分は、ビットごとの排他的論理和をとって合成
                j = 0
                ' A longer input is folded cyclically with XOR: 10 bytes into 8 give positions 0
                ' and 1 as b0 Xor b8 and b1 Xor b9, with positions 2 to 7 copied as they are. Long
                ' keys therefore never throw.
                For i = 0 To bytes.Length - 1
                    newBytes(j) = newBytes(j) Xor bytes(i)
                    j += 1
                    If newBytes.Length <= j Then
                        j = 0
                    End If
                Next
            End If

            Return newBytes

        End Function


        ''' <summary>通信速度指定コード(HOST->コントローラ)の設定値を変換します</summary>
        ''' <param name="intData">対象の設定値</param>
        ''' <returns>変換結果(string値)</returns>
        ''' <remarks>START DATE 2009/2/27</remarks>
        Public Function IsComSndResopce(ByVal intData As Integer) As String

            ' Values 1 to 24 map in order to fixed five-character codes (a leading space plus four
            ' characters), in four groups of six; IsComReqResopce maps the codes back.
            Select Case intData

                Case 1 : Return " N7N1"
                Case 2 : Return " N7N2"
                Case 3 : Return " N7O1"
                Case 4 : Return " N7O2"
                Case 5 : Return " N7E1"
                Case 6 : Return " N7E2"

                Case 7 : Return " N8N1"
                Case 8 : Return " N8N2"
                Case 9 : Return " N8O1"
                Case 10 : Return " N8O2"
                Case 11 : Return " N8E1"
                Case 12 : Return " N8E2"

                Case 13 : Return " B7N1"
                Case 14 : Return " B7N2"
                Case 15 : Return " B7O1"
                Case 16 : Return " B7O2"
                Case 17 : Return " B7E1"
                Case 18 : Return " B7E2"

                Case 19 : Return " B8N1"
                Case 20 : Return " B8N2"
                Case 21 : Return " B8O1"
                Case 22 : Return " B8O2"
                Case 23 : Return " B8E1"
                Case 24 : Return " B8E2"

                ' 0, negatives and anything above 24 return the same code as 1, so
                ' IsComReqResopce(IsComSndResopce(99)) gives "00001", not "00000".
                Case Else : Return " N7N1"

            End Select

        End Function


        ''' <summary>通信速度指定コード(コントローラ->HOST)の設定値を変換します</summary>
        ''' <param name="strData">対象の設定値</param>
        ''' <returns>変換結果(string値)</returns>
        ''' <remarks>START DATE 2009/2/27</remarks>
        Public Function IsComReqResopce(ByVal strData As String) As String

            ' Each code is accepted with or without the leading space that IsComSndResopce adds,
            ' and its position 1 to 24 is returned as a five-digit, zero-padded string: code 9
            ' gives "00009".
            Select Case strData

                Case " N7N1", "N7N1" : Return "00001"
                Case " N7N2", "N7N2" : Return "00002"
                Case " N7O1", "N7O1" : Return "00003"
                Case " N7O2", "N7O2" : Return "00004"
                Case " N7E1", "N7E1" : Return "00005"
                Case " N7E2", "N7E2" : Return "00006"

                Case " N8N1", "N8N1" : Return "00007"
                Case " N8N2", "N8N2" : Return "00008"
                Case " N8O1", "N8O1" : Return "00009"
                Case " N8O2", "N8O2" : Return "00010"
                Case " N8E1", "N8E1" : Return "00011"
                Case " N8E2", "N8E2" : Return "00012"

                Case " B7N1", "B7N1" : Return "00013"
                Case " B7N2", "B7N2" : Return "00014"
                Case " B7O1", "B7O1" : Return "00015"
                Case " B7O2", "B7O2" : Return "00016"
                Case " B7E1", "B7E1" : Return "00017"
                Case " B7E2", "B7E2" : Return "00018"

                Case " B8N1", "B8N1" : Return "00019"
                Case " B8N2", "B8N2" : Return "00020"
                Case " B8O1", "B8O1" : Return "00021"
                Case " B8O2", "B8O2" : Return "00022"
                Case " B8E1", "B8E1" : Return "00023"
                Case " B8E2", "B8E2" : Return "00024"

                ' Anything unrecognised, including "" and Nothing, returns "00000", which
                ' IsComSndResopce treats as its fallback.
                Case Else : Return "00000"

            End Select

        End Function


        ''' <summary>ビットレート指定コードをビットレートに変換します</summary>
        ''' <param name="strReadValue">読み取った値</param>
        ''' <returns>変換結果</returns>
        ''' <remarks>START DATE 2013/10/28</remarks>
        Public Shared Function ConvertALRELIABitRate(ByVal strReadValue As String) As String

            ' The current culture's decimal separator is used, so "00096" becomes "9.6" where the
            ' separator is a dot and "9,6" where it is a comma.
            Dim strComm As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Dim strBitRate As String = String.Empty

            Select Case strReadValue

                Case "00024" : strBitRate = "2" & strComm & "4"
                Case "00048" : strBitRate = "4" & strComm & "8"
                Case "00096" : strBitRate = "9" & strComm & "6"
                Case "00192" : strBitRate = "19" & strComm & "2"
                Case "00384" : strBitRate = "38" & strComm & "4"

            End Select

            ' Codes not listed return an empty string rather than throwing.
            Return strBitRate

        End Function


        ''' <summary>CSV保存するフィールド データをRFC4180規定に従い変換します</summary>
        ''' <remarks>
        ''' ★変換対象は、以下に該当する場合です
        ''' <para>・文字列中に改行、コンマ、””を含む（WinFormのTextBox Multiを除く)</para>
        ''' <para>・フィールド先頭（桁0）、フィールド終端のスペース又は水平タブ</para>
        ''' START DATE 2014/04/05
        ''' </remarks>
        ''' <param name="strField">フィールドデータ</param>
        ''' <returns>変換されたフィールドデータ</returns>
        Public Shared Function ConvertCSVFieldeToRFC4180(ByVal strField As String) As String

            ' Nothing becomes an empty, unquoted field.
            If strField Is Nothing Then
                strField = String.Empty
            End If

            'フィールド変換が必要かどうか調査
            Dim blnIsNec As Boolean = False

            '文字列中に改行、コンマ、””を含む場合
            If strField.IndexOf(""""c) > -1 OrElse _
                strField.IndexOf(",") > -1 OrElse strField.IndexOf(Chr(13)) > -1 OrElse _
                strField.IndexOf(ControlChars.Lf) > -1 Then
                blnIsNec = True
            End If

            'フィールド先頭（桁0）、フィールド終端のスペース又は水平タブがある場合
            If strField.StartsWith(" ") OrElse _
                strField.StartsWith(vbTab) OrElse _
                strField.EndsWith(" ") OrElse _
                strField.EndsWith(vbTab) Then
                blnIsNec = True
            End If

            If blnIsNec Then

                If strField.IndexOf(""""c) > -1 Then
                    ' Embedded quotes are doubled before wrapping: say "hi" becomes "say ""hi"""
                    ' in the output.
                    strField = strField.Replace("""", """""")
                End If

                strField = """" & strField & """"

            End If

            Return strField

        End Function


        ''' <summary>任意個数のオブジェクトをCSV1行分の文字列に変換します</summary>
        ''' <param name="objParams">任意数のオブジェクト</param>
        ''' <returns>CSV形式の文字列</returns>
        ''' <remarks>START DATE 2014/04/05</remarks>
        Public Shared Function CreateCSVOneLine(ByVal ParamArray objParams As Object()) As String

            Dim sb As New System.Text.StringBuilder ' StringBuilder オブジェクト
            Dim strTemp As String = String.Empty

            ' Every write path ends with a separator: scalars fall through to the shared separator
            ' at the bottom, while arrays add one after each element and then skip it with
            ' Continue For. CreateCSVOneLine("a", 1, New Integer(){2, 3}) builds "a,1,2,3," before
            ' the final trim.
            For Each obj As Object In objParams
                If obj Is Nothing Then
                    ' CStr(Nothing) is an empty string, so a Nothing argument gives an empty
                    ' field.
                    sb.Append(ConvertCSVFieldeToRFC4180(CStr(obj)))

                ElseIf TypeOf obj Is Integer OrElse _
                        TypeOf obj Is Double OrElse _
                        TypeOf obj Is Decimal Then
                    ' ToString follows the current culture, so a Double 1.5 under a comma-decimal
                    ' culture becomes "1,5" and is then quoted by the converter.
                    sb.Append(ConvertCSVFieldeToRFC4180(obj.ToString()))

                ElseIf TypeOf obj Is Integer() Then
                    For Each i As Integer In CType(obj, Integer())
                        sb.Append(ConvertCSVFieldeToRFC4180(i.ToString()))
                        sb.Append(CSV_SEPARATOR)
                    Next
                    Continue For

                ElseIf TypeOf obj Is Double() Then
                    For Each d As Double In CType(obj, Double())
                        sb.Append(ConvertCSVFieldeToRFC4180(d.ToString()))
                        sb.Append(CSV_SEPARATOR)
                    Next
                    Continue For

                ElseIf TypeOf obj Is Decimal() Then
                    For Each de As Decimal In CType(obj, Decimal())
                        sb.Append(ConvertCSVFieldeToRFC4180(de.ToString()))
                        sb.Append(CSV_SEPARATOR)
                    Next
                    Continue For

                ElseIf TypeOf obj Is String Then
                    sb.Append(ConvertCSVFieldeToRFC4180(CStr(obj)))

                ElseIf TypeOf obj Is String() Then
                    For Each variable As String In CType(obj, String())
                        sb.Append(ConvertCSVFieldeToRFC4180(variable))
                        sb.Append(CSV_SEPARATOR)
                    Next
                    Continue For

                End If

                ' Values of other types, such as Long, Boolean or Date, match no branch, yet still
                ' receive this separator and so become empty fields.
                sb.Append(CSV_SEPARATOR)

            Next

            '最終末端の "," を切り捨てる
            If 0 < sb.Length Then
                ' Since every non-empty buffer ends with a separator, removing the last character
                ' always drops a comma; an empty array as the only argument leaves the buffer
                ' empty, so nothing is removed.
                sb.Remove(sb.Length - 1, 1)
            End If

            Return sb.ToString

        End Function


#Region " シリアル通信パラメータ用構造体定義 "

        ''' <summary>シリアル通信パラメータ用構造体定義</summary>
        ''' <remarks>START DATE 2009/7/15</remarks>
        <Serializable(), CLSCompliant(True), Runtime.InteropServices.ComVisible(True)> Public Structure COM_SETTINGS

            ''' <summary>ポート番号</summary>
            ''' <remarks>START DATE 2009/2/20</remarks>
            Dim intPortNo As Integer

            ''' <summary>通信速度</summary>
            ''' <remarks>START DATE 2009/2/20</remarks>
            Dim intBaudrate As Integer

            ''' <summary>ストップビット長</summary>
            ''' <remarks>START DATE 2009/2/20</remarks>
            Dim intStopBit As Integer

            ''' <summary>パリティビット</summary>
            ''' <remarks>START DATE 2009/2/20</remarks>
            Dim strParity As String

            ''' <summary>データ長</summary>
            ''' <remarks>START DATE 2009/2/20</remarks>
            Dim intDataLen As Integer

            ''' <summary>BCC計算モード</summary>
            ''' <remarks>START DATE 2009/2/20</remarks>
            Dim intBcc As Integer

            ''' <summary>通信アドレス</summary>
            ''' <remarks>START DATE 2009/2/20</remarks>
            Dim intAddr As Integer

            ''' <summary>ＮＡＫリトライ回数</summary>
            ''' <remarks>START DATE 2009/2/20</remarks>
            Dim intMaxRetry As Integer

            ''' <summary>リトライインターバル時間</summary>
            ''' <remarks>START DATE 2009/2/20</remarks>
            Dim intRetryInterval As Integer

            ''' <summary>通信タイムアウト時間</summary>
            ''' <remarks>START DATE 2009/2/27</remarks>
            Dim intTimeOut As Integer

            Public Overrides Function ToString() As String

                Dim sb As New System.Text.StringBuilder
                ' One key=value pair per line with a trailing newline; TimeOut is written before
                ' RetryInterval, which differs from the field order, and a Nothing strParity
                ' prints as "Parity=".
                sb.AppendLine("Ports=" & intPortNo.ToString)
                sb.AppendLine("Baudrate=" & intBaudrate.ToString)
                sb.AppendLine("StopBit=" & intStopBit.ToString)
                sb.AppendLine("Parity=" & strParity)
                sb.AppendLine("DataLength=" & intDataLen.ToString)
                ' Only SW_ON prints "ON"; any other value prints "OFF". IIf returns Object, which
                ' ToString turns back into text.
                sb.AppendLine("BCC=" & IIf(intBcc = SW_ON, "ON", "OFF").ToString)
                sb.AppendLine("Addr=" & intAddr.ToString)
                sb.AppendLine("MaxRetry=" & intMaxRetry.ToString)
                sb.AppendLine("TimeOut=" & intTimeOut.ToString)
                sb.AppendLine("RetryInterval=" & intRetryInterval.ToString)

                Return sb.ToString
            End Function
        End Structure

#End Region


#Region " 範囲設定用構造体定義 "

        ''' <summary>範囲設定用構造体定義</summary>
        ''' <remarks>START DATE 2009/2/20</remarks>
        <CLSCompliant(True)> Public Structure LIMIT_PARAM

            ''' <summary>最大値</summary>
            ''' <remarks>START DATE 2009/3/19</remarks>
            Dim decMax As Decimal

            ''' <summary>最小値</summary>
            ''' <remarks>START DATE 2009/3/19</remarks>
            Dim decMin As Decimal

            ''' <summary>増減値</summary>
            ''' <remarks>START DATE 2009/3/19</remarks>
            Dim decIncriment As Decimal

            ''' <summary>小数点有効桁数</summary>
            ''' <remarks>START DATE 2010/3/24</remarks>
            Dim intDecimalPlaces As Integer

            ''' <summary>範囲設定構造体のコンストラクタ</summary>
            ''' <param name="max">最大値</param>
            ''' <param name="min">最小値</param>
            ''' <param name="incriment">増減値</param>
            ''' <param name="decimalPlaces">小数点有効桁数</param>
            ''' <remarks>START DATE 2014/01/07</remarks>
            Public Sub New(ByVal max As Decimal, ByVal min As Decimal, _
                           ByVal incriment As Decimal, ByVal decimalPlaces As Integer)

                ' The parameter order is max first, then min; New LIMIT_PARAM() with no arguments
                ' leaves all four fields at zero.
                Me.decMax = max
                Me.decMin = min
                Me.decIncriment = incriment
                Me.intDecimalPlaces = decimalPlaces

            End Sub

        End Structure

#End Region


#Region " 編集項目設定用構造体定義 "

        ''' <summary>編集項目設定用構造体定義</summary>
        ''' <remarks>START DATE 2009/2/27</remarks>
        <CLSCompliant(True)> Public Structure ITEM_INFO

            ''' <summary>編集対象の値</summary>
            ''' <remarks>START DATE 2009/2/27</remarks>
            Dim EditValue As EDIT_VALUE

            ''' <summary>設定可能範囲</summary>
            ''' <remarks>START DATE 2009/2/27</remarks>
            Dim LimitParam As LIMIT_PARAM

            ''' <summary>ITEM_INFOの初期化</summary>
            ''' <returns>ITEM_INFOの値</returns>
            ''' <remarks>START DATE 2009/5/22</remarks>
            Public Shared Function Init() As ITEM_INFO

                Dim intIdx As Integer
                ' A plain New ITEM_INFO leaves EditValue.strIdx as Nothing, so callers should
                ' start from Init before indexing it.
                Dim tmp As New ITEM_INFO

                ' ReDim with upper bound 3 creates four elements, indexes 0 to 3; this works
                ' because tmp is a local variable rather than a property.
                ReDim tmp.EditValue.strIdx(3)

                For intIdx = tmp.EditValue.strIdx.GetLowerBound(0) To tmp.EditValue.strIdx.GetUpperBound(0)
                    ' Every slot holds the text "0"; decParam stays 0 and strParam stays Nothing.
                    tmp.EditValue.strIdx(intIdx) = CStr(0)
                Next

                ' Copying an ITEM_INFO copies the strIdx array reference, so the copies share one
                ' array while LimitParam is copied by value.
                tmp.LimitParam = New LIMIT_PARAM()

                Return tmp

            End Function

        End Structure

#End Region


#Region " コンボボックス内容設定用構造体定義 "

        ''' <summary> コンボボックス内容設定用構造体定義 </summary>
        ''' <remarks>START DATE 2013/07/03</remarks>
        Public Structure COMBO_INFO

            ''' <summary> COM送信時のコマンド </summary>
            ''' <remarks>START DATE 2013/07/03</remarks>
            Dim strCommand As String

            ''' <summary> 設定項目名称 </summary>
            ''' <remarks>START DATE 2013/07/03</remarks>
            Dim strCaption As String

            ''' <summary> コンボボックス個数(最大４) </summary>
            ''' <remarks>START DATE 2013/07/03</remarks>
            Dim intComboCount As Integer

            ''' <summary> 選択項目１ </summary>
            ''' <remarks>START DATE 2013/07/03</remarks>
            Dim strItems1() As String

            ''' <summary> 選択項目２ </summary>
            ''' <remarks>START DATE 2013/07/03</remarks>
            Dim strItems2() As String

            ''' <summary> 選択項目３ </summary>
            ''' <remarks>START DATE 2013/07/03</remarks>
            Dim strItems3() As String

            ''' <summary> 選択項目４ </summary>
            ''' <remarks>START DATE 2013/07/03</remarks>
            Dim strItems4() As String

            ''' <summary> 各項目の現在の選択値 </summary>
            ''' <remarks>START DATE 2013/07/03</remarks>
            Dim intSelectedIndex() As Integer

            ''' <summary> エディットファンクションを使用する際の現在値 </summary>
            ''' <remarks>START DATE 2013/07/03</remarks>
            Dim decNUDValue As Decimal

            ''' <summary> エディットファンクションを使用する際の設定範囲</summary>
            ''' <remarks>START DATE 2013/07/03</remarks>
            Dim nudLimit As LIMIT_PARAM

        End Structure

#End Region


#Region " 編集項目設定用構造体定義 "

        ''' <summary>編集項目設定用構造体定義</summary>
        ''' <remarks>START DATE 2009/2/27</remarks>
        <CLSCompliant(True)> Public Structure EDIT_VALUE

            ''' <summary>編集用数値</summary>
            ''' <remarks>START DATE 2009/2/27</remarks>
            Dim decParam As Decimal

            ''' <summary>編集用インデックス番号</summary>
            ''' <remarks>START DATE 2009/4/21</remarks>
            Dim strIdx() As String

            ''' <summary>編集用文字列</summary>
            ''' <remarks>START DATE 2012/09/28</remarks>
            Dim strParam As String

        End Structure

#End Region


#Region " 設定値情報構造体定義 "

        ''' <summary>設定値情報構造体定義</summary>
        ''' <remarks>START DATE 2009/2/27</remarks>
        <CLSCompliant(True)> Public Structure SET_DATA

            ''' <summary>設定対象インデックス番号</summary>
            ''' <remarks>START DATE 2009/2/27</remarks>
            Public intIdx As Integer

            ''' <summary>設定対象の送信コマンド</summary>
            ''' <remarks>START DATE 2009/2/27</remarks>
            Public strCmd As String

            ''' <summary>送信する設定値</summary>
            ''' <remarks>START DATE 2009/2/27</remarks>
            Public intData As Integer

        End Structure

#End Region


#Region " Closeボタン制御種類 "

        ''' <summary>Closeボタン制御種類</summary>
        ''' <remarks>未使用</remarks>
        <CLSCompliant(True)> Public Structure MenuState
            Public intChecked() As Integer
        End Structure

#End Region


#Region " OS使用言語 "

        'JPN = 0, ENG = 1, SPN = 1
        Public Enum OS_LANGUAGE As Integer

            ''' <summary>
            ''' ENG and SPN share the value 1, so a comparison against SPN is the same as one
            ''' against ENG.
            ''' </summary>
            JPN = 0
            ENG = 1
            SPN = 1

        End Enum

#End Region



        ''' <summary>
        ''' The values rise with the version, so ordering comparisons between them follow
        ''' CreateVerFlg's thresholds.
        ''' </summary>
        Public Enum WORK_VER As Integer
            Ver2_06Under = 0    '~2.06
            Ver2_xx = 1         '2.0*
            Ver3_xxUpper = 2    '3.0*
            Ver3_10Upper = 3    '3.1*以上
        End Enum

        ''' <summary>
        ''' WORK_TYPE and SUBWORK_TYPE are separate enums whose zero members share a name, so
        ''' references must qualify the enum type.
        ''' </summary>
        Public Enum WORK_TYPE As Integer
            TTM200 = 0
            TTM04SP = 1     'TTM-04SP機能追加
        End Enum

        Public Enum SUBWORK_TYPE As Integer 'TTM-210追加
            TTM200 = 0
            TTM210 = 1
        End Enum

        ''' <summary>表示クラス内の処理遷移</summary>
        Public Enum SEND_STATUS As Integer

            ''' <summary>アイドル</summary>
            IDLE

            ''' <summary>設定失敗</summary>
            SET_NG

            ''' <summary>アドレス確認処理 失敗</summary>
            GET_NG

        End Enum

        ''' <summary>ランプの状態</summary>
        ''' <remarks>START DATE 2009/3/18</remarks>
        Public Enum LAMP_STATUS As Integer

            ''' <summary>アイドル</summary>
            IDEL

            ''' <summary>OK</summary>
            OK

            ''' <summary>NG</summary>
            NG

        End Enum

        ''' <summary>設定画面(出力)の項目インデックス：コントロール名称末尾の番号(IsContorlNo)</summary>
        Public Enum IDX_SETTING As Integer
            ''' <summary>
            ''' These values line up with the two-digit suffixes that IsContorlNo returns; its -1
            ''' result matches none of them.
            ''' </summary>
            IDX_OxF = 0
            IDX_Ex1 = 1
            IDX_ExH = 2
            IDX_ExL = 3
            IDX_ExC = 4
            IDX_ExT = 5
            IDX_Ex2 = 6
            IDX_Ex3 = 7
            IDX_Ex4 = 8
            IDX_ExP = 9
            IDX_TRx = 10
            IDX_THx = 11
            IDX_TLx = 12
        End Enum

        ''' <summary>範囲設定メッセージの状態(SetLimitMessageState)</summary>
        Public Enum LIMIT_MODE As Integer
            ''' <summary>
            ''' The values equal SW_OFF and SW_ON and are passed as intSw to SetLimitMessageState.
            ''' </summary>
            LIMIT_CLEAR = 0
            LIMIT_SET = 1
        End Enum

        ''' <summary>選択状態(SelectState)：選択チェックON=1</summary>
        Public Enum SELECT_STATE As Integer
            STATE_SELECT_OFF = 0
            STATE_SELECT_ON = 1
        End Enum

        ''' <summary>ブラインド状態(BlindState)：ブラインドチェックON=0、OFF=1</summary>
        Public Enum BLIND_STATE As Integer
            STATE_BLIND_OFF = 0
            STATE_BLIND_ON = 1
        End Enum

        ''' <summary>キーロック状態(OnKeyLocStatusChanged)：0=キーロックなし</summary>
        Public Enum KEYLOCK As Integer
            ''' <summary>
            ''' Only the locked state has a member; per the summary, 0 means no key lock.
            ''' </summary>
            KEY_ON = 1
        End Enum

        ''' <summary>INPに応じたタイプ(cLimitParam200.IsInpType の戻り値)</summary>
        Public Enum INP_TYPE As Integer
            TC = 0
            ANALOG = 1
        End Enum

        ''' <summary>IsInpType の引数：-1 は現在のINP設定値</summary>
        Public Enum SPAN_STEP As Integer
            All_Range = -1
        End Enum

        ''' <summary>処理結果</summary>
        Public Enum RETCODE As Integer
            ''' <summary>
            ''' SUCCESS equals FLG_OK numerically.
            ''' </summary>
            SUCCESS = 1
        End Enum

        Public Structure TrendInfo
            Public intAddr As Integer
            Public strType As String
            ''' <summary>
            ''' A value produced by CreateVerFlg from the decimal version number.
            ''' </summary>
            Public workVer As WORK_VER
            Public intValDP As Integer
        End Structure

        ''' <summary>変化量監視定義 状態定義</summary>
        ''' <remarks>START DATE 2013/05/28</remarks>
        Public Structure TREND_DATA_INFO
            Public intValDP As Integer
            Public strData As String
        End Structure


        Public Structure TransToTrendInfo
            Public intOsLanguage As OS_LANGUAGE
            Public intWorkType As WORK_TYPE
            Public intSubWorkType As SUBWORK_TYPE 'TTM-210追加
            ''' <summary>
            ''' The version is kept as text, whereas CreateVerFlg takes a Decimal, so a conversion
            ''' must sit between them.
            ''' </summary>
            Public strVersion As String
            Public blnTrendAutoSave As Boolean
            Public intTrendAutoSaveInterval As Integer
        End Structure

    End Class 'cSystemDef



End Namespace
