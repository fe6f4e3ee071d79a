''' <summary>
''' A user control with two button panels, one for all-select and one for all-blind. Button clicks
''' turn into a Boolean that is passed through write-only properties, which raise the matching
''' bubbled event. Owners can therefore trigger the same events by setting those properties in code.
''' Other properties show, hide and enable the panels.
''' </summary>
Public Class uFunctionControl

#Region "イベントバブリング"
    Public Event OnAllSelectFunction_Click(ByVal blnClickFlg As Boolean)
    Public Event OnAllBlindFunction_Click(ByVal blnClickFlg As Boolean)
#End Region

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#Region "公開プロパティ"
    ''' <summary>
    ''' Showing a panel restores its 165x40 size, and hiding it shrinks it to 0x0. The getter
    ''' reports only Visible, not the size.
    ''' </summary>
    Public Property SelectVisible() As Boolean
        Get
            Return Me.pnl01Select.Visible
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                Dim sz As System.Drawing.Size
                sz.Width = 165
                sz.Height = 40
                Me.pnl01Select.Size = sz
                Me.pnl01Select.Visible = True
            Else
                Dim sz As System.Drawing.Size
                sz.Width = 0
                sz.Height = 0
                Me.pnl01Select.Size = sz
                Me.pnl01Select.Visible = False
            End If
        End Set
    End Property

    Public Property BlindVisible() As Boolean
        Get
            Return Me.pnl03Blind.Visible
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                Dim sz As System.Drawing.Size
                sz.Width = 165
                sz.Height = 40
                Me.pnl03Blind.Size = sz
                Me.pnl03Blind.Visible = True
            Else
                Dim sz As System.Drawing.Size
                sz.Width = 0
                sz.Height = 0
                Me.pnl03Blind.Size = sz
                Me.pnl03Blind.Visible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property has no storage. Each assignment raises OnAllBlindFunction_Click with the
    ''' value, even when the same value is set again.
    ''' </summary>
    <System.ComponentModel.DefaultValue(New Boolean() {False})> _
    Public WriteOnly Property btnAllBlindChange() As Boolean
        Set(ByVal value As Boolean)
            RaiseEvent OnAllBlindFunction_Click(value)
        End Set
    End Property

    ''' <summary>
    ''' Like btnAllBlindChange, this raises OnAllSelectFunction_Click on every assignment and keeps
    ''' no state.
    ''' </summary>
    <System.ComponentModel.DefaultValue(New Boolean() {False})> _
    Public WriteOnly Property btnAllSelectChange() As Boolean
        Set(ByVal value As Boolean)
            RaiseEvent OnAllSelectFunction_Click(value)
        End Set
    End Property
#End Region
#Region "すべてselect"
    ''' <summary>
    ''' Both buttons share this handler, and the button's Name picks the flag. Clicking btnAllOn
    ''' raises the event with True. Any unmatched name leaves False.
    ''' </summary>
    Private Sub btnAllSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllOn.Click, btnAllOff.Click
        Dim btnSender As System.Windows.Forms.Button
        Dim blnClickFlg As Boolean

        btnSender = CType(sender, System.Windows.Forms.Button)
        blnClickFlg = False
        Select Case btnSender.Name
            Case "btnAllOn"
                blnClickFlg = True
            Case "btnAllOff"
                blnClickFlg = False
        End Select
        Me.btnAllSelectChange = blnClickFlg

    End Sub
#End Region
#Region "すべてブラインド"
    ''' <summary>
    ''' The flag mapping here is btnAllBoff to True and btnAllBon to False. Unmatched names also
    ''' stay False.
    ''' </summary>
    Private Sub btnAllBlind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllBon.Click, btnAllBoff.Click
        Dim btnSender As System.Windows.Forms.Button
        Dim blnClickFlg As Boolean

        btnSender = CType(sender, System.Windows.Forms.Button)
        blnClickFlg = False
        Select Case btnSender.Name
            Case "btnAllBoff"
                blnClickFlg = True

            Case "btnAllBon"
                blnClickFlg = False

        End Select
        Me.btnAllBlindChange = blnClickFlg

    End Sub
#End Region

    ''' <summary>
    ''' Only the KeyLoc setter writes this field, so panel Enabled states are not synced with it
    ''' until KeyLoc is first assigned.
    ''' </summary>
    Private mblnKeyLocEnabled As Boolean = False
    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, so it must be set at runtime.
    ''' Setting it enables or disables both panels together.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    Public Property KeyLoc() As Boolean
        Get
            KeyLoc = mblnKeyLocEnabled
        End Get
        Set(ByVal Value As Boolean)
            mblnKeyLocEnabled = Value
            pnl01Select.Enabled = Value
            pnl03Blind.Enabled = Value
        End Set
    End Property

End Class
