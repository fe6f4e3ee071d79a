''' <summary>MDI子画面(gfrmMdiChild)とページボタン(mrdoFunc)のインデックス (TTM200/210)</summary>
''' <remarks>fMdiMain.GetMdiChild と mstrFunc200 の列の順番に合わせます。1 は型(Model)画面です。</remarks>
Public Enum Id As Integer
    ''' <summary>通信設定 (Set Com)</summary>
    COM_SET = 0
    PAR_01 = 2
    PAR_02 = 3
    PAR_03 = 4
    PAR_04 = 5
    PAR_05 = 6
    PAR_06 = 7
    PAR_07 = 8
    PAR_08 = 9
    PAR_09 = 10
    PAR_10 = 11
    PAR_11 = 12
    PAR_12 = 13
    PAR_13 = 14
    PAR_14 = 15
    PAR_15 = 16
    PAR_16 = 17
    PAR_17 = 18
    PAR_18 = 19
    PAR_19 = 20
    PAR_20 = 21
    ''' <summary>バンク値 (BankParameter)</summary>
    BANK_SET = 22
    ''' <summary>SEt21(PGF) プログラム機能</summary>
    PAR_21 = 23
    ''' <summary>SEt22(ProG) プログラム</summary>
    PAR_22 = 24
    ''' <summary>SEt23(ZbNK) ゾーンバンク</summary>
    PAR_23 = 25
End Enum
