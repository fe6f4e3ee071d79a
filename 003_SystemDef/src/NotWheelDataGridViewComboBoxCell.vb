' Grid combo box cell whose editing control is the wheel-ignoring variant instead of the standard
' one.
Imports System.Windows.Forms

Public Class NotWheelDataGridViewComboBoxCell
    Inherits DataGridViewComboBoxCell

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(NotWheelDataGridViewComboBoxEditControl)
        End Get
    End Property
End Class
