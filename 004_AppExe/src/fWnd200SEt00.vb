'==========================================================================
'
'  File        : fWnd200SEt00.vb
'  Description : 200SE 基限値設定用ダイアログ
'  Update      : 2008/10/01  ～
'
'==========================================================================
Option Explicit On
Imports System.Collections.Generic


Public Class fWnd200SEt00

#Region " メンバー定数宣言 "

    '------------------------------------
    '   定数宣言
    '------------------------------------

    '-- コントロールカウンタ --
    Private Const COUNTER_TXTTYPE As Integer = 11 'Number of type controls to display
    ''' <summary>
    ''' Group sizes. Every loop over a group runs from 0 to its COUNTER - 1, so each count must
    ''' equal the length of the matching mchkFunc_ array and caption row, or loops skip controls or
    ''' index past the end. Outputs 1 and 2 share COUNTER_OUT12, and outputs 3/4, 5/6 and 7 share
    ''' COUNTER_OUT34567.
    ''' </summary>
    Private Const COUNTER_SIZE As Integer = 4
    Private Const COUNTER_COLOR As Integer = 2
    Private Const COUNTER_OUT12 As Integer = 10
    Private Const COUNTER_OUT34567 As Integer = 2
    Private Const COUNTER_AI As Integer = 1
    Private Const COUNTER_OPT As Integer = 8
    Private Const COUNTER_POWER As Integer = 2

    '-- テキストボックス --
    Private Const TXT_SIZE As Integer = 0
    ''' <summary>
    ''' Slots in mtxtType, together with TXT_SIZE above, in the order TypeEntry walks the model
    ''' fields; 0 to 10 gives the 11 of COUNTER_TXTTYPE.
    ''' </summary>
    Private Const TXT_COLOR As Integer = 1
    Private Const TXT_OUT1 As Integer = 2
    Private Const TXT_OUT2 As Integer = 3
    Private Const TXT_OUT34 As Integer = 4
    Private Const TXT_OUT56 As Integer = 5
    Private Const TXT_OUT7 As Integer = 6
    Private Const TXT_AI As Integer = 7
    Private Const TXT_OPT9 As Integer = 8
    Private Const TXT_OPT10 As Integer = 9
    Private Const TXT_POWER As Integer = 10

    '-- チェックBOX --
    Private Const CHK_SIZE204 As Integer = 0
    ''' <summary>
    ''' Checkbox indices within each group. InitControl copies each index into that control's
    ''' TabIndex, and the handlers read TabIndex back to learn which option fired, so the constant,
    ''' the array slot and the TabIndex must stay equal.
    ''' </summary>
    Private Const CHK_SIZE205 As Integer = 1
    Private Const CHK_SIZE207 As Integer = 2
    Private Const CHK_SIZE209 As Integer = 3

    Private Const CHK_COLBLACK As Integer = 0
    Private Const CHK_COLGRAY As Integer = 1

    ''' <summary>
    ''' Indices 0 to 3 are the non-analog kinds and 4 to 9 the analog kinds. The handlers test
    ''' TabIndex &gt;= CHK_OUT12_VOL0_1, and the option 9_1/9_2 rule tests the range 4 to 9, so any
    ''' new analog kind has to stay at the end.
    ''' </summary>
    Private Const CHK_OUT12_NOTHING As Integer = 0
    Private Const CHK_OUT12_RELAY As Integer = 1
    Private Const CHK_OUT12_SSR As Integer = 2
    Private Const CHK_OUT12_OPEN As Integer = 3
    Private Const CHK_OUT12_VOL0_1 As Integer = 4
    Private Const CHK_OUT12_VOL0_5 As Integer = 5
    Private Const CHK_OUT12_VOL1_5 As Integer = 6
    Private Const CHK_OUT12_VOL0_10 As Integer = 7
    Private Const CHK_OUT12_CUR4_20 As Integer = 8
    Private Const CHK_OUT12_VOL0_10MV As Integer = 9

    Private Const CHK_OUT34567_OPEN As Integer = 0
    Private Const CHK_OUT34567_RELAY As Integer = 1

    ''' <summary>
    ''' Indices 0 to 6 form one exclusive group for option 9, while CHK_OPT10 is a separate on/off
    ''' box that shares the same array and handler; the handler splits on TabIndex &lt; CHK_OPT10.
    ''' </summary>
    Private Const CHK_OPT9_1 As Integer = 0
    Private Const CHK_OPT9_2 As Integer = 1
    Private Const CHK_OPT9_3 As Integer = 2
    Private Const CHK_OPT9_4 As Integer = 3
    Private Const CHK_OPT9_5 As Integer = 4
    Private Const CHK_OPT9_6 As Integer = 5
    Private Const CHK_OPT9_7 As Integer = 6
    Private Const CHK_OPT10 As Integer = 7

    ''' <summary>
    ''' CHK_POWER_FREE writes an empty power field, the same text as having no power box checked.
    ''' </summary>
    Private Const CHK_POWER_FREE As Integer = 0
    Private Const CHK_POWER_ACDC24 As Integer = 1

#End Region 'メンバー定数宣言     

#Region " メンバー変数宣言 "

    '------------------------------------
    '   変数宣言
    '------------------------------------
    '-- チェックボックス・ラベル --
    Private mstrCaptionColor(,) As String = {{"ｹｰｽ色 黒", "ｹｰｽ色 灰"}, _
                                             {"Black", "Gray"}}
    ''' <summary>
    ''' Caption tables are indexed (language, option). Row 0 holds the Japanese texts and row 1 the
    ''' English ones, and mMemo.gintOsLanguage is used directly as the row, so it must be 0 or 1.
    ''' Columns follow the CHK_ indices of the group.
    ''' </summary>
    Private mstrCaptionOut12(,) As String = {{"無し", "ﾘﾚｰ", "SSR駆動", "ｵｰﾌﾟﾝｺﾚｸﾀ", "電圧DC0-1V", "電圧DC0-5V", "電圧DC1-5V", "電圧DC0-10V", "電流DC4-20mA", "電圧DC0-10mV"}, _
                                             {"None", "Relay", "SSR Drive", "Open collector", "0-1 VDC", "0-5 VDC", "1-5 VDC", "0-10 VDC", "4-20 mADC", "0-10 mVDC"}}      'チェックボックスの文字列格納
    Private mstrCaptionOut34567(,) As String = {{"ｵｰﾌﾟﾝｺﾚｸﾀ", "ﾘﾚｰ接点"}, _
                                                {"Open collector", "Relay contact"}}
    Private mstrCaptionAI(,) As String = {{"ﾘﾓｰﾄ入力"}, _
                                          {"Remote input"}}
    Private mstrCaptionOpt(,) As String = {{"CT1,2", "CT1,DI2", "DI1,2", "CT1,DI2,3,4", "DI1,2,3,4", "CT1,2,DI1,2", "CT1,2,DI1,2,3,4", "通信RS-485"}, _
                                           {"CT1,2", "CT1,DI2", "DI1,2", "CT1,DI2,3,4", "DI1,2,3,4", "CT1,2,DI1,2", "CT1,2,DI1,2,3,4", "RS-485"}}
    ''' <summary>
    ''' Option captions used only while size 207 is checked. The size handler swaps them in and
    ''' back, and the option handler changes the codes for 9_4 to 9_6 to match.
    ''' </summary>
    Private mstrCaptionOptTTM207(,) As String = {{"CT1,2", "CT1,DI2", "DI1,2", "CT1,2,DI3", "CT1,DI2,3", "DI1,2,3", "CT1,2,DI1,2,3,4", "通信RS-485"}, _
                                                 {"CT1,2", "CT1,DI2", "DI1,2", "CT1,2,DI3", "CT1,DI2,3", "DI1,2,3", "CT1,2,DI1,2,3,4", "RS-485"}}
    Private mstrCaptionPower(,) As String = {{"ﾌﾘｰ電源", "AC/DC24V"}, _
                                             {"100-240 VAC", "AC/DC24V"}}
    Private mstrGrpBase() As String = {"型式設定", "Model setting"}            'グループボックスキャプション
    Private mstrGrpSize() As String = {"① 大きさ", "(1) Size"}
    Private mstrGrpColor() As String = {"② ｹｰｽ色", "(2) Casing color"}
    ''' <summary>
    ''' Read by the size handler to rebuild the output 5/6 group title after its number prefix.
    ''' </summary>
    Private mstrGrpOut() As String = {"出力", "Output"}
    Private mstrGrpAI() As String = {"⑧ AI入力", "(8) AI Input"}
    Private mstrGrpOpt() As String = {"⑨ ⑩ オプション", "(9)(10) Option"}
    Private mstrGrpPower() As String = {"⑪ ２４V電源", "(11) Power voltage"}

    '-- 使用コントロール群 --
    Private mtxtType(COUNTER_TXTTYPE - 1) As TextBox            'Display TextBox Array (11)
    ''' <summary>
    ''' Filled in InitControl from the designer controls. The fixed upper bounds here must agree
    ''' with the COUNTER_ constants used by every loop.
    ''' </summary>
    Private mchkFunc_Size(3) As CheckBox       '大きさ用チェックボックス配列 
    Private mchkFunc_Color(1) As CheckBox      'カラー用チェックボックス配列 
    Private mchkFunc_Out1(9) As CheckBox       '出力１用チェックボックス配列
    Private mchkFunc_Out2(9) As CheckBox       '出力２用チェックボックス配列
    Private mchkFunc_Out34(1) As CheckBox      '出力３．４用チェックボックス配列
    Private mchkFunc_Out56(1) As CheckBox      '出力５．６用チェックボックス配列
    Private mchkFunc_Out7(1) As CheckBox       '出力７用チェックボックス配列
    Private mchkFunc_AI(0) As CheckBox         'AI入力用チェックボックス配列
    Private mchkFunc_Opt(7) As CheckBox        '付加機能用チェックボックス配列
    Private mchkFunc_Power(1) As CheckBox      '電源用チェックボックス配列

    '-- フォーム間クラス変数 --    
    Private WithEvents mctrlMain As MainControl.uMainControl    'メインフォームのコントロール
    ''' <summary>
    ''' Limit parameter object. Its default indexed member takes one limit mode per output: slot 0
    ''' for output 1 and slot 1 for output 2, with 0 for the non-analog kinds and 1 for the analog
    ''' kinds.
    ''' </summary>
    Private WithEvents mclsLimitParam As cLimitParam200                    '基限値情報管理クラス
    ''' <summary>
    ''' Receives every field's code text (ValSize, ValOut1 and so on) plus the version. Handlers and
    ''' TypeEntry dereference it without a check, so it must be set through ClsTypeParam before any
    ''' box changes.
    ''' </summary>
    Private WithEvents mclsTypeParam As cTypeParam200                      '型式情報管理クラス

    ''' <summary>
    ''' Taken from mMemo in InitControl. It is used to disable and re-enable controls around a model
    ''' read, to start a value read afterwards, and to raise key-lock changes.
    ''' </summary>
    Private WithEvents mfrmMdiMain As fMdiMain

#End Region 'メンバー変数宣言   

#Region " コンストラクタ "

    ''' <summary>
    ''' InitControl must follow InitializeComponent because it reads the designer-created controls
    ''' into the arrays and hooks their events.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()

    End Sub
    ''' <summary>
    ''' Gathers the controls into group arrays, sets TabIndex to each control's group index,
    ''' attaches one CheckedChanged handler per group and loads captions in the current language. It
    ''' then shrinks fonts for languages other than Japanese and changes the layout for the
    ''' SUBWORK_TYPE.TTM210 sub-work type. Handlers are attached with AddHandler rather than
    ''' Handles, so running this method a second time would attach every handler twice.
    ''' </summary>
    Private Sub InitControl()

        Dim clsSystemDef As New SystemDef.SystemDefWrap.cSystemDef

        '-- テキストボックス --
        mtxtType(TXT_SIZE) = txtType00
        mtxtType(TXT_COLOR) = txtType01
        mtxtType(TXT_OUT1) = txtType02
        mtxtType(TXT_OUT2) = txtType03
        mtxtType(TXT_OUT34) = txtType04
        mtxtType(TXT_OUT56) = txtType05
        mtxtType(TXT_OUT7) = txtType06
        mtxtType(TXT_AI) = txtType07
        mtxtType(TXT_OPT9) = txtType08
        mtxtType(TXT_OPT10) = txtType09
        mtxtType(TXT_POWER) = txtType10

        Dim intCnt As Integer
        For intCnt = 0 To COUNTER_TXTTYPE - 1
            ' Text box TabIndex follows its TXT_ slot. Only checkbox TabIndex values are read back
            ' by the handlers.
            mtxtType(intCnt).TabIndex = CShort(intCnt)
            mtxtType(intCnt).Text = ""
        Next

        '-- チェックボックス --

        'サイズ
        mchkFunc_Size(CHK_SIZE204) = chkSize204
        mchkFunc_Size(CHK_SIZE205) = chkSize205
        mchkFunc_Size(CHK_SIZE207) = chkSize207
        mchkFunc_Size(CHK_SIZE209) = chkSize209

        ' Size captions are not set here, so the boxes keep their designer texts. Setting TabIndex
        ' to the group index is what lets the size handler identify the box.
        For intCnt = 0 To COUNTER_SIZE - 1
            AddHandler mchkFunc_Size(intCnt).CheckedChanged, AddressOf mchkFunc_Size_CheckedChanged
            mchkFunc_Size(intCnt).TabIndex = CShort(intCnt)
        Next

        'Color
        mchkFunc_Color(CHK_COLBLACK) = chkColorBlack
        mchkFunc_Color(CHK_COLGRAY) = chkColorGray

        For intCnt = 0 To COUNTER_COLOR - 1
            AddHandler mchkFunc_Color(intCnt).CheckedChanged, AddressOf mchkFunc_Color_CheckedChanged
            ' Each caption goes through ConvNarrow before display. The row is taken from the
            ' language setting.
            mchkFunc_Color(intCnt).Text = clsSystemDef.ConvNarrow(mstrCaptionColor(mMemo.gintOsLanguage, intCnt))
            mchkFunc_Color(intCnt).TabIndex = CShort(intCnt)
        Next

        '-- 出力 --
        '出力１  0 1 5(ニュートラル)
        '        0 1 5 10 mV 4-20mA (アナログ)
        mchkFunc_Out1(CHK_OUT12_NOTHING) = chkOut1_No
        mchkFunc_Out1(CHK_OUT12_RELAY) = chkOut1_Relay
        mchkFunc_Out1(CHK_OUT12_SSR) = chkOut1_SSR
        mchkFunc_Out1(CHK_OUT12_OPEN) = chkOut1_Open
        mchkFunc_Out1(CHK_OUT12_VOL0_1) = chkOut1_Vol01
        mchkFunc_Out1(CHK_OUT12_VOL0_5) = chkOut1_Vol05
        mchkFunc_Out1(CHK_OUT12_VOL1_5) = chkOut1_Vol15
        mchkFunc_Out1(CHK_OUT12_VOL0_10) = chkOut1_Vol010
        mchkFunc_Out1(CHK_OUT12_CUR4_20) = chkOut1_Cur420
        mchkFunc_Out1(CHK_OUT12_VOL0_10MV) = chkOut1_Vol010mv

        mchkFunc_Out2(CHK_OUT12_NOTHING) = chkOut2_No
        mchkFunc_Out2(CHK_OUT12_RELAY) = chkOut2_Relay
        mchkFunc_Out2(CHK_OUT12_SSR) = chkOut2_SSR
        mchkFunc_Out2(CHK_OUT12_OPEN) = chkOut2_Open
        mchkFunc_Out2(CHK_OUT12_VOL0_1) = chkOut2_Vol01
        mchkFunc_Out2(CHK_OUT12_VOL0_5) = chkOut2_Vol05
        mchkFunc_Out2(CHK_OUT12_VOL1_5) = chkOut2_Vol15
        mchkFunc_Out2(CHK_OUT12_VOL0_10) = chkOut2_Vol010
        mchkFunc_Out2(CHK_OUT12_CUR4_20) = chkOut2_Cur420
        mchkFunc_Out2(CHK_OUT12_VOL0_10MV) = chkOut2_Vol010mv

        ' Outputs 1 and 2 share one caption table and one index set, so both arrays are wired in
        ' one loop and get identical TabIndex values 0 to 9.
        For intCnt = 0 To COUNTER_OUT12 - 1
            AddHandler mchkFunc_Out1(intCnt).CheckedChanged _
                       , AddressOf mchkFunc_Out1_CheckedChanged
            AddHandler mchkFunc_Out2(intCnt).CheckedChanged _
                       , AddressOf mchkFunc_Out2_CheckedChanged

            mchkFunc_Out1(intCnt).Text _
                            = clsSystemDef.ConvNarrow(mstrCaptionOut12(mMemo.gintOsLanguage, intCnt))
            mchkFunc_Out2(intCnt).Text _
                            = clsSystemDef.ConvNarrow(mstrCaptionOut12(mMemo.gintOsLanguage, intCnt))

            mchkFunc_Out1(intCnt).TabIndex = CShort(intCnt)
            mchkFunc_Out2(intCnt).TabIndex = CShort(intCnt)

        Next

        '出力３．４
        mchkFunc_Out34(CHK_OUT34567_OPEN) = chkOut34_Open
        mchkFunc_Out34(CHK_OUT34567_RELAY) = chkOut34_Relay

        '出力５．６
        mchkFunc_Out56(CHK_OUT34567_OPEN) = chkOut56_Open
        mchkFunc_Out56(CHK_OUT34567_RELAY) = chkOut56_Relay

        '出力７
        mchkFunc_Out7(CHK_OUT34567_OPEN) = chkOut7_Open
        mchkFunc_Out7(CHK_OUT34567_RELAY) = chkOut7_Relay

        ' Outputs 3/4, 5/6 and 7 all use the Open/Relay pair, so they share the caption row and
        ' get TabIndex 0 and 1.
        For intCnt = 0 To COUNTER_OUT34567 - 1
            AddHandler mchkFunc_Out34(intCnt).CheckedChanged _
                       , AddressOf mchkFunc_Out34_CheckedChanged
            AddHandler mchkFunc_Out56(intCnt).CheckedChanged _
                       , AddressOf mchkFunc_Out56_CheckedChanged
            AddHandler mchkFunc_Out7(intCnt).CheckedChanged _
                       , AddressOf mchkFunc_Out7_CheckedChanged

            mchkFunc_Out34(intCnt).Text _
                            = clsSystemDef.ConvNarrow(mstrCaptionOut34567(mMemo.gintOsLanguage, intCnt))
            mchkFunc_Out56(intCnt).Text _
                            = clsSystemDef.ConvNarrow(mstrCaptionOut34567(mMemo.gintOsLanguage, intCnt))
            mchkFunc_Out7(intCnt).Text _
                            = clsSystemDef.ConvNarrow(mstrCaptionOut34567(mMemo.gintOsLanguage, intCnt))

            mchkFunc_Out34(intCnt).TabIndex = CShort(intCnt)
            mchkFunc_Out56(intCnt).TabIndex = CShort(intCnt)
            mchkFunc_Out7(intCnt).TabIndex = CShort(intCnt)

        Next

        '-- ⑧AI入力 --
        mchkFunc_AI(0) = chkAI

        ' A one-box group; it still goes through the same loop as the other groups so the handler
        ' pattern stays the same.
        For intCnt = 0 To COUNTER_AI - 1
            AddHandler mchkFunc_AI(intCnt).CheckedChanged _
                       , AddressOf mchkFunc_AI_CheckedChanged

            mchkFunc_AI(intCnt).Text _
                            = clsSystemDef.ConvNarrow(mstrCaptionAI(mMemo.gintOsLanguage, intCnt))
            mchkFunc_AI(intCnt).TabIndex = CShort(intCnt)
        Next

        '-- オプション --
        '９
        mchkFunc_Opt(CHK_OPT9_1) = chkOpt9_1
        mchkFunc_Opt(CHK_OPT9_2) = chkOpt9_2
        mchkFunc_Opt(CHK_OPT9_3) = chkOpt9_3
        mchkFunc_Opt(CHK_OPT9_4) = chkOpt9_4
        mchkFunc_Opt(CHK_OPT9_5) = chkOpt9_5
        mchkFunc_Opt(CHK_OPT9_6) = chkOpt9_6
        mchkFunc_Opt(CHK_OPT9_7) = chkOpt9_7
        '１０
        mchkFunc_Opt(CHK_OPT10) = chkOpt10

        ' Option 9 and option 10 boxes share this loop and handler. The default caption table is
        ' loaded here, and the size handler swaps in the 207 table when needed.
        For intCnt = 0 To COUNTER_OPT - 1
            AddHandler mchkFunc_Opt(intCnt).CheckedChanged _
                       , AddressOf mchkFunc_Opt_CheckedChanged

            mchkFunc_Opt(intCnt).Text _
                            = clsSystemDef.ConvNarrow(mstrCaptionOpt(mMemo.gintOsLanguage, intCnt))
            mchkFunc_Opt(intCnt).TabIndex = CShort(intCnt)
        Next

        '-- 電源 --
        'ﾌﾘｰ電源
        'AC/DC24V
        mchkFunc_Power(CHK_POWER_FREE) = chkPower_Free
        mchkFunc_Power(CHK_POWER_ACDC24) = chkPower_ADDC24

        For intCnt = 0 To COUNTER_POWER - 1
            AddHandler mchkFunc_Power(intCnt).CheckedChanged _
                       , AddressOf mchkFunc_Power_CheckedChanged

            mchkFunc_Power(intCnt).Text _
                            = clsSystemDef.ConvNarrow(mstrCaptionPower(mMemo.gintOsLanguage, intCnt))
            mchkFunc_Power(intCnt).TabIndex = CShort(intCnt)
        Next

        For intCnt = TXT_SIZE To COUNTER_TXTTYPE - 1
            mtxtType(intCnt).Text = ""
        Next

        '2007-04-17
        If mMemo.gintOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then

            'Exchange font size of label
            Dim chkBargetFncList As New List(Of CheckBox)
            ' The new size is one point smaller than chkOut1_No's font, read once before the loop,
            ' so every group checkbox ends up the same size and keeps its own font family.
            Dim fltFontSize As Single = chkOut1_No.Font.Size - 1

            chkBargetFncList.AddRange(mchkFunc_Size)
            chkBargetFncList.AddRange(mchkFunc_Color)
            chkBargetFncList.AddRange(mchkFunc_Out1)
            chkBargetFncList.AddRange(mchkFunc_Out2)
            chkBargetFncList.AddRange(mchkFunc_Out34)
            chkBargetFncList.AddRange(mchkFunc_Out56)
            chkBargetFncList.AddRange(mchkFunc_Out7)
            chkBargetFncList.AddRange(mchkFunc_AI)
            chkBargetFncList.AddRange(mchkFunc_Opt)
            chkBargetFncList.AddRange(mchkFunc_Power)

            For Each chkTarget As CheckBox In chkBargetFncList
                chkTarget.Font = New Font(chkTarget.Font.FontFamily, fltFontSize)
            Next

        End If


        'Initialize form instant
        mfrmMdiMain = mMemo.gfrmMdiMain

        'For TTM-21
        If mMemo.gintSubWorkType = SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM210 Then
            ' For the SUBWORK_TYPE.TTM210 sub-work type the color column is hidden (title, text
            ' box, label and group), and every column to its right is shifted left to close the
            ' gap.
            lblTitle2.Visible = False
            txtType01.Visible = False
            Label2.Visible = False
            grpColor.Visible = False

            ' One fixed horizontal shift applied to every control below; using the same value for
            ' all of them keeps their spacing.
            Dim intTabCnt As Object = -57
            lblTitle3.Left += intTabCnt
            lblTitle4.Left += intTabCnt
            lblTitle5.Left += intTabCnt
            lblTitle6.Left += intTabCnt
            lblTitle7.Left += intTabCnt
            lblTitle8.Left += intTabCnt
            lblTitle9.Left += intTabCnt
            lblTitle10.Left += intTabCnt
            lblTitle11.Left += intTabCnt

            Label3.Left += intTabCnt
            Label4.Left += intTabCnt


            txtType02.Left += intTabCnt
            txtType03.Left += intTabCnt

            txtType04.Left += intTabCnt
            txtType05.Left += intTabCnt
            txtType06.Left += intTabCnt
            txtType07.Left += intTabCnt
            txtType08.Left += intTabCnt
            txtType09.Left += intTabCnt
            txtType10.Left += intTabCnt

            lblTitle.Text = "TTM-21"

            ' With item 2 gone, every later item number drops by one: circled digits in Japanese,
            ' parenthesised numbers otherwise. Replace changes a caption only if the designer text
            ' contains that exact marker.
            If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                lblTitle3.Text = lblTitle3.Text.Replace("③", "②")
                lblTitle4.Text = lblTitle4.Text.Replace("④", "③")
                lblTitle5.Text = lblTitle5.Text.Replace("⑤", "④")
                lblTitle6.Text = lblTitle6.Text.Replace("⑥", "⑤")
                lblTitle7.Text = lblTitle7.Text.Replace("⑦", "⑥")
                lblTitle8.Text = lblTitle8.Text.Replace("⑧", "⑦")
                lblTitle9.Text = lblTitle9.Text.Replace("⑨", "⑧")
                lblTitle10.Text = lblTitle10.Text.Replace("⑩", "⑨")
                lblTitle11.Text = lblTitle11.Text.Replace("⑪", "⑩")

                grpOut1.Text = grpOut1.Text.Replace("③", "②")
                grpOut2.Text = grpOut2.Text.Replace("④", "③")
                grpOut34.Text = grpOut34.Text.Replace("⑤", "④")
                grpOut56.Text = grpOut56.Text.Replace("⑥", "⑤")
                grpOut7.Text = grpOut7.Text.Replace("⑦", "⑥")
                grpAI.Text = grpAI.Text.Replace("⑧", "⑦")
                ' grpOpt carries two numbers, so it needs two replacements, and the order matters.
                ' ⑨ becomes ⑧ first and then ⑩ becomes ⑨. Done the other way round, the new ⑨
                ' would then become ⑧ and both numbers would read ⑧.
                grpOpt.Text = grpOpt.Text.Replace("⑨", "⑧")
                grpOpt.Text = grpOpt.Text.Replace("⑩", "⑨")
                grpPower.Text = grpPower.Text.Replace("⑪", "⑩")
            Else
                lblTitle3.Text = lblTitle3.Text.Replace("(3)", "(2)")
                lblTitle4.Text = lblTitle4.Text.Replace("(4)", "(3)")
                lblTitle5.Text = lblTitle5.Text.Replace("(5)", "(4)")
                lblTitle6.Text = lblTitle6.Text.Replace("(6)", "(5)")
                lblTitle7.Text = lblTitle7.Text.Replace("(7)", "(6)")
                lblTitle8.Text = lblTitle8.Text.Replace("(8)", "(7)")
                lblTitle9.Text = lblTitle9.Text.Replace("(9)", "(8)")
                lblTitle10.Text = lblTitle10.Text.Replace("(10)", "(9)")
                lblTitle11.Text = lblTitle11.Text.Replace("(11)", "(10)")

                grpOut1.Text = grpOut1.Text.Replace("(3)", "(2)")
                grpOut2.Text = grpOut2.Text.Replace("(4)", "(3)")
                grpOut34.Text = grpOut34.Text.Replace("(5)", "(4)")
                grpOut56.Text = grpOut56.Text.Replace("(6)", "(5)")
                grpOut7.Text = grpOut7.Text.Replace("(7)", "(6)")
                grpAI.Text = grpAI.Text.Replace("(8)", "(7)")
                ' Same ordering as the Japanese branch: "(9)" becomes "(8)" before "(10)" becomes
                ' "(9)", so the second step's output is not replaced again.
                grpOpt.Text = grpOpt.Text.Replace("(9)", "(8)")
                grpOpt.Text = grpOpt.Text.Replace("(10)", "(9)")
                grpPower.Text = grpPower.Text.Replace("(11)", "(10)")
            End If
        End If

    End Sub

#End Region 'コンストラクタ      

#Region " デフォルト表示に戻す "

    ''' <summary>
    ''' Unchecks every group in turn; each change fires the group's handler, which clears that field
    ''' and pushes it to mclsTypeParam (and for outputs 1 and 2 resets the limit slot to 0).
    ''' Unchecking a size also re-enables everything that size had disabled. CheckedChanged fires
    ''' only on a change, so groups with nothing checked run no handler. The direct writes at the
    ''' end make sure every field in mclsTypeParam ends up empty anyway.
    ''' </summary>
    Public Sub InitDisplay()

        Dim intCtr As Integer


        For intCtr = CHK_SIZE204 To COUNTER_SIZE - 1
            mchkFunc_Size(intCtr).Checked = False
        Next

        For intCtr = CHK_COLBLACK To COUNTER_COLOR - 1
            mchkFunc_Color(intCtr).Checked = False
        Next

        For intCtr = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
            mchkFunc_Out1(intCtr).Checked = False
            mchkFunc_Out2(intCtr).Checked = False
        Next

        For intCtr = CHK_OUT34567_OPEN To COUNTER_OUT34567 - 1
            mchkFunc_Out34(intCtr).Checked = False
            mchkFunc_Out56(intCtr).Checked = False
            mchkFunc_Out7(intCtr).Checked = False
        Next

        For intCtr = 0 To COUNTER_AI - 1
            mchkFunc_AI(intCtr).Checked = False
        Next

        For intCtr = CHK_OPT9_1 To COUNTER_OPT - 1
            mchkFunc_Opt(intCtr).Checked = False
        Next

        For intCtr = CHK_POWER_FREE To COUNTER_POWER - 1
            mchkFunc_Power(intCtr).Checked = False
        Next

        For intCtr = TXT_SIZE To COUNTER_TXTTYPE - 1
            mtxtType(intCtr).Text = ""
        Next

        ' These writes cover fields whose handler never ran because nothing in that group was
        ' checked.
        mclsTypeParam.ValSize = mtxtType(TXT_SIZE).Text
        mclsTypeParam.ValColor = mtxtType(TXT_COLOR).Text
        mclsTypeParam.ValOut1 = mtxtType(TXT_OUT1).Text
        mclsTypeParam.ValOut2 = mtxtType(TXT_OUT2).Text
        mclsTypeParam.ValOut34 = mtxtType(TXT_OUT34).Text
        mclsTypeParam.ValOut56 = mtxtType(TXT_OUT56).Text
        mclsTypeParam.ValOut7 = mtxtType(TXT_OUT7).Text
        mclsTypeParam.ValAI = mtxtType(TXT_AI).Text
        mclsTypeParam.ValOpt9 = mtxtType(TXT_OPT9).Text
        mclsTypeParam.ValOpt10 = mtxtType(TXT_OPT10).Text
        mclsTypeParam.ValPower = mtxtType(TXT_POWER).Text

    End Sub

#End Region 'デフォルト表示に戻す

#Region " プロパティ "

    '2007-04-06追加
    Public WriteOnly Property CtrlMain() As MainControl.uMainControl
        Set(ByVal Value As MainControl.uMainControl)
            ' Setting the main control also hooks its OnReadTypeComplete and
            ' OnReadTypeCompleteToFile events through WithEvents. btnRead calls into it, so it
            ' must be set before a read.
            mctrlMain = Value
        End Set
    End Property

    Public WriteOnly Property ClsLimitParam() As cLimitParam200
        Set(ByVal Value As cLimitParam200)
            ' Needed by the output 1 and 2 handlers, which write limit modes into it.
            mclsLimitParam = Value
        End Set
    End Property

    Public WriteOnly Property ClsTypeParam() As cTypeParam200
        Set(ByVal Value As cTypeParam200)
            ' Needed by every checkbox handler, InitDisplay, btnClear and TypeEntry, all of which
            ' write into it directly.
            mclsTypeParam = Value
        End Set
    End Property

    ''' <summary>
    ''' Mirrors chkAutoRead. When true, a finished model read is followed by a value read on the
    ''' main form.
    ''' </summary>
    Public Property AutoRead() As Boolean
        Get
            Return chkAutoRead.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkAutoRead.Checked = Value
        End Set
    End Property

#End Region

#Region " チェックボックスクリック "

    ''' <summary>
    ''' Handles every size box. Choosing a size starts the model over: all text boxes are cleared,
    ''' every other group is unchecked (each running its own handler), the options this size rules
    ''' out are disabled and the size digit is written. When sizes are switched, the same handler
    ''' also runs nested for the box being unchecked. That inner run does a full reset with Checked
    ''' false, and the outer run then applies the new size, so the new size's settings are what
    ''' remain.
    ''' </summary>
    Private Sub mchkFunc_Size_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim clsSystemDef As New SystemDef.SystemDefWrap.cSystemDef
        Dim chkTarget As CheckBox = DirectCast(sender, CheckBox)

        Dim intCnt As Integer
        ' Clears every field first, so a new size never keeps codes chosen under the previous one.
        For intCnt = TXT_SIZE To COUNTER_TXTTYPE - 1
            mtxtType(intCnt).Text = ""
        Next

        If chkTarget.Checked = True Then

            '他のチェックを解除
            For intCnt = CHK_SIZE204 To COUNTER_SIZE - 1
                ' TabIndex stands for the group index here. Unchecking the other box re-enters
                ' this handler for it before the loop continues.
                If (intCnt <> chkTarget.TabIndex) And (mchkFunc_Size(intCnt).Checked = True) Then
                    mchkFunc_Size(intCnt).Checked = False
                    mchkFunc_Size(intCnt).BackColor = SystemColors.ControlLight
                End If
            Next

        End If

        ' Colors are reset on each size change. For any checked size other than 204, black is
        ' forced and both color boxes are locked, so the color handler writes Q. For example,
        ' choosing 207 leaves Black checked and disabled with Q in the color field. For 204, or
        ' with no size checked, both colors stay unchecked and selectable.
        For intCnt = CHK_COLBLACK To COUNTER_COLOR - 1
            mchkFunc_Color(intCnt).Checked = False
        Next

        If chkTarget.TabIndex <> CHK_SIZE204 And chkTarget.Checked = True Then

            mchkFunc_Color(CHK_COLBLACK).Checked = True

            For intCnt = CHK_COLBLACK To COUNTER_COLOR - 1
                mchkFunc_Color(intCnt).Enabled = False
            Next

        Else

            mchkFunc_Color(CHK_COLBLACK).Checked = False

            For intCnt = CHK_COLBLACK To COUNTER_COLOR - 1
                mchkFunc_Color(intCnt).Enabled = True
            Next

        End If

        ' Each uncheck fires that group's handler, which clears its text and parameter value and
        ' re-applies the option 9_1/9_2 rule.
        For intCnt = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
            mchkFunc_Out1(intCnt).Checked = False
            mchkFunc_Out2(intCnt).Checked = False
        Next

        For intCnt = CHK_OUT34567_OPEN To COUNTER_OUT34567 - 1
            mchkFunc_Out34(intCnt).Checked = False
            mchkFunc_Out56(intCnt).Checked = False
            mchkFunc_Out7(intCnt).Checked = False
        Next

        For intCnt = 0 To COUNTER_AI - 1
            mchkFunc_AI(intCnt).Checked = False
        Next

        For intCnt = CHK_OPT9_1 To COUNTER_OPT - 1
            mchkFunc_Opt(intCnt).Checked = False
        Next

        For intCnt = CHK_POWER_FREE To COUNTER_POWER - 1
            mchkFunc_Power(intCnt).Checked = False
        Next

        ' Re-enables everything any size may have disabled before the current size's limits are
        ' applied. Without this step, switching from 204 to another size would leave outputs 5/6
        ' and 7, options 9_4 to 9_7 and AI locked.
        For intCnt = CHK_OUT34567_OPEN To COUNTER_OUT34567 - 1
            mchkFunc_Out56(intCnt).Enabled = True
            mchkFunc_Out7(intCnt).Enabled = True
        Next

        For intCnt = CHK_OPT9_1 To COUNTER_OPT - 1
            mchkFunc_Opt(intCnt).Enabled = True
        Next

        For intCnt = 0 To COUNTER_AI - 1
            mchkFunc_AI(intCnt).Enabled = True
        Next

        ' Size 204 rules out outputs 5/6 and 7, options 9_4 to 9_7 (indices 3 to 6) and the AI
        ' input. Options 9_1 to 9_3 and option 10 remain usable.
        If chkTarget.TabIndex = CHK_SIZE204 And chkTarget.Checked = True Then

            For intCnt = CHK_OUT34567_OPEN To COUNTER_OUT34567 - 1
                mchkFunc_Out56(intCnt).Enabled = False
                mchkFunc_Out7(intCnt).Enabled = False
            Next

            For intCnt = CHK_OPT9_4 To CHK_OPT9_7
                mchkFunc_Opt(intCnt).Enabled = False
            Next

            For intCnt = 0 To COUNTER_AI - 1
                mchkFunc_AI(intCnt).Enabled = False
            Next

        End If

        ' Size 207 rules out option 9_7, swaps in the 207 option captions and titles the output
        ' 5/6 group as output 5 only. Every other case, including the nested run for an unchecked
        ' box, restores the default captions and the 5/6 title. The number prefix is ⑥ or (6),
        ' lowered to ⑤ or (5) for SUBWORK_TYPE.TTM210 to match the renumbering in InitControl.
        If chkTarget.TabIndex = CHK_SIZE207 And chkTarget.Checked = True Then

            mchkFunc_Opt(CHK_OPT9_7).Enabled = False

            For intCnt = 0 To COUNTER_OPT - 1
                mchkFunc_Opt(intCnt).Text = clsSystemDef.ConvNarrow(mstrCaptionOptTTM207(mMemo.gintOsLanguage, intCnt))
            Next

            If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                ' In Japanese the group word is passed through ConvNarrow and the suffix digits
                ' stay full-width; the English string is used without conversion.
                grpOut56.Text = "⑥" & clsSystemDef.ConvNarrow(mstrGrpOut(mMemo.gintOsLanguage)) & "５"
                If mMemo.gintSubWorkType = SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM210 Then grpOut56.Text = grpOut56.Text.Replace("⑥", "⑤")
            Else
                grpOut56.Text = "(6)" & mstrGrpOut(mMemo.gintOsLanguage) & "5"
                If mMemo.gintSubWorkType = SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM210 Then grpOut56.Text = grpOut56.Text.Replace("(6)", "(5)")
            End If

        Else
            For intCnt = 0 To COUNTER_OPT - 1
                mchkFunc_Opt(intCnt).Text = clsSystemDef.ConvNarrow(mstrCaptionOpt(mMemo.gintOsLanguage, intCnt))
            Next

            If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                grpOut56.Text = "⑥" & clsSystemDef.ConvNarrow(mstrGrpOut(mMemo.gintOsLanguage)) & "５・６"
                If mMemo.gintSubWorkType = SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM210 Then grpOut56.Text = grpOut56.Text.Replace("⑥", "⑤")
            Else
                grpOut56.Text = "(6)" & mstrGrpOut(mMemo.gintOsLanguage) & "5,6"
                If mMemo.gintSubWorkType = SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM210 Then grpOut56.Text = grpOut56.Text.Replace("(6)", "(5)")
            End If
        End If

        ' The checked box is highlighted yellow and its digit written: 204 gives 4, 205 gives 5,
        ' 207 gives 7 and 209 gives 9. Other handlers and TypeEntry compare TXT_SIZE with "7" to
        ' apply the 207 rules, so this text box is part of the form's state as well as its
        ' display.
        If chkTarget.Checked = True Then

            chkTarget.BackColor = Color.Yellow

            Select Case chkTarget.TabIndex
                Case CHK_SIZE204
                    mtxtType(TXT_SIZE).Text = "4"

                Case CHK_SIZE205
                    mtxtType(TXT_SIZE).Text = "5"

                Case CHK_SIZE207
                    mtxtType(TXT_SIZE).Text = "7"

                Case CHK_SIZE209
                    mtxtType(TXT_SIZE).Text = "9"

                Case Else

            End Select

        Else
            ' Unchecking clears only the size text here, because the other fields were already
            ' cleared at the top.
            chkTarget.BackColor = SystemColors.ControlLight
            mtxtType(TXT_SIZE).Text = ""
        End If

        ' Only the size is pushed here. The other fields reached mclsTypeParam through their own
        ' handlers while they were being unchecked above.
        mclsTypeParam.ValSize = mtxtType(TXT_SIZE).Text

    End Sub

    ''' <summary>
    ''' Handles both color boxes as a radio pair. Checking one unchecks the other, which re-enters
    ''' this handler for it, and writes Q for black or X for gray; unchecking clears the field. The
    ''' value is pushed on every call, so during a switch the parameter briefly receives an empty
    ''' value from the nested call before the outer call writes the new letter.
    ''' </summary>
    Private Sub mchkFunc_Color_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim chkTarget As CheckBox = DirectCast(sender, CheckBox)

        If chkTarget.Checked = True Then
            Dim intCnt As Integer
            For intCnt = CHK_COLBLACK To COUNTER_COLOR - 1  '2007-04-11
                If (intCnt <> chkTarget.TabIndex) And (mchkFunc_Color(intCnt).Checked = True) Then
                    mchkFunc_Color(intCnt).Checked = False
                    mchkFunc_Color(intCnt).BackColor = SystemColors.ControlLight
                End If
            Next
            chkTarget.BackColor = Color.Yellow
            Select Case chkTarget.TabIndex
                Case CHK_COLBLACK
                    mtxtType(TXT_COLOR).Text = "Q"

                Case CHK_COLGRAY
                    mtxtType(TXT_COLOR).Text = "X"

                Case Else

            End Select
        Else
            chkTarget.BackColor = SystemColors.ControlLight
            mtxtType(TXT_COLOR).Text = ""
        End If

        mclsTypeParam.ValColor = mtxtType(TXT_COLOR).Text

    End Sub

    ''' <summary>
    ''' Handles output 1. Checking a kind makes the group exclusive, writes its letter, sets limit
    ''' slot 0 to 0 for None, Relay, SSR or Open and to 1 for the six analog kinds, and re-checks
    ''' whether options 9_1 and 9_2 may be chosen. The rule is that when outputs 1 and 2 are both
    ''' analog and outputs 3/4, 5/6 and 7 are all empty, those two options are unchecked and
    ''' disabled; a non-analog output 1 enables them again.
    ''' </summary>
    Private Sub mchkFunc_Out1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim chkTarget As CheckBox = DirectCast(sender, CheckBox)
        Dim blnCheckAll As Boolean
        Dim intLimitMode As Integer

        If chkTarget.Checked = True Then

            Dim intCnt As Integer

            '他のチェックを解除
            For intCnt = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
                If (intCnt <> chkTarget.TabIndex) And (mchkFunc_Out1(intCnt).Checked = True) Then
                    mchkFunc_Out1(intCnt).Checked = False
                    mchkFunc_Out1(intCnt).BackColor = SystemColors.ControlLight
                End If
            Next

            chkTarget.BackColor = Color.Yellow

            'Ver.13
            Select Case chkTarget.TabIndex
                Case CHK_OUT12_NOTHING
                    mtxtType(TXT_OUT1).Text = "N"
                    intLimitMode = 0
                Case CHK_OUT12_RELAY
                    mtxtType(TXT_OUT1).Text = "R"
                    intLimitMode = 0
                Case CHK_OUT12_SSR
                    mtxtType(TXT_OUT1).Text = "P"
                    intLimitMode = 0
                Case CHK_OUT12_OPEN
                    mtxtType(TXT_OUT1).Text = "A"
                    intLimitMode = 0

                Case CHK_OUT12_VOL0_1
                    mtxtType(TXT_OUT1).Text = "K"
                    intLimitMode = 1
                Case CHK_OUT12_VOL0_5
                    mtxtType(TXT_OUT1).Text = "J"
                    intLimitMode = 1
                Case CHK_OUT12_VOL1_5
                    intLimitMode = 1
                    mtxtType(TXT_OUT1).Text = "F"
                Case CHK_OUT12_VOL0_10
                    intLimitMode = 1
                    mtxtType(TXT_OUT1).Text = "G"
                Case CHK_OUT12_CUR4_20
                    intLimitMode = 1
                    mtxtType(TXT_OUT1).Text = "I"
                Case CHK_OUT12_VOL0_10MV
                    intLimitMode = 1
                    mtxtType(TXT_OUT1).Text = "H"
                    intLimitMode = 1

                Case Else
                    intLimitMode = 0
            End Select

            mclsLimitParam(0) = intLimitMode
            mclsTypeParam.ValOut1 = mtxtType(TXT_OUT1).Text

            ' Analog kinds sit at indices 4 to 9, so this test is true for exactly those six.
            If chkTarget.TabIndex >= CHK_OUT12_VOL0_1 Then

                ' Finds the checked output 2 box. Exit For leaves intCnt at its index; when none
                ' is checked the loop finishes with intCnt = COUNTER_OUT12 (10), which fails the
                ' <= 9 test below.
                For intCnt = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
                    If (mchkFunc_Out2(intCnt).Checked = True) Then Exit For
                Next

                ' For example, output 1 = 4-20 mA (index 8) with output 2 = 0-5 V (index 5) and no
                ' other output disables 9_1 and 9_2. With output 2 = Relay (index 1) instead, the
                ' test fails and the two options keep their current state.
                If (intCnt >= CHK_OUT12_VOL0_1 And intCnt <= COUNTER_OUT12 - 1) And _
                        mtxtType(TXT_OUT34).Text = "" And mtxtType(TXT_OUT56).Text = "" _
                        And mtxtType(TXT_OUT7).Text = "" Then
                    mchkFunc_Opt(CHK_OPT9_1).Checked = False
                    mchkFunc_Opt(CHK_OPT9_2).Checked = False

                    mchkFunc_Opt(CHK_OPT9_1).Enabled = False
                    mchkFunc_Opt(CHK_OPT9_2).Enabled = False

                End If

            Else
                mchkFunc_Opt(CHK_OPT9_1).Enabled = True
                mchkFunc_Opt(CHK_OPT9_2).Enabled = True

            End If

        Else
            ' Unchecking output 1 removes the both-analog condition, so options 9_1 and 9_2 are
            ' re-enabled here.
            chkTarget.BackColor = SystemColors.ControlLight
            mtxtType(TXT_OUT1).Text = ""

            mchkFunc_Opt(CHK_OPT9_1).Enabled = True
            mchkFunc_Opt(CHK_OPT9_2).Enabled = True

        End If

        ' Runs for both checking and unchecking. When no output 1 box is left checked, limit slot
        ' 0 returns to 0 and the empty text is pushed. During a switch, the nested unchecking call
        ' already sees the new box checked and skips this, so the slot is not reset in between.
        blnCheckAll = True
        For i As Integer = 0 To mchkFunc_Out1.Length - 1
            If mchkFunc_Out1(i).Checked Then
                blnCheckAll = False
                Exit For
            End If
        Next

        If blnCheckAll Then
            mclsLimitParam(0) = 0
            mclsTypeParam.ValOut1 = mtxtType(TXT_OUT1).Text
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the output 1 handler for output 2, using limit slot 1 and testing output 1 for the
    ''' both-analog rule. The empty-group check sits only in the unchecking branch, which gives the
    ''' same result because a checked target always leaves the group non-empty.
    ''' </summary>
    Private Sub mchkFunc_Out2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim chkTarget As CheckBox = DirectCast(sender, CheckBox)

        If chkTarget.Checked = True Then

            Dim intCnt As Integer

            '他のチェックを解除
            For intCnt = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
                If (intCnt <> chkTarget.TabIndex) And (mchkFunc_Out2(intCnt).Checked = True) Then
                    mchkFunc_Out2(intCnt).Checked = False
                    mchkFunc_Out2(intCnt).BackColor = SystemColors.ControlLight
                End If
            Next

            chkTarget.BackColor = Color.Yellow

            'Ver.13
            Dim intLimitMode As Integer
            Select Case chkTarget.TabIndex
                Case CHK_OUT12_NOTHING
                    mtxtType(TXT_OUT2).Text = "N"
                    intLimitMode = 0
                Case CHK_OUT12_RELAY
                    mtxtType(TXT_OUT2).Text = "R"
                    intLimitMode = 0
                Case CHK_OUT12_SSR
                    mtxtType(TXT_OUT2).Text = "P"
                    intLimitMode = 0
                Case CHK_OUT12_OPEN
                    mtxtType(TXT_OUT2).Text = "A"
                    intLimitMode = 0

                Case CHK_OUT12_VOL0_1
                    mtxtType(TXT_OUT2).Text = "K"
                    intLimitMode = 1
                Case CHK_OUT12_VOL0_5
                    mtxtType(TXT_OUT2).Text = "J"
                    intLimitMode = 1
                Case CHK_OUT12_VOL1_5
                    mtxtType(TXT_OUT2).Text = "F"
                    intLimitMode = 1
                Case CHK_OUT12_VOL0_10
                    mtxtType(TXT_OUT2).Text = "G"
                    intLimitMode = 1
                Case CHK_OUT12_CUR4_20
                    mtxtType(TXT_OUT2).Text = "I"
                    intLimitMode = 1
                Case CHK_OUT12_VOL0_10MV
                    mtxtType(TXT_OUT2).Text = "H"
                    intLimitMode = 1

                Case Else
                    intLimitMode = 0
            End Select

            mclsLimitParam(1) = intLimitMode
            mclsTypeParam.ValOut2 = mtxtType(TXT_OUT2).Text

            If chkTarget.TabIndex >= CHK_OUT12_VOL0_1 Then

                ' Same search as in the output 1 handler, here over output 1: intCnt ends at the
                ' checked index, or at 10 when none is checked.
                For intCnt = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
                    If (mchkFunc_Out1(intCnt).Checked = True) Then Exit For
                Next

                If (intCnt >= CHK_OUT12_VOL0_1 And intCnt <= COUNTER_OUT12 - 1) And _
                        mtxtType(TXT_OUT34).Text = "" And mtxtType(TXT_OUT56).Text = "" _
                        And mtxtType(TXT_OUT7).Text = "" Then
                    mchkFunc_Opt(CHK_OPT9_1).Checked = False
                    mchkFunc_Opt(CHK_OPT9_2).Checked = False
                    mchkFunc_Opt(CHK_OPT9_1).Enabled = False
                    mchkFunc_Opt(CHK_OPT9_2).Enabled = False
                End If

            Else

                mchkFunc_Opt(CHK_OPT9_1).Enabled = True
                mchkFunc_Opt(CHK_OPT9_2).Enabled = True

            End If

        Else
            chkTarget.BackColor = SystemColors.ControlLight
            mtxtType(TXT_OUT2).Text = ""

            mchkFunc_Opt(CHK_OPT9_1).Enabled = True
            mchkFunc_Opt(CHK_OPT9_2).Enabled = True

            '2007-04-17
            Dim blnCheckAll As Boolean = True
            For i As Integer = 0 To mchkFunc_Out2.Length - 1
                If mchkFunc_Out2(i).Checked Then
                    blnCheckAll = False
                    Exit For
                End If
            Next

            If blnCheckAll Then
                mclsLimitParam(1) = 0
                mclsTypeParam.ValOut2 = mtxtType(TXT_OUT2).Text
            End If

        End If

    End Sub

    ''' <summary>
    ''' Handles outputs 3/4 as an Open/Relay pair writing A or R. Any checked output of this kind
    ''' lifts the both-analog restriction, so options 9_1 and 9_2 are enabled. Unchecking re-runs
    ''' the rule with the remaining groups: the options are locked only when outputs 1 and 2 are
    ''' both analog and outputs 5/6 and 7 are empty.
    ''' </summary>
    Private Sub mchkFunc_Out34_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim chkTarget As CheckBox = DirectCast(sender, CheckBox)
        Dim intCnt As Integer

        If chkTarget.Checked = True Then

            '他のチェックを解除
            For intCnt = CHK_OUT34567_OPEN To COUNTER_OUT34567 - 1
                If (intCnt <> chkTarget.TabIndex) And (mchkFunc_Out34(intCnt).Checked = True) Then
                    mchkFunc_Out34(intCnt).Checked = False
                    mchkFunc_Out34(intCnt).BackColor = SystemColors.ControlLight
                End If
            Next

            chkTarget.BackColor = Color.Yellow

            Select Case chkTarget.TabIndex
                Case CHK_OUT34567_OPEN
                    mtxtType(TXT_OUT34).Text = "A"

                Case CHK_OUT34567_RELAY
                    mtxtType(TXT_OUT34).Text = "R"

                Case Else

            End Select

            mchkFunc_Opt(CHK_OPT9_1).Enabled = True
            mchkFunc_Opt(CHK_OPT9_2).Enabled = True

            mclsTypeParam.ValOut34 = mtxtType(TXT_OUT34).Text

            'Add Start 2008-05-21
        Else

            chkTarget.BackColor = SystemColors.ControlLight
            mtxtType(TXT_OUT34).Text = ""

            ' Output 1 is checked first. If it is not analog, or nothing is checked (intCnt = 10),
            ' the options are enabled without looking at output 2.
            For intCnt = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
                If (mchkFunc_Out1(intCnt).Checked = True) Then Exit For
            Next

            If intCnt >= CHK_OUT12_VOL0_1 And intCnt <= COUNTER_OUT12 - 1 Then

                For intCnt = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
                    If (mchkFunc_Out2(intCnt).Checked = True) Then Exit For
                Next

                If (intCnt >= CHK_OUT12_VOL0_1 And intCnt <= COUNTER_OUT12 - 1) And _
                        mtxtType(TXT_OUT56).Text = "" And mtxtType(TXT_OUT7).Text = "" Then
                    mchkFunc_Opt(CHK_OPT9_1).Checked = False
                    mchkFunc_Opt(CHK_OPT9_2).Checked = False
                    mchkFunc_Opt(CHK_OPT9_1).Enabled = False
                    mchkFunc_Opt(CHK_OPT9_2).Enabled = False
                End If

            Else
                mchkFunc_Opt(CHK_OPT9_1).Enabled = True
                mchkFunc_Opt(CHK_OPT9_2).Enabled = True

            End If

            '2007-04-17
            Dim blnCheckAll As Boolean = True
            ' Pushes the empty value only when neither box of the pair is checked. During a
            ' switch, the nested call skips it and the outer call writes the new letter.
            For i As Integer = 0 To mchkFunc_Out34.Length - 1
                If mchkFunc_Out34(i).Checked Then
                    blnCheckAll = False
                    Exit For
                End If
            Next

            If blnCheckAll Then
                mclsTypeParam.ValOut34 = mtxtType(TXT_OUT34).Text
            End If

            'Add End 2008-05-21
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as outputs 3/4 for outputs 5/6 (A or R). Its unchecking path tests outputs 3/4
    ''' and 7 for emptiness. While size 204 is checked, these boxes are disabled by the size
    ''' handler.
    ''' </summary>
    Private Sub mchkFunc_Out56_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim chkTarget As CheckBox = DirectCast(sender, CheckBox)
        Dim intCnt As Integer

        If chkTarget.Checked = True Then

            'Add Start 2008-05-20
            '他のチェックを解除
            For intCnt = CHK_OUT34567_OPEN To COUNTER_OUT34567 - 1
                If (intCnt <> chkTarget.TabIndex) And (mchkFunc_Out56(intCnt).Checked = True) Then
                    mchkFunc_Out56(intCnt).Checked = False
                    mchkFunc_Out56(intCnt).BackColor = SystemColors.ControlLight
                End If
            Next
            'Add End 2008-05-20

            chkTarget.BackColor = Color.Yellow

            Select Case chkTarget.TabIndex
                Case CHK_OUT34567_OPEN
                    mtxtType(TXT_OUT56).Text = "A"

                Case CHK_OUT34567_RELAY
                    mtxtType(TXT_OUT56).Text = "R"

                Case Else

            End Select

            mchkFunc_Opt(CHK_OPT9_1).Enabled = True
            mchkFunc_Opt(CHK_OPT9_2).Enabled = True

            mclsTypeParam.ValOut56 = mtxtType(TXT_OUT56).Text

        Else

            chkTarget.BackColor = SystemColors.ControlLight
            mtxtType(TXT_OUT56).Text = ""


            For intCnt = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
                If (mchkFunc_Out1(intCnt).Checked = True) Then Exit For
            Next

            If intCnt >= CHK_OUT12_VOL0_1 And intCnt <= COUNTER_OUT12 - 1 Then

                For intCnt = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
                    If (mchkFunc_Out2(intCnt).Checked = True) Then Exit For
                Next

                If (intCnt >= CHK_OUT12_VOL0_1 And intCnt <= COUNTER_OUT12 - 1) And _
                        mtxtType(TXT_OUT34).Text = "" And mtxtType(TXT_OUT7).Text = "" Then
                    mchkFunc_Opt(CHK_OPT9_1).Checked = False
                    mchkFunc_Opt(CHK_OPT9_2).Checked = False
                    mchkFunc_Opt(CHK_OPT9_1).Enabled = False
                    mchkFunc_Opt(CHK_OPT9_2).Enabled = False
                End If

            Else
                mchkFunc_Opt(CHK_OPT9_1).Enabled = True
                mchkFunc_Opt(CHK_OPT9_2).Enabled = True
            End If

            '2007-04-17
            Dim blnCheckAll As Boolean = True
            For i As Integer = 0 To mchkFunc_Out56.Length - 1
                If mchkFunc_Out56(i).Checked Then
                    blnCheckAll = False
                    Exit For
                End If
            Next

            If blnCheckAll Then
                mclsTypeParam.ValOut56 = mtxtType(TXT_OUT56).Text
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same pattern for output 7, plus a size-207 rule: while TXT_SIZE is "7", checking an output 7
    ''' kind disables options 9_4 to 9_6 and unchecking re-enables them. The option handler applies
    ''' the reverse lock, so under size 207 output 7 and those three options exclude each other.
    ''' </summary>
    Private Sub mchkFunc_Out7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim chkTarget As CheckBox = DirectCast(sender, CheckBox)
        Dim intCnt As Integer

        If chkTarget.Checked = True Then

            'Add Start 2008-05-20
            '他のチェックを解除
            For intCnt = CHK_OUT34567_OPEN To COUNTER_OUT34567 - 1
                If (intCnt <> chkTarget.TabIndex) And (mchkFunc_Out7(intCnt).Checked = True) Then
                    mchkFunc_Out7(intCnt).Checked = False
                    mchkFunc_Out7(intCnt).BackColor = SystemColors.ControlLight
                End If
            Next
            'Add End 2008-05-20

            chkTarget.BackColor = Color.Yellow

            Select Case chkTarget.TabIndex
                Case CHK_OUT34567_OPEN
                    mtxtType(TXT_OUT7).Text = "A"

                Case CHK_OUT34567_RELAY
                    mtxtType(TXT_OUT7).Text = "R"

                Case Else

            End Select

            mchkFunc_Opt(CHK_OPT9_1).Enabled = True
            mchkFunc_Opt(CHK_OPT9_2).Enabled = True

            ' Tests the size text rather than the size box, so it relies on the size handler
            ' having written "7".
            If mtxtType(TXT_SIZE).Text = "7" Then
                mchkFunc_Opt(CHK_OPT9_4).Enabled = False
                mchkFunc_Opt(CHK_OPT9_5).Enabled = False
                mchkFunc_Opt(CHK_OPT9_6).Enabled = False
            End If

            mclsTypeParam.ValOut7 = mtxtType(TXT_OUT7).Text

        Else

            chkTarget.BackColor = SystemColors.ControlLight
            mtxtType(TXT_OUT7).Text = ""

            For intCnt = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
                If (mchkFunc_Out1(intCnt).Checked = True) Then Exit For
            Next

            If intCnt >= CHK_OUT12_VOL0_1 And intCnt <= COUNTER_OUT12 - 1 Then

                For intCnt = CHK_OUT12_NOTHING To COUNTER_OUT12 - 1
                    If (mchkFunc_Out2(intCnt).Checked = True) Then Exit For
                Next

                If (intCnt >= CHK_OUT12_VOL0_1 And intCnt <= COUNTER_OUT12 - 1) And _
                        mtxtType(TXT_OUT34).Text = "" And mtxtType(TXT_OUT56).Text = "" Then
                    mchkFunc_Opt(CHK_OPT9_1).Checked = False
                    mchkFunc_Opt(CHK_OPT9_2).Checked = False
                    mchkFunc_Opt(CHK_OPT9_1).Enabled = False
                    mchkFunc_Opt(CHK_OPT9_2).Enabled = False
                End If

            Else
                mchkFunc_Opt(CHK_OPT9_1).Enabled = True
                mchkFunc_Opt(CHK_OPT9_2).Enabled = True
            End If

            ' When switching between Open and Relay, the nested unchecking call re-enables these
            ' options first and the outer call then disables them again.
            If mtxtType(TXT_SIZE).Text = "7" Then
                mchkFunc_Opt(CHK_OPT9_4).Enabled = True
                mchkFunc_Opt(CHK_OPT9_5).Enabled = True
                mchkFunc_Opt(CHK_OPT9_6).Enabled = True
            End If

            '2007-04-17
            Dim blnCheckAll As Boolean = True
            For i As Integer = 0 To mchkFunc_Out7.Length - 1
                If mchkFunc_Out7(i).Checked Then
                    blnCheckAll = False
                    Exit For
                End If
            Next

            If blnCheckAll Then
                mclsTypeParam.ValOut7 = mtxtType(TXT_OUT7).Text
            End If

        End If

    End Sub

    ''' <summary>
    ''' A single-box group: checked writes Y, unchecked clears it, and the value is pushed every
    ''' time. The exclusivity loop only visits index 0, which is the target itself, so it never
    ''' unchecks anything.
    ''' </summary>
    Private Sub mchkFunc_AI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim chkTarget As CheckBox = DirectCast(sender, CheckBox)

        If chkTarget.Checked = True Then

            '他のチェックを解除
            For intCnt As Integer = 0 To COUNTER_AI - 1
                If (intCnt <> chkTarget.TabIndex) And (mchkFunc_AI(intCnt).Checked = True) Then
                    mchkFunc_AI(intCnt).Checked = False
                    mchkFunc_AI(intCnt).BackColor = SystemColors.ControlLight
                End If
            Next

            chkTarget.BackColor = Color.Yellow

            mtxtType(TXT_AI).Text = "Y"

        Else
            chkTarget.BackColor = SystemColors.ControlLight
            mtxtType(TXT_AI).Text = ""

        End If

        mclsTypeParam.ValAI = mtxtType(TXT_AI).Text

    End Sub

    ''' <summary>
    ''' Splits on TabIndex. Indices 0 to 6 form the exclusive option 9 group, and index 7
    ''' (CHK_OPT10) toggles option 10 on its own. Option 9 codes for 9_1 to 9_7 are ST, SV, UV, SVW,
    ''' UVW, STUV and STUVW. While the 207 size box is checked, 9_4 to 9_6 write STW, SVW and UVW
    ''' instead, matching the 207 captions.
    ''' </summary>
    Private Sub mchkFunc_Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim chkTarget As CheckBox = DirectCast(sender, CheckBox)

        If chkTarget.TabIndex < CHK_OPT10 Then
            Dim intCnt As Integer

            If chkTarget.Checked = True Then

                '他のチェックを解除
                For intCnt = CHK_OPT9_1 To CHK_OPT10 - 1
                    If (intCnt <> chkTarget.TabIndex) And (mchkFunc_Opt(intCnt).Checked = True) Then
                        mchkFunc_Opt(intCnt).Checked = False
                        mchkFunc_Opt(intCnt).BackColor = SystemColors.ControlLight
                    End If
                Next

                chkTarget.BackColor = Color.Yellow

                Select Case chkTarget.TabIndex
                    Case CHK_OPT9_1
                        mtxtType(TXT_OPT9).Text = "ST"

                    Case CHK_OPT9_2
                        mtxtType(TXT_OPT9).Text = "SV"

                    Case CHK_OPT9_3
                        mtxtType(TXT_OPT9).Text = "UV"

                    Case CHK_OPT9_4
                        mtxtType(TXT_OPT9).Text = "SVW"

                    Case CHK_OPT9_5
                        mtxtType(TXT_OPT9).Text = "UVW"

                    Case CHK_OPT9_6
                        mtxtType(TXT_OPT9).Text = "STUV"

                    Case CHK_OPT9_7
                        mtxtType(TXT_OPT9).Text = "STUVW"

                    Case Else

                End Select

                '2008/3/13
                If mchkFunc_Size(2).Checked = True Then

                    ' Index 2 is the CHK_SIZE207 slot. For example, with size 207 and 9_4 checked,
                    ' the first Select writes SVW and this block replaces it with STW.
                    Select Case chkTarget.TabIndex

                        Case CHK_OPT9_4
                            mtxtType(TXT_OPT9).Text = "STW"

                        Case CHK_OPT9_5
                            mtxtType(TXT_OPT9).Text = "SVW"

                        Case CHK_OPT9_6
                            mtxtType(TXT_OPT9).Text = "UVW"

                        Case Else

                    End Select

                End If


                ' Under size text "7", options 9_4 to 9_6 and output 7 lock each other out; the
                ' output 7 handler applies the reverse direction.
                If mtxtType(TXT_SIZE).Text = "7" Then

                    If chkTarget.TabIndex >= CHK_OPT9_4 And chkTarget.TabIndex <= CHK_OPT9_6 Then
                        For intCnt = 0 To COUNTER_OUT34567 - 1
                            mchkFunc_Out7(intCnt).Enabled = False
                        Next
                    End If

                End If

            Else

                chkTarget.BackColor = SystemColors.ControlLight
                mtxtType(TXT_OPT9).Text = ""

                If mtxtType(TXT_SIZE).Text = "7" Then
                    If chkTarget.TabIndex >= CHK_OPT9_4 And chkTarget.TabIndex <= CHK_OPT9_6 Then
                        For intCnt = 0 To COUNTER_OUT34567 - 1
                            mchkFunc_Out7(intCnt).Enabled = True
                        Next
                    End If
                End If

            End If

            ' Pushes the option 9 text when the target is checked, or when unchecking leaves none
            ' of indices 0 to 6 checked. Length - 2 stops before CHK_OPT10, so option 10 does not
            ' count. During a switch, the nested unchecking call finds the new box checked and
            ' skips the write.
            Dim blnCheckAll As Boolean = True
            If Not chkTarget.Checked Then
                For i As Integer = 0 To mchkFunc_Opt.Length - 2
                    If mchkFunc_Opt(i).Checked Then
                        blnCheckAll = False
                        Exit For
                    End If
                Next
            End If

            If blnCheckAll Then
                mclsTypeParam.ValOpt9 = mtxtType(TXT_OPT9).Text
            End If

        Else

            'ADD 2008/3/6 条件が抜けていた
            If chkTarget.Checked = True Then

                ' Option 10 is an independent toggle: M when checked, empty otherwise, and pushed
                ' on every change.
                chkTarget.BackColor = Color.Yellow

                mtxtType(TXT_OPT10).Text = "M"

            Else

                chkTarget.BackColor = SystemColors.ControlLight
                mtxtType(TXT_OPT10).Text = ""
            End If
            mclsTypeParam.ValOpt10 = mtxtType(TXT_OPT10).Text

        End If

    End Sub

    ''' <summary>
    ''' Exclusive pair for the power field. The free-supply choice writes an empty field and
    ''' AC/DC24V writes L, so TypeEntry decodes a code without L back to the free choice.
    ''' </summary>
    Private Sub mchkFunc_Power_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim chkTarget As CheckBox = DirectCast(sender, CheckBox)

        If chkTarget.Checked = True Then

            '他のチェックを解除
            For intCnt As Integer = CHK_POWER_FREE To COUNTER_POWER - 1
                If (intCnt <> chkTarget.TabIndex) And (mchkFunc_Power(intCnt).Checked = True) Then
                    mchkFunc_Power(intCnt).Checked = False
                    mchkFunc_Power(intCnt).BackColor = SystemColors.ControlLight
                End If
            Next

            chkTarget.BackColor = Color.Yellow

            Select Case chkTarget.TabIndex
                Case CHK_POWER_FREE
                    mtxtType(TXT_POWER).Text = ""

                Case CHK_POWER_ACDC24
                    mtxtType(TXT_POWER).Text = "L"

                Case Else

            End Select

        Else

            chkTarget.BackColor = SystemColors.ControlLight
            mtxtType(TXT_POWER).Text = ""

        End If

        mclsTypeParam.ValPower = mtxtType(TXT_POWER).Text

    End Sub

    ''' <summary>
    ''' When the form's enabled state changes, every unchecked box goes back to the ControlLight
    ''' background with visual styles, while checked boxes keep their yellow highlight.
    ''' </summary>
    Private Sub fWnd200SEt00_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged

        For Each chkTarget As CheckBox In mchkFunc_Size
            If Not chkTarget.Checked Then
                chkTarget.BackColor = SystemColors.ControlLight
                chkTarget.UseVisualStyleBackColor = True
            End If
        Next

        For Each chkTarget As CheckBox In mchkFunc_Color
            If Not chkTarget.Checked Then
                chkTarget.BackColor = SystemColors.ControlLight
                chkTarget.UseVisualStyleBackColor = True
            End If
        Next

        For Each chkTarget As CheckBox In mchkFunc_Out1
            If Not chkTarget.Checked Then
                chkTarget.BackColor = SystemColors.ControlLight
                chkTarget.UseVisualStyleBackColor = True
            End If
        Next

        For Each chkTarget As CheckBox In mchkFunc_Out2
            If Not chkTarget.Checked Then
                chkTarget.BackColor = SystemColors.ControlLight
                chkTarget.UseVisualStyleBackColor = True
            End If
        Next

        For Each chkTarget As CheckBox In mchkFunc_Out34
            If Not chkTarget.Checked Then
                chkTarget.BackColor = SystemColors.ControlLight
                chkTarget.UseVisualStyleBackColor = True
            End If
        Next

        For Each chkTarget As CheckBox In mchkFunc_Out56
            If Not chkTarget.Checked Then
                chkTarget.BackColor = SystemColors.ControlLight
                chkTarget.UseVisualStyleBackColor = True
            End If
        Next

        For Each chkTarget As CheckBox In mchkFunc_Out7
            If Not chkTarget.Checked Then
                chkTarget.BackColor = SystemColors.ControlLight
                chkTarget.UseVisualStyleBackColor = True
            End If
        Next

        For Each chkTarget As CheckBox In mchkFunc_AI
            If Not chkTarget.Checked Then
                chkTarget.BackColor = SystemColors.ControlLight
                chkTarget.UseVisualStyleBackColor = True
            End If
        Next

        For Each chkTarget As CheckBox In mchkFunc_Opt
            If Not chkTarget.Checked Then
                chkTarget.BackColor = SystemColors.ControlLight
                chkTarget.UseVisualStyleBackColor = True
            End If
        Next

        For Each chkTarget As CheckBox In mchkFunc_Power
            If Not chkTarget.Checked Then
                chkTarget.BackColor = SystemColors.ControlLight
                chkTarget.UseVisualStyleBackColor = True
            End If
        Next

    End Sub

#End Region 'チェックボックスクリック

#Region " フォームのイベント "

    Private Sub fWnd200SEt00_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---------------------------------------------------------------------------
        '		フォームのロード時にタイトルを設定
        '---------------------------------------------------------------------------  
        '2006-12-27 - 追加
        '2007-04-16 - MyBase変更
        Me.Text = grpBase.Text

    End Sub

    Private Sub fWnd200SEt00_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        '---------------------------------------------------------------------------
        '		フォームのリサイズ時にコントロールの位置、大きさを再配置
        '---------------------------------------------------------------------------      

    End Sub

    ''' <summary>
    ''' Any size change puts the form back into the maximized state, so it cannot be left at another
    ''' size.
    ''' </summary>
    Private Sub fWnd200SEt00_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Me.WindowState = FormWindowState.Maximized
    End Sub

#End Region 'フォームのイベント      

#Region " ボタンイベント "

    ''' <summary>
    ''' Besides clearing every field, this empties the stored version, so after Clear the parameter
    ''' object holds neither a model nor a version.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        '---------------------------------------------------------------------------
        '		Clear button event
        '---------------------------------------------------------------------------  
        Call InitDisplay()

        mclsTypeParam.ValVer = ""

    End Sub

    ''' <summary>
    ''' With the debug box checked, the read is simulated by passing txtVer and txtType straight to
    ''' the completion handler. Otherwise ExecReadType returning 1 means the read has started, and
    ''' the main form's controls stay disabled until OnReadTypeComplete re-enables them. Any other
    ''' return shows a failure message titled with the button's caption and leaves the controls
    ''' enabled.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        '---------------------------------------------------------------------------
        '		Read button event
        '---------------------------------------------------------------------------  

        If chkDebug.Checked = True Then
            mctrlMain_OnReadTypeComplete(txtVer.Text, txtType.Text)
            Return
        End If

        Select Case mctrlMain.ExecReadType

            Case 1
                mfrmMdiMain.ControlEnabled = False

            Case Else
                Dim strMsg As String
                Dim strCaption As String

                If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                    strMsg = "型式読取りに失敗しました。"
                Else
                    strMsg = "Model read-out failed."
                End If

                strCaption = btnRead.Text

                Call MessageBox.Show(strMsg, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Select

    End Sub

    ''' <summary>
    ''' Completion of a read started from btnRead. Controls are re-enabled first, and then the code
    ''' is decoded into the checkboxes. AnalizeTypeComplete is called only after TypeEntry has
    ''' written every field into mclsTypeParam, and with auto read on a value read follows.
    ''' </summary>
    Private Sub mctrlMain_OnReadTypeComplete(ByVal strVersion As String, ByVal strType As String) Handles mctrlMain.OnReadTypeComplete

        mfrmMdiMain.ControlEnabled = True

        TypeEntry(strVersion, strType)

        mclsTypeParam.AnalizeTypeComplete()

        If chkAutoRead.Checked Then
            mfrmMdiMain.ExecRead()
        End If

    End Sub

    ''' <summary>
    ''' Same decoding for a read whose result is sent to file. This path does not re-enable
    ''' controls, call AnalizeTypeComplete or start an auto read.
    ''' </summary>
    Private Sub mctrlMain_OnReadTypeCompleteToFile(ByVal strVersion As String, ByVal strType As String) Handles mctrlMain.OnReadTypeCompleteToFile

        TypeEntry(strVersion, strType)

    End Sub

    ''' <summary>
    ''' Decodes a model code field by field and ticks the matching boxes. Each Checked = True fires
    ''' the group's handler, so text boxes, parameters and enable rules are rebuilt by the same code
    ''' as a user click. Fields are handled in TXT_ order; size has to come first because the size
    ''' handler clears every other field, and later steps read the size text it writes. A missing or
    ''' unknown character unchecks that group.
    ''' </summary>
    Private Sub TypeEntry(ByVal strVersion As String, ByVal strType As String)
        '---------------------------------------------------------------------------
        '		Display Type value to each controls
        '---------------------------------------------------------------------------  
        Dim clsSystemDef As New SystemDef.SystemDefWrap.cSystemDef

        '全角→半角変換
        strType = clsSystemDef.ConvNarrow(strType)

        '型式取得チェック
        If strType = "" Then

            '2007-01-15追加
            mclsTypeParam.ValVer = clsSystemDef.ConvNarrow(strVersion)

            ' An empty code leaves the checkboxes untouched, so the current selection stays on
            ' screen and only the version is updated.
            Exit Sub
        End If

        Dim strTmp As String

        ' Any exception in the loop ends decoding quietly. Fields already set stay set, later ones
        ' are not touched, and the version is still stored below.
        Try
            For intCnt As Integer = 0 To COUNTER_TXTTYPE - 1

                Select Case intCnt
                    Case TXT_SIZE
                        ' Size is decoded in this step except for SUBWORK_TYPE.TTM210, which
                        ' decodes it in the next step instead; either way this happens before any
                        ' output or option is set.
                        If mMemo.gintSubWorkType <> SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM210 Then
                            '' Add Start 2008-03-21
                            ' Update Start 2010-04-13
                            Call EntrySize(strType)
                            ' Update End 2010-04-13
                            '' Add End 2008-03-21
                        End If

                    Case TXT_COLOR
                        If mMemo.gintSubWorkType <> SystemDef.SystemDefWrap.cSystemDef.SUBWORK_TYPE.TTM210 Then
                            ' Update Start 2010-04-13
                            Call EntryColor(strType)
                            ' Update End 2010-04-13
                        Else '2008-03-24
                            ' SUBWORK_TYPE.TTM210 has no color field, so this slot decodes the
                            ' size. In the other branch, EntryColor runs after EntrySize and
                            ' overrides the black color the size handler forced; checking a box in
                            ' code works even while the size handler has disabled it.
                            Call EntrySize(strType)
                        End If

                        '  2 : Out1
                    Case TXT_OUT1
                        Try
                            ' Output 1 is the character at index 3, and outputs 2, 3/4, 5/6 and 7
                            ' follow at indices 4 to 7. A code too short for an index throws
                            ' ArgumentOutOfRangeException, which maps to "-" and unchecks the
                            ' group. For example, a five-character code fills outputs 1 and 2 but
                            ' leaves 3/4, 5/6 and 7 unselected.
                            strTmp = strType.Substring(3, 1)
                        Catch ex As ArgumentOutOfRangeException
                            strTmp = "-"
                        End Try

                        ' Letters map back to boxes using the same table the output 1 handler
                        ' writes: N, R, P, A, K, J, F, G, I, H for indices 0 to 9.
                        Select Case strTmp
                            Case "N"
                                mchkFunc_Out1(CHK_OUT12_NOTHING).Checked = True
                                '''2007-04-14 End
                            Case "R"
                                mchkFunc_Out1(CHK_OUT12_RELAY).Checked = True

                            Case "P"
                                mchkFunc_Out1(CHK_OUT12_SSR).Checked = True

                            Case "A"
                                mchkFunc_Out1(CHK_OUT12_OPEN).Checked = True

                            Case "K"
                                mchkFunc_Out1(CHK_OUT12_VOL0_1).Checked = True

                            Case "J"
                                mchkFunc_Out1(CHK_OUT12_VOL0_5).Checked = True

                            Case "F"
                                mchkFunc_Out1(CHK_OUT12_VOL1_5).Checked = True

                            Case "G"
                                mchkFunc_Out1(CHK_OUT12_VOL0_10).Checked = True

                            Case "I"
                                mchkFunc_Out1(CHK_OUT12_CUR4_20).Checked = True

                            Case "H"
                                mchkFunc_Out1(CHK_OUT12_VOL0_10MV).Checked = True
                            Case Else
                                ' Any other character, including the "-" from a short code, leaves
                                ' output 1 unselected; each uncheck fires the handler, which
                                ' clears the field.
                                For Each chkTarget As CheckBox In mchkFunc_Out1
                                    If chkTarget.Checked Then chkTarget.Checked = False
                                Next
                        End Select

                        '  3 : Out2
                    Case TXT_OUT2

                        Try
                            ' Output 2 is read from index 4 and decoded with the same letter table
                            ' as output 1.
                            strTmp = strType.Substring(4, 1)
                        Catch ex As ArgumentOutOfRangeException
                            strTmp = "-"
                        End Try

                        Select Case strTmp
                            Case "N"
                                mchkFunc_Out2(CHK_OUT12_NOTHING).Checked = True
                                '''2007-04-14 End
                            Case "R"
                                mchkFunc_Out2(CHK_OUT12_RELAY).Checked = True

                            Case "P"
                                mchkFunc_Out2(CHK_OUT12_SSR).Checked = True

                            Case "A"
                                mchkFunc_Out2(CHK_OUT12_OPEN).Checked = True

                            Case "K"
                                mchkFunc_Out2(CHK_OUT12_VOL0_1).Checked = True

                            Case "J"
                                mchkFunc_Out2(CHK_OUT12_VOL0_5).Checked = True

                            Case "F"
                                mchkFunc_Out2(CHK_OUT12_VOL1_5).Checked = True

                            Case "G"
                                mchkFunc_Out2(CHK_OUT12_VOL0_10).Checked = True

                            Case "I"
                                mchkFunc_Out2(CHK_OUT12_CUR4_20).Checked = True

                            Case "H"
                                mchkFunc_Out2(CHK_OUT12_VOL0_10MV).Checked = True

                            Case Else
                                For Each chkTarget As CheckBox In mchkFunc_Out2
                                    If chkTarget.Checked Then chkTarget.Checked = False
                                Next

                        End Select

                        ' 4 : Out3 & 4　[A]
                    Case TXT_OUT34

                        Try
                            ' Outputs 3/4 from index 5: A selects Open, R selects Relay, and
                            ' anything else clears the pair.
                            strTmp = strType.Substring(5, 1)
                        Catch ex As ArgumentOutOfRangeException
                            strTmp = "-"
                        End Try

                        Select Case strTmp

                            Case "A"

                                mchkFunc_Out34(CHK_OUT34567_OPEN).Checked = True

                            Case "R"

                                mchkFunc_Out34(CHK_OUT34567_RELAY).Checked = True

                            Case Else

                                For Each chkTarget As CheckBox In mchkFunc_Out34
                                    If chkTarget.Checked Then chkTarget.Checked = False
                                Next

                        End Select

                        ' 5 : Out5 & 6
                    Case TXT_OUT56

                        Try
                            ' Outputs 5/6 from index 6, decoded the same way as outputs 3/4.
                            strTmp = strType.Substring(6, 1)
                        Catch ex As ArgumentOutOfRangeException
                            strTmp = "-"
                        End Try

                        Select Case strTmp

                            Case "A"

                                mchkFunc_Out56(CHK_OUT34567_OPEN).Checked = True

                            Case "R"

                                mchkFunc_Out56(CHK_OUT34567_RELAY).Checked = True

                            Case Else

                                For Each chkTarget As CheckBox In mchkFunc_Out56
                                    If chkTarget.Checked Then chkTarget.Checked = False
                                Next

                        End Select

                        ' 6 : Out7 
                    Case TXT_OUT7

                        Try
                            ' Output 7 from index 7, decoded the same way. Because size is already
                            ' set, checking a box here applies the size-207 option lock.
                            strTmp = strType.Substring(7, 1)
                        Catch ex As ArgumentOutOfRangeException
                            strTmp = "-"
                        End Try

                        Select Case strTmp

                            Case "A"

                                mchkFunc_Out7(CHK_OUT34567_OPEN).Checked = True

                            Case "R"

                                mchkFunc_Out7(CHK_OUT34567_RELAY).Checked = True

                            Case Else

                                For Each chkTarget As CheckBox In mchkFunc_Out7
                                    If chkTarget.Checked Then chkTarget.Checked = False
                                Next

                        End Select

                        ' 7 : AI入力
                    Case TXT_AI

                        '2007-04-18 所無が含まれていた場合は、所有と判断
                        '           MP型番フルサイズの場合所有で始まるため
                        If strType.IndexOf("Y") >= 0 Then
                            ' AI is not positional: a Y anywhere in the code selects it.
                            strTmp = "Y"
                        Else
                            strTmp = "-"
                        End If

                        If strTmp = "Y" Then
                            mchkFunc_AI(0).Checked = True
                        Else
                            For Each chkTarget As CheckBox In mchkFunc_AI
                                If chkTarget.Checked Then chkTarget.Checked = False
                            Next
                        End If

                        ' 8 : Option9 [STUVW] [STUV] [UVW] [SVW] [STW] [UV] [SV] [ST]
                    Case TXT_OPT9

                        '2007-04-18 所無の"ST"が含まれているので、IndexOf実行すると
                        '           意図と異なる文字が引っかかってしまっていた 
                        If strType.IndexOf("STUVW") >= 0 Then
                            ' Longer codes are tested first because shorter ones are substrings of
                            ' them; testing ST first would also match a code containing STUVW. For
                            ' example, a code containing STUV fails STUVW, matches STUV, and
                            ' selects 9_6.
                            strTmp = "STUVW"
                        ElseIf strType.IndexOf("STUV") >= 0 Then
                            strTmp = "STUV"
                        ElseIf strType.IndexOf("UVW") >= 0 Then
                            strTmp = "UVW"
                        ElseIf strType.IndexOf("SVW") >= 0 Then
                            strTmp = "SVW"
                        ElseIf strType.IndexOf("STW") >= 0 Then
                            strTmp = "STW"
                        ElseIf strType.IndexOf("UV") >= 0 Then
                            strTmp = "UV"
                        ElseIf strType.IndexOf("SV") >= 0 Then
                            strTmp = "SV"
                        ElseIf strType.IndexOf("ST") >= 0 Then
                            strTmp = "ST"
                        Else
                            strTmp = "-"
                        End If


                        Select Case strTmp

                            Case "ST"

                                mchkFunc_Opt(CHK_OPT9_1).Checked = True

                            Case "SV"

                                mchkFunc_Opt(CHK_OPT9_2).Checked = True

                            Case "UV"

                                mchkFunc_Opt(CHK_OPT9_3).Checked = True

                            Case "STW"

                                ' STW is only written under size 207 and maps to 9_4.
                                mchkFunc_Opt(CHK_OPT9_4).Checked = True

                            Case "SVW"

                                ' SVW and UVW decode according to size, following the option
                                ' handler: with size text "7" they select 9_5 and 9_6, otherwise
                                ' 9_4 and 9_5. The size text is already set because size is
                                ' decoded earlier in the loop.
                                If mtxtType(TXT_SIZE).Text = "7" Then
                                    mchkFunc_Opt(CHK_OPT9_5).Checked = True
                                Else
                                    mchkFunc_Opt(CHK_OPT9_4).Checked = True
                                End If

                            Case "UVW"

                                If mtxtType(TXT_SIZE).Text = "7" Then
                                    mchkFunc_Opt(CHK_OPT9_6).Checked = True
                                Else
                                    mchkFunc_Opt(CHK_OPT9_5).Checked = True
                                End If

                            Case "STUV"

                                mchkFunc_Opt(CHK_OPT9_6).Checked = True

                            Case "STUVW"

                                mchkFunc_Opt(CHK_OPT9_7).Checked = True

                            Case Else

                                ' When no option 9 code is found, every option box is unchecked,
                                ' option 10 included; the option 10 step that follows sets that
                                ' box again from the code.
                                For Each chkTarget As CheckBox In mchkFunc_Opt
                                    If chkTarget.Checked Then chkTarget.Checked = False
                                Next

                        End Select

                        ' 9 : Option10
                    Case TXT_OPT10

                        ' Option 10 is on when M appears at any index after the first character;
                        ' an M found only at index 0 counts as absent.
                        If strType.IndexOf("M") > 0 Then
                            mchkFunc_Opt(CHK_OPT10).Checked = True
                        Else
                            mchkFunc_Opt(CHK_OPT10).Checked = False
                        End If

                        ' 10 : Power
                    Case TXT_POWER

                        ' AC/DC24V is chosen when L appears after the first character; otherwise
                        ' the free choice is checked, so decoding always leaves one power box
                        ' selected.
                        If strType.IndexOf("L") > 0 Then
                            mchkFunc_Power(CHK_POWER_ACDC24).Checked = True
                        Else
                            mchkFunc_Power(CHK_POWER_FREE).Checked = True
                        End If

                End Select
            Next

        Catch ex As Exception

        End Try

        '2007-01-15 
        mclsTypeParam.ValVer = clsSystemDef.ConvNarrow(strVersion)

    End Sub

    ''' <summary>
    ''' The size digit is normally the character at index 1; when that character is 1, the digit
    ''' comes from index 2 instead. For example, a code starting x7y gives 7, and one starting x17
    ''' gives 7 as well. An index past the end maps to "-", which unchecks every size box.
    ''' </summary>
    Private Sub EntrySize(ByVal strType As String)

        Dim strTmp As String

        ' 0 : TTM Size  
        Try
            strTmp = strType.Substring(1, 1)

            If strTmp = "1" Then
                strTmp = strType.Substring(2, 1)
            End If

        Catch ex As Exception
            strTmp = "-"
        End Try

        'TTM Size

        Select Case strTmp

            Case "4"
                mchkFunc_Size(CHK_SIZE204).Checked = True

            Case "5"
                mchkFunc_Size(CHK_SIZE205).Checked = True

            Case "7"
                mchkFunc_Size(CHK_SIZE207).Checked = True

            Case "9"
                mchkFunc_Size(CHK_SIZE209).Checked = True

            Case Else

                For Each chkTarget As CheckBox In mchkFunc_Size
                    If chkTarget.Checked Then chkTarget.Checked = False
                Next

        End Select

    End Sub

    ''' <summary>
    ''' The color letter is read from index 2: Q selects black and X selects gray. Any other
    ''' character, or a code shorter than three characters, unchecks both color boxes.
    ''' </summary>
    Private Sub EntryColor(ByVal strType As String)

        Dim strTmp As String

        ' 1 : Color
        Try
            strTmp = strType.Substring(2, 1)
        Catch ex As Exception
            strTmp = "-"
        End Try

        Select Case strTmp

            Case "Q"

                mchkFunc_Color(CHK_COLBLACK).Checked = True

            Case "X"

                mchkFunc_Color(CHK_COLGRAY).Checked = True

            Case Else

                For Each chkTarget As CheckBox In mchkFunc_Color
                    If chkTarget.Checked Then chkTarget.Checked = False
                Next

        End Select

    End Sub

    ''' <summary>
    ''' Hiding the shared help dialog and showing it again makes it open at the page and scroll
    ''' position set in between.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Call mMemo.gdlgHelp.Hide()
        mMemo.gdlgHelp.PageNo = 83 'ヘルプ用HTMLのPage No.
        mMemo.gdlgHelp.ScrollPoint = 0
        mMemo.gdlgHelp.Show()

    End Sub

#End Region 'ボタンイベント

#Region " プライベートイベント "

    Private Sub mfrmMdiMain_OnKeyLocStatusChanged(ByVal intKeyLoc As Integer) Handles mfrmMdiMain.OnKeyLocStatusChanged

        ' The whole panel is disabled only for KEYLOCK.KEY_ON (locked); every other status enables it.
        pnlBase.Enabled = CBool(IIf(intKeyLoc = SystemDef.SystemDefWrap.cSystemDef.KEYLOCK.KEY_ON, False, True))

    End Sub

#End Region

End Class
