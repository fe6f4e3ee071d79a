Option Explicit On

''' <summary>
''' 書込み除外チェック
''' 一括書込みの前に、制御種類(CNT)と組み合わせて書込めない AT / MV1 を判定する。
''' </summary>
Public Class cExceptCancelCheck

    Private Const CNT_NONE As Integer = 0               'CNT 0:無し/無し
    ''' <summary>
    ''' Both values are compared after Integer.TryParse, so a padded value such as "00006" matches
    ''' 6.
    ''' </summary>
    Private Const CNT_POSITION As Integer = 6           'CNT 6:位置比例

    ''' <summary>
    ''' AT を書込めるか。CNT と AT が共に書込み対象で、CNT が「無し/無し」の場合は False。
    ''' </summary>
    Public Shared Function IsWriteAt(ByVal sendCommand() As String, ByVal intExecList() As Integer, ByVal strDataList() As String) As Boolean
        Return Not IsCntWith(sendCommand, intExecList, strDataList, " AT", CNT_NONE)
    End Function

    ''' <summary>
    ''' MV1 を書込めるか。CNT と MV1 が共に書込み対象で、CNT が「位置比例」の場合は False で、
    ''' strWarning に警告メッセージを返す。
    ''' </summary>
    Public Shared Function IsWriteMV1(ByVal sendCommand() As String, ByVal intExecList() As Integer, ByVal strDataList() As String, ByRef strWarning As String) As Boolean
        ' Cleared first so that a True result always leaves the warning empty.
        strWarning = String.Empty
        If IsCntWith(sendCommand, intExecList, strDataList, "MV1", CNT_POSITION) Then
            ' The warning language follows the current culture of the thread.
            If System.Globalization.CultureInfo.CurrentCulture.ThreeLetterWindowsLanguageName = "JPN" Then
                strWarning = "制御種類が位置比例のため、主制御操作量(MV1)は書込みません。"
            Else
                strWarning = "MV1 is not written because the control type is position proportional."
            End If
            Return False
        End If
        Return True
    End Function

    ''' <summary>CNT と対象コマンドが共に書込み対象で、CNT の値が intCnt か</summary>
    Private Shared Function IsCntWith(ByVal sendCommand() As String, ByVal intExecList() As Integer, ByVal strDataList() As String, ByVal strCmd As String, ByVal intCnt As Integer) As Boolean
        ' The three arrays are parallel: one index gives a command, its exec flag and its data.
        Dim intCntIdx As Integer = Array.IndexOf(sendCommand, "CNT")
        Dim intCmdIdx As Integer = Array.IndexOf(sendCommand, strCmd)
        Dim intValue As Integer

        ' A missing CNT or target, an exec flag other than 1, or a non-numeric CNT value all mean
        ' no conflict, so the write is allowed.
        If intCntIdx < 0 OrElse intCmdIdx < 0 Then Return False
        If intExecList(intCntIdx) <> 1 OrElse intExecList(intCmdIdx) <> 1 Then Return False
        If Not Integer.TryParse(strDataList(intCntIdx), intValue) Then Return False
        ' For example, CNT at index 3 and MV1 at 7, both with exec flag 1, and strDataList(3) =
        ' "00006" give True, so IsWriteMV1 returns False.
        Return intValue = intCnt
    End Function

End Class
