Imports SystemDef.SystemDefWrap

''' <summary>
''' Application-wide values shared by the main window and the setting pages.
''' </summary>
Public Module mMemo

    ''' <summary>Message language, chosen at start-up from the OS culture.</summary>
    Public gintOsLanguage As cSystemDef.OS_LANGUAGE
    ''' <summary>Model chosen in fDlgInit.</summary>
    Public gintWorkType As cSystemDef.WORK_TYPE
    Public gintSubWorkType As cSystemDef.SUBWORK_TYPE

    Public gfrmMdiMain As Form
    ''' <summary>Setting pages, indexed as FORM_NO.</summary>
    Public gfrmMdiChild() As Form
    Public gdlgHelp As fDlgHelp
    ''' <summary>Settings file (TTM200.xml or TTM04SP.xml).</summary>
    Public gclsXml As New cXml

    ''' <summary>Added to the title; cleared when the settings file hides it.</summary>
    Public gstrVersion As String = " Ver" & My.Application.Info.Version.ToString(3)
    Public gstrOsDecimalSymbol As String = "."
    Public gstrOsCsvSeparator As String = ","

    ''' <summary>Temperature units, indexed by the °C/°F setting.</summary>
    Public gstrUnitCF() As String = {"°C", "°F"}
    ''' <summary>Row units: °C, °F, and digits for the non-temperature inputs.</summary>
    Public gstrUnitCFD() As String = {"[°C]", "[°F]", "[dig]"}

    Public gstrHelpFile As String = String.Empty
    Public gstrHelpFilePdf As String = String.Empty
    Public gstrHelpFileTif As String = String.Empty
    Public gstrHelpFileTif210 As String = String.Empty
    Public gstrManualFile As String = String.Empty

    Public gblnTrendAutoSave As Boolean
    Public gintTrendAutoSaveInterval As Integer

    ''' <summary>Decimal point position (DP) items.</summary>
    Public gstrCboParamDP1() As String = {"0:0", "1:0.0", "2:0.00", "3:0.000", "4:0.0000"}
    ''' <summary>Tuning type (TUN) items; rows by gintOsLanguage.</summary>
    Public gstrCboParamTUN(,) As String = {{"1:オートチューニング 出力１", "2:セルフチューニング 出力１", "3:オートチューニング 出力２", "4:セルフチューニング 出力２"}, _
                                            {"1: Output1 auto-tuning", "2: Output1 self-tuning", "3: Output2 auto-tuning", "4: Output2 self-tuning"}}
    ''' <summary>Control type (TYP) items; filled by the SEt04 page in the message language.</summary>
    Public gstrCboParamTYP() As String

    ''' <summary>gfrmMdiChild index of each page (fMdiMain.GetMdiChild).</summary>
    Public Enum FORM_NO
        TTM04SP_COM = 0
        TTM04SP_SEt00 = 1
        TTM04SP_SEt01 = 2
        TTM04SP_SEt02 = 3
        TTM04SP_SEt03 = 4
        TTM04SP_SEt04 = 5
        TTM04SP_SEt06 = 6
        TTM04SP_SEt07 = 7
        TTM200_SEt07 = 8
        TTM200_SEt08 = 9
        TTM200_SEt09 = 10
        TTM200_SEt10 = 11
        TTM200_SEt11 = 12
        TTM200_SEt12 = 13
        TTM200_SEt13 = 14
        TTM200_SEt14 = 15
        TTM200_SEt15 = 16
        TTM200_SEt16 = 17
        TTM200_SEt17 = 18
        TTM200_SEt18 = 19
        TTM200_SEt19 = 20
        TTM200_SEt20 = 21
        TTM200_SEtBank = 22
        TTM200_SEt21 = 23
        TTM200_SEt22 = 24
        TTM200_SEt23 = 25
    End Enum

    ''' <summary>Output kind held in cLimitParam200's WorkTypeOut.</summary>
    Public Enum OutpType
        DIGITAL = 0
        ANALOG = 1
    End Enum

    ''' <summary>Set number of the TTM04SP SEt0 page.</summary>
    Public Enum FUNC_CODE
        iBLIND_SET = 0
    End Enum

    ''' <summary>cTypeParam200.OnValChanged_RelateToButton index of output 1 and 2.</summary>
    Public Enum CUSTOM_PARAM
        CP_Ee6 = 6
        CP_Ee7 = 7
    End Enum

End Module
