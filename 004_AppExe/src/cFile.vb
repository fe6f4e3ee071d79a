' Holds one device configuration in memory, moves it to and from a Shift JIS CSV file, and appends
' rows to a separate log file. Callers fill the parallel command arrays, the bank grid, the menu
' states and the alarm bits through the properties. SaveFile then writes them in a fixed section
' order: application version, type and version, command rows, BANK Info rows, Menu State rows,
' then the Application Info bits. The type and version section and the BANK Info rows are written
' only for the TTM200 work type. LoadFile and LoadFileTo200 parse that same order back into the
' fields: the first rejects any row out of place, and the second matches rows to a supplied
' command list by name. A successful save or load replaces FilePath with the file used, and AddLog
' needs LogFile set first.
Imports System.IO
Imports SystemDef.SystemDefWrap

''' <summary>
''' State is kept in parallel arrays that share one index: Command(i), Data(i), Blind(i) and Exec(i)
''' describe the same row, and SaveFile writes nothing unless the first three have equal lengths.
''' The getters and setters hand over the array objects themselves, so a caller that edits a
''' returned array edits this object's state. FilePath starts as a folder named after the product
''' under the user's Personal folder, and a successful save or load overwrites it with a full file
''' path.
''' </summary>
Public Class cFile


    '出荷時の標準LOG保存先フォルダ
    Private mstrFilePath As String = Path.Combine(
                                        Environment.GetFolderPath(Environment.SpecialFolder.Personal),
                                        My.Application.Info.ProductName)
    'ログファイル
    Private mstrLogFile As String = String.Empty

    'ファイルにするコマンド
    Private mstrCmd() As String
    'データ
    Private mstrData() As String
    '値の状態
    Private mintBlind() As Integer
    '実行すればTrue
    Private mintExec() As Integer
    'BANKデータ
    Private mstrBankData(,) As String
    'メニューステータス情報
    Private mudtMenuData() As cSystemDef.MenuState

    ' 温度単位
    Private mintValCF As Integer

    '型式
    Private mstrWorkType As String
    'バージョン
    Private mstrWorkVer As String

    '警報動作ビット  0と1をintで扱う
    Private mintAppInfo() As Integer

    ''' <summary>
    ''' ファイル保存先フォルダ 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FilePath() As String
        Get
            Return mstrFilePath
        End Get
        Set(ByVal value As String)
            mstrFilePath = value
        End Set
    End Property


    ''' <summary>
    ''' Logファイルの設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LogFile() As String
        Get
            Return mstrLogFile
        End Get
        Set(ByVal value As String)
            mstrLogFile = value
        End Set
    End Property

    ''' <summary>
    ''' コマンドの配列
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Command() As String()
        Get
            ' Returns the stored array itself, not a copy; LoadFileTo200 sets this to the caller's
            ' own command array.
            Return mstrCmd
        End Get
        Set(ByVal value As String())
            mstrCmd = value
        End Set
    End Property

    ''' <summary>
    ''' データの値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Data() As String()
        Get
            Return mstrData
        End Get
        Set(ByVal value As String())
            mstrData = value
        End Set
    End Property


    ''' <summary>
    ''' 明状態・点
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Blind() As Integer()
        Get
            Return mintBlind
        End Get
        Set(ByVal value As Integer())
            mintBlind = value
        End Set
    End Property

    ''' <summary>
    ''' 書込み指定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Exec() As Integer()
        Get
            Return mintExec
        End Get
        Set(ByVal value As Integer())
            mintExec = value
        End Set
    End Property


    ''' <summary>
    ''' BANKデータ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BankData() As String(,)
        Get
            Return mstrBankData
        End Get
        Set(ByVal value As String(,))
            mstrBankData = value
        End Set
    End Property

    ''' <summary>
    ''' メニューステータス情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MenuData() As cSystemDef.MenuState()
        Get
            Return mudtMenuData
        End Get
        Set(ByVal value() As cSystemDef.MenuState)
            mudtMenuData = value
        End Set
    End Property


    ''' <summary>
    ''' 温度単位
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property ValCF() As Integer
        Set(ByVal value As Integer)
            ' Write-only; AddLog is the only reader, using it to label the unit column in a new
            ' log's header.
            mintValCF = value
        End Set
    End Property


    ''' <summary>型式</summary>
    Public Property WorkType() As String
        Get
            Return mstrWorkType
        End Get
        Set(ByVal value As String)
            mstrWorkType = value
        End Set
    End Property


    ''' <summary>バージョン</summary>
    Public Property WorkVersion() As String
        Get
            Return mstrWorkVer
        End Get
        Set(ByVal value As String)
            mstrWorkVer = value
        End Set
    End Property


    ''' <summary>
    ''' 警報動作ビット
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ApplicationInfo() As Integer()
        Get
            ' After a load each element is 0 or 1; it is Nothing when the file had no Application
            ' Info line, because both loaders reset it first.
            Return mintAppInfo
        End Get
        Set(ByVal value() As Integer)
            mintAppInfo = value
        End Set
    End Property


    ''' <summary>
    ''' データをCSVファイルに保存する
    ''' </summary>
    ''' <param name="strFileName">保存するＣＳＶﾌｧｲﾙのパス</param>
    ''' <returns>１は-----保存できた   ０は----保存できない</returns>
    ''' <remarks></remarks>
    Public Function SaveFile(ByVal strFileName As String) As Integer

        Dim srCSV As StreamWriter = Nothing         'CSVﾌｧｲﾙへ書込み
        Dim intIndex As Integer
        Dim intIndex2 As Integer
        Dim strLine As String
        Dim strName As String

        'フォルダチェック
        strName = Path.GetDirectoryName(strFileName)
        ' This and the folder creation run before Try, so their exceptions reach the caller and
        ' not the message box.
        If Not Directory.Exists(strName) Then
            Directory.CreateDirectory(strName)
        End If
        ' All writing goes to temp.csv beside the target, which is copied over the target only
        ' after every section is written, so a failure while writing sections leaves the previous
        ' file untouched.
        strName = Path.Combine(strName, "temp.csv")

        ' The Try covers only the writing; if the row arrays differ in length, the function
        ' returns 0 without a message.
        Try
            'ファイルに書込む
            If mstrCmd.Length = mstrData.Length AndAlso
               mstrCmd.Length = mintBlind.Length Then
                ' Opened in append mode with code page 932 (Shift JIS), the same encoding both
                ' loaders read with.
                srCSV = New StreamWriter(strName, True, System.Text.Encoding.GetEncoding(932))

                'アプリケーション情報の書込み
                strLine = "Application Version" & gstrOsCsvSeparator &
                          My.Application.Info.Version.Major.ToString & gstrOsDecimalSymbol &
                          My.Application.Info.Version.Minor.ToString &
                          My.Application.Info.Version.Build.ToString
                ' Minor and Build are joined without a separator, so version 1.2.3 with a "."
                ' decimal symbol is written as 1.23.
                srCSV.WriteLine(strLine)

                '機種判別かつ、型式・について
                If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
                    ' Three fields, so the loaders never mistake this line for a four-field
                    ' command row.
                    strLine = "Type and Version" & gstrOsCsvSeparator &
                              mstrWorkType & gstrOsCsvSeparator &
                              mstrWorkVer
                    srCSV.WriteLine(strLine)
                End If

                'コマンドデータの書込み
                For intIndex = 0 To mstrCmd.Length - 1
                    ' Four fields per row (command, data, Blind, Exec); the loaders recognise
                    ' command and bank rows by exactly this field count.
                    strLine = mstrCmd(intIndex) & gstrOsCsvSeparator &
                              mstrData(intIndex) & gstrOsCsvSeparator &
                              mintBlind(intIndex).ToString & gstrOsCsvSeparator &
                              mintExec(intIndex).ToString
                    srCSV.WriteLine(strLine)
                Next

                '機種判別かつ、BANKデータの書込み
                If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then

                    strLine = "BANK Info"
                    srCSV.WriteLine(strLine)

                    ' Both dimensions are walked in full, so a 16 by 8 grid gives 128 rows, the
                    ' last keyed 15-7.
                    For intIndex = 0 To mstrBankData.GetLength(0) - 1
                        For intIndex2 = 0 To mstrBankData.GetLength(1) - 1
                            ' The key is a two-digit row, a dash, then the column, e.g. row 3
                            ' column 5 gives 03-5; the loaders read characters 0-1 as the row and
                            ' character 3 as the column, and the two trailing zeros pad the line
                            ' to the four fields they check for.
                            strLine = Format(intIndex, "00") & "-" & intIndex2.ToString & gstrOsCsvSeparator &
                                      mstrBankData(intIndex, intIndex2) & gstrOsCsvSeparator &
                                      "0" & gstrOsCsvSeparator & "0"
                            srCSV.WriteLine(strLine)
                        Next
                    Next
                End If

                'メニューステータス情報の書込み
                strLine = "Menu State"
                srCSV.WriteLine(strLine)

                ' One CSV line per menu entry, holding that entry's intChecked values.
                For intIndex = 0 To mudtMenuData.Length - 1
                    strLine = String.Empty
                    For intIndex2 = 0 To mudtMenuData(intIndex).intChecked.Length - 1
                        strLine = strLine & mudtMenuData(intIndex).intChecked(intIndex2).ToString & gstrOsCsvSeparator
                    Next
                    ' Substring drops the trailing separator, which assumes a one-character
                    ' separator and at least one value; an empty row makes Substring throw into
                    ' the Catch.
                    srCSV.WriteLine(strLine.Substring(0, strLine.Length - 1))
                Next

                '警報動作ビットの書込み
                strLine = "Application Info"
                srCSV.WriteLine(strLine)
                strLine = String.Empty
                ' All alarm bits go on a single line after the Application Info marker, matching
                ' the loaders, which read exactly one line after that marker.
                For intIndex = 0 To mintAppInfo.Length - 1
                    strLine = strLine & mintAppInfo(intIndex).ToString & gstrOsCsvSeparator
                Next
                srCSV.WriteLine(strLine.Substring(0, strLine.Length - 1))

                ' Closed before the copy so that the buffered text is flushed to disk first.
                srCSV.Close()

                '新しいファイル作成する
                If File.Exists(strFileName) Then File.Delete(strFileName)
                ' Delete-then-copy replaces the target, because File.Copy without the overwrite
                ' flag fails when the destination exists.
                File.Copy(strName, strFileName)

                '保存先ファイル名の設定
                mstrFilePath = strFileName

                '一時ファイル削除
                File.Delete(strName)

                Return 1
            Else
                ' On a length mismatch nothing is written and no message is shown, unlike the
                ' exception path below.
                Return 0
            End If
        Catch ex As Exception
            ' Every exception from the Try ends here with the same in-use message, whatever its
            ' real cause.
            Dim strText As String = "ファイルが他のアプリケーションで使用されています。" & vbCrLf &
                                      "他のアプリケーションでのファイルの使用を終了させて下さい。"
            Dim strTitle As String = "保存エラー"
            If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                strText = "File is used by other applications." & vbCrLf &
                          "Close programs using the file and try again."
                strTitle = "File save error"
            End If
            MessageBox.Show(strText, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Removes the partial temp file, so the next save's append starts from an empty file.
            If File.Exists(strName) Then File.Delete(strName)
            Return 0
        Finally
            ' Dispose after Close is harmless and covers the exception path, where Close was never
            ' reached.
            If srCSV IsNot Nothing Then srCSV.Dispose()
        End Try

    End Function


    ''' <summary>
    ''' 指定したCSVファイルを読込む
    ''' </summary>
    ''' <param name="strFileName">CSVﾌｧｲﾙのﾊﾟｽ</param>
    ''' <param name="strSndCmd">コマンドの一覧</param>
    ''' <returns>１は-----読込める   ０は----読込めない</returns>
    ''' <remarks>１：（ｺﾏﾝﾄﾞ、データ、ON-OFF状態、敏感状態）が一致すれば１を返す</remarks>
    Public Function LoadFile(ByVal strFileName As String, ByVal strSndCmd As String()) As Integer

        ' Returns 1 only when every line before Menu State is a valid command, type and version,
        ' bank or marker line, and the number of accepted commands equals strSndCmd.Length;
        ' otherwise it returns 0.
        Dim strElement() As String     '１行分のデータ
        Dim intCheck As Integer = 0
        Dim intIndexX As Integer
        ' intCount is the result flag: it starts at 1, and any rejected line or count mismatch
        ' sets it to 0.
        Dim intCount As Integer = 1
        ' intNo is 0 in the command section and 1 after BANK Info; intMenu becomes 1 when Menu
        ' State is reached.
        Dim intNo As Integer = 0
        Dim intMenu As Integer = 0
        ' Temporary bank grid with indices 0-15 by 0-7, copied into mstrBankData only on success.
        Dim strBankData(15, 7) As String
        Dim intBankXNo As Integer
        Dim intBankYNo As Integer
        Dim intIndex As Integer
        Dim srCSV As StreamReader = Nothing         'CSVﾌｧｲﾙの読込み
        Dim bolCheck As Boolean
        ' Cleared up front so that a file without an Application Info line leaves it Nothing.
        mintAppInfo = Nothing
        Try
            If File.Exists(strFileName) Then
                srCSV = New StreamReader(strFileName, System.Text.Encoding.GetEncoding(932))
                ' The row arrays restart at one element; ReDim Preserve below grows them as rows
                ' arrive.
                ReDim mstrCmd(0)                  'コマンド数
                ReDim mstrData(0)                 '書き込むデータ
                ReDim mintBlind(0)                'ON-OFF状態
                Do Until srCSV.Peek = -1
                    strElement = Split(srCSV.ReadLine, gstrOsCsvSeparator)
                    If strElement.Length = 4 Then
                        If intNo = 0 Then
                            ' Resizes all four arrays to intCheck + 1 so slot intCheck exists
                            ' before it is filled; bank rows (intNo = 1) skip this.
                            ReDim Preserve mstrCmd(intCheck), mstrData(intCheck), mintBlind(intCheck), mintExec(intCheck)
                        End If

                        ' HID
                        If gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then

                            ' For TTM04SP, each four-field line must be a listed command with
                            ' 5-character or empty data and numeric Blind and Exec; the first line
                            ' that fails ends the read as a failure.
                            If Array.IndexOf(strSndCmd, strElement(0)) >= 0 Then
                                ' 5桁である事
                                If strElement(1).Length = 5 OrElse strElement(1).Length = 0 Then
                                    If IsNumeric(strElement(2)) AndAlso IsNumeric(strElement(3)) Then
                                        mstrCmd(intCheck) = strElement(0)
                                        mstrData(intCheck) = strElement(1)
                                        mintBlind(intCheck) = CInt(strElement(2))
                                        mintExec(intCheck) = CInt(strElement(3))
                                        intCheck += 1
                                        Continue Do
                                    End If
                                End If
                            End If
                            intCount = 0
                            Exit Do

                        End If

                        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
                            If intNo = 0 Then
                                ' For TTM200, command rows accept data of 4 to 6 characters or
                                ' empty; once BANK Info has set intNo to 1, four-field lines are
                                ' read as bank cells instead.
                                If Array.IndexOf(strSndCmd, strElement(0)) >= 0 Then
                                    ' 4 ~ 6桁である事
                                    If (strElement(1).Length >= 4 AndAlso strElement(1).Length <= 6) OrElse strElement(1).Length = 0 Then
                                        If IsNumeric(strElement(2)) AndAlso IsNumeric(strElement(3)) Then
                                            mstrCmd(intCheck) = strElement(0)
                                            mstrData(intCheck) = strElement(1)
                                            mintBlind(intCheck) = CInt(strElement(2))
                                            mintExec(intCheck) = CInt(strElement(3))
                                            intCheck += 1
                                            Continue Do
                                        End If
                                    End If
                                End If
                                intCount = 0
                                Exit Do
                            End If
                            ' Key 03-5 gives row 3 and column 5; a key shorter than four
                            ' characters or with non-numeric parts throws into the Catch.
                            intBankXNo = CInt(strElement(0).Substring(0, 2))
                            intBankYNo = CInt(strElement(0).Substring(3, 1))
                            strBankData(intBankXNo, intBankYNo) = strElement(1)
                        End If

                    'コマンドを飛ばさせて機種・バージョン確認を読込む
                    ElseIf strElement(0).Equals("Type and Version") Then

                        ' Taken as text without checks, unlike LoadFileTo200, which reformats the
                        ' version.
                        mstrWorkType = strElement(1)
                        mstrWorkVer = strElement(2)

                    ElseIf strElement(0).Equals("BANK Info") Then

                        intNo = 1
                        intMenu = 0

                    ElseIf strElement(0).Equals("Menu State") Then

                        intNo = 0
                        intMenu = 1
                        ' Menu State ends this loop; the rest of the file is read by the menu loop
                        ' below.
                        Exit Do

                    ElseIf strElement(0).Equals("Application Version") Then
                        ' This two-field line is skipped, so the saved application version is
                        ' never compared.
                        Continue Do
                    Else
                        ' Any other line, a blank one included, marks the file as not of this
                        ' format.
                        intCount = 0
                        Exit Do
                    End If
                Loop 'While ファイル終端まで

                'メニューステータス情報
                bolCheck = False
                If intMenu = 1 Then
                    intIndexX = 0
                    ' Each line up to the Application Info marker is one menu entry, parsed with
                    ' CInt into intChecked.
                    Do Until srCSV.Peek = -1
                        strElement = Split(srCSV.ReadLine, gstrOsCsvSeparator)
                        If strElement IsNot Nothing AndAlso strElement.Length > 0 AndAlso strElement(0).Equals("Application Info") Then
                            '次の行が最後の行と判断してループを抜ける
                            bolCheck = True
                            Exit Do
                        End If
                        ' Preserve keeps the entries already read while adding slot intIndexX.
                        ReDim Preserve mudtMenuData(intIndexX)
                        ReDim Preserve mudtMenuData(intIndexX).intChecked(strElement.Length - 1)
                        For intIndex = 0 To strElement.Length - 1
                            mudtMenuData(intIndexX).intChecked(intIndex) = CInt(strElement(intIndex))
                        Next
                        intIndexX += 1
                    Loop
                End If

                'アプリケーション情報
                If bolCheck = True AndAlso Not srCSV.EndOfStream Then
                    ' Only the single line right after the marker is read; "0" stays 0 and any
                    ' other text becomes 1, so 0,1,x gives 0, 1, 1.
                    strElement = Split(srCSV.ReadLine, gstrOsCsvSeparator)
                    If strElement IsNot Nothing AndAlso strElement.Length > 0 Then
                        ReDim mintAppInfo(strElement.Length - 1)
                        For intIndex = 0 To strElement.Length - 1
                            Select Case strElement(intIndex)
                                Case "0"
                                    mintAppInfo(intIndex) = 0
                                Case "1"
                                    mintAppInfo(intIndex) = 1
                                Case Else
                                    mintAppInfo(intIndex) = 1
                            End Select
                        Next
                    End If
                End If

                ' Requires exactly as many accepted command rows as entries in strSndCmd; 10 valid
                ' rows against a 12-command list still fail.
                If strSndCmd.Length <> intCheck Then
                    intCount = 0
                End If
                srCSV.Close()
                If intCount = 1 Then
                    mstrFilePath = strFileName
                    If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
                        ' The bounds come from the last bank key read, so a full grid ending at
                        ' 15-7 gives a 16 by 8 array, the same shape as the temporary one;
                        ' Array.Copy then copies the elements in row-major order.
                        ReDim mstrBankData(intBankXNo, intBankYNo)
                        Array.Copy(strBankData, mstrBankData, mstrBankData.Length)
                    End If
                Else
                    Dim strText As String = "ALRELIA Loaderのﾌｧｲﾙではありませんので、読込めません。"
                    Dim strTitle As String = "読取りエラー"
                    If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                        strText = "Not ALRELIA loader file, unable to read."
                        strTitle = "File read error"
                    End If
                    ' The message is shown here, so callers only need the return value.
                    MessageBox.Show(strText, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Return intCount
            Else
                ' A missing file returns 0 without any message.
                Return 0
            End If
        Catch ex As Exception
            ' CInt or Substring failures on malformed lines also land here and are reported with
            ' the in-use message.
            Dim strTitle As String = "読取りエラー"
            Dim strText As String = "ファイルが他のアプリケーションで使用されています。" & vbCrLf &
                                           "他のアプリケーションでのファイルの使用を終了させて下さい。"
            If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                strText = "File is used by other applications." & vbCrLf &
                          "Close programs using the file and try again."
                strTitle = "File read error"
            End If
            MessageBox.Show(strText, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return 0
        Finally
            If srCSV IsNot Nothing Then srCSV.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Loads a file against a known command list. Rows go to the index of their command in
    ''' strSndCmd, not to their place in the file. Commands absent from the file keep their
    ''' strIniData value, with Blind 1 and Exec 0, and after parsing strNotUse receives their
    ''' captions. Returns 1 on success, or 0 on a missing file, an unrecognised line or an
    ''' exception.
    ''' </summary>
    Public Function LoadFileTo200(ByVal strFileName As String, ByVal strSndCmd As String(), ByVal strIniData() As String, ByVal strCaptions() As String, ByRef strNotUse As List(Of String)) As Integer

        Dim strElement() As String     '１行分のデータ
        ' intCheck is the result flag here; it starts at 1, and an unrecognised line sets it to 0.
        Dim intCheck As Integer = 1
        Dim intIndexY As Integer
        ' Section state: intCount = 1 after BANK Info (four-field lines are bank cells), intNo = 1
        ' after Menu State, and intScndItem = 1 after Application Info until its one data line is
        ' read.
        Dim intCount As Integer = 0
        Dim intNo As Integer = 0
        Dim strBankData(15, 7) As String
        Dim intBankXNo As Integer
        Dim intBankYNo As Integer
        Dim intIndex As Integer
        Dim srCSV As StreamReader = Nothing         'CSVﾌｧｲﾙの読込み
        Dim intScndItem As Integer = 0
        mintAppInfo = Nothing

        Try
            If File.Exists(strFileName) Then
                srCSV = New StreamReader(strFileName, System.Text.Encoding.GetEncoding(932))
                ' Arrays are assigned by reference, so filling mstrCmd and mstrData below also
                ' writes into the caller's strSndCmd and strIniData arrays.
                mstrCmd = strSndCmd
                mstrData = strIniData
                ReDim mintBlind(strSndCmd.Length - 1)
                ReDim mintExec(strSndCmd.Length - 1)
                ' Marks which commands were found, so that the missing ones can be reported
                ' through strNotUse.
                Dim bolCheckInfo(strSndCmd.Length - 1) As Boolean
                For intIndex = 0 To strSndCmd.Length - 1
                    mintBlind(intIndex) = 1                'ON-OFF状態
                    mintExec(intIndex) = 0
                    bolCheckInfo(intIndex) = False
                Next
                ' Cleared so that a file without a Type and Version line leaves both empty rather
                ' than holding values from an earlier load.
                mstrWorkVer = String.Empty
                mstrWorkType = String.Empty
                Do Until srCSV.Peek = -1

                    strElement = Split(srCSV.ReadLine, gstrOsCsvSeparator)
                    ' The intNo and intScndItem tests keep a four-value menu or alarm-bit line
                    ' from being read as a command or bank row; such lines fall through to the
                    ' Else branch.
                    If strElement.Length = 4 AndAlso intNo = 0 AndAlso intScndItem = 0 Then
                        If intCount = 0 Then
                            If Array.IndexOf(strSndCmd, strElement(0)) >= 0 Then
                                If (strElement(1).Length >= 4 AndAlso strElement(1).Length <= 6) OrElse strElement(1).Length = 0 Then
                                    If IsNumeric(strElement(2)) AndAlso IsNumeric(strElement(3)) Then
                                        ' The position in strSndCmd decides the slot; if a command
                                        ' appears twice in the file, the later row overwrites the
                                        ' earlier one.
                                        Dim itemCnt As Integer = Array.IndexOf(strSndCmd, strElement(0))
                                        mstrCmd(itemCnt) = strElement(0)
                                        mstrData(itemCnt) = strElement(1)
                                        mintBlind(itemCnt) = CInt(strElement(2))
                                        mintExec(itemCnt) = CInt(strElement(3))
                                        bolCheckInfo(itemCnt) = True
                                        Continue Do
                                    End If
                                End If
                            End If
                            ' A four-field line that is not an acceptable command ends the read as
                            ' a failure.
                            intCheck = 0
                            Exit Do
                        Else
                            intBankXNo = CInt(strElement(0).Substring(0, 2))
                            intBankYNo = CInt(strElement(0).Substring(3, 1))
                            strBankData(intBankXNo, intBankYNo) = strElement(1)
                        End If

                        'コマンドを飛ばさせて機種・バージョン確認を読込む
                    ElseIf strElement(0).Equals("Type and Version") Then

                        mstrWorkType = strElement(1)
                        Dim dValue As Decimal = 0
                        Dim dVer As String = strElement(2)
                        Dim dParse As Decimal = 111
                        ' A decimal version is reformatted with two digits on each side, e.g. 1.5
                        ' becomes 01.50, while text that does not parse becomes 03.00.
                        If Decimal.TryParse(dVer, dParse) Then
                            dValue = CDec(strElement(2))
                        Else
                            dValue = 3
                        End If
                        mstrWorkVer = Format(dValue, "00.00")

                    ElseIf strElement(0).Equals("BANK Info") Then
                        intCount = 1
                        intNo = 0
                        intScndItem = 0

                    ElseIf strElement(0).Equals("Menu State") Then
                        intCount = 0
                        intNo = 1
                        intScndItem = 0
                        ' intIndexY restarts so that menu rows fill mudtMenuData from index 0.
                        intIndexY = 0

                    ElseIf strElement(0).Equals("Application Info") Then
                        intCount = 0
                        intNo = 0
                        intScndItem = 1


                    ElseIf strElement(0).Equals("Application Version") Then
                        Continue Do
                    Else

                        ' In the menu section, each non-marker line is one menu entry of integer
                        ' values.
                        If intNo = 1 Then
                            ReDim Preserve mudtMenuData(intIndexY)
                            ReDim Preserve mudtMenuData(intIndexY).intChecked(strElement.Length - 1)
                            For intIndex = 0 To strElement.Length - 1
                                mudtMenuData(intIndexY).intChecked(intIndex) = CInt(strElement(intIndex))
                            Next
                            intIndexY += 1
                        ElseIf intScndItem = 1 Then
                            ' Only the first line after the Application Info marker is taken as
                            ' alarm bits: "0" gives 0 and anything else gives 1, and resetting
                            ' intScndItem makes any further data line fail.
                            ReDim mintAppInfo(strElement.Length - 1)
                            For intIndex = 0 To strElement.Length - 1
                                Select Case strElement(intIndex)
                                    Case "0"
                                        mintAppInfo(intIndex) = 0
                                    Case "1"
                                        mintAppInfo(intIndex) = 1
                                    Case Else
                                        mintAppInfo(intIndex) = 1
                                End Select
                            Next
                            intScndItem = 0
                        Else
                            'End Of Loop
                            intCheck = 0
                            Exit Do
                        End If

                    End If

                Loop 'While ファイル終端まで


                ' Built even when the read stopped part-way, so the captions of commands after the
                ' failing line are listed too.
                Dim notUse As New List(Of String)
                For intIndex = 0 To strSndCmd.Length - 1
                    If bolCheckInfo(intIndex) = False Then
                        ' strCaptions must be at least as long as strSndCmd, with one caption per
                        ' command index.
                        notUse.Add(strCaptions(intIndex))
                    End If
                Next

                strNotUse = notUse

                If intCheck = 1 Then
                    mstrFilePath = strFileName
                    If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
                        ' As in LoadFile, the last bank key read sets the upper bounds of the
                        ' copied grid.
                        ReDim mstrBankData(intBankXNo, intBankYNo)
                        Array.Copy(strBankData, mstrBankData, mstrBankData.Length)
                    End If
                Else
                    Dim strText As String = "ALRELIA Loaderのﾌｧｲﾙではありませんので、読取れません。"
                    Dim strTitle As String = "読取りエラー"
                    If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                        strText = "Not ALRELIA loader file, unable to read."
                        strTitle = "File read error"
                    End If
                    MessageBox.Show(strText, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Return intCheck
            Else
                ' A missing file returns 0 with no message and leaves strNotUse unchanged.
                Return 0
            End If
        Catch ex As Exception
            Dim strTitle As String = "読取りエラー"
            Dim strText As String = "ファイルが他のアプリケーションで使用されています。" & vbCrLf &
                                           "他のアプリケーションでのファイルの使用を終了させて下さい。"
            If gintOsLanguage <> cSystemDef.OS_LANGUAGE.JPN Then
                strText = "File is used by other applications." & vbCrLf &
                          "Close programs using the file and try again."
                strTitle = "File read error"
            End If
            MessageBox.Show(strText, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return 0
        Finally
            If srCSV IsNot Nothing Then srCSV.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Logファイルへ保存
    ''' </summary>
    ''' <param name="strMessage">保存する文字列</param>
    ''' <returns></returns>
    ''' <remarks>１回目に保存する時に項目を保存する</remarks>
    Public Function AddLog(ByVal strMessage As String) As Integer
        Dim strText As String
        ' The folder is everything before the last backslash, so LogFile must be a path that
        ' contains one; with the default empty LogFile, Substring gets -1 and throws, and because
        ' this runs before the Try, the exception reaches the caller.
        Dim strFile As String = mstrLogFile.Substring(0, mstrLogFile.LastIndexOf("\"))
        Dim swLog As StreamWriter = Nothing
        'フォルダ作成
        If Not Directory.Exists(strFile) Then
            Directory.CreateDirectory(strFile)
        End If
        Try

            ' The header row is written only when the file does not exist yet, so each log file
            ' gets it once, at the top.
            If Not File.Exists(mstrLogFile) Then
                'ログファイルがなければ項目を入れる
                If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
                    ' The last header column records the unit code and its label, e.g. 1:'F;
                    ' Japanese systems take the label from gstrUnitCF, while others use 'C for 0
                    ' and 'F for any other value.
                    strText = cSystemDef.CreateCSVOneLine("Date Time",
                                                          "PV",
                                                          "SV",
                                                          "MV1",
                                                          "MV2",
                                                          mintValCF.ToString & ":" & gstrUnitCF(mintValCF))
                ElseIf mintValCF = 0 Then
                    strText = cSystemDef.CreateCSVOneLine("Date Time",
                                                          "PV",
                                                          "SV",
                                                          "MV1",
                                                          "MV2",
                                                          mintValCF.ToString & ":'C")
                Else
                    strText = cSystemDef.CreateCSVOneLine("Date Time",
                                                          "PV",
                                                          "SV",
                                                          "MV1",
                                                          "MV2",
                                                          mintValCF.ToString & ":'F")
                End If

            Else
                strText = String.Empty
            End If

            ' Append mode adds each message as a new line after the earlier ones, in code page 932
            ' like the configuration files.
            swLog = New StreamWriter(mstrLogFile, True, System.Text.Encoding.GetEncoding(932)) 'Shift JIS

            If Not strText.Equals(String.Empty) Then
                swLog.WriteLine(strText)   '1行の書込み
            End If

            swLog.WriteLine(strMessage)  '1行書込む

            swLog.Close()

            ' Returns 1 when the line was written and 0 on any exception inside the Try, without
            ' showing a message.
            Return 1
        Catch ex As Exception
            Return 0
        Finally
            If swLog IsNot Nothing Then swLog.Dispose()
        End Try

    End Function

End Class
