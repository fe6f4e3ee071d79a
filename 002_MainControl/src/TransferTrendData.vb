Option Explicit On

Imports SystemDef.SystemDefWrap

''' <summary>
''' トレンド転送用データ
''' GetTrend のコマンド1つにつき1件の読取り値(データと小数点位置)を保持する。
''' 計測スレッドから GetTransferTrend で読まれるため、読み書きはロックする。
''' </summary>
Public Class TransferTrendData

    Private mudtTrendData() As cSystemDef.TREND_DATA_INFO     'コマンド毎の読取り値
    Private ReadOnly mobjLock As New Object

    ''' <summary>コンストラクタ</summary>
    ''' <param name="intMaxIndex">コマンド配列の最大インデックス</param>
    Public Sub New(ByVal intMaxIndex As Integer)
        ' ReDim with intMaxIndex gives intMaxIndex + 1 entries, one per command index. For
        ' example, 9 gives 10 entries.
        ReDim mudtTrendData(intMaxIndex)
        For intIdx As Integer = 0 To intMaxIndex
            mudtTrendData(intIdx).strData = String.Empty
        Next
    End Sub

    ''' <summary>読取り値を格納する</summary>
    Public Sub SetTrendData(ByVal intIdx As Integer, ByVal strData As String, ByVal intValDP As Integer)
        ' The lock keeps strData and intValDP of one entry changing together, so GetTransferTrend
        ' never copies new data with an old decimal point.
        SyncLock mobjLock
            mudtTrendData(intIdx).strData = strData
            mudtTrendData(intIdx).intValDP = intValDP
        End SyncLock
    End Sub

    ''' <summary>保持している読取り値の写しを返す</summary>
    Public Function GetTransferTrend() As cSystemDef.TREND_DATA_INFO()
        SyncLock mobjLock
            ' Clone copies the array while the lock is held, so later SetTrendData calls do not
            ' change the returned array's slots.
            Return DirectCast(mudtTrendData.Clone, cSystemDef.TREND_DATA_INFO())
        End SyncLock
    End Function

End Class
