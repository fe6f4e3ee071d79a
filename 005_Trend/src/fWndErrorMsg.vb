''' <summary>
''' A form that lists timestamped error messages, titled in Japanese or English by OS language; each
''' message set through ErrorMessage is appended, the oldest dropped past 2000 entries, and the
''' newest selected.
''' </summary>
Public Class fWndErrorMsg

    Private Sub fWndErrorMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = "エラーメッセージ一覧"
        If mTrendMemo.gTransToTrend.intOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
            lblTitle.Text = "Error Message List"
        End If
        Me.Text = lblTitle.Text

        lstMsg.Items.Clear()


        lstMsg.HorizontalExtent = 500
        lstMsg.HorizontalScrollbar = True

    End Sub

    Public WriteOnly Property ErrorMessage() As String
        Set(ByVal value As String)
            lstMsg.Items.Add(Now & " [" & value & "]")

            ' Each Set adds exactly one item, so removing a single oldest entry holds the list at
            ' 2000.
            If lstMsg.Items.Count > 2000 Then
                lstMsg.Items.RemoveAt(0)
            End If

            ' Selecting the last item scrolls it into view.
            lstMsg.SelectedIndex = lstMsg.Items.Count - 1
        End Set
    End Property
End Class
