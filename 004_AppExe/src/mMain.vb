''' <summary>設定画面共通の処理</summary>
Module mMain

    ''' <summary>各行の ControlVisible を Visible に反映し、表示する行を配列の順に上から詰めて並べます</summary>
    ''' <param name="ctrl">対象の行</param>
    ''' <remarks>行の高さが 40 以下なら 40 間隔、それより高ければ 16 の隙間を空けます (fWnd200SEt23.EditIfVisebled と同じ)</remarks>
    Public Sub EditIfVisebled(ByVal ctrl() As uEditIfControl)
        Dim intTerm As Integer
        Dim intTop As Integer = Integer.MaxValue

        If ctrl Is Nothing OrElse ctrl.Length = 0 Then Exit Sub
        ' Gap added below each shown row, taken from the first row's height: a height of 24 gives
        ' 16, so rows sit 40 apart; a height of 50 gives -10, which is replaced by 16.
        intTerm = 40 - ctrl(0).Height
        If intTerm < 0 Then intTerm = 16

        ' 先頭の位置は全行(非表示の行も含む)の一番上とします。
        For Each ctrlRow As uEditIfControl In ctrl
            ' Hidden rows count too, so the packed block starts where the topmost row was placed.
            intTop = Math.Min(intTop, ctrlRow.Top)
        Next

        For Each ctrlRow As uEditIfControl In ctrl
            ctrlRow.Visible = ctrlRow.ControlVisible
            If ctrlRow.ControlVisible Then
                ctrlRow.Top = intTop
                intTop = intTop + ctrlRow.Height + intTerm
            End If
        Next
    End Sub

End Module
