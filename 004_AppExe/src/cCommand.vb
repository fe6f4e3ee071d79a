''' <summary>
''' Command names used by the pages.
''' </summary>
Public Class cCommand

    ''' <summary>Blind state of the SEt19 page.</summary>
    Public Const CMD5_19 As String = "019"

End Class
