' Draws a status lamp as an ellipse inside a picture box. Setting LampStatus stores the value and
' calls Refresh, which repaints the control, and the Paint handler then draws the lamp from the
' stored status.
Imports SystemDef.SystemDefWrap.cSystemDef
Public Class uLampControl

    Private mintLampStatus As LAMP_STATUS


    Public Property LampStatus() As LAMP_STATUS
        Get
            Return mintLampStatus
        End Get
        Set(ByVal value As LAMP_STATUS)
            mintLampStatus = value
            Me.Refresh() 'イベント発生
        End Set
    End Property

    ''' <summary>
    ''' The ellipse is inset one pixel on each side. For a 20x20 box it is drawn at (1,1) with size
    ''' 18x18, keeping the outline inside the client area.
    ''' </summary>
    Private Sub pctBase_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctBase.Paint
        Dim pctCal As System.Windows.Forms.PictureBox = CType(sender, System.Windows.Forms.PictureBox)

        ' IDEL draws only the outline, while OK and NG fill first and then outline. Any other
        ' status draws nothing.
        Select Case mintLampStatus
            Case LAMP_STATUS.IDEL
                e.Graphics.DrawEllipse(Pens.Black, 1, 1, pctCal.Width - 2, pctCal.Height - 2)

            Case LAMP_STATUS.OK
                e.Graphics.FillEllipse(Brushes.Lime, 1, 1, pctCal.Width - 2, pctCal.Height - 2)
                e.Graphics.DrawEllipse(Pens.Black, 1, 1, pctCal.Width - 2, pctCal.Height - 2)

            Case LAMP_STATUS.NG
                e.Graphics.FillEllipse(Brushes.Red, 1, 1, pctCal.Width - 2, pctCal.Height - 2)
                e.Graphics.DrawEllipse(Pens.Black, 1, 1, pctCal.Width - 2, pctCal.Height - 2)
        End Select

    End Sub
End Class
