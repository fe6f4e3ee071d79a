' Builds an array of per-parameter select states for the active device series, so each slot lines
' up with an entry of ctrlMain.SendCommand. IsExecState picks the builder from gintWorkType, and
' IsExecState04SP reads each value from the series' MDI child settings forms in a fixed order. The
' slot order is the only link between a value and its command, so the two must change together.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports SystemDef.SystemDefWrap
Imports Trend.TrendWrap
Imports MainControl

Partial Public Class fMdiMain
    Inherits System.Windows.Forms.Form

#Region "Selection Select"

#Region "200系"
    ''--------------------------------------------------------------------------------
    ''   機能:	選択情報を取得する
    '''''   引数:   NON
    '''''           ByVal intLoadFile As Integer = 0  プロジェクトファイル読込時の展開
    ''   戻値:	NON
    ''   機能説明:	
    ''   備考:	
    ''--------------------------------------------------------------------------------
    Private Function IsExecState(Optional ByVal intLoadFile As Integer = 0) As Integer()

        ' intLoadFile is passed on only to the 200 builder; the 04SP builder takes no argument.
        If (gintWorkType = cSystemDef.WORK_TYPE.TTM200) Then
            ''200系パラメータ定義情報.xsd定義による選択情報検索タイプ
            Return IsExecState200(intLoadFile) ''Fix TypeLib Type MisMatch 2009/04/16

        ElseIf (gintWorkType = cSystemDef.WORK_TYPE.TTM04SP) Then
            ' The 04SP array is built from the live child forms, so those forms must already exist
            ' in gfrmMdiChild.
            Return IsExecState04SP()

            '' 200系以外は200系を基準に機能拡張する。
            '' 検索対象は200系を基準に展開オブジェクトの有無を判定する。

        Else
            ' Any other work type yields Nothing rather than an empty array, so callers must test
            ' for Nothing before indexing.
            Return Nothing
        End If

    End Function

#End Region
#Region "04SP series"
    ''--------------------------------------------------------------------------------
    ''   機能:	選択情報を取得する
    ''   引数:   NON
    ''   戻値:	Integer() - 選択情報
    ''   機能説明:	
    ''   備考:	
    ''--------------------------------------------------------------------------------
    Private Function IsExecState04SP() As Integer()

        Dim i As Integer
        Dim endIndex As Integer
        Dim ret() As Integer

        ' The result has one slot per send command. The assignments below fill indexes 0 through
        ' 79, so SendCommand needs at least 80 entries or a write fails with an index error. Any
        ' slots past 79 keep the Integer default of 0.
        endIndex = ctrlMain.SendCommand.Length - 1
        ReDim ret(endIndex)

        ' With Option Strict Off, each slot is converted to the declared form type on assignment,
        ' so a child of another type at that index throws an InvalidCastException. Children 4 and
        ' 5 share one form type and are told apart only by their key prefixes E1 and E2.
        Dim frmChild0 As fWndComSettings = gfrmMdiChild(0)
        Dim frmChild1 As fWnd04SpSEt00 = gfrmMdiChild(1)
        Dim frmChild2 As fWnd04SpSEt01 = gfrmMdiChild(2)
        Dim frmChild3 As fWnd04SpSEt02 = gfrmMdiChild(3)
        Dim frmChild4 As fWnd04SpSEt03 = gfrmMdiChild(4)
        Dim frmChild5 As fWnd04SpSEt03 = gfrmMdiChild(5)
        Dim frmChild6 As fWnd04SpSEt06 = gfrmMdiChild(6)
        Dim frmChild7 As fWnd04SpSEt07 = gfrmMdiChild(7)

        ' Slots 0 to 8 take keys PR1 to PR9. When the loop ends, i is 9, and the hand-counted run
        ' below starts from there.
        For i = 0 To 8
            ret(i) = frmChild1.SelectState(CStr("PR" & CType(i + 1, String).ToString)) : ''0-8 PR1-PR9
        Next
        ' Keys are three characters wide, so two-letter names carry a leading space, as in " DP".
        ' The key text must match what SelectState looks up exactly.
        ret(i) = frmChild2.SelectState(CStr("INP")) : i = i + 1
        ret(i) = frmChild2.SelectState(CStr(" DP")) : i = i + 1
        ret(i) = frmChild2.SelectState(CStr(" CF")) : i = i + 1

        ret(i) = frmChild3.SelectState(CStr("SLH")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("SLL")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("SV1")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("CNT")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("TUN")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("PBB")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr(" MD")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("MH1")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("ML1")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("MV1")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("MH2")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("ML2")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("MV2")) : i = i + 1

        ' Slots 25 to 27 come from the E1 form and 28 to 30 from the E2 form. Later in the list,
        ' slots 52 to 55 and 56 to 59 repeat this split.
        ret(i) = frmChild4.SelectState(CStr("E1H")) : i = i + 1
        ret(i) = frmChild4.SelectState(CStr("E1L")) : i = i + 1
        ret(i) = frmChild4.SelectState(CStr("E1C")) : i = i + 1

        ret(i) = frmChild5.SelectState(CStr("E2H")) : i = i + 1
        ret(i) = frmChild5.SelectState(CStr("E2L")) : i = i + 1
        ret(i) = frmChild5.SelectState(CStr("E2C")) : i = i + 1

        ret(i) = frmChild2.SelectState(CStr("PVG")) : i = i + 1
        ret(i) = frmChild2.SelectState(CStr("PDF")) : i = i + 1
        ret(i) = frmChild2.SelectState(CStr("PVS")) : i = i + 1
        ret(i) = frmChild2.SelectState(CStr(" FU")) : i = i + 1
        ret(i) = frmChild2.SelectState(CStr("LOC")) : i = i + 1

        ret(i) = frmChild3.SelectState(CStr("DIR")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("ATG")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("ATC")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr(" P1")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr(" I1")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr(" D1")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr(" T1")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("ARW")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr(" C1")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("CP1")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr(" P2")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr(" T2")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr(" C2")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("CP2")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr(" DB")) : i = i + 1
        ret(i) = frmChild3.SelectState(CStr("RP1")) : i = i + 1

        ret(i) = frmChild4.SelectState(CStr("E1F")) : i = i + 1
        ret(i) = frmChild4.SelectState(CStr("E1T")) : i = i + 1
        ret(i) = frmChild4.SelectState(CStr("E1B")) : i = i + 1
        ret(i) = frmChild4.SelectState(CStr("E1P")) : i = i + 1

        ret(i) = frmChild5.SelectState(CStr("E2F")) : i = i + 1
        ret(i) = frmChild5.SelectState(CStr("E2T")) : i = i + 1
        ret(i) = frmChild5.SelectState(CStr("E2B")) : i = i + 1
        ret(i) = frmChild5.SelectState(CStr("E2P")) : i = i + 1

        ' Slots 60 to 64 come from the timer form, with TIA at 66.
        ret(i) = frmChild7.SelectState(CStr("TMO")) : i = i + 1
        ret(i) = frmChild7.SelectState(CStr("TMF")) : i = i + 1
        ret(i) = frmChild7.SelectState(CStr("H/M")) : i = i + 1
        ret(i) = frmChild7.SelectState(CStr("TSV")) : i = i + 1
        ret(i) = frmChild7.SelectState(CStr("TIM")) : i = i + 1
        ' Slot 65 has no form control and is always set to 1.
        ret(i) = 1 : i = i + 1
        ret(i) = frmChild7.SelectState(CStr("TIA")) : i = i + 1

        ' Slots 67 to 72 come from the communication settings form.
        ret(i) = frmChild6.SelectState(CStr("PRT")) : i = i + 1
        ret(i) = frmChild6.SelectState(CStr("COM")) : i = i + 1
        ret(i) = frmChild6.SelectState(CStr("BPS")) : i = i + 1
        ret(i) = frmChild6.SelectState(CStr("ADR")) : i = i + 1
        ret(i) = frmChild6.SelectState(CStr("AWT")) : i = i + 1
        ret(i) = frmChild6.SelectState(CStr("MOD")) : i = i + 1

        ' The last seven slots, 73 to 79, are fixed at 1 rather than read from any form.
        ret(i) = 1 : i = i + 1
        ret(i) = 1 : i = i + 1
        ret(i) = 1 : i = i + 1
        ret(i) = 1 : i = i + 1
        ret(i) = 1 : i = i + 1
        ret(i) = 1 : i = i + 1
        ret(i) = 1 : i = i + 1

        Return ret

    End Function
#End Region

#End Region
End Class
