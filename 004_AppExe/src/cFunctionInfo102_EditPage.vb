' Extends cFunctionInfo with public string fields for an edit page: eight jack names, eight
' channel names, an RY20 name array and four groups of eight input names.
Partial Public Class cFunctionInfo102
    Inherits cFunctionInfo


#Region "編集ページ実装用変数"
    ''' <summary>
    ''' In a VB multi-name declaration the trailing As String types every name listed, so all eight
    ''' fields are strings.
    ''' </summary>
    Public jackName1, jackName2, jackName3, jackName4, jackName5, jackName6, jackName7, jackName8 As String
    Public chName1, chName2, chName3, chName4, chName5, chName6, chName7, chName8 As String
    ''' <summary>
    ''' The bound 28 is the upper index, so the array holds 29 entries, indexed 0 to 28.
    ''' </summary>
    Public RY20Name(28) As String

#End Region
    Public input1Name1, input1Name2, input1Name3, input1Name4, input1Name5, input1Name6, input1Name7, input1Name8 As String
    Public input2Name1, input2Name2, input2Name3, input2Name4, input2Name5, input2Name6, input2Name7, input2Name8 As String
    Public input3Name1, input3Name2, input3Name3, input3Name4, input3Name5, input3Name6, input3Name7, input3Name8 As String
    Public input4Name1, input4Name2, input4Name3, input4Name4, input4Name5, input4Name6, input4Name7, input4Name8 As String
End Class
