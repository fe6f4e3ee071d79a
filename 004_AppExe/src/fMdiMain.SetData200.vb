Partial Public Class fMdiMain
#Region "ºÎÇ°Á¤ÀÇ"
    Inherits System.Windows.Forms.Form
#End Region

#Region "    ¼±¾ð"
    '°üÀýÁß¼³Á¤°ª(200¹øÃ°)

#End Region

#Region "¼ø¼ÀÅÂ"
    ''' <summary>
    ''' Builds the full data array for one send: one string per entry in ctrlMain.SendCommand, each
    ''' placed at the slot IsSendCommandIndex returns for its code. Entries no line writes stay
    ''' Nothing.
    ''' </summary>
    Private Function IsSetData200() As String()
        ' Stays Nothing unless BankCmd returns an array, and is read only by the bank block near
        ' the end.
        Dim strTemp() As String     'Bank Á¤º¸
        '--- ¹è¿­ °¹¼ö Èı µµ½ÅÇÏ¿© 1Â÷¿ø ¹è¿­À» »ı¼º ---------------------------------------  
        Dim intLenIndex As Integer = ctrlMain.SendCommand.Length - 1 'RC2100ÀÇ DATA ¼ö
        ' intLenIndex is the upper bound, not the count: with 300 commands it is 299 and the array
        ' has slots 0 to 299, one per command. An index from IsSendCommandIndex outside that range
        ' throws IndexOutOfRangeException on the assignment. If two codes map to the same slot,
        ' the later line wins.
        Dim strData(intLenIndex) As String

        'º´·Ä NCP/Host   - 0
        '±âº»Á¶°Ç        - 1
        'PV ÂüÁ¶ÀÔ·Â ¹æ¹ı - 2
        '½ÃÄö½ºÀÇ ·ÎÄÃ   - 3
        '--- ¼³Á¤Ã¢ Controls ----------------------------------------------------------------    
        Dim ctrlComSetting As fWndComSettings = mMemo.gfrmMdiChild(0)           'ÅëÀïÀÚ ¼³Á¤

        ' Each window is taken by its position in gfrmMdiChild, not by name, so that order must
        ' match these slots. A slot holding a different form type fails the conversion at run time
        ' when this line runs.
        Dim ctrlSet200Coupler As fWnd200SEt00 = mMemo.gfrmMdiChild(1)           '00-Ä¿Ç÷¸µ
        ' ctrlSet01 is read in three separate blocks below: INP, CF and DP first, then FSH and FSL
        ' under the 02 header, then PVF to PDF. Each code lands in its own slot, so splitting the
        ' reads changes nothing unless two codes resolve to the same slot.
        Dim ctrlSet01 As fWnd200SEt01 = mMemo.gfrmMdiChild(2)                   '01-µµÇü
        ' ctrlSet02 supplies IN2, FH2 and FL2 early on, and PG2, PS2, PF2 and " LR" later. FH2 and
        ' FL2 sit under the 03 header, but this window is their source.
        Dim ctrlSet02 As fWnd200SEt02 = mMemo.gfrmMdiChild(3)                   '02-½ºÄÉÀÏ
        ' ctrlSet03 is read only in the block running from " FU" through FU2 to FU5 and LOC. Its
        ' RefleshValue overload takes no argument, unlike the 0 passed to ctrlSet01.
        Dim ctrlSet03 As fWnd200SEt03 = mMemo.gfrmMdiChild(4)                   '03-´ÜÀ­/¼Ò¼ö
        ' ctrlSet04 fills more slots than any other window: SLH, SLL and SV1, the group from CNT
        ' to TYP, and the long run from BNK to 2PS, sixty codes in all. A change to this form's
        ' indexer therefore touches the largest part of the returned array.
        Dim ctrlSet04 As fWnd200SEt04 = mMemo.gfrmMdiChild(5)                   '04-½ºÄÉÀÏ/PV Scale/¶ó¿îµå
        ' Slots 6 and 7 share fWnd200SEt05, and slots 8 to 12 share fWnd200SEt07. Swapping two of
        ' them raises no error here, so a wrong order shows only in the values read.
        Dim ctrlSet05_O1 As fWnd200SEt05 = mMemo.gfrmMdiChild(6)                '05-Á¦¾î1
        ' Both fWnd200SEt05 windows answer the same indexer, but each is asked only for its own
        ' codes. The first gets O1F, TH1, TL1, the E1 codes and TR1, and the second gets the same
        ' names with 2.
        Dim ctrlSet05_O2 As fWnd200SEt05 = mMemo.gfrmMdiChild(7)                '05-Á¦¾î2
        ' The fWnd200SEt07 windows are asked only for OnF and their En codes. No TH, TL or TR code
        ' is read from them, unlike the two fWnd200SEt05 windows.
        Dim ctrlSet07_O3 As fWnd200SEt07 = mMemo.gfrmMdiChild(8)                '07-Á¦¾î3
        ' For window n among O3 to O7 the codes follow one pattern: OnF, then En1, EnH, EnL, EnC,
        ' EnT, En2, En3, En4 and EnP, ten codes per window. For n = 4 that gives O4F, then E41,
        ' E4H and so on through E4P.
        Dim ctrlSet07_O4 As fWnd200SEt07 = mMemo.gfrmMdiChild(9)                '07-Á¦¾î4
        Dim ctrlSet07_O5 As fWnd200SEt07 = mMemo.gfrmMdiChild(10)               '07-Á¦¾î5
        Dim ctrlSet07_O6 As fWnd200SEt07 = mMemo.gfrmMdiChild(11)               '07-Á¦¾î6
        Dim ctrlSet07_O7 As fWnd200SEt07 = mMemo.gfrmMdiChild(12)               '07-Á¦¾î7

        ' ctrlSet12 is read for two triples, CI1, CM1, CT1 and CI2, CM2, CT2. Like ctrlSet03, it
        ' is reset with the RefleshValue overload that takes no argument.
        Dim ctrlSet12 As fWnd200SEt12 = mMemo.gfrmMdiChild(13)                  '12-Ä«½ºÄÉµå PID Á¦¾î
        ' ctrlSet13 supplies only DIF and DIP.
        Dim ctrlSet13 As fWnd200SEt13 = mMemo.gfrmMdiChild(14)                  '13-DEV/DIF
        ' Slots 15 to 17 share fWnd200SEt14, so their order is likewise not checked by the
        ' conversion.
        Dim ctrlSet14_1 As fWnd200SEt14 = mMemo.gfrmMdiChild(15)                '14-½ºÄÉÁÙ¸µ ±â´É 1
        ' The three fWnd200SEt14 windows are asked for differently spelled codes. The first
        ' answers TMF, " HM", TSV, ONT, OFT, " TC" and TIA, while the second and third answer TM2,
        ' HM2, TS2, ON2, OF2, TC2, TA2 and the same names with 3. Copying the first block and
        ' changing a digit would not give the names the other two use.
        Dim ctrlSet14_2 As fWnd200SEt14 = mMemo.gfrmMdiChild(16)                '14-½ºÄÉÁÙ¸µ ±â´É 2
        Dim ctrlSet14_3 As fWnd200SEt14 = mMemo.gfrmMdiChild(17)                '14-½ºÄÉÁÙ¸µ ±â´É 3
        ' ctrlSet17_1 supplies PRT, COM, BPS, ADR, AWT and MOD. No other fWnd200SEt17 slot is
        ' taken in this method.
        Dim ctrlSet17_1 As fWnd200SEt17 = mMemo.gfrmMdiChild(18)                '17-´ÙÆÎ¼øÈ¯ ¿¬»ê1
        ' ctrlSet18_1 answers PAS, NDS, BLD, BKU, RES, ADL, ADM, ADH and PVC. It also answers E1D
        ' to E4D, which share the E prefix with the control windows but are read from this window.
        Dim ctrlSet18_1 As fWnd200SEt18 = mMemo.gfrmMdiChild(19)                '18-Ãâ·Â»ç¿ëÀû»ê 1
        ' ctrlSet19 supplies sixteen codes: PR1 to PR9, then PRA to PRG, with letters continuing
        ' where the digits stop.
        Dim ctrlSet19 As fWnd200SEt19 = mMemo.gfrmMdiChild(20)                  '19-Ãâ·Â
        ' ctrlSet20 fills B01 to B16 first. The bank block later writes the same sixteen slots, so
        ' whichever of the two runs last decides their values.
        Dim ctrlSet20 As fWnd200SEt20 = mMemo.gfrmMdiChild(21)                  '20-Smart_Tune

        ' Its BankCmd property is read once, into strTemp, and nothing else of this window is
        ' used. It is also left out of the focus pass that the other windows go through.
        Dim ctrlSet200Bank As fWnd200Bank = mMemo.gfrmMdiChild(22)              '23-¸ÞÅ»Äø¼Ç ¿¬°á
        ' The numbers in these variable names and trailing comments (23, 24, 25) differ from the
        ' form types (21, 22, 23). Only the slot and the type decide which window is read.
        Dim ctrlSet23 As fWnd200SEt21 = mMemo.gfrmMdiChild(23)                  '23-PV ÂüÁ¶ÀÔ·Â ¹æ¹ı
        ' ctrlSet24 answers SPN, RST, EST and " SC", plus SBn, SSn and STn for n from 1 to 8,
        ' twenty-eight codes in total.
        Dim ctrlSet24 As fWnd200SEt22 = mMemo.gfrmMdiChild(24)                  '24-½ÇÇà ÇÁ·Î±×·¥ »óÅÂ
        ' ctrlSet25 supplies BAF, BAS, PM1 to PM7 and ASC. Like ctrlSet23 and ctrlSet24, it is
        ' reset by RefleshValue with 0.
        Dim ctrlSet25 As fWnd200SEt23 = mMemo.gfrmMdiChild(25)                  '25-½Ã°èºÐÇÒ Àû¿ë

        '*ÅëÀïÀÚ ¼³Á¤À» Á¦¿ÜÇÑ ¸ğµç DATA¹øÁö¸¦  ÃÊ±âÈ­  
        ctrlSet01.RefleshValue(0)
        ' RefleshValue runs for every settings window listed here before any value is read.
        ' ctrlSet200Bank gets no call, so BankCmd is read from that window's current state.
        ctrlSet02.RefleshValue(0)
        ' The argument to RefleshValue depends on the form type. ctrlSet03, ctrlSet12, ctrlSet13,
        ' the three fWnd200SEt14 windows and ctrlSet17_1 to ctrlSet20 are called with none, and
        ' every other window is called with 0. Changing a form's overload means changing its call
        ' here to match.
        ctrlSet03.RefleshValue()
        ctrlSet04.RefleshValue(0)
        ctrlSet05_O1.RefleshValue(0)
        ctrlSet05_O2.RefleshValue(0)
        ctrlSet07_O3.RefleshValue(0)
        ctrlSet07_O4.RefleshValue(0)
        ctrlSet07_O5.RefleshValue(0)
        ctrlSet07_O6.RefleshValue(0)
        ctrlSet07_O7.RefleshValue(0)
        ctrlSet12.RefleshValue()
        ctrlSet13.RefleshValue()
        ctrlSet14_1.RefleshValue()
        ctrlSet14_2.RefleshValue()
        ctrlSet14_3.RefleshValue()
        ctrlSet17_1.RefleshValue()
        ctrlSet18_1.RefleshValue()
        ctrlSet19.RefleshValue()
        ctrlSet20.RefleshValue()
        ctrlSet23.RefleshValue(0)
        ctrlSet24.RefleshValue(0)
        ctrlSet25.RefleshValue(0)

        '»çÀÌÅ¬ Ä¿¸Çµå º¸³»±â Àü ÃÊ±â Æ÷Ä¿½º·Î ÃÊ±âÈ­
        ctrlSet01.ctrlBlind.Focus()
        ' All focus moves finish before the first value is read, so whatever a window does when
        ' focus leaves one of its controls has already run. Focus() returns False and does nothing
        ' when the control cannot take focus, for example when its window is hidden, and the
        ' result is not checked.
        ctrlSet02.ctrlBlind.Focus()
        ' Every form type listed must expose a member named ctrlBlind with a Focus method, because
        ' each window in the pass is reached through that same name.
        ctrlSet03.ctrlBlind.Focus()
        ctrlSet04.ctrlBlind.Focus()
        ctrlSet05_O1.ctrlBlind.Focus()
        ctrlSet05_O2.ctrlBlind.Focus()
        ctrlSet07_O3.ctrlBlind.Focus()
        ctrlSet07_O4.ctrlBlind.Focus()
        ctrlSet07_O5.ctrlBlind.Focus()
        ctrlSet07_O6.ctrlBlind.Focus()
        ctrlSet07_O7.ctrlBlind.Focus()
        ctrlSet12.ctrlBlind.Focus()
        ctrlSet13.ctrlBlind.Focus()
        ctrlSet14_1.ctrlBlind.Focus()
        ctrlSet14_2.ctrlBlind.Focus()
        ctrlSet14_3.ctrlBlind.Focus()
        ctrlSet17_1.ctrlBlind.Focus()
        ctrlSet18_1.ctrlBlind.Focus()
        ctrlSet19.ctrlBlind.Focus()
        ctrlSet20.ctrlBlind.Focus()
        ctrlSet23.ctrlBlind.Focus()
        ctrlSet24.ctrlBlind.Focus()
        ' After the pass, keyboard focus rests on the last ctrlBlind that accepted it, which is
        ' ctrlSet25's when that window can take focus. No line in this method moves focus back.
        ctrlSet25.ctrlBlind.Focus()

        '--- ¼³Á¤Ã¢ Controls(end) -------------------------------------------------------------

        '--- Á¤ÀûÀÎ ÀÔÃâ·Â ¸ÅÇÎ

        '01-µµÇü-----------------------------
        strData(ctrlMain.IsSendCommandIndex("INP")) = ctrlSet01("INP")
        ' The same literal, leading space included, is passed both to IsSendCommandIndex and to
        ' the window's indexer. Codes shorter than three characters are padded on the left to
        ' three throughout.
        strData(ctrlMain.IsSendCommandIndex(" CF")) = ctrlSet01(" CF")
        ' Each assignment calls IsSendCommandIndex again for its own code, so the lookup runs once
        ' per line on every call of this function. No slot number is cached between lines.
        strData(ctrlMain.IsSendCommandIndex(" DP")) = ctrlSet01(" DP")
        '02-½ºÄÉÀÏ-------
        strData(ctrlMain.IsSendCommandIndex("IN2")) = ctrlSet02("IN2")
        ' Section headers do not say where a value comes from. Under this header, SLH, SLL and SV1
        ' are read from ctrlSet04 and FSH and FSL from ctrlSet01. The object on the right of each
        ' line is the source.
        strData(ctrlMain.IsSendCommandIndex("SLH")) = ctrlSet04("SLH")
        ' Worked example: if IsSendCommandIndex("SLH") returns 5, this line stores
        ' ctrlSet04("SLH") in strData(5). ctrlSet04 is the source for that code whatever header
        ' the line sits under.
        strData(ctrlMain.IsSendCommandIndex("SLL")) = ctrlSet04("SLL")
        strData(ctrlMain.IsSendCommandIndex("SV1")) = ctrlSet04("SV1")
        strData(ctrlMain.IsSendCommandIndex("FSH")) = ctrlSet01("FSH")
        strData(ctrlMain.IsSendCommandIndex("FSL")) = ctrlSet01("FSL")



        '03-´ÜÀ­/¼Ò¼ö----------------------
        strData(ctrlMain.IsSendCommandIndex("FH2")) = ctrlSet02("FH2")
        strData(ctrlMain.IsSendCommandIndex("FL2")) = ctrlSet02("FL2")
        '05-Á¦¾î1-----------------------------
        strData(ctrlMain.IsSendCommandIndex("O1F")) = ctrlSet05_O1("O1F")
        strData(ctrlMain.IsSendCommandIndex("TH1")) = ctrlSet05_O1("TH1")
        strData(ctrlMain.IsSendCommandIndex("TL1")) = ctrlSet05_O1("TL1")
        '05-Á¦¾î2-----------------------------
        strData(ctrlMain.IsSendCommandIndex("O2F")) = ctrlSet05_O2("O2F")
        strData(ctrlMain.IsSendCommandIndex("TH2")) = ctrlSet05_O2("TH2")
        strData(ctrlMain.IsSendCommandIndex("TL2")) = ctrlSet05_O2("TL2")
        '07-Á¦¾î3-----------------------------
        strData(ctrlMain.IsSendCommandIndex("O3F")) = ctrlSet07_O3("O3F")
        '07-Á¦¾î4-----------------------------
        strData(ctrlMain.IsSendCommandIndex("O4F")) = ctrlSet07_O4("O4F")
        '07-Á¦¾î5-----------------------------
        strData(ctrlMain.IsSendCommandIndex("O5F")) = ctrlSet07_O5("O5F")
        '07-Á¦¾î6-----------------------------
        strData(ctrlMain.IsSendCommandIndex("O6F")) = ctrlSet07_O6("O6F")
        '07-Á¦¾î7-----------------------------
        strData(ctrlMain.IsSendCommandIndex("O7F")) = ctrlSet07_O7("O7F")
        '04-½ºÄÉÀÏ/PV Scale/¶ó¿îµå-----------
        strData(ctrlMain.IsSendCommandIndex("CNT")) = ctrlSet04("CNT")
        strData(ctrlMain.IsSendCommandIndex(" MD")) = ctrlSet04(" MD")
        strData(ctrlMain.IsSendCommandIndex("MH1")) = ctrlSet04("MH1")
        strData(ctrlMain.IsSendCommandIndex("ML1")) = ctrlSet04("ML1")
        strData(ctrlMain.IsSendCommandIndex("MH2")) = ctrlSet04("MH2")
        strData(ctrlMain.IsSendCommandIndex("ML2")) = ctrlSet04("ML2")
        strData(ctrlMain.IsSendCommandIndex("TUN")) = ctrlSet04("TUN")
        strData(ctrlMain.IsSendCommandIndex("TYP")) = ctrlSet04("TYP")
        '01-µµÇü__________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("PVF")) = ctrlSet01("PVF")
        strData(ctrlMain.IsSendCommandIndex("PVG")) = ctrlSet01("PVG")
        strData(ctrlMain.IsSendCommandIndex("PVS")) = ctrlSet01("PVS")
        strData(ctrlMain.IsSendCommandIndex("PX1")) = ctrlSet01("PX1")
        strData(ctrlMain.IsSendCommandIndex("PX2")) = ctrlSet01("PX2")
        strData(ctrlMain.IsSendCommandIndex("PY1")) = ctrlSet01("PY1")
        strData(ctrlMain.IsSendCommandIndex("PY2")) = ctrlSet01("PY2")
        strData(ctrlMain.IsSendCommandIndex("PDF")) = ctrlSet01("PDF")
        '02-½ºÄÉÀÏ________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("PG2")) = ctrlSet02("PG2")
        strData(ctrlMain.IsSendCommandIndex("PS2")) = ctrlSet02("PS2")
        strData(ctrlMain.IsSendCommandIndex("PF2")) = ctrlSet02("PF2")
        strData(ctrlMain.IsSendCommandIndex(" LR")) = ctrlSet02(" LR")
        '03-´ÜÀ­/¼Ò¼ö__________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex(" FU")) = ctrlSet03(" FU")
        strData(ctrlMain.IsSendCommandIndex("FU2")) = ctrlSet03("FU2")
        strData(ctrlMain.IsSendCommandIndex("FU3")) = ctrlSet03("FU3")
        strData(ctrlMain.IsSendCommandIndex("FU4")) = ctrlSet03("FU4")
        strData(ctrlMain.IsSendCommandIndex("FU5")) = ctrlSet03("FU5")
        ' LOC ends the reads from ctrlSet03. No other line in this method asks that window for a
        ' value.
        strData(ctrlMain.IsSendCommandIndex("LOC")) = ctrlSet03("LOC")

        '04-½ºÄÉÀÏ/PV Scale/¶ó¿îµå______________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("BNK")) = ctrlSet04("BNK")
        strData(ctrlMain.IsSendCommandIndex("BKH")) = ctrlSet04("BKH")
        strData(ctrlMain.IsSendCommandIndex("BMD")) = ctrlSet04("BMD")
        strData(ctrlMain.IsSendCommandIndex("DIR")) = ctrlSet04("DIR")
        strData(ctrlMain.IsSendCommandIndex("MV1")) = ctrlSet04("MV1")
        strData(ctrlMain.IsSendCommandIndex("M1G")) = ctrlSet04("M1G")
        strData(ctrlMain.IsSendCommandIndex("ATG")) = ctrlSet04("ATG")
        strData(ctrlMain.IsSendCommandIndex("ATC")) = ctrlSet04("ATC")
        ' " AT", " P1", " I1", " D1" and " T1" carry the leading space, while ATG and ATC just
        ' above do not. The padding follows the length of the code and nothing else.
        strData(ctrlMain.IsSendCommandIndex(" AT")) = ctrlSet04(" AT")
        strData(ctrlMain.IsSendCommandIndex(" P1")) = ctrlSet04(" P1")
        strData(ctrlMain.IsSendCommandIndex(" I1")) = ctrlSet04(" I1")
        strData(ctrlMain.IsSendCommandIndex(" D1")) = ctrlSet04(" D1")
        strData(ctrlMain.IsSendCommandIndex(" T1")) = ctrlSet04(" T1")
        strData(ctrlMain.IsSendCommandIndex("ARW")) = ctrlSet04("ARW")
        strData(ctrlMain.IsSendCommandIndex("OU1")) = ctrlSet04("OU1")
        strData(ctrlMain.IsSendCommandIndex("OD1")) = ctrlSet04("OD1")
        strData(ctrlMain.IsSendCommandIndex("FA1")) = ctrlSet04("FA1")
        strData(ctrlMain.IsSendCommandIndex("LP1")) = ctrlSet04("LP1")
        strData(ctrlMain.IsSendCommandIndex("CMD")) = ctrlSet04("CMD")
        strData(ctrlMain.IsSendCommandIndex(" C1")) = ctrlSet04(" C1")
        strData(ctrlMain.IsSendCommandIndex("CP1")) = ctrlSet04("CP1")
        strData(ctrlMain.IsSendCommandIndex("MV2")) = ctrlSet04("MV2")
        strData(ctrlMain.IsSendCommandIndex("M2G")) = ctrlSet04("M2G")
        ' The group from MV2 to CP2 reads ten codes, where the group from MV1 to CP1 reads
        ' seventeen. Only codes that have a line here get a value from ctrlSet04.
        strData(ctrlMain.IsSendCommandIndex(" P2")) = ctrlSet04(" P2")
        strData(ctrlMain.IsSendCommandIndex(" T2")) = ctrlSet04(" T2")
        strData(ctrlMain.IsSendCommandIndex("OU2")) = ctrlSet04("OU2")
        strData(ctrlMain.IsSendCommandIndex("OD2")) = ctrlSet04("OD2")
        strData(ctrlMain.IsSendCommandIndex("FA2")) = ctrlSet04("FA2")
        strData(ctrlMain.IsSendCommandIndex("LP2")) = ctrlSet04("LP2")
        strData(ctrlMain.IsSendCommandIndex(" C2")) = ctrlSet04(" C2")
        strData(ctrlMain.IsSendCommandIndex("CP2")) = ctrlSet04("CP2")
        strData(ctrlMain.IsSendCommandIndex("PBB")) = ctrlSet04("PBB")
        strData(ctrlMain.IsSendCommandIndex(" DB")) = ctrlSet04(" DB")
        strData(ctrlMain.IsSendCommandIndex("RMP")) = ctrlSet04("RMP")
        strData(ctrlMain.IsSendCommandIndex("VLT")) = ctrlSet04("VLT")
        strData(ctrlMain.IsSendCommandIndex("VDB")) = ctrlSet04("VDB")
        strData(ctrlMain.IsSendCommandIndex("ASP")) = ctrlSet04("ASP")
        strData(ctrlMain.IsSendCommandIndex("SFM")) = ctrlSet04("SFM")
        strData(ctrlMain.IsSendCommandIndex("SFT")) = ctrlSet04("SFT")
        strData(ctrlMain.IsSendCommandIndex("FD1")) = ctrlSet04("FD1")
        strData(ctrlMain.IsSendCommandIndex("ND1")) = ctrlSet04("ND1")
        strData(ctrlMain.IsSendCommandIndex("FD2")) = ctrlSet04("FD2")
        strData(ctrlMain.IsSendCommandIndex("ND2")) = ctrlSet04("ND2")
        ' Codes may begin with a digit, as 1TS to 2PS do. They are passed as text like any other
        ' code.
        strData(ctrlMain.IsSendCommandIndex("1TS")) = ctrlSet04("1TS")
        strData(ctrlMain.IsSendCommandIndex("1MS")) = ctrlSet04("1MS")
        strData(ctrlMain.IsSendCommandIndex("1PS")) = ctrlSet04("1PS")
        strData(ctrlMain.IsSendCommandIndex("2TS")) = ctrlSet04("2TS")
        strData(ctrlMain.IsSendCommandIndex("2MS")) = ctrlSet04("2MS")
        strData(ctrlMain.IsSendCommandIndex("2PS")) = ctrlSet04("2PS")


        '05-Á¦¾î1________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("E11")) = ctrlSet05_O1("E11")
        strData(ctrlMain.IsSendCommandIndex("E1H")) = ctrlSet05_O1("E1H")
        strData(ctrlMain.IsSendCommandIndex("E1L")) = ctrlSet05_O1("E1L")
        strData(ctrlMain.IsSendCommandIndex("E1C")) = ctrlSet05_O1("E1C")
        strData(ctrlMain.IsSendCommandIndex("E1T")) = ctrlSet05_O1("E1T")
        strData(ctrlMain.IsSendCommandIndex("E12")) = ctrlSet05_O1("E12")
        strData(ctrlMain.IsSendCommandIndex("E13")) = ctrlSet05_O1("E13")
        strData(ctrlMain.IsSendCommandIndex("E14")) = ctrlSet05_O1("E14")
        strData(ctrlMain.IsSendCommandIndex("E1P")) = ctrlSet05_O1("E1P")
        strData(ctrlMain.IsSendCommandIndex("TR1")) = ctrlSet05_O1("TR1")
        '05-Á¦¾î2________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("E21")) = ctrlSet05_O2("E21")
        strData(ctrlMain.IsSendCommandIndex("E2H")) = ctrlSet05_O2("E2H")
        strData(ctrlMain.IsSendCommandIndex("E2L")) = ctrlSet05_O2("E2L")
        strData(ctrlMain.IsSendCommandIndex("E2C")) = ctrlSet05_O2("E2C")
        strData(ctrlMain.IsSendCommandIndex("E2T")) = ctrlSet05_O2("E2T")
        strData(ctrlMain.IsSendCommandIndex("E22")) = ctrlSet05_O2("E22")
        strData(ctrlMain.IsSendCommandIndex("E23")) = ctrlSet05_O2("E23")
        strData(ctrlMain.IsSendCommandIndex("E24")) = ctrlSet05_O2("E24")
        strData(ctrlMain.IsSendCommandIndex("E2P")) = ctrlSet05_O2("E2P")
        strData(ctrlMain.IsSendCommandIndex("TR2")) = ctrlSet05_O2("TR2")
        '07-Á¦¾î3___________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("E31")) = ctrlSet07_O3("E31")
        strData(ctrlMain.IsSendCommandIndex("E3H")) = ctrlSet07_O3("E3H")
        strData(ctrlMain.IsSendCommandIndex("E3L")) = ctrlSet07_O3("E3L")
        strData(ctrlMain.IsSendCommandIndex("E3C")) = ctrlSet07_O3("E3C")
        strData(ctrlMain.IsSendCommandIndex("E3T")) = ctrlSet07_O3("E3T")
        strData(ctrlMain.IsSendCommandIndex("E32")) = ctrlSet07_O3("E32")
        strData(ctrlMain.IsSendCommandIndex("E33")) = ctrlSet07_O3("E33")
        strData(ctrlMain.IsSendCommandIndex("E34")) = ctrlSet07_O3("E34")
        strData(ctrlMain.IsSendCommandIndex("E3P")) = ctrlSet07_O3("E3P")
        '07-Á¦¾î4____________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("E41")) = ctrlSet07_O4("E41")
        strData(ctrlMain.IsSendCommandIndex("E4H")) = ctrlSet07_O4("E4H")
        strData(ctrlMain.IsSendCommandIndex("E4L")) = ctrlSet07_O4("E4L")
        strData(ctrlMain.IsSendCommandIndex("E4C")) = ctrlSet07_O4("E4C")
        strData(ctrlMain.IsSendCommandIndex("E4T")) = ctrlSet07_O4("E4T")
        strData(ctrlMain.IsSendCommandIndex("E42")) = ctrlSet07_O4("E42")
        strData(ctrlMain.IsSendCommandIndex("E43")) = ctrlSet07_O4("E43")
        strData(ctrlMain.IsSendCommandIndex("E44")) = ctrlSet07_O4("E44")
        strData(ctrlMain.IsSendCommandIndex("E4P")) = ctrlSet07_O4("E4P")
        '07-Á¦¾î5____________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("E51")) = ctrlSet07_O5("E51")
        strData(ctrlMain.IsSendCommandIndex("E5H")) = ctrlSet07_O5("E5H")
        strData(ctrlMain.IsSendCommandIndex("E5L")) = ctrlSet07_O5("E5L")
        strData(ctrlMain.IsSendCommandIndex("E5C")) = ctrlSet07_O5("E5C")
        strData(ctrlMain.IsSendCommandIndex("E5T")) = ctrlSet07_O5("E5T")
        strData(ctrlMain.IsSendCommandIndex("E52")) = ctrlSet07_O5("E52")
        strData(ctrlMain.IsSendCommandIndex("E53")) = ctrlSet07_O5("E53")
        strData(ctrlMain.IsSendCommandIndex("E54")) = ctrlSet07_O5("E54")
        strData(ctrlMain.IsSendCommandIndex("E5P")) = ctrlSet07_O5("E5P")
        '07-Á¦¾î6____________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("E61")) = ctrlSet07_O6("E61")
        strData(ctrlMain.IsSendCommandIndex("E6H")) = ctrlSet07_O6("E6H")
        strData(ctrlMain.IsSendCommandIndex("E6L")) = ctrlSet07_O6("E6L")
        strData(ctrlMain.IsSendCommandIndex("E6C")) = ctrlSet07_O6("E6C")
        strData(ctrlMain.IsSendCommandIndex("E6T")) = ctrlSet07_O6("E6T")
        strData(ctrlMain.IsSendCommandIndex("E62")) = ctrlSet07_O6("E62")
        strData(ctrlMain.IsSendCommandIndex("E63")) = ctrlSet07_O6("E63")
        strData(ctrlMain.IsSendCommandIndex("E64")) = ctrlSet07_O6("E64")
        strData(ctrlMain.IsSendCommandIndex("E6P")) = ctrlSet07_O6("E6P")
        '07-Á¦¾î7____________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("E71")) = ctrlSet07_O7("E71")
        strData(ctrlMain.IsSendCommandIndex("E7H")) = ctrlSet07_O7("E7H")
        strData(ctrlMain.IsSendCommandIndex("E7L")) = ctrlSet07_O7("E7L")
        strData(ctrlMain.IsSendCommandIndex("E7C")) = ctrlSet07_O7("E7C")
        strData(ctrlMain.IsSendCommandIndex("E7T")) = ctrlSet07_O7("E7T")
        strData(ctrlMain.IsSendCommandIndex("E72")) = ctrlSet07_O7("E72")
        strData(ctrlMain.IsSendCommandIndex("E73")) = ctrlSet07_O7("E73")
        strData(ctrlMain.IsSendCommandIndex("E74")) = ctrlSet07_O7("E74")
        strData(ctrlMain.IsSendCommandIndex("E7P")) = ctrlSet07_O7("E7P")

        '12-Ä«½ºÄÉµå PID Á¦¾î________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("CI1")) = ctrlSet12("CI1")
        strData(ctrlMain.IsSendCommandIndex("CM1")) = ctrlSet12("CM1")
        strData(ctrlMain.IsSendCommandIndex("CT1")) = ctrlSet12("CT1")
        strData(ctrlMain.IsSendCommandIndex("CI2")) = ctrlSet12("CI2")
        strData(ctrlMain.IsSendCommandIndex("CM2")) = ctrlSet12("CM2")
        strData(ctrlMain.IsSendCommandIndex("CT2")) = ctrlSet12("CT2")
        '13-DEV/DIF_________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("DIF")) = ctrlSet13("DIF")
        strData(ctrlMain.IsSendCommandIndex("DIP")) = ctrlSet13("DIP")
        '14-½ºÄÉÁÙ¸µ ±â´É  1_______________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("TMF")) = ctrlSet14_1("TMF")
        strData(ctrlMain.IsSendCommandIndex(" HM")) = ctrlSet14_1(" HM")
        strData(ctrlMain.IsSendCommandIndex("TSV")) = ctrlSet14_1("TSV")
        strData(ctrlMain.IsSendCommandIndex("ONT")) = ctrlSet14_1("ONT")
        strData(ctrlMain.IsSendCommandIndex("OFT")) = ctrlSet14_1("OFT")
        strData(ctrlMain.IsSendCommandIndex(" TC")) = ctrlSet14_1(" TC")
        strData(ctrlMain.IsSendCommandIndex("TIA")) = ctrlSet14_1("TIA")
        '14-½ºÄÉÁÙ¸µ ±â´É  2__________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("TM2")) = ctrlSet14_2("TM2")
        strData(ctrlMain.IsSendCommandIndex("HM2")) = ctrlSet14_2("HM2")
        strData(ctrlMain.IsSendCommandIndex("TS2")) = ctrlSet14_2("TS2")
        strData(ctrlMain.IsSendCommandIndex("ON2")) = ctrlSet14_2("ON2")
        strData(ctrlMain.IsSendCommandIndex("OF2")) = ctrlSet14_2("OF2")
        strData(ctrlMain.IsSendCommandIndex("TC2")) = ctrlSet14_2("TC2")
        strData(ctrlMain.IsSendCommandIndex("TA2")) = ctrlSet14_2("TA2")
        '14-½ºÄÉÁÙ¸µ ±â´É  3__________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("TM3")) = ctrlSet14_3("TM3")
        strData(ctrlMain.IsSendCommandIndex("HM3")) = ctrlSet14_3("HM3")
        strData(ctrlMain.IsSendCommandIndex("TS3")) = ctrlSet14_3("TS3")
        strData(ctrlMain.IsSendCommandIndex("ON3")) = ctrlSet14_3("ON3")
        strData(ctrlMain.IsSendCommandIndex("OF3")) = ctrlSet14_3("OF3")
        strData(ctrlMain.IsSendCommandIndex("TC3")) = ctrlSet14_3("TC3")
        strData(ctrlMain.IsSendCommandIndex("TA3")) = ctrlSet14_3("TA3")
        '17-´ÙÆÎ ¼øÈ¯ ¿¬»ê 1 _________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("PRT")) = ctrlSet17_1("PRT")
        strData(ctrlMain.IsSendCommandIndex("COM")) = ctrlSet17_1("COM")
        strData(ctrlMain.IsSendCommandIndex("BPS")) = ctrlSet17_1("BPS")
        strData(ctrlMain.IsSendCommandIndex("ADR")) = ctrlSet17_1("ADR")
        strData(ctrlMain.IsSendCommandIndex("AWT")) = ctrlSet17_1("AWT")
        strData(ctrlMain.IsSendCommandIndex("MOD")) = ctrlSet17_1("MOD")
        '18-Ãâ·Â»ç¿ëÀû»ê 1__________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("PAS")) = ctrlSet18_1("PAS")
        strData(ctrlMain.IsSendCommandIndex("NDS")) = ctrlSet18_1("NDS")
        ' E1D to E4D come from ctrlSet18_1, not from the control windows that answer E1H, E2H and
        ' so on. The final D is what tells them apart.
        strData(ctrlMain.IsSendCommandIndex("E1D")) = ctrlSet18_1("E1D")
        strData(ctrlMain.IsSendCommandIndex("E2D")) = ctrlSet18_1("E2D")
        strData(ctrlMain.IsSendCommandIndex("E3D")) = ctrlSet18_1("E3D")
        strData(ctrlMain.IsSendCommandIndex("E4D")) = ctrlSet18_1("E4D")
        strData(ctrlMain.IsSendCommandIndex("BLD")) = ctrlSet18_1("BLD")
        strData(ctrlMain.IsSendCommandIndex("BKU")) = ctrlSet18_1("BKU")
        strData(ctrlMain.IsSendCommandIndex("RES")) = ctrlSet18_1("RES")
        strData(ctrlMain.IsSendCommandIndex("ADL")) = ctrlSet18_1("ADL")
        strData(ctrlMain.IsSendCommandIndex("ADM")) = ctrlSet18_1("ADM")
        strData(ctrlMain.IsSendCommandIndex("ADH")) = ctrlSet18_1("ADH")
        strData(ctrlMain.IsSendCommandIndex("PVC")) = ctrlSet18_1("PVC")

        '19-Ãâ·Â________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("PR1")) = ctrlSet19("PR1")
        strData(ctrlMain.IsSendCommandIndex("PR2")) = ctrlSet19("PR2")
        strData(ctrlMain.IsSendCommandIndex("PR3")) = ctrlSet19("PR3")
        strData(ctrlMain.IsSendCommandIndex("PR4")) = ctrlSet19("PR4")
        strData(ctrlMain.IsSendCommandIndex("PR5")) = ctrlSet19("PR5")
        strData(ctrlMain.IsSendCommandIndex("PR6")) = ctrlSet19("PR6")
        strData(ctrlMain.IsSendCommandIndex("PR7")) = ctrlSet19("PR7")
        strData(ctrlMain.IsSendCommandIndex("PR8")) = ctrlSet19("PR8")
        strData(ctrlMain.IsSendCommandIndex("PR9")) = ctrlSet19("PR9")
        strData(ctrlMain.IsSendCommandIndex("PRA")) = ctrlSet19("PRA")
        strData(ctrlMain.IsSendCommandIndex("PRB")) = ctrlSet19("PRB")
        strData(ctrlMain.IsSendCommandIndex("PRC")) = ctrlSet19("PRC")
        strData(ctrlMain.IsSendCommandIndex("PRD")) = ctrlSet19("PRD")
        strData(ctrlMain.IsSendCommandIndex("PRE")) = ctrlSet19("PRE")
        strData(ctrlMain.IsSendCommandIndex("PRF")) = ctrlSet19("PRF")
        strData(ctrlMain.IsSendCommandIndex("PRG")) = ctrlSet19("PRG")
        '__________________________________________________________________________________________________
        '20-Smart_Tune
        '__________________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("B01")) = ctrlSet20("B01")
        strData(ctrlMain.IsSendCommandIndex("B02")) = ctrlSet20("B02")
        strData(ctrlMain.IsSendCommandIndex("B03")) = ctrlSet20("B03")
        strData(ctrlMain.IsSendCommandIndex("B04")) = ctrlSet20("B04")
        strData(ctrlMain.IsSendCommandIndex("B05")) = ctrlSet20("B05")
        strData(ctrlMain.IsSendCommandIndex("B06")) = ctrlSet20("B06")
        strData(ctrlMain.IsSendCommandIndex("B07")) = ctrlSet20("B07")
        strData(ctrlMain.IsSendCommandIndex("B08")) = ctrlSet20("B08")
        strData(ctrlMain.IsSendCommandIndex("B09")) = ctrlSet20("B09")
        strData(ctrlMain.IsSendCommandIndex("B10")) = ctrlSet20("B10")
        strData(ctrlMain.IsSendCommandIndex("B11")) = ctrlSet20("B11")
        strData(ctrlMain.IsSendCommandIndex("B12")) = ctrlSet20("B12")
        strData(ctrlMain.IsSendCommandIndex("B13")) = ctrlSet20("B13")
        strData(ctrlMain.IsSendCommandIndex("B14")) = ctrlSet20("B14")
        strData(ctrlMain.IsSendCommandIndex("B15")) = ctrlSet20("B15")
        strData(ctrlMain.IsSendCommandIndex("B16")) = ctrlSet20("B16")

        '23-¸ÞÅ»Äø¼Ç ¿¬°á
        strTemp = ctrlSet200Bank.BankCmd
        ' The bank values replace the Smart_Tune values only when BankCmd gives at least 16
        ' entries. When it is Nothing or shorter, all 16 Smart_Tune values stay. AndAlso keeps
        ' Length from being read on Nothing, and entries after the sixteenth are ignored.
        If strTemp IsNot Nothing AndAlso strTemp.Length >= 16 Then
            ' BankCmd entry i goes to code B(i+1): strTemp(0) to B01, through strTemp(15) to B16.
            strData(ctrlMain.IsSendCommandIndex("B01")) = strTemp(0)
            ' The bank lines pass IsSendCommandIndex the same codes as the Smart_Tune lines, so
            ' each value lands in the slot just filled by ctrlSet20 and replaces it.
            strData(ctrlMain.IsSendCommandIndex("B02")) = strTemp(1)
            strData(ctrlMain.IsSendCommandIndex("B03")) = strTemp(2)
            strData(ctrlMain.IsSendCommandIndex("B04")) = strTemp(3)
            strData(ctrlMain.IsSendCommandIndex("B05")) = strTemp(4)
            strData(ctrlMain.IsSendCommandIndex("B06")) = strTemp(5)
            strData(ctrlMain.IsSendCommandIndex("B07")) = strTemp(6)
            strData(ctrlMain.IsSendCommandIndex("B08")) = strTemp(7)
            strData(ctrlMain.IsSendCommandIndex("B09")) = strTemp(8)
            strData(ctrlMain.IsSendCommandIndex("B10")) = strTemp(9)
            ' OFFSET is 10, so this reads strTemp(10) in line with the literal indexes around it.
            ' Changing OFFSET moves only B11, and a value above 15 can throw
            ' IndexOutOfRangeException even after the length check.
            strData(ctrlMain.IsSendCommandIndex("B11")) = strTemp(OFFSET)
            ' From B12 on, the indexes are literals again, each one less than the code's number:
            ' B12 reads strTemp(11), and so on through B15, which reads strTemp(14).
            strData(ctrlMain.IsSendCommandIndex("B12")) = strTemp(11)
            strData(ctrlMain.IsSendCommandIndex("B13")) = strTemp(12)
            strData(ctrlMain.IsSendCommandIndex("B14")) = strTemp(13)
            strData(ctrlMain.IsSendCommandIndex("B15")) = strTemp(14)
            ' B16 reads strTemp(15), the highest index the length check covers, so a BankCmd with
            ' exactly 16 entries is used in full.
            strData(ctrlMain.IsSendCommandIndex("B16")) = strTemp(15)
        End If
        '__________________________________________________________________________________________________
        '24-PV ÂüÁ¶ÀÔ·Â ¹æ¹ı
        '__________________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("C/P")) = ctrlSet23("C/P")            'PV ÂüÁ¶ÀÔ·Â ¹æ¹ı(Áß¾Ó/Á÷¿­)
        strData(ctrlMain.IsSendCommandIndex("PMD")) = ctrlSet23("PMD")
        strData(ctrlMain.IsSendCommandIndex("POC")) = ctrlSet23("POC")
        strData(ctrlMain.IsSendCommandIndex("HMP")) = ctrlSet23("HMP")
        strData(ctrlMain.IsSendCommandIndex("WAI")) = ctrlSet23("WAI")
        '__________________________________________________________________________________________________
        '25-½ÇÇàÇÁ·Î±×·¥ »óÅÂÀÇ ºÎÇö
        '__________________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("SPN")) = ctrlSet24("SPN")
        strData(ctrlMain.IsSendCommandIndex("RST")) = ctrlSet24("RST")
        strData(ctrlMain.IsSendCommandIndex("EST")) = ctrlSet24("EST")
        ' " SC" is the only padded code in this block.
        strData(ctrlMain.IsSendCommandIndex(" SC")) = ctrlSet24(" SC")
        strData(ctrlMain.IsSendCommandIndex("SB1")) = ctrlSet24("SB1")
        strData(ctrlMain.IsSendCommandIndex("SS1")) = ctrlSet24("SS1")
        strData(ctrlMain.IsSendCommandIndex("ST1")) = ctrlSet24("ST1")
        strData(ctrlMain.IsSendCommandIndex("SB2")) = ctrlSet24("SB2")
        strData(ctrlMain.IsSendCommandIndex("SS2")) = ctrlSet24("SS2")
        strData(ctrlMain.IsSendCommandIndex("ST2")) = ctrlSet24("ST2")
        strData(ctrlMain.IsSendCommandIndex("SB3")) = ctrlSet24("SB3")
        strData(ctrlMain.IsSendCommandIndex("SS3")) = ctrlSet24("SS3")
        strData(ctrlMain.IsSendCommandIndex("ST3")) = ctrlSet24("ST3")
        strData(ctrlMain.IsSendCommandIndex("SB4")) = ctrlSet24("SB4")
        strData(ctrlMain.IsSendCommandIndex("SS4")) = ctrlSet24("SS4")
        strData(ctrlMain.IsSendCommandIndex("ST4")) = ctrlSet24("ST4")
        strData(ctrlMain.IsSendCommandIndex("SB5")) = ctrlSet24("SB5")
        strData(ctrlMain.IsSendCommandIndex("SS5")) = ctrlSet24("SS5")
        strData(ctrlMain.IsSendCommandIndex("ST5")) = ctrlSet24("ST5")
        strData(ctrlMain.IsSendCommandIndex("SB6")) = ctrlSet24("SB6")
        strData(ctrlMain.IsSendCommandIndex("SS6")) = ctrlSet24("SS6")
        strData(ctrlMain.IsSendCommandIndex("ST6")) = ctrlSet24("ST6")
        strData(ctrlMain.IsSendCommandIndex("SB7")) = ctrlSet24("SB7")
        strData(ctrlMain.IsSendCommandIndex("SS7")) = ctrlSet24("SS7")
        strData(ctrlMain.IsSendCommandIndex("ST7")) = ctrlSet24("ST7")
        strData(ctrlMain.IsSendCommandIndex("SB8")) = ctrlSet24("SB8")
        strData(ctrlMain.IsSendCommandIndex("SS8")) = ctrlSet24("SS8")
        strData(ctrlMain.IsSendCommandIndex("ST8")) = ctrlSet24("ST8")

        '__________________________________________________________________________________________________
        '25-½Ã°èºÐÇÒ Àû¿ë
        '__________________________________________________________________________________________________
        strData(ctrlMain.IsSendCommandIndex("BAF")) = ctrlSet25("BAF")
        strData(ctrlMain.IsSendCommandIndex("BAS")) = ctrlSet25("BAS")
        strData(ctrlMain.IsSendCommandIndex("PM1")) = ctrlSet25("PM1")
        strData(ctrlMain.IsSendCommandIndex("PM2")) = ctrlSet25("PM2")
        strData(ctrlMain.IsSendCommandIndex("PM3")) = ctrlSet25("PM3")
        strData(ctrlMain.IsSendCommandIndex("PM4")) = ctrlSet25("PM4")
        strData(ctrlMain.IsSendCommandIndex("PM5")) = ctrlSet25("PM5")
        strData(ctrlMain.IsSendCommandIndex("PM6")) = ctrlSet25("PM6")
        strData(ctrlMain.IsSendCommandIndex("PM7")) = ctrlSet25("PM7")
        ' ASC is the last value read from any window. Every write after it uses a fixed literal.
        strData(ctrlMain.IsSendCommandIndex("ASC")) = ctrlSet25("ASC")

        'Á¤Àû ÀÔ¾ç Ç×¸ñ ÃÊ±â°ª ¸ÅÇÎ
        strData(ctrlMain.IsSendCommandIndex("PV1")) = "00000"

        '°¡º¯ ÀÔ¾ç Ç×¸ñ  ÃÊ±â°ª ¸ÅÇÎ
        strData(ctrlMain.IsSendCommandIndex("001")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("002")) = String.Empty    'D2
        strData(ctrlMain.IsSendCommandIndex("003")) = String.Empty    'D4
        strData(ctrlMain.IsSendCommandIndex("004")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("005")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("006")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("007")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("008")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("009")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("010")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("011")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("012")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("013")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("014")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("015")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("016")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("017")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("018")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("019")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("020")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("021")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("022")) = String.Empty
        strData(ctrlMain.IsSendCommandIndex("023")) = String.Empty

        ' Assigning to the function name sets the return value. A new array is built on each call,
        ' so the caller can keep or change it without affecting the next call.
        IsSetData200 = strData
    End Function
#End Region

End Class
