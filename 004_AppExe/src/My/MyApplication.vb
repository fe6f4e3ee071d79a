' At startup, the UI language and CSV separator are chosen from the current culture, and the
' process ends unless fDlgInit returns OK. gclsXml is then pointed at a settings file chosen by
' work type, which may clear gstrVersion. The other handlers read gintOsLanguage, set here, to
' pick Japanese or English text.
Namespace My
    
    Partial Friend Class MyApplication
        
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim frm As System.Windows.Forms.Form
            Dim osLanguage As String
            Dim strFolder As String

            ' Only the three-letter name "JPN" selects Japanese; every other culture falls back to
            ' English.
            osLanguage = System.Globalization.CultureInfo.CurrentCulture.ThreeLetterWindowsLanguageName
            Select Case osLanguage
                Case "JPN"
                    gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN
                Case Else
                    gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.ENG
            End Select

            gstrOsDecimalSymbol = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            gstrOsCsvSeparator = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator
            ' If the decimal symbol equals the list separator, as with "," in many European
            ' cultures, a value like 1,5 would split into two fields, so tab is used instead.
            If gstrOsDecimalSymbol = gstrOsCsvSeparator Then
                gstrOsCsvSeparator = vbTab
            End If

            frm = New fDlgInit
            ' End terminates the process at once, so a cancelled or closed dialog never reaches
            ' the settings code below.
            If (frm.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
                End
            Else
                ' The two branches differ only in the file name, TTM04SP.xml or TTM200.xml, under
                ' Documents\<ProductName>\Settings.
                If (gintWorkType = SystemDef.SystemDefWrap.cSystemDef.WORK_TYPE.TTM04SP) Then
                    strFolder = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal), My.Application.Info.ProductName)
                    strFolder = System.IO.Path.Combine(strFolder, "Settings")
                    gclsXml.FileName = System.IO.Path.Combine(strFolder, "TTM04SP.xml")
                    ' The APPLICATION/VERSION "Visible" value is converted with CDbl, with "1"
                    ' passed as the last argument. A value of 1 keeps gstrVersion, and any other
                    ' number blanks it.
                    If (CDbl(gclsXml.GetParameter("APPLICATION", "VERSION", "Visible", CStr(1))) = 1) Then
                        Exit Sub
                    Else
                        gstrVersion = String.Empty
                    End If
                Else
                    strFolder = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal), My.Application.Info.ProductName)
                    strFolder = System.IO.Path.Combine(strFolder, "Settings")
                    gclsXml.FileName = System.IO.Path.Combine(strFolder, "TTM200.xml")
                    If (CDbl(gclsXml.GetParameter("APPLICATION", "VERSION", "Visible", CStr(1))) = 1) Then
                        Exit Sub
                    Else
                        gstrVersion = String.Empty
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' This runs in the instance that is already open when the program is launched again. It
        ''' only warns, in the language set at this instance's startup.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            Dim strMessage As String
            Dim strTitle As String

            strMessage = "すでにローダーソフトは、起動中です。"
            strTitle = My.Application.Info.ProductName
            If (gintOsLanguage <> SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN) Then
                strMessage = "Loader software is already running."
            End If

            Call System.Windows.Forms.MessageBox.Show(strMessage, strTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub

        End Sub

        ''' <summary>
        ''' The handler only shows a message. It leaves e.ExitApplication at its default, so the
        ''' application framework still shuts the application down afterwards.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim strMessage As String = String.Empty
            Dim strTitle As String = String.Empty
            If gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                strMessage = "予期せぬエラーが発生しました。" & vbCrLf & "アプリケーションを再起動してください。" & vbCrLf & e.Exception.Message
                strTitle = "アプリケーションエラー"
            Else
                strMessage = "An unexpected error occurred." & vbCrLf & "Please reboot the application." & vbCrLf & e.Exception.Message
                strTitle = "An application error"
            End If
            Call System.Windows.Forms.MessageBox.Show(strMessage, strTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Sub
    End Class
End Namespace
