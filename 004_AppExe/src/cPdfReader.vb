''' <summary>
''' Opens a PDF in Acrobat Reader at a chosen page. Callers set FileName and PageNo, then call
''' ShowPdfReader, which builds the reader's command line from those two fields and starts it. It
''' returns 1 when the reader starts, or 0 after showing a message. FileName starts empty, so it
''' must be set before the call.
''' </summary>
Public Class cPdfReader
    Private mstrFileName As String
    Private mintPageNo As Integer
    Public Sub New()
        mstrFileName = String.Empty
        mintPageNo = 0
    End Sub
    Public Property FileName() As String
        Get
            Return mstrFileName
        End Get
        Set(ByVal value As String)
            mstrFileName = value
        End Set
    End Property
    Public Property PageNo() As Integer
        Get
            Return mintPageNo
        End Get
        Set(ByVal value As Integer)
            mintPageNo = value
        End Set
    End Property
    ''' <summary>
    ''' The process is not waited on, so 1 means only that the reader was launched, not that the
    ''' file opened.
    ''' </summary>
    Public Function ShowPdfReader() As Integer
        Dim objProStartInfo As New System.Diagnostics.ProcessStartInfo

        Dim objProc As New System.Diagnostics.Process
        Dim intResult As Integer
        Dim myArrayList As New System.Collections.ArrayList


        Try
            With objProStartInfo
                .FileName = "AcroRD32.exe"
                .CreateNoWindow = False
                .WindowStyle = ProcessWindowStyle.Normal
                ' Quotes are stripped from the path before it is wrapped in quotes, so a path with
                ' spaces stays one argument. The page is 0 unless PageNo is set.
                .Arguments = "/a page=" & mintPageNo.ToString & " """ & Replace(mstrFileName, """", "") & """"
            End With
            objProc.StartInfo = objProStartInfo

            ' Start returns False when no new process is started; that case returns 0 with a
            ' message.
            If objProc.Start Then
                intResult = 1
            Else
                ' Only the JPN language flag in mMemo gets Japanese text; every other value gets
                ' English.
                If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                    MessageBox.Show("起動に失敗しました。", "エラー", MessageBoxButtons.OK)
                Else
                    MessageBox.Show("Boot failure.", "Help file error", MessageBoxButtons.OK)
                End If
                intResult = 0
            End If
        Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is System.ComponentModel.Win32Exception
            If mMemo.gintOsLanguage = SystemDef.SystemDefWrap.cSystemDef.OS_LANGUAGE.JPN Then
                MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK)
            Else
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK)
            End If
            intResult = 0
        Finally
            ' Dispose releases this Process object, while the launched reader keeps running.
            objProc.Dispose()
        End Try


        Return intResult
    End Function
End Class
