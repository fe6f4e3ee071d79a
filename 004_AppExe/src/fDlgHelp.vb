''' <summary>
''' Shows a possibly multi-page image file as a scrollable, zoomable document in a split container,
''' with page navigation and a picture box kept centred in the upper panel. The image is loaded once
''' at construction. The selected frame, the zoom index into the scale table and the saved vertical
''' scroll offset are shared state that the paint, button, wheel and timer handlers read and change.
''' Painting draws the active frame at the current scale and resizes the picture box, and its Resize
''' handler then re-centres it. A user close only hides the form, so the same instance and its
''' loaded image can be shown again.
''' </summary>
Public Class fDlgHelp

    Private mstrFileName As String  'ドキュメント名
    ''' <summary>
    ''' Zero-based frame index into the image; the PageNo property exposes it one-based.
    ''' </summary>
    Private mintPageNo As Integer 'ページ数(インデックス)
    ''' <summary>
    ''' Vertical scroll offset kept as a positive number and applied to the upper panel through
    ''' DocumentScroll.
    ''' </summary>
    Private mintScroll As Integer ' スクロール位置

    Private imgDocument As System.Drawing.Image
    ''' <summary>
    ''' The image's first frame dimension, used both to select pages and to count them.
    ''' </summary>
    Private fdDocument As System.Drawing.Imaging.FrameDimension

    ''' <summary>
    ''' Index into the scale table below; 2 selects 0.3, and ReDisplay resets it to this value. The
    ''' zoom buttons keep it within 0 to 11.
    ''' </summary>
    Dim intIdx As Integer = 2
    ''' <summary>
    ''' Factors applied to the image width and height when the Paint handler draws the active frame.
    ''' </summary>
    Dim late() As Single =  _
      {0.1, 0.2, 0.3, 0.4, 0.5, 0.6, 0.7, 0.8, 0.9, 1.0, 1.5, 2.0}
    ''' <summary>
    ''' Form size captured at initialisation (X holds the width, Y the height) and restored by
    ''' ReDisplay.
    ''' </summary>
    Dim pointOld As Point

    Public Sub New(ByVal strfileName As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加してください。

        ' 初期化処理の実行
        mstrFileName = strfileName
        ' InitControl opens the file at once, so the path must name a readable image when the form
        ' is constructed; Image.FromFile throws otherwise.
        InitControl()

    End Sub

    ''' <summary>
    ''' [ Form ] FormClosingイベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub fDlgHelp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Cancelling and hiding keeps the form alive; only application exit or shutdown disposes it.
        If e.CloseReason <> CloseReason.ApplicationExitCall AndAlso e.CloseReason <> CloseReason.WindowsShutDown Then
            ' Every other close reason, including the user's close button, is cancelled so the
            ' form survives.
            e.Cancel = True
            Me.Hide()
        End If

    End Sub

    ''' <summary>
    ''' [ Form ] FormClosedイベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub fDlgHelp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' コントロールの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()
        ' キャプション設定
        Me.Text = "HELP"
        ' PictureBox の SizeMode プロパティを設定
        pctDocument.SizeMode = PictureBoxSizeMode.AutoSize
        Dim g As Graphics
        g = pctDocument.CreateGraphics()
        ' 画像を読み込む
        imgDocument = Image.FromFile(mstrFileName)
        ' Pages are addressed through the first dimension the image reports.
        fdDocument = New System.Drawing.Imaging.FrameDimension(imgDocument.FrameDimensionsList(0))
        ' mintPageNo is still 0 during construction, so the first frame is selected.
        imgDocument.SelectActiveFrame(fdDocument, mintPageNo)

        ' 画像を描画
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g.DrawImage(imgDocument, 0, 0, imgDocument.Width, imgDocument.Height)
        g.Dispose()

        ' The timer's tick calls ReDisplay once, which applies the zoom reset, the stored page and
        ' the stored scroll offset after setup.
        tmrScroll.Start()

        '初期サイズ設定 
        pointOld.X = Me.Width
        pointOld.Y = Me.Height
    End Sub

    ''' <summary>
    ''' フォームサイズ変更イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fDlgHelp_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Dim pointX As Point = New Point


        'ボタン移動
        pointX.X = splBase.Width \ 2 - pnlButton.Width \ 2
        ' Centres the button panel across the whole split container and vertically in the lower
        ' panel, clamping a negative left edge to 0; integer division drops half pixels, e.g.
        ' 801\2 - 201\2 = 400 - 100 = 300.
        If (0 > pointX.X) Then
            pointX.X = 0
        End If
        pointX.Y = splBase.Panel2.Height \ 2 - pnlButton.Height \ 2

        pnlButton.Location = pointX

        '横幅によるドキュメント位置調整
        If (splBase.Panel1.Width > pctDocument.Width) Then
            ' パネル幅の半分 - ドキュメント幅の半分
            pointX.X = CInt(splBase.Panel1.Width / 2 - pctDocument.Width / 2 - 10)
            ' Centring offset with an extra 10-pixel shift, e.g. a 600-wide panel and a 300-wide
            ' picture give 300 - 150 - 10 = 140. A picture at least as wide as the panel stays at
            ' 0 so auto-scroll can reach all of it.
            If (0 > pointX.X) Then
                pointX.X = 0
            End If
        Else
            pointX.X = 0
        End If

        '高さによるドキュメント位置調整
        If (splBase.Panel1.Height > pctDocument.Height) Then
            ' パネル高さの半分 - ドキュメント高さの半分
            pointX.Y = CInt(splBase.Panel1.Height / 2 - pctDocument.Height / 2 - 10)
            If (0 > pointX.Y) Then
                pointX.Y = 0
            End If
        Else
            pointX.Y = 0
        End If

        ' Same rule as pctDocument_Resize, repeated so the picture stays centred when the form,
        ' not the picture, changes size.
        pctDocument.Location = pointX

    End Sub

    Public Property FileName() As String
        Get
            Return mstrFileName
        End Get
        Set(ByVal Value As String)
            mstrFileName = Value
        End Set
    End Property

    Public Property PageNo() As Integer
        Get
            ' Getter adds 1 and setter subtracts 1. The setter only stores the index; the shown
            ' frame changes when ReDisplay or a page button next calls SelectActiveFrame.
            Return mintPageNo + 1
        End Get
        Set(ByVal value As Integer)
            mintPageNo = value - 1
        End Set
    End Property

    Public Property ScrollPoint() As Integer
        Get
            Return mintScroll
        End Get
        Set(ByVal Value As Integer)
            mintScroll = Value
            ' Setting the offset redisplays at once: zoom back to index 2, stored page reselected,
            ' panel scrolled and form size restored.
            ReDisplay()
        End Set

    End Property

    Public Sub DocumentScroll(ByVal intValue As Integer)
        Dim pntScroll As New Point
        ' Only Y is replaced with the requested positive offset. Reading AutoScrollPosition
        ' returns negative values, hence the negation wherever mintScroll is saved from it.
        pntScroll = splBase.Panel1.AutoScrollPosition
        pntScroll.Y = intValue
        splBase.Panel1.AutoScrollPosition = pntScroll
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Hides rather than closes, matching the FormClosing handler.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' イメージ拡大処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click

        Dim g As Graphics

        pctDocument.Visible = False
        g = pctDocument.CreateGraphics()
        ' 補間モードの設定
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

        ' Steps up one entry, stopping at the last factor, 2.0.
        intIdx += 1
        If intIdx >= late.Length Then
            intIdx = late.Length - 1
        End If

        '描画範囲を指定
        Dim r As RectangleF = New RectangleF(0, 0, late(intIdx) * imgDocument.Width, late(intIdx) * imgDocument.Height)

        ' This drawing goes to a temporary Graphics; the lasting picture comes from the Paint
        ' handler that Refresh triggers, which uses the new intIdx.
        g.DrawImage(imgDocument, r)
        ' 画像を描画
        g.DrawImage(imgDocument, 0, 100, late(intIdx) * imgDocument.Width, late(intIdx) * imgDocument.Height)
        g.Dispose()
        pctDocument.Visible = True
        ' Refresh raises Paint, which resizes the picture box for the new scale; its Resize
        ' handler then re-centres it.
        pctDocument.Refresh()

        ' スクロール位置退避
        mintScroll = -splBase.Panel1.AutoScrollPosition.Y
    End Sub

    ''' <summary>
    ''' イメージ縮小処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click

        Dim g As Graphics
        pctDocument.Visible = False
        g = pctDocument.CreateGraphics()
        ' 補間モードの設定
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

        ' Steps down one entry, stopping at the first factor, 0.1.
        intIdx -= 1
        If intIdx < 0 Then
            intIdx = 0
        End If

        '描画範囲を指定
        Dim r As RectangleF = New RectangleF(0, 0, late(intIdx) * imgDocument.Width, late(intIdx) * imgDocument.Height)

        g.DrawImage(imgDocument, r)
        ' 画像を描画
        g.DrawImage(imgDocument, 0, 100, late(intIdx) * imgDocument.Width, late(intIdx) * imgDocument.Height)
        g.Dispose()
        pctDocument.Visible = True
        pctDocument.Refresh()

        ' スクロール位置退避
        mintScroll = -splBase.Panel1.AutoScrollPosition.Y

    End Sub

    ''' <summary>
    ''' 前ページ表示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPageLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageLast.Click

        ' ページが0でなければ
        If mintPageNo > 0 Then

            ' Moves to the previous frame and returns to the top. Refresh repaints the newly
            ' selected frame.
            mintPageNo = mintPageNo - 1
            mintScroll = 0
            imgDocument.SelectActiveFrame(fdDocument, mintPageNo)
            DocumentScroll(mintScroll)
            pctDocument.Refresh()

        End If

    End Sub

    ''' <summary>
    ''' 後ページ表示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPageNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageNext.Click

        ' ページ数がドキュメントの最後のページでなければ
        If (imgDocument.GetFrameCount(fdDocument) - 1) > mintPageNo Then

            ' Advances only while a later frame exists, e.g. with 3 frames the indices run 0 to 2
            ' and stop at 2.
            mintPageNo = mintPageNo + 1
            mintScroll = 0
            imgDocument.SelectActiveFrame(fdDocument, mintPageNo)
            DocumentScroll(mintScroll)
            pctDocument.Refresh()

        End If

    End Sub

    ''' <summary>
    ''' ドキュメント再描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pctDocument_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctDocument.Paint

        Dim ctrlRect As Rectangle

        ' Skips drawing when no image has been loaded yet.
        If imgDocument IsNot Nothing Then
            Dim g As Graphics
            g = e.Graphics
            ' 補間モードの設定
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

            'レイアウト設定
            ctrlRect.Height = late(intIdx) * imgDocument.Height
            ctrlRect.Width = late(intIdx) * imgDocument.Width

            ' Draw size is factor times image size, e.g. a 1000x1400 image at index 2 (0.3) gives
            ' 300x420. Assigning that size to the picture box raises its Resize handler, which
            ' re-centres it.
            e.Graphics.DrawImage(imgDocument, 0, 0, ctrlRect.Width, ctrlRect.Height)
            'サイズ設定
            pctDocument.Size = ctrlRect.Size

        End If

    End Sub

    ''' <summary>
    ''' ドキュメントサイズ変更イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pctDocument_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctDocument.Resize

        Dim pointX As Point = New Point

        '横幅によるドキュメント位置調整
        If (splBase.Panel1.Width > pctDocument.Width) Then
            ' パネル幅の半分 - ドキュメント幅の半分
            pointX.X = CInt(splBase.Panel1.Width / 2 - pctDocument.Width / 2 - 10)
            ' Same centring rule as the form Resize handler, run whenever Paint changes the
            ' picture size after a zoom or page change.
            If (0 > pointX.X) Then
                pointX.X = 0
            End If
        Else
            pointX.X = 0
        End If

        '高さによるドキュメント位置調整
        If (splBase.Panel1.Height > pctDocument.Height) Then
            ' パネル高さの半分 - ドキュメント高さの半分
            pointX.Y = CInt(splBase.Panel1.Height / 2 - pctDocument.Height / 2 - 10)
            If (0 > pointX.Y) Then
                pointX.Y = 0
            End If
        Else
            pointX.Y = 0
        End If

        pctDocument.Location = pointX


    End Sub

    ''' <summary>
    ''' I/F再表示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrScroll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrScroll.Tick

        ' タイマーを停止
        tmrScroll.Stop()

        '再表示
        ReDisplay()

    End Sub

    ''' <summary>
    ''' I/F再表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReDisplay()

        ' 縮小率，サイズを初期化
        intIdx = 2

        ' Reselects the stored page so a page set through PageNo takes effect here.
        imgDocument.SelectActiveFrame(fdDocument, mintPageNo)
        DocumentScroll(mintScroll)

        'サイズ設定 
        Me.Width = pointOld.X
        ' Restoring the captured size raises the form Resize handler when the size differs,
        ' re-centring the buttons and picture.
        Me.Height = pointOld.Y

    End Sub

    Private Sub splBase_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles splBase.MouseWheel

        Dim intPosition As Integer

        ' Works from the stored offset rather than the live scroll bar position.
        intPosition = mintScroll

        'スクロールバー限界値？
        If e.Delta < 0 And mintScroll >= splBase.Panel1.VerticalScroll.Maximum Then
            ' Negative Delta scrolls down and positive scrolls up; the handler leaves early when
            ' already at the limit in that direction.
            Exit Sub
        End If
        If e.Delta > 0 And mintScroll <= splBase.Panel1.VerticalScroll.Minimum Then
            Exit Sub
        End If

        '上下方向？
        If e.Delta < 0 Then
            ' Moves a fixed 80 pixels per wheel event, whatever the size of Delta.
            intPosition = intPosition + 80 '下方向
        Else
            intPosition = intPosition - 80 '上方向
        End If

        'スクロール位置設定
        If intPosition < splBase.Panel1.VerticalScroll.Minimum Then
            ' Clamps into the scroll range, e.g. an offset of 40 scrolled up gives -40, which
            ' becomes Minimum.
            intPosition = splBase.Panel1.VerticalScroll.Minimum
        End If
        If intPosition > splBase.Panel1.VerticalScroll.Maximum Then
            intPosition = splBase.Panel1.VerticalScroll.Maximum
        End If

        '現在のスクロール位置設定
        mintScroll = intPosition

        'スクロール
        DocumentScroll(mintScroll)

    End Sub

End Class
