' Grid combo box editing control that discards mouse wheel messages, so the wheel cannot change a
' cell's value while it is being edited.
Imports System.Windows.Forms
Public Class NotWheelDataGridViewComboBoxEditControl
    Inherits DataGridViewComboBoxEditingControl

    'マウコンWM_MOUSEWHEEL無効化
    Private Const WM_MOUSEWHEEL As Integer = &H20A

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub WndProc(ByRef m As Message)
        If (m.Msg = WM_MOUSEWHEEL) Then Return

        MyBase.WndProc(m)

    End Sub
End Class
