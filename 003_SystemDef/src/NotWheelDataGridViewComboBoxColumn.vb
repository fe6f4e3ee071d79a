' Grid column that builds its cells from the wheel-ignoring combo box cell template.
Imports System.Windows.Forms

Public Class NotWheelDataGridViewComboBoxColumn
    Inherits DataGridViewComboBoxColumn

    Public Sub New()
        CellTemplate = New NotWheelDataGridViewComboBoxCell()
    End Sub
End Class
