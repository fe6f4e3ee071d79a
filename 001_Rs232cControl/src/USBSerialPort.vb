' Serial port that keeps the stream captured at Open and closes it itself on disposal if the port,
' opened here, now reports closed.
Imports SystemDef.Constants
Imports SystemDef

Public Class USBSerialPort
    Inherits System.IO.Ports.SerialPort

    Dim mblnUserOpen As Boolean = False
    Dim mSrmSafeBase As System.IO.Stream = Nothing

    Public Sub Open()
        MyBase.Open()
        mblnUserOpen = True
        mSrmSafeBase = MyBase.BaseStream
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If mblnUserOpen And (MyBase.IsOpen = False) Then
            Try
                ' Cleared before closing so a repeated Dispose call skips this block; access
                ' errors from the close are ignored.
                mblnUserOpen = False
                If disposing Then
                    mSrmSafeBase.Close()
                End If
            Catch ex As UnauthorizedAccessException
            End Try
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
