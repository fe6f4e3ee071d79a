' Presents an ON/OFF check box whose state is kept in mblnChecked and mirrored to CheckBox1, with
' a yellow background while on. User clicks flow through the CheckBox1 handler into the Checked
' setter, which raises CheckedChanged once per actual change.
Imports System.ComponentModel

Public Class uCheckSelect

    Protected Const ON_TEXT As String = "ON"
    Protected Const OFF_TEXT As String = "OFF"
    Protected mblnChecked As Boolean = False
    Public Event CheckedChanged As EventHandler

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    <DefaultValue(False)> _
        Public Overridable Overloads Property Checked() As Boolean
        Get
            Return Me.mblnChecked
        End Get
        Set(ByVal Value As Boolean)
            ' Ignoring unchanged values ends the loop between this setter and the CheckBox1
            ' handler, which writes back into Checked.
            If Not Value = Me.mblnChecked Then
                Me.mblnChecked = Value
                If Not Me.mblnChecked = CheckBox1.Checked Then
                    CheckBox1.Checked = Me.mblnChecked
                End If
                If Value Then
                    CheckBox1.Text = ON_TEXT
                    CheckBox1.BackColor = Color.Yellow
                Else
                    CheckBox1.Text = OFF_TEXT
                    ' Restores the default visual-style background in place of yellow.
                    CheckBox1.UseVisualStyleBackColor = True
                End If
                RaiseEvent CheckedChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Checked = CheckBox1.Checked
    End Sub

End Class
