' Saves and restores the check marks of the function menu, reports which of six fixed send
' commands a settings child form marks as SET_NG, and moves the serial, polling, help-file and
' trend settings between the main control, global variables and gclsXml. GetMenuState and
' SetMenuState share one layout: one MenuState per top-level item of mnuFunction, holding one 0/1
' flag per subitem, matched by index. IsNakState and IsNakData return arrays aligned with
' ctrlMain.SendCommand, so a command's slot is its position in that array. GetXmlFile reads values
' with built-in defaults, and SetXmlFile writes them back and then saves the file.
Option Strict On
Option Explicit On

Imports SystemDef.SystemDefWrap

Partial Public Class fMdiMain
    Inherits System.Windows.Forms.Form

#Region "Declaration"

#End Region

#Region "Private"

    ''' <summary>
    ''' Builds a snapshot of every check mark under mnuFunction. Every top-level item and subitem
    ''' must be a ToolStripMenuItem, or CType throws. An empty menu gives a zero-length array,
    ''' because the bound becomes -1. For example, two items with three and two subitems, where only
    ''' the second subitem of the first is checked, give {{0,1,0},{0,0}}.
    ''' </summary>
    Private Function GetMenuState() As cSystemDef.MenuState()
        Dim intMenu As Integer = Me.mnuFunction.DropDownItems.Count
        Dim intSubMenu As Integer
        Dim iH As Integer
        Dim iL As Integer
        Dim mnuBuf As ToolStripMenuItem
        Dim mnuSub As ToolStripMenuItem
        Dim udt(intMenu - 1) As cSystemDef.MenuState
        For iH = 0 To intMenu - 1
            'サブメニュー数取得
            mnuBuf = CType(Me.mnuFunction.DropDownItems(iH), ToolStripMenuItem)
            intSubMenu = mnuBuf.DropDownItems.Count

            ' The flag array is sized per item, so its length always equals that item's subitem
            ' count, which SetMenuState checks before applying it. An item with no subitems gets a
            ' zero-length array.
            ReDim udt(iH).intChecked(intSubMenu - 1)

            For iL = 0 To intSubMenu - 1
                mnuSub = CType(mnuBuf.DropDownItems(iL), ToolStripMenuItem)
                If mnuSub.Checked = True Then
                    udt(iH).intChecked(iL) = 1
                Else
                    udt(iH).intChecked(iL) = 0
                End If
            Next iL
        Next iH
        GetMenuState = udt
    End Function

    ''' <summary>
    ''' Applies a snapshot from GetMenuState. It also sets the item with the same index in
    ''' mnuAllFunction to checked when at least one subitem of that item is checked. It returns 1
    ''' once every item has been applied, and also returns 1 without changing anything when the menu
    ''' has more top-level items than the snapshot. It returns 0 when the snapshot has more
    ''' top-level items, or when a subitem count differs.
    ''' </summary>
    Private Function SetMenuState(ByVal udtMenuState() As cSystemDef.MenuState) As Integer
        Dim iH As Integer
        Dim iL As Integer
        Dim mnuBuf As ToolStripMenuItem
        Dim mnuSub As ToolStripMenuItem
        Dim mnuSubAll As ToolStripMenuItem
        Dim blnChecked As Boolean

        If Me.mnuFunction.DropDownItems.Count = udtMenuState.Length Then
            For iH = 0 To udtMenuState.Length - 1
                mnuBuf = CType(Me.mnuFunction.DropDownItems(iH), ToolStripMenuItem)
                mnuSubAll = CType(Me.mnuAllFunction.DropDownItems(iH), ToolStripMenuItem)
                blnChecked = False

                ' The subitem count is checked per item inside the loop. If a later item does not
                ' match, the earlier items have already been changed when 0 is returned.
                If mnuBuf.DropDownItems.Count = udtMenuState(iH).intChecked.Length Then
                    For iL = 0 To udtMenuState(iH).intChecked.Length - 1
                        mnuSub = CType(mnuBuf.DropDownItems(iL), ToolStripMenuItem)
                        ' Only the value 1 checks a subitem, and any other stored value clears it.
                        If udtMenuState(iH).intChecked(iL) = 1 Then
                            mnuSub.Checked = True
                            blnChecked = True
                        Else
                            mnuSub.Checked = False
                        End If
                    Next iL
                    mnuSubAll.Checked = blnChecked
                Else
                    Return 0
                End If
            Next iH

        ElseIf Me.mnuFunction.DropDownItems.Count > udtMenuState.Length Then
            Return 1
        Else
            Return 0
        End If

        Return 1
    End Function

    ''' <summary>
    ''' Returns one flag per entry of ctrlMain.SendCommand, set to 1 at the position of each of the
    ''' six listed codes whose SendState on the form is SET_NG. The form is taken from slot 3 of
    ''' mMemo.gfrmMdiChild, and the cast throws if that slot holds another form type.
    ''' </summary>
    Private Function IsNakState() As Integer()
        Dim iH As Integer
        Dim iIdx(Me.ctrlMain.SendCommand.Length - 1) As Integer
        Dim frmSpSet As fWnd04SpSEt02

        'Form取得
        frmSpSet = CType(mMemo.gfrmMdiChild(3), fWnd04SpSEt02)

        'NAK状態取得
        Array.Clear(iIdx, 0, iIdx.Length - 1)
        If frmSpSet.SendState("SLH") = cSystemDef.SEND_STATUS.SET_NG Then
            ' Array.IndexOf finds the slot by exact string match, so the code must appear in
            ' SendCommand with exactly this spelling.
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "SLH")
            iIdx(iH) = 1
        End If
        If frmSpSet.SendState("SLL") = cSystemDef.SEND_STATUS.SET_NG Then
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "SLL")
            iIdx(iH) = 1
        End If
        If frmSpSet.SendState("MH1") = cSystemDef.SEND_STATUS.SET_NG Then
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "MH1")
            iIdx(iH) = 1
        End If
        If frmSpSet.SendState("ML1") = cSystemDef.SEND_STATUS.SET_NG Then
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "ML1")
            iIdx(iH) = 1
        End If
        If frmSpSet.SendState("MH2") = cSystemDef.SEND_STATUS.SET_NG Then
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "MH2")
            iIdx(iH) = 1
        End If
        If frmSpSet.SendState("ML2") = cSystemDef.SEND_STATUS.SET_NG Then
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "ML2")
            iIdx(iH) = 1
        End If
        Return iIdx
    End Function


    ''' <summary>
    ''' Works the same way as IsNakState over the same six codes. Instead of a flag, it stores the
    ''' string that the form's default indexer returns for each code in the SET_NG state, at that
    ''' code's position in SendCommand.
    ''' </summary>
    Private Function IsNakData() As String()
        Dim iH As Integer
        Dim strRet(Me.ctrlMain.SendCommand.Length - 1) As String
        Dim frmSpSet As fWnd04SpSEt02

        'Form取得
        frmSpSet = CType(mMemo.gfrmMdiChild(3), fWnd04SpSEt02)

        'NAK状態取得
        Array.Clear(strRet, 0, strRet.Length - 1)
        If frmSpSet.SendState("SLH") = cSystemDef.SEND_STATUS.SET_NG Then
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "SLH")
            strRet(iH) = frmSpSet("SLH")
        End If
        If frmSpSet.SendState("SLL") = cSystemDef.SEND_STATUS.SET_NG Then
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "SLL")
            strRet(iH) = frmSpSet("SLL")
        End If
        If frmSpSet.SendState("MH1") = cSystemDef.SEND_STATUS.SET_NG Then
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "MH1")
            strRet(iH) = frmSpSet("MH1")
        End If
        If frmSpSet.SendState("ML1") = cSystemDef.SEND_STATUS.SET_NG Then
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "ML1")
            strRet(iH) = frmSpSet("ML1")
        End If
        If frmSpSet.SendState("MH2") = cSystemDef.SEND_STATUS.SET_NG Then
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "MH2")
            strRet(iH) = frmSpSet("MH2")
        End If
        If frmSpSet.SendState("ML2") = cSystemDef.SEND_STATUS.SET_NG Then
            iH = Array.IndexOf(Me.ctrlMain.SendCommand, "ML2")
            strRet(iH) = frmSpSet("ML2")
        End If
        Return strRet
    End Function

    ''' <summary>
    ''' Loads settings through gclsXml.GetParameter. Each call supplies a default for the value.
    ''' CInt throws on a stored value that is not numeric, and Boolean.Parse throws on text other
    ''' than True or False.
    ''' </summary>
    Private Sub GetXmlFile()
        Dim cls As cSystemDef
        Dim udtSettings As cSystemDef.COM_SETTINGS
        Dim intInterval As Integer
        Dim strBuf As String

        cls = New cSystemDef
        ' The serial fields are collected into a local COM_SETTINGS and handed to ctrlMain in a
        ' single assignment below.
        udtSettings.intPortNo = CInt(gclsXml.GetParameter("SETTINGS", "RS232C", "PortNo", CStr(1)))
        udtSettings.intBaudrate = CInt(gclsXml.GetParameter("SETTINGS", "RS232C", "Baudrate", CStr(9600)))
        udtSettings.intStopBit = CInt(gclsXml.GetParameter("SETTINGS", "RS232C", "StopBit", CStr(2)))
        udtSettings.strParity = gclsXml.GetParameter("SETTINGS", "RS232C", "Parity", "N")
        udtSettings.intDataLen = CInt(gclsXml.GetParameter("SETTINGS", "RS232C", "DataLen", CStr(8)))
        udtSettings.intBcc = CInt(gclsXml.GetParameter("SETTINGS", "RS232C", "BCC", CStr(1)))
        udtSettings.intMaxRetry = CInt(gclsXml.GetParameter("SETTINGS", "RS232C", "MaxRetry", "2"))

        ' RetryInterval falls back to 0 when the stored text does not parse. It also falls back to
        ' 0 when the value is outside 0 to 65000. For example, "500" gives 500, while "70000" or
        ' "abc" give 0.
        strBuf = gclsXml.GetParameter("SETTINGS", "RS232C", "RetryInterval", "0")
        intInterval = 0
        If Integer.TryParse(strBuf, intInterval) = True Then
            intInterval = Integer.Parse(strBuf)
        End If
        If intInterval < 0 OrElse intInterval > 65000 Then intInterval = 0
        udtSettings.intRetryInterval = intInterval

        'Watch Dog　Timer設定
        If gintWorkType = cSystemDef.WORK_TYPE.TTM04SP Then
            ' The timeout default depends on the work type: 1000 for TTM04SP and 400 for any other
            ' type. A value stored in the file overrides either default.
            udtSettings.intTimeOut = CInt(gclsXml.GetParameter("SETTINGS", "RS232C", "TimeOut", CStr(1000)))
        Else
            udtSettings.intTimeOut = CInt(gclsXml.GetParameter("SETTINGS", "RS232C", "TimeOut", CStr(400)))
        End If

        udtSettings.intAddr = CInt(gclsXml.GetParameter("SETTINGS", "RS232C", "Address", CStr(1)))
        Me.ctrlMain.ComSettings = udtSettings

        ' The read/write mode and auto-read values are loaded only for TTM200. Slot 1 of
        ' gfrmMdiChild must then hold an fWnd200SEt00, or the cast throws.
        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            '読込書込設定
            Me.ctrlMain.UseLDW = Boolean.Parse(gclsXml.GetParameter("SETTINGS", "APPLICATION", "ReadWriteMode", "True"))

            Dim frm As fWnd200SEt00
            frm = CType(gfrmMdiChild(1), fWnd200SEt00)
            '自動読込設定
            frm.AutoRead = Boolean.Parse(gclsXml.GetParameter("SETTINGS", "APPLICATION", "AutoRead", "True"))

        End If


        ' The polling interval is read from the MAIN_CONTROL section, which is separate from the
        ' RS232C settings.
        Me.ctrlMain.PoolingInterval = CInt(gclsXml.GetParameter("MAIN_CONTROL", "CONNECT", "PoolingInterval", CStr(1000)))

        ' The default help and manual paths are in the startup folder. The file names depend on
        ' the OS language, and the non-Japanese names carry an E suffix. A path stored in the file
        ' replaces the default in either case.
        If gintOsLanguage = cSystemDef.OS_LANGUAGE.JPN Then
            '操作説明書
            gstrHelpFilePdf = gclsXml.GetParameter("APPLICATION", "FILE", "HELP_PDF", IO.Path.Combine(Application.StartupPath, "TTM04SP_HELP.pdf"))

            'ユーザーガイド
            gstrHelpFileTif = gclsXml.GetParameter("APPLICATION", "FILE", "HELP_TIF", IO.Path.Combine(Application.StartupPath, "user_m.tif"))

            '管理者権限
            gstrHelpFileTif210 = gclsXml.GetParameter("APPLICATION", "FILE", "HELP_210_TIF", IO.Path.Combine(Application.StartupPath, "user_210_m.tif"))

            'ハードウェアマニュアル
            gstrManualFile = gclsXml.GetParameter("APPLICATION", "FILE", "MANUAL_FILE", IO.Path.Combine(Application.StartupPath, "LoaderManual.pdf"))
        Else
            '操作説明書
            gstrHelpFilePdf = gclsXml.GetParameter("APPLICATION", "FILE", "HELP_PDF", IO.Path.Combine(Application.StartupPath, "TTM04SP_HELP_E.pdf"))
            'ユーザーガイド
            gstrHelpFileTif = gclsXml.GetParameter("APPLICATION", "FILE", "HELP_TIF", IO.Path.Combine(Application.StartupPath, "user_m_e.tif"))
            '管理者権限
            gstrHelpFileTif210 = gclsXml.GetParameter("APPLICATION", "FILE", "HELP_210_TIF", IO.Path.Combine(Application.StartupPath, "user_210_m_e.tif"))

            'ハードウェアマニュアル
            gstrManualFile = gclsXml.GetParameter("APPLICATION", "FILE", "MANUAL_FILE", IO.Path.Combine(Application.StartupPath, "LoaderManual_e.pdf"))

        End If

        'トレンドオートセーブ
        gblnTrendAutoSave = CBool(gclsXml.GetParameter("TREND", "AUTOSAVEFILE", "AutoSaveFlag", CStr(False)))
        ' The trend auto-save flag and interval are kept in globals, not on ctrlMain. SetXmlFile
        ' writes them back from those globals.
        gintTrendAutoSaveInterval = CInt(gclsXml.GetParameter("TREND", "AUTOSAVEFILE", "AutoSaveInterval", CStr(30)))

    End Sub

    ''' <summary>
    ''' Writes back the same keys that GetXmlFile reads. It returns 0 at the first SetParameter call
    ''' that does not return 1, so SaveXmlFile is reached only when every write succeeds. The result
    ''' is 1 only if saving also returns 1.
    ''' </summary>
    Private Function SetXmlFile() As Integer
        Dim udtSettings As cSystemDef.COM_SETTINGS
        Dim cls As cSystemDef
        Dim intRet As Integer

        ' The serial values come from ctrlMain.ComSettings, so any change made on the control
        ' since loading is what gets written.
        udtSettings = Me.ctrlMain.ComSettings

        cls = New cSystemDef
        If gclsXml.SetParameter("SETTINGS", "RS232C", "PortNo", CStr(udtSettings.intPortNo)) <> 1 Then Return 0
        If gclsXml.SetParameter("SETTINGS", "RS232C", "Baudrate", CStr(udtSettings.intBaudrate)) <> 1 Then Return 0
        If gclsXml.SetParameter("SETTINGS", "RS232C", "StopBit", CStr(udtSettings.intStopBit)) <> 1 Then Return 0
        If gclsXml.SetParameter("SETTINGS", "RS232C", "Parity", udtSettings.strParity) <> 1 Then Return 0
        If gclsXml.SetParameter("SETTINGS", "RS232C", "DataLen", CStr(udtSettings.intDataLen)) <> 1 Then Return 0
        If gclsXml.SetParameter("SETTINGS", "RS232C", "BCC", CStr(udtSettings.intBcc)) <> 1 Then Return 0

        If gclsXml.SetParameter("SETTINGS", "RS232C", "MaxRetry", CStr(udtSettings.intMaxRetry)) <> 1 Then Return 0
        If gclsXml.SetParameter("SETTINGS", "RS232C", "RetryInterval", CStr(udtSettings.intRetryInterval)) <> 1 Then Return 0

        If gclsXml.SetParameter("SETTINGS", "RS232C", "TimeOut", CStr(udtSettings.intTimeOut)) <> 1 Then Return 0
        If gclsXml.SetParameter("SETTINGS", "RS232C", "Address", CStr(udtSettings.intAddr)) <> 1 Then Return 0

        ' This condition mirrors the one in GetXmlFile, so the TTM200-only keys are written only
        ' for that work type. They use the same form in slot 1 of gfrmMdiChild.
        If gintWorkType = cSystemDef.WORK_TYPE.TTM200 Then
            '読込書込順序
            If gclsXml.SetParameter("SETTINGS", "APPLICATION", "ReadWriteMode", Me.ctrlMain.UseLDW.ToString()) <> 1 Then Return 0
            '自動読込
            Dim frm As fWnd200SEt00
            frm = CType(gfrmMdiChild(1), fWnd200SEt00)
            If gclsXml.SetParameter("SETTINGS", "APPLICATION", "AutoRead", frm.AutoRead.ToString()) <> 1 Then Return 0

        End If


        If gclsXml.SetParameter("MAIN_CONTROL", "CONNECT", "PoolingInterval", CStr(Me.ctrlMain.PoolingInterval)) <> 1 Then Return 0


        '操作説明書
        If gclsXml.SetParameter("APPLICATION", "FILE", "HELP_PDF", gstrHelpFilePdf) <> 1 Then Return 0
        'ユーザーガイド
        If gclsXml.SetParameter("APPLICATION", "FILE", "HELP_TIF", gstrHelpFileTif) <> 1 Then Return 0
        '管理者権限
        If gclsXml.SetParameter("APPLICATION", "FILE", "HELP_210_TIF", gstrHelpFileTif210) <> 1 Then Return 0
        'ハードウェアマニュアル
        If gclsXml.SetParameter("APPLICATION", "FILE", "MANUAL_FILE", gstrManualFile) <> 1 Then Return 0

        'トレンドオートセーブ
        If gclsXml.SetParameter("TREND", "AUTOSAVEFILE", "AutoSaveFlag", CStr(gblnTrendAutoSave)) <> 1 Then Return 0
        If gclsXml.SetParameter("TREND", "AUTOSAVEFILE", "AutoSaveInterval", CStr(gintTrendAutoSaveInterval)) <> 1 Then Return 0

        ' The VERSION Visible key is written as 0 when gstrVersion is empty and as 1 otherwise.
        If gstrVersion.Equals(String.Empty) Then
            If gclsXml.SetParameter("APPLICATION", "VERSION", "Visible", CStr(0)) <> 1 Then Return 0
        Else
            If gclsXml.SetParameter("APPLICATION", "VERSION", "Visible", CStr(1)) <> 1 Then Return 0
        End If

        'デベロッパー情報
        If gclsXml.SetParameter("Developer", "ZIP", "000-0000") <> 1 Then Return 0
        If gclsXml.SetParameter("Developer", "ADDRESS", "1-1-1 Sample-cho, Example City, Japan") <> 1 Then Return 0
        If gclsXml.SetParameter("Developer", "TEL", "+81-00-000-0000") <> 1 Then Return 0

        ' Saving happens only after every key above has been set, so an early return skips the
        ' save.
        If gclsXml.SaveXmlFile() = 1 Then
            intRet = 1
        Else
            intRet = 0
        End If
        Return intRet
    End Function

    ''' <summary>
    ''' Returns the command code list for a work type, or Nothing for any type other than TTM200 and
    ''' TTM04SP. Leading spaces are part of some codes, so any lookup must match them exactly. Both
    ''' lists include the six codes that IsNakState and IsNakData search for.
    ''' </summary>
    Private Function IsSendCommand(ByVal intWorkType As cSystemDef.WORK_TYPE) As String()
        Select Case intWorkType
            Case cSystemDef.WORK_TYPE.TTM200
                Return New String() {"BNK", "INP", " CF", " DP", "IN2", _
                    "SLH", "SLL", "SV1", "FSH", "FSL", "FH2", "FL2", "O1F", "TH1", "TL1", "O2F", "TH2", "TL2", "O3F", "O4F", "O5F", "O6F", "O7F", _
                    "CNT", " MD", "MH1", "ML1", "MH2", "ML2", "TUN", "TYP", "PVF", "PVG", "PVS", "PX1", "PX2", "PY1", "PY2", "PDF", "PG2", "PS2", "PF2", " LR", " FU", "FU2", "FU3", "FU4", "FU5", _
                    "LOC", "BKH", "BMD", "DIR", _
                    "MV1", "M1G", "ATG", "ATC", " AT", " P1", " I1", " D1", " T1", "ARW", "OU1", "OD1", "FA1", "LP1", "CMD", " C1", "CP1", _
                    "MV2", "M2G", " P2", " T2", "OU2", "OD2", "FA2", "LP2", " C2", "CP2", _
                    "PBB", " DB", "RMP", "VLT", "VDB", "ASP", _
                    "SFM", "SFT", _
                    "FD1", "ND1", "FD2", "ND2", _
                    "1TS", "1MS", "1PS", "2TS", "2MS", "2PS", "E11", "E1H", "E1L", "E1C", "E1T", "E12", "E13", "E14", "E1P", "TR1", "E21", "E2H", "E2L", "E2C", "E2T", "E22", "E23", "E24", "E2P", "TR2", _
                    "E31", "E3H", "E3L", "E3C", "E3T", "E32", "E33", "E34", "E3P", _
                    "E41", "E4H", "E4L", "E4C", "E4T", "E42", "E43", "E44", "E4P", "E51", "E5H", "E5L", "E5C", "E5T", "E52", "E53", "E54", "E5P", "E61", "E6H", "E6L", "E6C", "E6T", "E62", "E63", "E64", "E6P", "E71", "E7H", "E7L", "E7C", "E7T", "E72", "E73", "E74", "E7P", _
                    "CI1", "CM1", "CT1", "CI2", "CM2", "CT2", _
                    "DIF", "DIP", _
                    "TMF", " HM", "TSV", "ONT", "OFT", " TC", "TIA", _
                    "TM2", "HM2", "TS2", "ON2", "OF2", "TC2", "TA2", _
                    "TM3", "HM3", "TS3", "ON3", "OF3", "TC3", "TA3", _
                    "PRT", "COM", "BPS", "ADR", "AWT", "MOD", "PAS", "NDS", "E1D", "E2D", "E3D", "E4D", "BLD", "BKU", "RES", "ADL", "ADM", "ADH", "PVC", _
                    "PR1", "PR2", "PR3", "PR4", "PR5", "PR6", "PR7", "PR8", "PR9", "PRA", "PRB", "PRC", "PRD", "PRE", "PRF", "PRG", _
                    "B01", "B02", "B03", "B04", "B05", "B06", "B07", "B08", "B09", "B10", "B11", "B12", "B13", "B14", "B15", "B16", _
                    "001", "002", "003", "004", "005", "006", "007", "008", "009", "010", "011", "012", "013", "014", "015", "016", "017", "018", "019", "020", "021", "022", "023", _
                    "C/P", "PMD", "POC", "HMP", "WAI", "SPN", "RST", "EST", " SC", "SB1", "SS1", "ST1", "SB2", "SS2", "ST2", "SB3", "SS3", "ST3", "SB4", "SS4", "ST4", "SB5", "SS5", "ST5", "SB6", "SS6", "ST6", "SB7", "SS7", "ST7", "SB8", "SS8", "ST8", "BAF", "BAS", _
                    "PM1", "PM2", "PM3", "PM4", "PM5", "PM6", "PM7", _
                    "ASC", _
                    "PV1", "TB1", "TB2", "TB3", "STS", "STM", "PRM"}

            Case cSystemDef.WORK_TYPE.TTM04SP
                Return New String() {"PR1", "PR2", "PR3", "PR4", "PR5", "PR6", "PR7", "PR8", "PR9", _
                      "INP", " DP", " CF", _
                      "SLH", "SLL", "SV1", "CNT", "TUN", "PBB", " MD", _
                      "MH1", "ML1", "MV1", "MH2", "ML2", "MV2", _
                      "E1H", "E1L", "E1C", "E2H", "E2L", "E2C", "PVG", "PDF", "PVS", " FU", _
                      "LOC", "DIR", "ATG", "ATC", _
                      " P1", " I1", " D1", " T1", "ARW", " C1", "CP1", _
                      " P2", " T2", " C2", "CP2", _
                      " DB", _
                      "RP1", "E1F", "E1T", "E1B", "E1P", _
                      "E2F", "E2T", "E2B", "E2P", _
                      "TMO", "TMF", "H/M", "TSV", "TIM", "PV1", "TIA", _
                      "PRT", "COM", "BPS", "ADR", "AWT", "MOD", _
                      "000", "001", "002", "003", "004", "006", "007"}
            ' Callers must handle Nothing here, because any work type other than the two above
            ' gets no list.
            Case Else
                Return Nothing
        End Select

    End Function

#End Region

End Class
