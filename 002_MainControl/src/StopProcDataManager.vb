Option Explicit On

Imports SystemDef.SystemDefWrap

''' <summary>
''' 停止処理データ管理
''' 通常モード(ローダ以外)の読込み/書込み中に、製品のキー(FUx)とDI(DIF)に割り付けた機能を
''' 働かせないための設定を管理する。
''' 停止処理で各コマンドの値を読んで保持し(TempData)、初期値(機能無し)を書込む。
''' 転送後の逆特性停止処理で、保持した値(書込み要求の値で更新されたもの)を書き戻す。
''' </summary>
Public Class StopProcDataManager

    ''' <summary>
    ''' Written to every listed command by the stop process. IsDataWithInitial compares the held
    ''' value with it to decide whether a write-back is needed.
    ''' </summary>
    Private Const STR_INIT_DATA As String = "00000"            '初期値(機能無し)

    ''' <summary>
    ''' The leading space pads the name to three characters. Array.IndexOf matches exactly, so
    ''' lookups must pass " FU" with the space.
    ''' </summary>
    Private Const FUNC_KEY_CMD As String = " FU"                'ファンクションキー1
    Private ReadOnly FUNC_KEY_EXT_CMD() As String = {"FU2", "FU3", "FU4", "FU5"}   'ファンクションキー2～5(204サイズには無い)
    Private Const DI_FUNC_CMD As String = "DIF"                 'DI機能設定

    ''' <summary>
    ''' mstrCommand, mstrInitData and mstrTempData are parallel: one index names a command, its
    ''' initial value and its held value. mintCounter indexes all three.
    ''' </summary>
    Private mstrCommand() As String          'コマンド
    Private mstrInitData() As String         '初期値
    Private mstrTempData() As String         '保持データ
    Private mintCounter As Integer           '参照カウンタ

    ''' <summary>コンストラクタ</summary>
    ''' <param name="enmWorkSize">ワークサイズ</param>
    ''' <param name="enmWorkVer">バージョン</param>
    ''' <param name="blnDIFlg">DI機能の有無</param>
    Public Sub New(ByVal enmWorkSize As uMainControl.WORK_SIZE, ByVal enmWorkVer As cSystemDef.WORK_VER, ByVal blnDIFlg As Boolean)
        ' The add order sets the counter order: " FU", then FU2 to FU5, then DIF. For example,
        ' Size204 at Ver3_xxUpper with DI gives {" FU", "DIF"}, so Length is 2.
        Dim lstCmd As New List(Of String)

        'ステップ運転(プログラム機能)のあるバージョンのTTM-200のみ対象
        If enmWorkSize <> uMainControl.WORK_SIZE.Size04SP AndAlso enmWorkVer >= cSystemDef.WORK_VER.Ver3_xxUpper Then
            lstCmd.Add(FUNC_KEY_CMD)
            If enmWorkSize <> uMainControl.WORK_SIZE.Size204 Then
                lstCmd.AddRange(FUNC_KEY_EXT_CMD)
            End If
            If blnDIFlg Then
                lstCmd.Add(DI_FUNC_CMD)
            End If
        End If

        mstrCommand = lstCmd.ToArray
        ' When the size is Size04SP or the version is below Ver3_xxUpper, the list stays empty,
        ' ReDim with -1 gives empty arrays, and IsEndOfData is True from the start.
        ReDim mstrInitData(mstrCommand.Length - 1)
        ReDim mstrTempData(mstrCommand.Length - 1)
        For intIdx As Integer = 0 To mstrCommand.Length - 1
            mstrInitData(intIdx) = STR_INIT_DATA
            mstrTempData(intIdx) = String.Empty
        Next
        mintCounter = 0
    End Sub

    ''' <summary>停止処理の対象コマンド</summary>
    Public ReadOnly Property StopCommands() As String()
        Get
            ' Returns a copy, so a caller changing the array cannot change the command list.
            Return DirectCast(mstrCommand.Clone, String())
        End Get
    End Property

    ''' <summary>データ数</summary>
    Public ReadOnly Property Length() As Integer
        Get
            Return mstrCommand.Length
        End Get
    End Property

    ''' <summary>停止処理の対象コマンドか</summary>
    Public Function Contains(ByVal strCmd As String) As Boolean
        Return Array.IndexOf(mstrCommand, strCmd) >= 0
    End Function

    ''' <summary>コマンドの保持データを取得</summary>
    Public Function GetTempData(ByVal strCmd As String) As String
        ' The command must be in the list. Array.IndexOf gives -1 for an unknown one, and indexing
        ' with -1 throws IndexOutOfRangeException, so check with Contains first.
        Return mstrTempData(Array.IndexOf(mstrCommand, strCmd))
    End Function

    ''' <summary>コマンドの保持データを設定(書込み要求の値で更新)</summary>
    Public Sub SetTempData(ByVal strCmd As String, ByVal strData As String)
        mstrTempData(Array.IndexOf(mstrCommand, strCmd)) = strData
    End Sub

    ''' <summary>カウンタ位置の保持データを設定(読込み値)</summary>
    Public Sub SetTempData(ByVal strData As String)
        ' Stores into the slot at the counter, so it is valid only while IsEndOfData is False.
        mstrTempData(mintCounter) = strData
    End Sub

    ''' <summary>カウンタが最後まで進んだか</summary>
    Public Function IsEndOfData() As Boolean
        ' Uses >= so that a step larger than one that passes the end still reports the end.
        Return mintCounter >= mstrCommand.Length
    End Function

    ''' <summary>カウンタ位置のコマンドを取得</summary>
    Public Function GetValue() As String
        Return mstrCommand(mintCounter)
    End Function

    ''' <summary>カウンタ位置のコマンド</summary>
    Public ReadOnly Property Command() As String
        Get
            Return mstrCommand(mintCounter)
        End Get
    End Property

    ''' <summary>カウンタ位置の保持データ</summary>
    Public ReadOnly Property TempData() As String
        Get
            Return mstrTempData(mintCounter)
        End Get
    End Property

    ''' <summary>カウンタ位置の初期値</summary>
    Public ReadOnly Property InitializeData() As String
        Get
            Return mstrInitData(mintCounter)
        End Get
    End Property

    ''' <summary>カウンタ位置の保持データが初期値か(停止処理で書込み不要)</summary>
    Public Function IsDataWithInitial() As Boolean
        Return mstrTempData(mintCounter) = mstrInitData(mintCounter)
    End Function

    ''' <summary>カウンタ位置の保持データを書き戻す必要があるか(初期値以外)</summary>
    Public Function IsDataWithReflexive() As Boolean
        Return Not IsDataWithInitial()
    End Function

    ''' <summary>カウンタを先頭に戻す</summary>
    Public Sub InitCounter()
        mintCounter = 0
    End Sub

    ''' <summary>カウンタを1つ進める</summary>
    Public Sub AddCounter()
        AddCounter(1)
    End Sub

    ''' <summary>カウンタを進める</summary>
    Public Sub AddCounter(ByVal intCount As Integer)
        ' No bounds check is made. After the counter passes the end, Command, TempData,
        ' InitializeData, GetValue and SetTempData(strData) throw until InitCounter is called.
        mintCounter += intCount
    End Sub

End Class
