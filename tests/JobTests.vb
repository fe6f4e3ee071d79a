Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports AppExe
Imports MainControl
Imports SystemDef.SystemDefWrap
Imports Xunit

' The program's jobs (shared/design/jobs.md) through its own main window: fMdiMain is built and
' loaded as My.MyApplication does after fDlgInit, with the settings XML in a temporary folder and,
' where it talks to the controller, the device stand-in on a pseudo-terminal (as in SerialTests).
' The program's message boxes are answered by a timer and their texts kept in Session.Shown.
Public Class JobTests

    ' One start of the program: model, settings XML, optional stand-in on COM95, main window.
    Private NotInheritable Class Session
        Implements IDisposable

        Public ReadOnly Shown As New List(Of String)
        Public Answer As String = "OK"
        Public Main As fMdiMain
        Public ReadOnly XmlFile As String
        Private ReadOnly mDir As String = Path.Combine(Path.GetTempPath(), "JobTests" & Guid.NewGuid().ToString("N"))
        Private ReadOnly mLink As String = Path.Combine(Directory.GetCurrentDirectory(), "COM95")
        Private mSocat As Process
        Private WithEvents mDismiss As New System.Windows.Forms.Timer With {.Interval = 30}

        ' device: stand-in model, or Nothing for a plain COM95 entry that is never opened.
        Public Sub New(ByVal work As cSystemDef.WORK_TYPE, ByVal subWork As cSystemDef.SUBWORK_TYPE, ByVal device As String)
            If device Is Nothing Then
                File.Delete(mLink)
                File.WriteAllText(mLink, "")
            Else
                mSocat = PtyDevice.Start(mLink, StandIn(device))
            End If
            gintWorkType = work
            gintSubWorkType = subWork
            gintOsLanguage = cSystemDef.OS_LANGUAGE.ENG
            XmlFile = Path.Combine(mDir, "Settings", If(work = cSystemDef.WORK_TYPE.TTM04SP, "TTM04SP.xml", "TTM200.xml"))
            mDismiss.Start()
        End Sub

        ' My.MyApplication's start after the model dialog: the settings XML, then the main window.
        Public Function Start(Optional ByVal portNo As String = "95") As fMdiMain
            gclsXml = New cXml
            gclsXml.FileName = XmlFile
            If gclsXml.GetParameter("SETTINGS", "RS232C", "PortNo") = "" Then gclsXml.SetParameter("SETTINGS", "RS232C", "PortNo", portNo)
            Main = New fMdiMain
            Main.Show()
            Application.DoEvents()
            Return Main
        End Function

        Public ReadOnly Property Ctrl As uMainControl
            Get
                Return CType(Member(Main, "ctrlMain"), uMainControl)
            End Get
        End Property

        Public Function WaitFor(ByVal done As Func(Of Boolean)) As Boolean
            Dim sw As Stopwatch = Stopwatch.StartNew()
            While Not done() AndAlso sw.ElapsedMilliseconds < 20000
                Application.DoEvents()
                Thread.Sleep(5)
            End While
            Return done()
        End Function

        ' Message boxes are closed with the button named in Answer; their caption and text are kept.
        Private Sub mDismiss_Tick(sender As Object, e As EventArgs) Handles mDismiss.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If Not f.GetType().Name.Contains("MessageBox") Then Continue For
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                Shown.Add(f.Text & ": " & If(text Is Nothing, "", CStr(text.GetValue(f))))
                Dim button As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer)
                If button IsNot Nothing Then button.PerformClick() Else f.Close()
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mDismiss.Stop()
            Try
                If Main IsNot Nothing AndAlso Not Main.IsDisposed Then
                    Ctrl.CtrlEnabled = False
                    Main.Dispose()
                End If
                If gdlgHelp IsNot Nothing Then gdlgHelp.Dispose()
            Finally
                gdlgHelp = Nothing
                gfrmMdiChild = Nothing
                If mSocat IsNot Nothing AndAlso Not mSocat.HasExited Then mSocat.Kill()
                File.Delete(mLink)
                If Directory.Exists(mDir) Then Directory.Delete(mDir, True)
            End Try
        End Sub
    End Class

    Private Shared Function Member(ByVal obj As Object, ByVal name As String) As Object
        Dim t As Type = obj.GetType()
        While t IsNot Nothing
            Dim f As FieldInfo = t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            If f Is Nothing Then f = t.GetField("_" & name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(obj)
            t = t.BaseType
        End While
        Throw New MissingMemberException(name)
    End Function

    Private Shared Function Invoke(ByVal obj As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return obj.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(obj, args)
    End Function

    ' Job 1: the settings XML is made when missing; the main window builds 26 pages for the TTM200
    ' family and 8 for TTM04SP (two output pages of one class, as separate instances) and opens
    ' Set Com.
    <Theory>
    <InlineData(cSystemDef.WORK_TYPE.TTM200, 26, GetType(fWnd200SEt14))>
    <InlineData(cSystemDef.WORK_TYPE.TTM04SP, 8, GetType(fWnd04SpSEt03))>
    Public Sub StartBuildsThePagesOfTheModelAndOpensSetCom(ByVal work As cSystemDef.WORK_TYPE, ByVal pages As Integer, ByVal twin As Type)
        Using s As New Session(work, cSystemDef.SUBWORK_TYPE.TTM200, Nothing)
            s.Start()
            Assert.True(File.Exists(s.XmlFile))
            Assert.Equal(pages, gfrmMdiChild.Length)
            Assert.Equal(pages, s.Main.FunctionButton.Length)
            Assert.IsType(Of fWndComSettings)(gfrmMdiChild(0))
            Assert.True(gfrmMdiChild(0).Visible)
            Assert.Equal(1, gfrmMdiChild.Count(Function(f) f.Visible))
            Dim same As Form() = gfrmMdiChild.Where(Function(f) f.GetType() Is twin).ToArray()
            Assert.True(same.Length >= 2)
            Assert.NotSame(same(0), same(1))
            Assert.All(gfrmMdiChild, Sub(f) Assert.Same(s.Main, f.MdiParent))
            Assert.Empty(s.Shown)
        End Using
    End Sub

    ' Jobs 2 and 24: values set on the Set Com page and applied reach the serial line; exit (with
    ' its confirmation) writes them to the settings XML, and the next start reads them back.
    <Fact>
    Public Sub SetComValuesAreSavedAtExitAndReadAtNextStart()
        Using s As New Session(cSystemDef.WORK_TYPE.TTM04SP, cSystemDef.SUBWORK_TYPE.TTM200, "TTM04SP")
            s.Start()
            Dim page As fWndComSettings = CType(gfrmMdiChild(0), fWndComSettings)
            CType(Member(page, "cboBaudrate"), ComboBox).Text = "19200"
            CType(Member(page, "cboParity"), ComboBox).Text = "E"
            CType(Member(page, "nudAddress"), NumericUpDown).Value = 7
            CType(Member(page, "nudRetryCount"), NumericUpDown).Value = 4
            CType(Member(page, "nudTimeOut"), NumericUpDown).Value = 1500
            page.ComSettingsApply()
            Assert.True(s.Ctrl.CtrlEnabled)
            Assert.Equal(19200, s.Ctrl.ComSettings.intBaudrate)

            s.Answer = "Yes"
            s.Main.Close()
            Assert.True(s.Main.IsDisposed)
            Assert.Equal({"Exit: Ok to exit?"}, s.Shown.ToArray())

            s.Start()
            Dim cs As cSystemDef.COM_SETTINGS = s.Ctrl.ComSettings
            Assert.Equal({95, 19200, 7, 4, 1500}, {cs.intPortNo, cs.intBaudrate, cs.intAddr, cs.intMaxRetry, cs.intTimeOut})
            Assert.Equal("E", cs.strParity)
            Assert.Equal("7", CType(Member(gfrmMdiChild(0), "nudAddress"), NumericUpDown).Value.ToString())
        End Using
    End Sub

    ' Job 9: the Model page reads VER and TTM from the controller; the code is split into the
    ' model's parts (TTM210 has no colour part) and the pages of outputs the model has are enabled,
    ' those of parts it lacks (second input, CT/DI option) disabled.
    <Theory>
    <InlineData(cSystemDef.SUBWORK_TYPE.TTM200, "TTM200", "25QRPARA-")>
    <InlineData(cSystemDef.SUBWORK_TYPE.TTM210, "TTM210", "215RPARA-")>
    Public Sub ModelCodeReadFromTheControllerEnablesThePagesOfItsParts(ByVal subWork As cSystemDef.SUBWORK_TYPE, ByVal device As String, ByVal code As String)
        Using s As New Session(cSystemDef.WORK_TYPE.TTM200, subWork, device)
            s.Start()
            CType(Member(s.Main, "mrdoFunc"), RadioButton())(1).PerformClick()
            Dim model As fWnd200SEt00 = CType(gfrmMdiChild(1), fWnd200SEt00)
            Assert.True(model.Visible)
            model.AutoRead = False
            Dim type As cTypeParam200 = CType(Member(s.Main, "mclsTypeParam"), cTypeParam200)
            CType(Member(model, "btnRead"), Button).PerformClick()
            Assert.True(s.WaitFor(Function() type.ValType = code), type.ValType & " " & String.Join("|", s.Shown))
            Assert.Equal("3.12", type.ValVer)
            Assert.Equal(cSystemDef.WORK_VER.Ver3_xxUpper, type.WorkVerType)
            Dim buttons As Boolean() = s.Main.FunctionButton
            Assert.False(buttons(Id.PAR_02))
            Assert.True(buttons(Id.PAR_05) AndAlso buttons(Id.PAR_06) AndAlso buttons(Id.PAR_07) AndAlso buttons(Id.PAR_11))
            Assert.False(buttons(Id.PAR_12) OrElse buttons(Id.PAR_13))
            Assert.Empty(s.Shown)
        End Using
    End Sub

    ' Jobs 3 and 4: the Set Com page's Test button shows the controller's reply with the send lamp
    ' lit; Ver reads the version into the model (shown as "2.xx"), and for an old version the
    ' functions it lacks (SEt21-SEt23) are locked.
    <Fact>
    Public Sub SetComTestAndVersionTalkToTheControllerAndLockOldVersions()
        Using s As New Session(cSystemDef.WORK_TYPE.TTM200, cSystemDef.SUBWORK_TYPE.TTM200, "TTM200 2.05")
            s.Start()
            Dim page As fWndComSettings = CType(gfrmMdiChild(0), fWndComSettings)
            Dim reply As Label = CType(Member(page, "lblRcvData"), Label)
            Dim ver As Label = CType(Member(page, "lblVer"), Label)
            CType(Member(page, "btnSndCmd"), Button).PerformClick()
            Assert.True(s.WaitFor(Function() reply.Text <> ""))
            Assert.Contains("[ACK]PV1", reply.Text)
            Assert.Equal(cSystemDef.LAMP_STATUS.OK, CType(Member(page, "ctrlSndStatus"), uLampControl).LampStatus)
            Assert.True(s.Main.FunctionButton(Id.PAR_21))

            s.Answer = "Yes"
            CType(Member(page, "btnVer"), Button).PerformClick()
            Assert.True(s.WaitFor(Function() ver.Text <> ""))
            Assert.Equal("2.xx", ver.Text)
            Assert.Equal("2.05", CType(Member(s.Main, "mclsTypeParam"), cTypeParam200).ValVer)
            Dim buttons As Boolean() = s.Main.FunctionButton
            Assert.False(buttons(Id.PAR_21) OrElse buttons(Id.PAR_22) OrElse buttons(Id.PAR_23))
            Assert.True(buttons(Id.PAR_20))
        End Using
    End Sub

    ' Job 5 (TTM04SP): Key lock locks editing of every row on every page and the Set Com page's
    ' all-select; the settings file keeps it (Application Info); unlocking frees the rows again.
    <Fact>
    Public Sub KeyLockLocksEveryPageAndIsSavedInTheSettingsFile()
        Using s As New Session(cSystemDef.WORK_TYPE.TTM04SP, cSystemDef.SUBWORK_TYPE.TTM200, Nothing)
            s.Start()
            Dim page As fWndComSettings = CType(gfrmMdiChild(0), fWndComSettings)
            Dim rows As New List(Of uEditIfControl)
            Dim collect As Action(Of Control) = Sub(c)
                                                    If TypeOf c Is uEditIfControl Then rows.Add(CType(c, uEditIfControl)) Else c.Controls.Cast(Of Control).ToList().ForEach(collect)
                                                End Sub
            gfrmMdiChild.ToList().ForEach(collect)
            Assert.True(rows.Count > 50)
            Dim editable As Func(Of uEditIfControl, Boolean) = Function(r) CBool(Member(r, "mblnKeyLockEnabled"))

            CType(Member(page, "chkKeyLoc"), CheckBox).Checked = True
            Assert.DoesNotContain(rows, Function(r) editable(r))
            Assert.False(CType(Member(page, "btnAllSelect"), Button).Enabled)
            Dim file As String = Path.Combine(Path.GetDirectoryName(s.XmlFile), "Saved.txt")
            Assert.Equal(1, CInt(Invoke(s.Main, "SaveData", file)))
            Dim lines As String() = IO.File.ReadAllLines(file)
            Assert.Equal({"Application Info", "1"}, lines.Skip(lines.Length - 2).ToArray())

            CType(Member(page, "chkKeyLoc"), CheckBox).Checked = False
            Assert.All(rows, Sub(r) Assert.True(editable(r)))
        End Using
    End Sub

    ' Jobs 13 and 12 (TTM04SP): a write of the selected settings as btnWrite makes it (W, then B,
    ' then STR) with one value and one blind state changed ends with the completion message; Read
    ' then brings both back onto the page.
    <Fact>
    Public Sub WrittenSettingsAreReadBackOntoThePages()
        Using s As New Session(cSystemDef.WORK_TYPE.TTM04SP, cSystemDef.SUBWORK_TYPE.TTM200, "TTM04SP")
            s.Start()
            Dim page As fWnd04SpSEt02 = CType(gfrmMdiChild(3), fWnd04SpSEt02)
            CType(Member(gfrmMdiChild(0), "btnAllSelect"), Button).PerformClick()
            Dim data As String() = CType(Invoke(s.Main, "IsSetData"), String())
            Dim exec As Integer() = CType(Invoke(s.Main, "IsExecState", 0), Integer())
            Dim blind As Integer() = CType(Invoke(s.Main, "IsBlindState"), Integer())
            Assert.Equal(1, exec(Array.IndexOf(s.Ctrl.SendCommand, "SV1")))
            Assert.Equal("00000", page("SV1"))
            Assert.Equal(1, page.BlindState("SLH"))
            data(Array.IndexOf(s.Ctrl.SendCommand, "SV1")) = "00123"
            blind(Array.IndexOf(s.Ctrl.SendCommand, "SLH")) = 0

            Assert.Equal(1, s.Ctrl.SetParam(data, exec, blind, "0000"))
            Assert.True(s.WaitFor(Function() s.Shown.Count > 0))
            Assert.Equal({"Write: Writing process completed."}, s.Shown.ToArray())
            s.Shown.Clear()

            s.Main.ExecRead()
            Assert.True(s.WaitFor(Function() s.Shown.Count > 0))
            Assert.Equal({"Read: Reading process completed."}, s.Shown.ToArray())
            Assert.Equal("00123", page("SV1"))
            Assert.Equal(0, page.BlindState("SLH"))
        End Using
    End Sub

    ' Jobs 15 and 16 (TTM200): Save writes the sections in order as Shift-JIS text, and Open's
    ' loader brings back the values, blind and select states, the model code and version, the bank
    ' values, the menu state and the application info.
    <Fact>
    Public Sub SavedSettingsFileLoadsBack()
        Using s As New Session(cSystemDef.WORK_TYPE.TTM200, cSystemDef.SUBWORK_TYPE.TTM200, Nothing)
            s.Start()
            Dim file As String = Path.Combine(Path.GetDirectoryName(s.XmlFile), "Saved.txt")
            Dim saved As cFile = CType(Member(s.Main, "mclsFile"), cFile)
            Dim bank As fWnd200Bank = CType(gfrmMdiChild(Id.BANK_SET), fWnd200Bank)
            Assert.Equal(1, CInt(Invoke(s.Main, "SaveData", file)))
            Assert.Equal(file, saved.FilePath)
            Dim lines As String() = IO.File.ReadAllLines(file, System.Text.Encoding.GetEncoding(932))
            Dim sections As String() = lines.Where(Function(l) l.Split(","c).Length < 4).Select(Function(l) l.Split(","c)(0)).ToArray()
            Assert.Equal({"Application Version", "Type and Version", "BANK Info", "Menu State"}, sections.Take(4).ToArray())
            Assert.Contains("Application Info", sections)

            Dim loaded As New cFile
            Dim notUse As New List(Of String)
            Dim cmds As String() = s.Ctrl.SendCommand
            Assert.Equal(1, loaded.LoadFileTo200(file, cmds, CType(Invoke(s.Main, "IsInitData200"), String()),
                                                 CType(Invoke(s.Main, "IsSendCaption"), String()), notUse))
            Assert.Empty(notUse)
            Assert.Equal(saved.Data.Select(Function(d) If(d, "")), loaded.Data)
            Assert.Equal(saved.Blind, loaded.Blind)
            Assert.Equal(saved.Exec, loaded.Exec)
            Assert.Equal(saved.WorkType, loaded.WorkType)
            Assert.Equal(bank.BankData, loaded.BankData)
            Assert.Equal(saved.MenuData.Select(Function(m) String.Join(",", m.intChecked)), loaded.MenuData.Select(Function(m) String.Join(",", m.intChecked)))
            Assert.Equal(saved.ApplicationInfo, loaded.ApplicationInfo)
            Assert.Empty(s.Shown)
        End Using
    End Sub

    ' SEt04 sends a negative offset or dead band in the five-character form, as CP1 ("-0005").
    <Fact>
    Public Sub NegativeValuesAreSentInFiveCharacters()
        Using s As New Session(cSystemDef.WORK_TYPE.TTM200, cSystemDef.SUBWORK_TYPE.TTM200, Nothing)
            s.Start()
            Dim page As fWnd200SEt04 = CType(gfrmMdiChild(5), fWnd200SEt04)
            Dim rows As uEditIfControl() = CType(Member(page, "mctrlValue"), uEditIfControl())
            For Each cmd As String In {"CP1", "CP2", " DB"}
                rows(Array.IndexOf(CType(Member(page, "mstrCommand"), String()), cmd)).IsNumericValue = -5D
                Assert.Equal("-0005", page(cmd))
            Next
        End Using
    End Sub

    ' Job 3: answering No to the lock for an older version keeps the version the program had, in
    ' the window and in the control that picks the commands to send.
    <Fact>
    Public Sub RefusedVersionLockKeepsTheCurrentVersion()
        Using s As New Session(cSystemDef.WORK_TYPE.TTM200, cSystemDef.SUBWORK_TYPE.TTM200, Nothing)
            s.Start()
            Dim type As cTypeParam200 = CType(Member(s.Main, "mclsTypeParam"), cTypeParam200)
            type.ValVer = "3.12"
            s.Answer = "No"
            type.ValVer = "2.05"
            Assert.True(s.WaitFor(Function() s.Shown.Count > 0 AndAlso type.ValVer = ""))
            Assert.Equal(cSystemDef.WORK_VER.Ver3_xxUpper, CType(Member(s.Main, "mintVerType"), cSystemDef.WORK_VER))
            Assert.Equal(cSystemDef.WORK_VER.Ver3_xxUpper, CType(Member(s.Ctrl, "mintVerType"), cSystemDef.WORK_VER))
        End Using
    End Sub

End Class
