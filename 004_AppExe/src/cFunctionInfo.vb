''' <summary>
''' Defines three selection kinds (unselected, selected, blind) and a base class exposing fixed byte
''' settings: a select-function limit of 7 and four start values, where the SE and LE starts are
''' both 0, the VE start is 8 and the BL start is 16.
''' </summary>
Public Enum FUNCTION_TRNIO_KIND
    KIND_UNSELECT
    KIND_SELECT
    KIND_BLIND
End Enum

''' <summary>
''' Each property recomputes a constant on every read, and no setter exists, so derived classes
''' inherit these values unchanged.
''' </summary>
Public Class cFunctionInfo
    ' Public Property Function 名
    ' Public Property Function LCノ212メッセージ（CN_102_RO）で送られてくるデータ
    ' 対応 LED_STATUSのデータ数
    ' Public Property Function クラス名

    Public ReadOnly Property SELECT_FUNCTION_MAX_COUNT() As Byte
        Get
            Return 7
        End Get
    End Property
    Public ReadOnly Property SE_START() As Byte
        Get
            Return 0
        End Get
    End Property
    Public ReadOnly Property VE_START() As Byte
        Get
            Return 8
        End Get
    End Property
    Public ReadOnly Property LE_START() As Byte
        Get
            Return 0
        End Get
    End Property
    Public ReadOnly Property BL_START() As Byte
        Get
            Return 16
        End Get
    End Property

End Class
