' Builds an Integer array with one slot per entry of ctrlMain.SendCommand and fills it slot by
' slot. For each command name, ctrlMain.IsSendCommandIndex turns the name into a slot index, and a
' settings form taken from mMemo.gfrmMdiChild supplies the value through SelectState with that
' same name. A few slots get fixed values instead: BNK depends on the intLoadFile argument, some
' are set to 1 outright, and one group follows a flag computed from mMemo.gintWorkType and
' mclsTypeParam.WorkVerType. The child forms must already sit at the expected indices of
' mMemo.gfrmMdiChild, because each is cast to a fixed type before any query runs.
Option Strict Off
Option Explicit On

Partial Public Class fMdiMain
    Inherits System.Windows.Forms.Form
#Region "処理実行状態"
    ' ============================================================================
    '   機能：コマンド実行状態をデータセットする(230W)
    '   備考：
    ' ============================================================================
    Private Function IsExecState200(ByVal intLoadFile As Integer) As Integer()
        ' Holds the last valid index of SendCommand, not its count. With 300 entries it becomes
        ' 299, and ret then gets 300 slots numbered 0 to 299. With 0 entries it becomes -1.
        Dim intMax As Integer
        ' One Integer per SendCommand entry, in the same order, so the caller can read ret(i)
        ' alongside SendCommand(i).
        Dim ret() As Integer
        ' Only ever 0 or 1. It is computed once, after every form query, and then copied into each
        ' slot of the STS/STM/PRM and 021–023 group.
        Dim intPRMCMPFlag As Integer
        Dim frmCom As fWndComSettings
        Dim frmSet00 As fWnd200SEt00
        Dim frmSet01 As fWnd200SEt01
        Dim frmSet02 As fWnd200SEt02
        Dim frmSet03 As fWnd200SEt03
        Dim frmSet04 As fWnd200SEt04
        Dim frmSet05 As fWnd200SEt05
        ' Same form type as frmSet05 but a different child instance (index 7 against 6). The two
        ' forms answer different command names through the same SelectState method.
        Dim frmSet06 As fWnd200SEt05
        Dim frmSet07 As fWnd200SEt07
        ' frmSet07 through frmSet11 are five separate instances of fWnd200SEt07, each answering
        ' only its own O?F and E?x names below.
        Dim frmSet08 As fWnd200SEt07
        Dim frmSet09 As fWnd200SEt07
        Dim frmSet10 As fWnd200SEt07
        Dim frmSet11 As fWnd200SEt07
        Dim frmSet12 As fWnd200SEt12
        Dim frmSet13 As fWnd200SEt13
        Dim frmSet14 As fWnd200SEt14
        ' frmSet14, frmSet15 and frmSet16 are three instances of fWnd200SEt14. Each serves one
        ' seven-name timer-style group below.
        Dim frmSet15 As fWnd200SEt14
        Dim frmSet16 As fWnd200SEt14
        Dim frmSet17 As fWnd200SEt17
        Dim frmSet18 As fWnd200SEt18
        Dim frmSet19 As fWnd200SEt19
        Dim frmSet20 As fWnd200SEt20
        Dim frmSet21 As fWnd200Bank
        ' From here on the variable number is one ahead of the type number (frmSet22 is
        ' fWnd200SEt21). When adding a query, check the declared type, not the variable name.
        Dim frmSet22 As fWnd200SEt21
        Dim frmSet23 As fWnd200SEt22
        Dim frmSet24 As fWnd200SEt23
        '----------------------------------------------------------------------
        '   最大コマンド数を設定
        '----------------------------------------------------------------------
        intMax = ctrlMain.SendCommand.Length - 1
        ' ReDim makes a fresh array of intMax + 1 zeros. Any slot that no line below writes is
        ' returned as 0. When intMax is -1 the array is empty, and the first indexed write below
        ' cannot succeed.
        ReDim ret(intMax)
        'コントロールを取得
        frmCom = CType(mMemo.gfrmMdiChild(0), fWndComSettings)
        ' CType on these form references throws InvalidCastException if the child at that index is
        ' a different form type. The order of mMemo.gfrmMdiChild must therefore match these fixed
        ' positions exactly.
        frmSet00 = CType(mMemo.gfrmMdiChild(1), fWnd200SEt00)
        frmSet01 = CType(mMemo.gfrmMdiChild(2), fWnd200SEt01)
        frmSet02 = CType(mMemo.gfrmMdiChild(3), fWnd200SEt02)
        frmSet03 = CType(mMemo.gfrmMdiChild(4), fWnd200SEt03)
        frmSet04 = CType(mMemo.gfrmMdiChild(5), fWnd200SEt04)
        frmSet05 = CType(mMemo.gfrmMdiChild(6), fWnd200SEt05)
        ' Index 7 gives the second fWnd200SEt05 instance. Swapping it with index 6 would silently
        ' exchange the O1F/E1x and O2F/E2x results, since both casts succeed.
        frmSet06 = CType(mMemo.gfrmMdiChild(7), fWnd200SEt05)
        frmSet07 = CType(mMemo.gfrmMdiChild(8), fWnd200SEt07)
        frmSet08 = CType(mMemo.gfrmMdiChild(9), fWnd200SEt07)
        ' The child index comes from the constant OFFSET rather than a literal. Its value decides
        ' which child becomes frmSet09, so changing it also changes which form answers O5F and the
        ' E5x names.
        frmSet09 = CType(mMemo.gfrmMdiChild(OFFSET), fWnd200SEt07)
        frmSet10 = CType(mMemo.gfrmMdiChild(11), fWnd200SEt07)
        frmSet11 = CType(mMemo.gfrmMdiChild(12), fWnd200SEt07)
        frmSet12 = CType(mMemo.gfrmMdiChild(13), fWnd200SEt12)
        frmSet13 = CType(mMemo.gfrmMdiChild(14), fWnd200SEt13)
        frmSet14 = CType(mMemo.gfrmMdiChild(15), fWnd200SEt14)
        frmSet15 = CType(mMemo.gfrmMdiChild(16), fWnd200SEt14)
        frmSet16 = CType(mMemo.gfrmMdiChild(17), fWnd200SEt14)
        frmSet17 = CType(mMemo.gfrmMdiChild(18), fWnd200SEt17)
        frmSet18 = CType(mMemo.gfrmMdiChild(19), fWnd200SEt18)
        frmSet19 = CType(mMemo.gfrmMdiChild(20), fWnd200SEt19)
        frmSet20 = CType(mMemo.gfrmMdiChild(21), fWnd200SEt20)
        frmSet21 = CType(mMemo.gfrmMdiChild(22), fWnd200Bank)
        frmSet22 = CType(mMemo.gfrmMdiChild(23), fWnd200SEt21)
        frmSet23 = CType(mMemo.gfrmMdiChild(24), fWnd200SEt22)
        ' Up to here each form is only fetched and cast. No SelectState call has run yet, so a
        ' failed cast stops the method before any slot is filled.
        frmSet24 = CType(mMemo.gfrmMdiChild(25), fWnd200SEt23)

        '----------------------------------------------------------------------
        '   INP SET
        '----------------------------------------------------------------------
        ret(ctrlMain.IsSendCommandIndex("INP")) = frmSet01.SelectState("INP")
        ' Every command name is three characters, and shorter ones carry a leading space, as in "
        ' CF" and " DP". The same string goes both to IsSendCommandIndex and to SelectState. A
        ' renamed command must therefore be changed in both calls on its line.
        ret(ctrlMain.IsSendCommandIndex(" CF")) = frmSet01.SelectState(" CF")
        ' Each line is independent of the others. Order only matters if two names resolve to the
        ' same index, in which case the later line overwrites the earlier one.
        ret(ctrlMain.IsSendCommandIndex(" DP")) = frmSet01.SelectState(" DP")
        ' IN2, FH2, FL2, PG2, PS2, PF2 and LR are read from frmSet02. The similarly named INP,
        ' FSH, FSL, PVG, PVS and PVF are read from frmSet01.
        ret(ctrlMain.IsSendCommandIndex("IN2")) = frmSet02.SelectState("IN2")
        ' The form that answers a name is fixed by the receiver on its line, not by position in
        ' this list. Moving a command to another form means changing only that receiver.
        ret(ctrlMain.IsSendCommandIndex("SLH")) = frmSet04.SelectState("SLH")
        ret(ctrlMain.IsSendCommandIndex("SLL")) = frmSet04.SelectState("SLL")
        ret(ctrlMain.IsSendCommandIndex("SV1")) = frmSet04.SelectState("SV1")
        ' FSH and FSL return to frmSet01 after the frmSet04 lines, which shows the list is not
        ' grouped strictly by form.
        ret(ctrlMain.IsSendCommandIndex("FSH")) = frmSet01.SelectState("FSH")
        ret(ctrlMain.IsSendCommandIndex("FSL")) = frmSet01.SelectState("FSL")
        ret(ctrlMain.IsSendCommandIndex("FH2")) = frmSet02.SelectState("FH2")
        ret(ctrlMain.IsSendCommandIndex("FL2")) = frmSet02.SelectState("FL2")
        ' O1F, TH1 and TL1 go to frmSet05 (child 6). The matching O2F, TH2 and TL2 go to frmSet06
        ' (child 7), the other fWnd200SEt05 instance.
        ret(ctrlMain.IsSendCommandIndex("O1F")) = frmSet05.SelectState("O1F")
        ret(ctrlMain.IsSendCommandIndex("TH1")) = frmSet05.SelectState("TH1")
        ret(ctrlMain.IsSendCommandIndex("TL1")) = frmSet05.SelectState("TL1")
        ret(ctrlMain.IsSendCommandIndex("O2F")) = frmSet06.SelectState("O2F")
        ret(ctrlMain.IsSendCommandIndex("TH2")) = frmSet06.SelectState("TH2")
        ret(ctrlMain.IsSendCommandIndex("TL2")) = frmSet06.SelectState("TL2")
        ' O3F through O7F each go to a different fWnd200SEt07 instance, frmSet07 through frmSet11
        ' in turn, matching the E3x to E7x groups further down.
        ret(ctrlMain.IsSendCommandIndex("O3F")) = frmSet07.SelectState("O3F")
        ret(ctrlMain.IsSendCommandIndex("O4F")) = frmSet08.SelectState("O4F")
        ret(ctrlMain.IsSendCommandIndex("O5F")) = frmSet09.SelectState("O5F")
        ret(ctrlMain.IsSendCommandIndex("O6F")) = frmSet10.SelectState("O6F")
        ret(ctrlMain.IsSendCommandIndex("O7F")) = frmSet11.SelectState("O7F")
        ' CNT and the names that follow are all answered by frmSet04, which serves more names in
        ' this method than any other form.
        ret(ctrlMain.IsSendCommandIndex("CNT")) = frmSet04.SelectState("CNT")
        ret(ctrlMain.IsSendCommandIndex(" MD")) = frmSet04.SelectState(" MD")
        ret(ctrlMain.IsSendCommandIndex("MH1")) = frmSet04.SelectState("MH1")
        ret(ctrlMain.IsSendCommandIndex("ML1")) = frmSet04.SelectState("ML1")
        ret(ctrlMain.IsSendCommandIndex("MH2")) = frmSet04.SelectState("MH2")
        ret(ctrlMain.IsSendCommandIndex("ML2")) = frmSet04.SelectState("ML2")
        ret(ctrlMain.IsSendCommandIndex("TUN")) = frmSet04.SelectState("TUN")
        ret(ctrlMain.IsSendCommandIndex("TYP")) = frmSet04.SelectState("TYP")
        ' PVF through PDF are answered by frmSet01, continuing the INP group that opens the list.
        ret(ctrlMain.IsSendCommandIndex("PVF")) = frmSet01.SelectState("PVF")
        ret(ctrlMain.IsSendCommandIndex("PVG")) = frmSet01.SelectState("PVG")
        ret(ctrlMain.IsSendCommandIndex("PVS")) = frmSet01.SelectState("PVS")
        ret(ctrlMain.IsSendCommandIndex("PX1")) = frmSet01.SelectState("PX1")
        ret(ctrlMain.IsSendCommandIndex("PX2")) = frmSet01.SelectState("PX2")
        ret(ctrlMain.IsSendCommandIndex("PY1")) = frmSet01.SelectState("PY1")
        ret(ctrlMain.IsSendCommandIndex("PY2")) = frmSet01.SelectState("PY2")
        ret(ctrlMain.IsSendCommandIndex("PDF")) = frmSet01.SelectState("PDF")
        ret(ctrlMain.IsSendCommandIndex("PG2")) = frmSet02.SelectState("PG2")
        ret(ctrlMain.IsSendCommandIndex("PS2")) = frmSet02.SelectState("PS2")
        ret(ctrlMain.IsSendCommandIndex("PF2")) = frmSet02.SelectState("PF2")
        ret(ctrlMain.IsSendCommandIndex(" LR")) = frmSet02.SelectState(" LR")
        ' frmSet03 is queried only in this block of six names, FU through LOC.
        ret(ctrlMain.IsSendCommandIndex(" FU")) = frmSet03.SelectState(" FU")
        ret(ctrlMain.IsSendCommandIndex("FU2")) = frmSet03.SelectState("FU2")
        ret(ctrlMain.IsSendCommandIndex("FU3")) = frmSet03.SelectState("FU3")
        ret(ctrlMain.IsSendCommandIndex("FU4")) = frmSet03.SelectState("FU4")
        ret(ctrlMain.IsSendCommandIndex("FU5")) = frmSet03.SelectState("FU5")
        ' The BNK line that follows is the only form-backed slot whose source depends on
        ' intLoadFile.
        ret(ctrlMain.IsSendCommandIndex("LOC")) = frmSet03.SelectState("LOC")
        'BNKコマンドのみ特別処理
        If intLoadFile = 1 Then
            'EXE
            ret(ctrlMain.IsSendCommandIndex("BNK")) = frmSet04.SelectState("BNK")
        Else
            'FILE LOAD
            ret(ctrlMain.IsSendCommandIndex("BNK")) = 1
        End If

        ' Above, BNK is taken from frmSet04 only when intLoadFile is exactly 1. Any other value
        ' (0, 2 or negative) stores 1 without querying the form. Every slot from here down is
        ' unaffected by intLoadFile.
        ret(ctrlMain.IsSendCommandIndex("BKH")) = frmSet04.SelectState("BKH")
        ret(ctrlMain.IsSendCommandIndex("BMD")) = frmSet04.SelectState("BMD")
        ret(ctrlMain.IsSendCommandIndex("DIR")) = frmSet04.SelectState("DIR")
        ret(ctrlMain.IsSendCommandIndex("MV1")) = frmSet04.SelectState("MV1")
        ret(ctrlMain.IsSendCommandIndex("M1G")) = frmSet04.SelectState("M1G")
        ret(ctrlMain.IsSendCommandIndex("ATG")) = frmSet04.SelectState("ATG")
        ret(ctrlMain.IsSendCommandIndex("ATC")) = frmSet04.SelectState("ATC")
        ' " AT", " P1", " I1", " D1" and " T1" keep their leading space. IsSendCommandIndex and
        ' SelectState must both receive the padded name.
        ret(ctrlMain.IsSendCommandIndex(" AT")) = frmSet04.SelectState(" AT")
        ret(ctrlMain.IsSendCommandIndex(" P1")) = frmSet04.SelectState(" P1")
        ret(ctrlMain.IsSendCommandIndex(" I1")) = frmSet04.SelectState(" I1")
        ret(ctrlMain.IsSendCommandIndex(" D1")) = frmSet04.SelectState(" D1")
        ret(ctrlMain.IsSendCommandIndex(" T1")) = frmSet04.SelectState(" T1")
        ret(ctrlMain.IsSendCommandIndex("ARW")) = frmSet04.SelectState("ARW")
        ret(ctrlMain.IsSendCommandIndex("OU1")) = frmSet04.SelectState("OU1")
        ret(ctrlMain.IsSendCommandIndex("OD1")) = frmSet04.SelectState("OD1")
        ret(ctrlMain.IsSendCommandIndex("FA1")) = frmSet04.SelectState("FA1")
        ret(ctrlMain.IsSendCommandIndex("LP1")) = frmSet04.SelectState("LP1")
        ret(ctrlMain.IsSendCommandIndex("CMD")) = frmSet04.SelectState("CMD")
        ' The second-channel names here (MV2, M2G, " P2", " T2" and so on) still go to frmSet04,
        ' the same form as their first-channel counterparts above.
        ret(ctrlMain.IsSendCommandIndex(" C1")) = frmSet04.SelectState(" C1")
        ret(ctrlMain.IsSendCommandIndex("CP1")) = frmSet04.SelectState("CP1")
        ret(ctrlMain.IsSendCommandIndex("MV2")) = frmSet04.SelectState("MV2")
        ret(ctrlMain.IsSendCommandIndex("M2G")) = frmSet04.SelectState("M2G")
        ret(ctrlMain.IsSendCommandIndex(" P2")) = frmSet04.SelectState(" P2")
        ret(ctrlMain.IsSendCommandIndex(" T2")) = frmSet04.SelectState(" T2")
        ret(ctrlMain.IsSendCommandIndex("OU2")) = frmSet04.SelectState("OU2")
        ret(ctrlMain.IsSendCommandIndex("OD2")) = frmSet04.SelectState("OD2")
        ret(ctrlMain.IsSendCommandIndex("FA2")) = frmSet04.SelectState("FA2")
        ret(ctrlMain.IsSendCommandIndex("LP2")) = frmSet04.SelectState("LP2")
        ret(ctrlMain.IsSendCommandIndex(" C2")) = frmSet04.SelectState(" C2")
        ret(ctrlMain.IsSendCommandIndex("CP2")) = frmSet04.SelectState("CP2")
        ' PBB through SFT are all answered by frmSet04.
        ret(ctrlMain.IsSendCommandIndex("PBB")) = frmSet04.SelectState("PBB")
        ret(ctrlMain.IsSendCommandIndex(" DB")) = frmSet04.SelectState(" DB")
        ret(ctrlMain.IsSendCommandIndex("RMP")) = frmSet04.SelectState("RMP")
        ret(ctrlMain.IsSendCommandIndex("VLT")) = frmSet04.SelectState("VLT")
        ret(ctrlMain.IsSendCommandIndex("VDB")) = frmSet04.SelectState("VDB")
        ret(ctrlMain.IsSendCommandIndex("ASP")) = frmSet04.SelectState("ASP")
        ret(ctrlMain.IsSendCommandIndex("SFM")) = frmSet04.SelectState("SFM")
        ret(ctrlMain.IsSendCommandIndex("SFT")) = frmSet04.SelectState("SFT")
        ret(ctrlMain.IsSendCommandIndex("FD1")) = frmSet04.SelectState("FD1")
        ret(ctrlMain.IsSendCommandIndex("ND1")) = frmSet04.SelectState("ND1")
        ret(ctrlMain.IsSendCommandIndex("FD2")) = frmSet04.SelectState("FD2")
        ret(ctrlMain.IsSendCommandIndex("ND2")) = frmSet04.SelectState("ND2")
        ' These names begin with a digit but are still ordinary three-character strings. They need
        ' no special handling in either call.
        ret(ctrlMain.IsSendCommandIndex("1TS")) = frmSet04.SelectState("1TS")
        ret(ctrlMain.IsSendCommandIndex("1MS")) = frmSet04.SelectState("1MS")
        ret(ctrlMain.IsSendCommandIndex("1PS")) = frmSet04.SelectState("1PS")
        ret(ctrlMain.IsSendCommandIndex("2TS")) = frmSet04.SelectState("2TS")
        ret(ctrlMain.IsSendCommandIndex("2MS")) = frmSet04.SelectState("2MS")
        ret(ctrlMain.IsSendCommandIndex("2PS")) = frmSet04.SelectState("2PS")
        ' The E1x group plus TR1 (ten names) goes to frmSet05, the same form that answered O1F,
        ' TH1 and TL1.
        ret(ctrlMain.IsSendCommandIndex("E11")) = frmSet05.SelectState("E11")
        ret(ctrlMain.IsSendCommandIndex("E1H")) = frmSet05.SelectState("E1H")
        ret(ctrlMain.IsSendCommandIndex("E1L")) = frmSet05.SelectState("E1L")
        ret(ctrlMain.IsSendCommandIndex("E1C")) = frmSet05.SelectState("E1C")
        ret(ctrlMain.IsSendCommandIndex("E1T")) = frmSet05.SelectState("E1T")
        ret(ctrlMain.IsSendCommandIndex("E12")) = frmSet05.SelectState("E12")
        ret(ctrlMain.IsSendCommandIndex("E13")) = frmSet05.SelectState("E13")
        ret(ctrlMain.IsSendCommandIndex("E14")) = frmSet05.SelectState("E14")
        ret(ctrlMain.IsSendCommandIndex("E1P")) = frmSet05.SelectState("E1P")
        ret(ctrlMain.IsSendCommandIndex("TR1")) = frmSet05.SelectState("TR1")
        ' The E2x group plus TR2 (ten names) goes to frmSet06, mirroring the E1x group on the
        ' second fWnd200SEt05 instance.
        ret(ctrlMain.IsSendCommandIndex("E21")) = frmSet06.SelectState("E21")
        ret(ctrlMain.IsSendCommandIndex("E2H")) = frmSet06.SelectState("E2H")
        ret(ctrlMain.IsSendCommandIndex("E2L")) = frmSet06.SelectState("E2L")
        ret(ctrlMain.IsSendCommandIndex("E2C")) = frmSet06.SelectState("E2C")
        ret(ctrlMain.IsSendCommandIndex("E2T")) = frmSet06.SelectState("E2T")
        ret(ctrlMain.IsSendCommandIndex("E22")) = frmSet06.SelectState("E22")
        ret(ctrlMain.IsSendCommandIndex("E23")) = frmSet06.SelectState("E23")
        ret(ctrlMain.IsSendCommandIndex("E24")) = frmSet06.SelectState("E24")
        ret(ctrlMain.IsSendCommandIndex("E2P")) = frmSet06.SelectState("E2P")
        ret(ctrlMain.IsSendCommandIndex("TR2")) = frmSet06.SelectState("TR2")
        ' Groups E3x to E7x have nine names each and no TR entry. Each group is answered by one
        ' fWnd200SEt07 instance, frmSet07 to frmSet11 in turn.
        ret(ctrlMain.IsSendCommandIndex("E31")) = frmSet07.SelectState("E31")
        ret(ctrlMain.IsSendCommandIndex("E3H")) = frmSet07.SelectState("E3H")
        ret(ctrlMain.IsSendCommandIndex("E3L")) = frmSet07.SelectState("E3L")
        ret(ctrlMain.IsSendCommandIndex("E3C")) = frmSet07.SelectState("E3C")
        ret(ctrlMain.IsSendCommandIndex("E3T")) = frmSet07.SelectState("E3T")
        ret(ctrlMain.IsSendCommandIndex("E32")) = frmSet07.SelectState("E32")
        ret(ctrlMain.IsSendCommandIndex("E33")) = frmSet07.SelectState("E33")
        ret(ctrlMain.IsSendCommandIndex("E34")) = frmSet07.SelectState("E34")
        ret(ctrlMain.IsSendCommandIndex("E3P")) = frmSet07.SelectState("E3P")
        ' E4x names go to frmSet08 (child 9).
        ret(ctrlMain.IsSendCommandIndex("E41")) = frmSet08.SelectState("E41")
        ret(ctrlMain.IsSendCommandIndex("E4H")) = frmSet08.SelectState("E4H")
        ret(ctrlMain.IsSendCommandIndex("E4L")) = frmSet08.SelectState("E4L")
        ret(ctrlMain.IsSendCommandIndex("E4C")) = frmSet08.SelectState("E4C")
        ret(ctrlMain.IsSendCommandIndex("E4T")) = frmSet08.SelectState("E4T")
        ret(ctrlMain.IsSendCommandIndex("E42")) = frmSet08.SelectState("E42")
        ret(ctrlMain.IsSendCommandIndex("E43")) = frmSet08.SelectState("E43")
        ret(ctrlMain.IsSendCommandIndex("E44")) = frmSet08.SelectState("E44")
        ret(ctrlMain.IsSendCommandIndex("E4P")) = frmSet08.SelectState("E4P")
        ' E5x names go to frmSet09, the child selected by OFFSET.
        ret(ctrlMain.IsSendCommandIndex("E51")) = frmSet09.SelectState("E51")
        ret(ctrlMain.IsSendCommandIndex("E5H")) = frmSet09.SelectState("E5H")
        ret(ctrlMain.IsSendCommandIndex("E5L")) = frmSet09.SelectState("E5L")
        ret(ctrlMain.IsSendCommandIndex("E5C")) = frmSet09.SelectState("E5C")
        ret(ctrlMain.IsSendCommandIndex("E5T")) = frmSet09.SelectState("E5T")
        ret(ctrlMain.IsSendCommandIndex("E52")) = frmSet09.SelectState("E52")
        ret(ctrlMain.IsSendCommandIndex("E53")) = frmSet09.SelectState("E53")
        ret(ctrlMain.IsSendCommandIndex("E54")) = frmSet09.SelectState("E54")
        ret(ctrlMain.IsSendCommandIndex("E5P")) = frmSet09.SelectState("E5P")
        ' E6x names go to frmSet10 (child 11).
        ret(ctrlMain.IsSendCommandIndex("E61")) = frmSet10.SelectState("E61")
        ret(ctrlMain.IsSendCommandIndex("E6H")) = frmSet10.SelectState("E6H")
        ret(ctrlMain.IsSendCommandIndex("E6L")) = frmSet10.SelectState("E6L")
        ret(ctrlMain.IsSendCommandIndex("E6C")) = frmSet10.SelectState("E6C")
        ret(ctrlMain.IsSendCommandIndex("E6T")) = frmSet10.SelectState("E6T")
        ret(ctrlMain.IsSendCommandIndex("E62")) = frmSet10.SelectState("E62")
        ret(ctrlMain.IsSendCommandIndex("E63")) = frmSet10.SelectState("E63")
        ret(ctrlMain.IsSendCommandIndex("E64")) = frmSet10.SelectState("E64")
        ret(ctrlMain.IsSendCommandIndex("E6P")) = frmSet10.SelectState("E6P")
        ' E7x names go to frmSet11 (child 12), the last fWnd200SEt07 instance.
        ret(ctrlMain.IsSendCommandIndex("E71")) = frmSet11.SelectState("E71")
        ret(ctrlMain.IsSendCommandIndex("E7H")) = frmSet11.SelectState("E7H")
        ret(ctrlMain.IsSendCommandIndex("E7L")) = frmSet11.SelectState("E7L")
        ret(ctrlMain.IsSendCommandIndex("E7C")) = frmSet11.SelectState("E7C")
        ret(ctrlMain.IsSendCommandIndex("E7T")) = frmSet11.SelectState("E7T")
        ret(ctrlMain.IsSendCommandIndex("E72")) = frmSet11.SelectState("E72")
        ret(ctrlMain.IsSendCommandIndex("E73")) = frmSet11.SelectState("E73")
        ret(ctrlMain.IsSendCommandIndex("E74")) = frmSet11.SelectState("E74")
        ret(ctrlMain.IsSendCommandIndex("E7P")) = frmSet11.SelectState("E7P")
        ' Six names, CI1 to CT2, come from frmSet12. The next two, DIF and DIP, are the only names
        ' answered by frmSet13.
        ret(ctrlMain.IsSendCommandIndex("CI1")) = frmSet12.SelectState("CI1")
        ret(ctrlMain.IsSendCommandIndex("CM1")) = frmSet12.SelectState("CM1")
        ret(ctrlMain.IsSendCommandIndex("CT1")) = frmSet12.SelectState("CT1")
        ret(ctrlMain.IsSendCommandIndex("CI2")) = frmSet12.SelectState("CI2")
        ret(ctrlMain.IsSendCommandIndex("CM2")) = frmSet12.SelectState("CM2")
        ret(ctrlMain.IsSendCommandIndex("CT2")) = frmSet12.SelectState("CT2")
        ret(ctrlMain.IsSendCommandIndex("DIF")) = frmSet13.SelectState("DIF")
        ret(ctrlMain.IsSendCommandIndex("DIP")) = frmSet13.SelectState("DIP")
        ' The first timer group uses names TMF, " HM", TSV, ONT, OFT, " TC" and TIA. The second
        ' and third groups use TM2…TA2 and TM3…TA3 on the other two fWnd200SEt14 instances.
        ret(ctrlMain.IsSendCommandIndex("TMF")) = frmSet14.SelectState("TMF")
        ret(ctrlMain.IsSendCommandIndex(" HM")) = frmSet14.SelectState(" HM")
        ret(ctrlMain.IsSendCommandIndex("TSV")) = frmSet14.SelectState("TSV")
        ret(ctrlMain.IsSendCommandIndex("ONT")) = frmSet14.SelectState("ONT")
        ret(ctrlMain.IsSendCommandIndex("OFT")) = frmSet14.SelectState("OFT")
        ret(ctrlMain.IsSendCommandIndex(" TC")) = frmSet14.SelectState(" TC")
        ret(ctrlMain.IsSendCommandIndex("TIA")) = frmSet14.SelectState("TIA")
        ' Seven names for frmSet15 (child 16).
        ret(ctrlMain.IsSendCommandIndex("TM2")) = frmSet15.SelectState("TM2")
        ret(ctrlMain.IsSendCommandIndex("HM2")) = frmSet15.SelectState("HM2")
        ret(ctrlMain.IsSendCommandIndex("TS2")) = frmSet15.SelectState("TS2")
        ret(ctrlMain.IsSendCommandIndex("ON2")) = frmSet15.SelectState("ON2")
        ret(ctrlMain.IsSendCommandIndex("OF2")) = frmSet15.SelectState("OF2")
        ret(ctrlMain.IsSendCommandIndex("TC2")) = frmSet15.SelectState("TC2")
        ret(ctrlMain.IsSendCommandIndex("TA2")) = frmSet15.SelectState("TA2")
        ' Seven names for frmSet16 (child 17).
        ret(ctrlMain.IsSendCommandIndex("TM3")) = frmSet16.SelectState("TM3")
        ret(ctrlMain.IsSendCommandIndex("HM3")) = frmSet16.SelectState("HM3")
        ret(ctrlMain.IsSendCommandIndex("TS3")) = frmSet16.SelectState("TS3")
        ret(ctrlMain.IsSendCommandIndex("ON3")) = frmSet16.SelectState("ON3")
        ret(ctrlMain.IsSendCommandIndex("OF3")) = frmSet16.SelectState("OF3")
        ret(ctrlMain.IsSendCommandIndex("TC3")) = frmSet16.SelectState("TC3")
        ret(ctrlMain.IsSendCommandIndex("TA3")) = frmSet16.SelectState("TA3")
        ' PRT through MOD (six names) come from frmSet17.
        ret(ctrlMain.IsSendCommandIndex("PRT")) = frmSet17.SelectState("PRT")
        ret(ctrlMain.IsSendCommandIndex("COM")) = frmSet17.SelectState("COM")
        ret(ctrlMain.IsSendCommandIndex("BPS")) = frmSet17.SelectState("BPS")
        ret(ctrlMain.IsSendCommandIndex("ADR")) = frmSet17.SelectState("ADR")
        ret(ctrlMain.IsSendCommandIndex("AWT")) = frmSet17.SelectState("AWT")
        ret(ctrlMain.IsSendCommandIndex("MOD")) = frmSet17.SelectState("MOD")
        ' PAS through PVC (thirteen names) come from frmSet18.
        ret(ctrlMain.IsSendCommandIndex("PAS")) = frmSet18.SelectState("PAS")
        ret(ctrlMain.IsSendCommandIndex("NDS")) = frmSet18.SelectState("NDS")
        ret(ctrlMain.IsSendCommandIndex("E1D")) = frmSet18.SelectState("E1D")
        ret(ctrlMain.IsSendCommandIndex("E2D")) = frmSet18.SelectState("E2D")
        ret(ctrlMain.IsSendCommandIndex("E3D")) = frmSet18.SelectState("E3D")
        ret(ctrlMain.IsSendCommandIndex("E4D")) = frmSet18.SelectState("E4D")
        ret(ctrlMain.IsSendCommandIndex("BLD")) = frmSet18.SelectState("BLD")
        ret(ctrlMain.IsSendCommandIndex("BKU")) = frmSet18.SelectState("BKU")
        ret(ctrlMain.IsSendCommandIndex("RES")) = frmSet18.SelectState("RES")
        ret(ctrlMain.IsSendCommandIndex("ADL")) = frmSet18.SelectState("ADL")
        ret(ctrlMain.IsSendCommandIndex("ADM")) = frmSet18.SelectState("ADM")
        ret(ctrlMain.IsSendCommandIndex("ADH")) = frmSet18.SelectState("ADH")
        ret(ctrlMain.IsSendCommandIndex("PVC")) = frmSet18.SelectState("PVC")
        ' PR1 to PR9 and then PRA to PRG make sixteen names, all from frmSet19.
        ret(ctrlMain.IsSendCommandIndex("PR1")) = frmSet19.SelectState("PR1")
        ret(ctrlMain.IsSendCommandIndex("PR2")) = frmSet19.SelectState("PR2")
        ret(ctrlMain.IsSendCommandIndex("PR3")) = frmSet19.SelectState("PR3")
        ret(ctrlMain.IsSendCommandIndex("PR4")) = frmSet19.SelectState("PR4")
        ret(ctrlMain.IsSendCommandIndex("PR5")) = frmSet19.SelectState("PR5")
        ret(ctrlMain.IsSendCommandIndex("PR6")) = frmSet19.SelectState("PR6")
        ret(ctrlMain.IsSendCommandIndex("PR7")) = frmSet19.SelectState("PR7")
        ret(ctrlMain.IsSendCommandIndex("PR8")) = frmSet19.SelectState("PR8")
        ret(ctrlMain.IsSendCommandIndex("PR9")) = frmSet19.SelectState("PR9")
        ret(ctrlMain.IsSendCommandIndex("PRA")) = frmSet19.SelectState("PRA")
        ret(ctrlMain.IsSendCommandIndex("PRB")) = frmSet19.SelectState("PRB")
        ret(ctrlMain.IsSendCommandIndex("PRC")) = frmSet19.SelectState("PRC")
        ret(ctrlMain.IsSendCommandIndex("PRD")) = frmSet19.SelectState("PRD")
        ret(ctrlMain.IsSendCommandIndex("PRE")) = frmSet19.SelectState("PRE")
        ret(ctrlMain.IsSendCommandIndex("PRF")) = frmSet19.SelectState("PRF")
        ret(ctrlMain.IsSendCommandIndex("PRG")) = frmSet19.SelectState("PRG")
        ' B01 to B16 (sixteen names) come from frmSet20.
        ret(ctrlMain.IsSendCommandIndex("B01")) = frmSet20.SelectState("B01")
        ret(ctrlMain.IsSendCommandIndex("B02")) = frmSet20.SelectState("B02")
        ret(ctrlMain.IsSendCommandIndex("B03")) = frmSet20.SelectState("B03")
        ret(ctrlMain.IsSendCommandIndex("B04")) = frmSet20.SelectState("B04")
        ret(ctrlMain.IsSendCommandIndex("B05")) = frmSet20.SelectState("B05")
        ret(ctrlMain.IsSendCommandIndex("B06")) = frmSet20.SelectState("B06")
        ret(ctrlMain.IsSendCommandIndex("B07")) = frmSet20.SelectState("B07")
        ret(ctrlMain.IsSendCommandIndex("B08")) = frmSet20.SelectState("B08")
        ret(ctrlMain.IsSendCommandIndex("B09")) = frmSet20.SelectState("B09")
        ret(ctrlMain.IsSendCommandIndex("B10")) = frmSet20.SelectState("B10")
        ret(ctrlMain.IsSendCommandIndex("B11")) = frmSet20.SelectState("B11")
        ret(ctrlMain.IsSendCommandIndex("B12")) = frmSet20.SelectState("B12")
        ret(ctrlMain.IsSendCommandIndex("B13")) = frmSet20.SelectState("B13")
        ret(ctrlMain.IsSendCommandIndex("B14")) = frmSet20.SelectState("B14")
        ret(ctrlMain.IsSendCommandIndex("B15")) = frmSet20.SelectState("B15")
        ret(ctrlMain.IsSendCommandIndex("B16")) = frmSet20.SelectState("B16")
        ' "C/P" contains a slash but is still three characters. It is passed unchanged to both
        ' calls, together with the other four names for frmSet22.
        ret(ctrlMain.IsSendCommandIndex("C/P")) = frmSet22.SelectState("C/P")
        ret(ctrlMain.IsSendCommandIndex("PMD")) = frmSet22.SelectState("PMD")
        ret(ctrlMain.IsSendCommandIndex("POC")) = frmSet22.SelectState("POC")
        ret(ctrlMain.IsSendCommandIndex("HMP")) = frmSet22.SelectState("HMP")
        ret(ctrlMain.IsSendCommandIndex("WAI")) = frmSet22.SelectState("WAI")
        ' frmSet23 answers 28 names: SPN, RST, EST, " SC", then SB/SS/ST for 1 through 8.
        ret(ctrlMain.IsSendCommandIndex("SPN")) = frmSet23.SelectState("SPN")
        ret(ctrlMain.IsSendCommandIndex("RST")) = frmSet23.SelectState("RST")
        ret(ctrlMain.IsSendCommandIndex("EST")) = frmSet23.SelectState("EST")
        ret(ctrlMain.IsSendCommandIndex(" SC")) = frmSet23.SelectState(" SC")
        ret(ctrlMain.IsSendCommandIndex("SB1")) = frmSet23.SelectState("SB1")
        ret(ctrlMain.IsSendCommandIndex("SS1")) = frmSet23.SelectState("SS1")
        ret(ctrlMain.IsSendCommandIndex("ST1")) = frmSet23.SelectState("ST1")
        ret(ctrlMain.IsSendCommandIndex("SB2")) = frmSet23.SelectState("SB2")
        ret(ctrlMain.IsSendCommandIndex("SS2")) = frmSet23.SelectState("SS2")
        ret(ctrlMain.IsSendCommandIndex("ST2")) = frmSet23.SelectState("ST2")
        ret(ctrlMain.IsSendCommandIndex("SB3")) = frmSet23.SelectState("SB3")
        ret(ctrlMain.IsSendCommandIndex("SS3")) = frmSet23.SelectState("SS3")
        ret(ctrlMain.IsSendCommandIndex("ST3")) = frmSet23.SelectState("ST3")
        ret(ctrlMain.IsSendCommandIndex("SB4")) = frmSet23.SelectState("SB4")
        ret(ctrlMain.IsSendCommandIndex("SS4")) = frmSet23.SelectState("SS4")
        ret(ctrlMain.IsSendCommandIndex("ST4")) = frmSet23.SelectState("ST4")
        ret(ctrlMain.IsSendCommandIndex("SB5")) = frmSet23.SelectState("SB5")
        ret(ctrlMain.IsSendCommandIndex("SS5")) = frmSet23.SelectState("SS5")
        ret(ctrlMain.IsSendCommandIndex("ST5")) = frmSet23.SelectState("ST5")
        ret(ctrlMain.IsSendCommandIndex("SB6")) = frmSet23.SelectState("SB6")
        ret(ctrlMain.IsSendCommandIndex("SS6")) = frmSet23.SelectState("SS6")
        ret(ctrlMain.IsSendCommandIndex("ST6")) = frmSet23.SelectState("ST6")
        ret(ctrlMain.IsSendCommandIndex("SB7")) = frmSet23.SelectState("SB7")
        ret(ctrlMain.IsSendCommandIndex("SS7")) = frmSet23.SelectState("SS7")
        ret(ctrlMain.IsSendCommandIndex("ST7")) = frmSet23.SelectState("ST7")
        ret(ctrlMain.IsSendCommandIndex("SB8")) = frmSet23.SelectState("SB8")
        ret(ctrlMain.IsSendCommandIndex("SS8")) = frmSet23.SelectState("SS8")
        ret(ctrlMain.IsSendCommandIndex("ST8")) = frmSet23.SelectState("ST8")
        ' The last form query block, BAF through ASC (ten names), comes from frmSet24.
        ret(ctrlMain.IsSendCommandIndex("BAF")) = frmSet24.SelectState("BAF")
        ret(ctrlMain.IsSendCommandIndex("BAS")) = frmSet24.SelectState("BAS")
        ret(ctrlMain.IsSendCommandIndex("PM1")) = frmSet24.SelectState("PM1")
        ret(ctrlMain.IsSendCommandIndex("PM2")) = frmSet24.SelectState("PM2")
        ret(ctrlMain.IsSendCommandIndex("PM3")) = frmSet24.SelectState("PM3")
        ret(ctrlMain.IsSendCommandIndex("PM4")) = frmSet24.SelectState("PM4")
        ret(ctrlMain.IsSendCommandIndex("PM5")) = frmSet24.SelectState("PM5")
        ret(ctrlMain.IsSendCommandIndex("PM6")) = frmSet24.SelectState("PM6")
        ret(ctrlMain.IsSendCommandIndex("PM7")) = frmSet24.SelectState("PM7")
        ret(ctrlMain.IsSendCommandIndex("ASC")) = frmSet24.SelectState("ASC")


        '------------------------------------------------------------------------------
        '   PRM CMP FLAG
        '------------------------------------------------------------------------------
        intPRMCMPFlag = CInt(IIf(mMemo.gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM200 AndAlso _
            mclsTypeParam.WorkVerType = SystemDef.SystemDefWrap.cSystemDef.WORK_VER.Ver3_xxUpper, 1, 0))
        ' The flag set just above is 1 only when gintWorkType is TTM200 and WorkVerType is
        ' Ver3_xxUpper. For example, TTM200 with any other version gives 0, which then lands in
        ' STS, STM, PRM and 021–023. PV1 and TB1–TB3 are set to 1 regardless of forms, flag or
        ' intLoadFile.
        ret(ctrlMain.IsSendCommandIndex("PV1")) = 1
        ret(ctrlMain.IsSendCommandIndex("TB1")) = 1
        ret(ctrlMain.IsSendCommandIndex("TB2")) = 1
        ret(ctrlMain.IsSendCommandIndex("TB3")) = 1
        ' STS, STM and PRM take the flag value, so they are 0 on any work type or version other
        ' than the one pair tested above.
        ret(ctrlMain.IsSendCommandIndex("STS")) = intPRMCMPFlag
        ret(ctrlMain.IsSendCommandIndex("STM")) = intPRMCMPFlag
        ret(ctrlMain.IsSendCommandIndex("PRM")) = intPRMCMPFlag

        'その他のコマンドは拡張コマンドなので、全て成功していること
        ret(ctrlMain.IsSendCommandIndex("001")) = 1
        ' These numeric-looking names are plain string keys like the others. Slots 001 to 020 are
        ' always 1, independent of every form and of intLoadFile.
        ret(ctrlMain.IsSendCommandIndex("002")) = 1
        ret(ctrlMain.IsSendCommandIndex("003")) = 1
        ret(ctrlMain.IsSendCommandIndex("004")) = 1
        ret(ctrlMain.IsSendCommandIndex("005")) = 1
        ret(ctrlMain.IsSendCommandIndex("006")) = 1
        ret(ctrlMain.IsSendCommandIndex("007")) = 1
        ret(ctrlMain.IsSendCommandIndex("008")) = 1
        ret(ctrlMain.IsSendCommandIndex("009")) = 1
        ret(ctrlMain.IsSendCommandIndex("010")) = 1
        ret(ctrlMain.IsSendCommandIndex("011")) = 1
        ret(ctrlMain.IsSendCommandIndex("012")) = 1
        ret(ctrlMain.IsSendCommandIndex("013")) = 1
        ret(ctrlMain.IsSendCommandIndex("014")) = 1
        ret(ctrlMain.IsSendCommandIndex("015")) = 1
        ret(ctrlMain.IsSendCommandIndex("016")) = 1
        ret(ctrlMain.IsSendCommandIndex("017")) = 1
        ret(ctrlMain.IsSendCommandIndex("018")) = 1
        ret(ctrlMain.IsSendCommandIndex("019")) = 1
        ret(ctrlMain.IsSendCommandIndex("020")) = 1
        ' Only 021, 022 and 023 of the numbered names follow the flag. Adding a numbered command
        ' means choosing between a fixed 1 and intPRMCMPFlag here.
        ret(ctrlMain.IsSendCommandIndex("021")) = intPRMCMPFlag
        ret(ctrlMain.IsSendCommandIndex("022")) = intPRMCMPFlag
        ret(ctrlMain.IsSendCommandIndex("023")) = intPRMCMPFlag

        ' The caller receives the whole array, including 0 for any SendCommand entry that no line
        ' above named.
        Return ret
    End Function
#End Region

End Class
