' Keeps one XML file as an in-memory XmlDocument and reads and writes values by a path of two or
' three element names under the document element. FileName must be set first: it makes the folder,
' loads the file or writes a default document, and resets CreateKey. The SetParameter overloads
' change only the in-memory tree, adding any missing elements and setting CreateKey to 1 when they
' do. GetParameter reads the same paths with a fallback value. Changes reach the disk only through
' SaveXmlFile, which also clears CreateKey.
Imports System.Text
Imports System.Xml
Imports System.IO

Public Class cXml : Implements IDisposable

    Private mstrFileName As String
    ''' <summary>
    ''' 0 after FileName is set or a save, 1 once any SetParameter call has appended an element;
    ''' overwriting an existing value leaves it unchanged.
    ''' </summary>
    Private mintCreateKey As Integer
    Private mxmlDoc As New XmlDocument

    Public Property FileName() As String
        Get
            Return (mstrFileName)
        End Get
        Set(ByVal strFileName As String)
            Dim strXMLString As String
            Dim xmlWrite As XmlTextWriter
            Dim strPath As String
            mstrFileName = strFileName
            mintCreateKey = 0
            ' The folder is created before the file so that the XmlTextWriter below can open its
            ' path.
            strPath = Path.GetDirectoryName(mstrFileName)
            If Directory.Exists(strPath) = False Then
                Directory.CreateDirectory(strPath)
            End If
            ' With no resolver, loading does not fetch external resources such as a referenced
            ' DTD.
            mxmlDoc.XmlResolver = Nothing
            If File.Exists(mstrFileName) = True Then
                mxmlDoc.Load(mstrFileName)
            Else
            ' When no file exists, a fixed starter document is loaded and written at once, so the
            ' file exists afterwards, which SaveXmlFile checks for.
            strXMLString = "<?xml version='1.0'?><Applicateion><Developer><Companey>Sample Devices Ltd</Companey><ZIP>000-0000</ZIP><ADDRESS>1-1-1 Sample Street, Example City</ADDRESS><TEL>+00-00-000-0000</TEL></Developer></Applicateion>"
            mxmlDoc.LoadXml(strXMLString)
                xmlWrite = New XmlTextWriter(mstrFileName, System.Text.Encoding.UTF8)
                ' UTF-8 with four-space indentation; later saves go through XmlDocument.Save(path)
                ' instead.
                xmlWrite.Formatting = Formatting.Indented
                xmlWrite.Indentation = 4
                mxmlDoc.Save(xmlWrite)
                xmlWrite.Close()
            End If
        End Set
    End Property
    Public ReadOnly Property CreateKey() As Integer
        Get
            Return (mintCreateKey)
        End Get
    End Property


    ''' <summary>
    ''' Walks document element, then strRoot, then strItem, then strKey, each by first child element
    ''' of that name, and creates whatever is missing from the first absent level down. Example:
    ''' SetParameter("A","B","C","5") on a document without A appends
    ''' &lt;A&gt;&lt;B&gt;&lt;C&gt;5&lt;/C&gt;&lt;/B&gt;&lt;/A&gt; and sets CreateKey to 1. Returns
    ''' 1 when a document element exists, otherwise 0 with nothing changed.
    ''' </summary>
    Public Function SetParameter(strRoot As String, strItem As String, strKey As String, strData As String) As Integer
        Dim xmlRoot As XmlElement
        Dim xmlRootNode As XmlElement
        Dim xmlItemNode As XmlElement
        Dim xmlKeyNode As XmlElement
        Dim xmlText As XmlText
        Dim intReturn As Integer

        xmlRoot = mxmlDoc.DocumentElement
        ' Made up front but only attached in the branches that create the key element.
        xmlText = mxmlDoc.CreateTextNode(strData)
        If xmlRoot IsNot Nothing Then
            xmlRootNode = xmlRoot(strRoot)
            If xmlRootNode IsNot Nothing Then
                xmlItemNode = xmlRootNode(strItem)
                If xmlItemNode IsNot Nothing Then
                    xmlKeyNode = xmlItemNode(strKey)
                    If xmlKeyNode IsNot Nothing Then
                        ' InnerText replaces all existing content of the key with a single text
                        ' value.
                        xmlKeyNode.InnerText = strData
                    Else
                        xmlKeyNode = mxmlDoc.CreateElement(strKey)
                        xmlKeyNode.AppendChild(xmlText)
                        xmlItemNode.AppendChild(xmlKeyNode)
                        mintCreateKey = 1
                    End If
                Else
                    xmlItemNode = mxmlDoc.CreateElement(strItem)
                    xmlKeyNode = mxmlDoc.CreateElement(strKey)
                    xmlKeyNode.AppendChild(xmlText)
                    xmlRootNode.AppendChild(xmlItemNode)
                    xmlItemNode.AppendChild(xmlKeyNode)
                    mintCreateKey = 1
                End If
            Else
                xmlRootNode = mxmlDoc.CreateElement(strRoot)
                xmlItemNode = mxmlDoc.CreateElement(strItem)
                xmlKeyNode = mxmlDoc.CreateElement(strKey)
                xmlKeyNode.AppendChild(xmlText)
                xmlRoot.AppendChild(xmlRootNode)
                xmlRootNode.AppendChild(xmlItemNode)
                xmlItemNode.AppendChild(xmlKeyNode)
                mintCreateKey = 1
            End If
            intReturn = 1
        Else
            intReturn = 0
        End If
        Return (intReturn)
    End Function

    ''' <summary>
    ''' Two-level form: the value becomes the text of strItem itself, with no key element beneath
    ''' it.
    ''' </summary>
    Public Function SetParameter(strRoot As String, strItem As String, strData As String) As Integer
        Dim xmlRoot As XmlElement
        Dim xmlRootNode As XmlElement
        Dim xmlItemNode As XmlElement
        Dim xmlText As XmlText
        Dim intReturn As Integer

        xmlRoot = mxmlDoc.DocumentElement
        xmlText = mxmlDoc.CreateTextNode(strData)
        If xmlRoot IsNot Nothing Then
            xmlRootNode = xmlRoot(strRoot)
            If xmlRootNode IsNot Nothing Then
                xmlItemNode = xmlRootNode(strItem)
                If xmlItemNode IsNot Nothing Then
                    ' Setting InnerText here discards any child elements of the item, including
                    ' keys written by the three-name overload.
                    xmlItemNode.InnerText = strData
                Else
                    xmlItemNode = mxmlDoc.CreateElement(strItem)
                    xmlItemNode.AppendChild(xmlText)
                    xmlRootNode.AppendChild(xmlItemNode)
                    mintCreateKey = 1
                End If
            Else
                xmlRootNode = mxmlDoc.CreateElement(strRoot)
                xmlItemNode = mxmlDoc.CreateElement(strItem)
                xmlRoot.AppendChild(xmlRootNode)
                xmlRootNode.AppendChild(xmlItemNode)
                xmlItemNode.AppendChild(xmlText)
                mintCreateKey = 1
            End If
            intReturn = 1
        Else
            intReturn = 0
        End If
        Return (intReturn)
    End Function


    ''' <summary>
    ''' Writes only when a file already exists at mstrFileName and then returns 1; otherwise returns
    ''' 0 and keeps CreateKey as it was.
    ''' </summary>
    Public Function SaveXmlFile() As Integer
        Dim intReturn As Integer

        If File.Exists(mstrFileName) Then
            mxmlDoc.Save(mstrFileName)
            mintCreateKey = 0
            intReturn = 1
        Else
            intReturn = 0
        End If
        Return (intReturn)
    End Function

    ''' <summary>
    ''' Returns the key element's InnerText, which is the joined text of all its descendants. Any
    ''' missing level, or a missing document element, gives strDefault. An existing empty element
    ''' gives "" rather than the default.
    ''' </summary>
    Public Function GetParameter(strRoot As String, strItem As String, strKey As String, Optional strDefault As String = "") As String
        Dim xmlRoot As XmlElement
        Dim xmlRootNode As XmlElement
        Dim xmlItemNode As XmlElement
        Dim xmlKeyNode As XmlElement
        Dim strData As String

        xmlRoot = mxmlDoc.DocumentElement
        If xmlRoot IsNot Nothing Then
            xmlRootNode = xmlRoot(strRoot)
            If xmlRootNode IsNot Nothing Then
                xmlItemNode = xmlRootNode(strItem)
                If xmlItemNode IsNot Nothing Then
                    xmlKeyNode = xmlItemNode(strKey)
                    If xmlKeyNode IsNot Nothing Then
                        strData = xmlKeyNode.InnerText
                    Else
                        strData = strDefault
                    End If
                Else
                    strData = strDefault
                End If
            Else
                strData = strDefault
            End If
        Else
            strData = strDefault
        End If
        Return (strData)
    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Makes a second Dispose call a no-op.
    ''' </summary>
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Me.disposedValue = False Then
            If disposing Then
                    ' Drops the document reference, so this object must not be used again after
                    ' Dispose.
                    mxmlDoc = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region
End Class
