Imports Microsoft.Office.Interop
Imports WdFlySet

''' <summary>
''' 示例：代替主程序，用一份 Word 文档（Word 的替身）和 ClsSet 打开歧义编号设置界面。
''' 用法：Example.exe [配置库路径]，默认为当前目录下的 WdFlySet.db3。
''' </summary>
Module Program
    Sub Main(ByVal args() As String)
        Dim oWORD As New Word.Application
        Dim W0 As Word.Document = oWORD.Documents.Add()
        W0.Range.Text = "第一章 总则" & vbCr & "一、适用范围" & vbCr & "1 本办法适用于公司各部门。" & vbCr & "2 本办法自发布之日起施行。" & vbCr

        ' Only these three formats are set to shown and processed. Every other Cls格式 in the ClsSet
        ' keeps its default False switches.
        Dim WFS As New ClsSet With {.oWORD = oWORD, .W0 = W0}
        For Each 格式 As Cls格式 In {WFS.数字_123, WFS.中文_一二三, WFS.中文_双圆括号一二三}
            格式.Boolean_是否显示 = True
            格式.Boolean_是否处理 = True
        Next
        WFS.数字_123.Word_Paragraphs.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel3
        WFS.中文_一二三.Word_Paragraphs.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel2
        WFS.C_章与节.数字_123高级别判断条件1 = True

        ' A first command-line argument replaces the default library path. A relative path
        ' resolves against the current directory, which the last line prints in full.
        Dim 路径 As String = If(args.Length > 0, args(0), "WdFlySet.db3")
        Call New 格式_歧义编号().启动界面(WFS, 路径)
        ' This runs after 启动界面 returns, so it shows the flag's value at that point.
        Console.WriteLine("数字_123高级别判断条件1=" & WFS.C_章与节.数字_123高级别判断条件1 & ", 配置库：" & IO.Path.GetFullPath(路径))
    End Sub
End Module
