' Combo box whose window procedure drops mouse wheel messages before the base control sees them,
' so wheel scrolling has no effect.
Imports System.Windows.Forms


<CLSCompliant(True)> _
    Public Class NotWheelComboBox
        Inherits ComboBox

        'マウコンWM_MOUSEWHEEL無効化
        Private Const WM_MOUSEWHEEL As Integer = &H20A

        <System.Diagnostics.DebuggerStepThrough()> _
        Protected Overrides Sub WndProc(ByRef m As Message)
            If (m.Msg = WM_MOUSEWHEEL) Then Return

            MyBase.WndProc(m)

        End Sub

    End Class
