Imports Microsoft.Office.Interop

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' 按主程序的方式准备：Word 替身中的一份新文档，和持有它的 ClsSet。
''' </summary>
Friend Module 测试文档
    ''' <summary>
    ''' Each call starts its own Word.Application and one new document whose whole text is replaced,
    ''' so no two tests share a document.
    ''' </summary>
    Function 新设置(ByVal 文字 As String) As ClsSet
        Dim oWORD As New Word.Application
        Dim W0 As Word.Document = oWORD.Documents.Add()
        W0.Range.Text = 文字
        Dim WFS As New ClsSet With {.oWORD = oWORD, .W0 = W0}
        WFS.KeyWords.Str_空格和制表符 = " " & vbTab
        Return WFS
    End Function
End Module
