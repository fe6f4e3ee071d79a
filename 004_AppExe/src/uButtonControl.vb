Imports SystemDef.SystemDefWrap

''' <summary>ダイアログの閉じるボタン (OK / キャンセル) コントロール</summary>
Public Class uButtonControl

    ''' <summary>ボタンの種類</summary>
    Public Enum enumButtonType As Integer
        ''' <summary>OK と キャンセル</summary>
        OkCancel = 0
    End Enum

    ''' <summary>ボタンが押されたとき (OK:4、キャンセル:2)</summary>
    Public Event OnButtonClick(ByVal intType As Integer)

    ''' <summary>
    ''' Only OkCancel exists in enumButtonType, and this default keeps it.
    ''' </summary>
    Private mintButtonType As enumButtonType = enumButtonType.OkCancel
    Private mblnApplyEnabled As Boolean = False

    ''' <summary>ボタンの種類</summary>
    Public Property ButtonType() As enumButtonType
        Get
            Return mintButtonType
        End Get
        Set(ByVal value As enumButtonType)
            mintButtonType = value
        End Set
    End Property

    ''' <summary>適用ボタンの有効状態 (OkCancel には適用ボタンがないため保持のみ)</summary>
    Public Property ApplyEnabled() As Boolean
        Get
            Return mblnApplyEnabled
        End Get
        Set(ByVal value As Boolean)
            mblnApplyEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Only the Cancel caption is localised from gintOsLanguage, so that value must be set before
    ''' the control loads; the OK caption stays as designed.
    ''' </summary>
    Private Sub uButtonControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'ボタンの表示文字列
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            btnCancel.Text = "キャンセル"
        Else
            btnCancel.Text = "Cancel"
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The control only reports the choice; closing the dialog is left to whoever handles
        ' OnButtonClick.
        RaiseEvent OnButtonClick(cSystemDef.TYP_NEXT)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel reports cSystemDef.TYP_CANCEL through the same event, so one handler tells the
        ' two buttons apart by its argument.
        RaiseEvent OnButtonClick(cSystemDef.TYP_CANCEL)
    End Sub

End Class
