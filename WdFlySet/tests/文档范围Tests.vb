Imports Microsoft.Office.Interop

Public Class 文档范围Tests
    <Fact>
    Public Sub 制表位等分版心宽度()
        Dim WFS As ClsSet = 新设置("正文" & vbCr)
        ' A 21 cm page with 2.5 cm margins: a 16 cm text width.
        With WFS.W0.Sections(1).PageSetup
            .PageWidth = 595.28
            .LeftMargin = 70.87
            .RightMargin = 70.87
        End With
        Dim 方式 As String() = {"1个制表位2等分AB", "2个制表位3等分ABC", "3个制表位4等分ABCD", "4个制表位5等分ABCDE", "5个制表位6等分ABCDEF", "6个制表位7等分ABCDEFG", "其他"}
        Assert.Equal({"8", "5.3,10.7", "4,8,12", "3.2,6.4,9.6,12.8", "2.7,5.3,8,10.7,13.3", "2.3,4.6,6.9,9.1,11.4,13.7", "8"},
                     方式.Select(Function(m) Win32Api.获取版心制表位等分位置(WFS, m, False)).ToArray)
        Assert.Equal("6.1,11.4", Win32Api.获取版心制表位等分位置(WFS, "2个制表位3等分ABC", True))
        Assert.Equal("8.7", Win32Api.获取版心制表位等分位置(WFS, "1个制表位2等分AB", True))
    End Sub

    ' 40 one-line paragraphs; a window holds 10 lines of the stand-in's layout.
    Private Shared Function 四十段() As ClsSet
        Return 新设置(String.Concat(Enumerable.Range(1, 40).Select(Function(i) "第" & i & "段" & vbCr)))
    End Function

    Private Shared Function 段(ByVal WFS As ClsSet, ByVal i As Integer) As Word.Range
        Return WFS.W0.Range.Paragraphs(i).Range
    End Function

    <Fact>
    Public Sub 当前窗口附近范围从上一屏前一段到下一屏后一段()
        Dim WFS As ClsSet = 四十段()
        段(WFS, 25).Select()
        Dim 范围 As Word.Range = Win32Api.获取当前窗口附近范围(WFS)
        Assert.Equal({段(WFS, 14).Start, 段(WFS, 26).End}, {范围.Start, 范围.End})
        Assert.Equal({范围.Start, 范围.End}, {WFS.oWORD.Selection.Start, WFS.oWORD.Selection.End})

        ' At the document's start there is no paragraph before: the range starts there.
        段(WFS, 3).Select()
        范围 = Win32Api.获取当前窗口附近范围(WFS)
        Assert.Equal({0, 段(WFS, 12).End}, {范围.Start, 范围.End})
        ' At its end there is none after: the range ends where the selection came down to.
        段(WFS, 40).Select()
        范围 = Win32Api.获取当前窗口附近范围(WFS)
        Assert.Equal({段(WFS, 29).Start, 段(WFS, 40).Start}, {范围.Start, 范围.End})
    End Sub

    <Fact>
    Public Sub 各节第一个有内容段落()
        Dim WFS As ClsSet = 新设置(vbCr & "甲节首段" & vbCr & "正文" & vbFormFeed & "乙节首段" & vbCr & "正文" & vbFormFeed & vbFormFeed & vbCr & "丁节" & vbCr)
        ' The third section holds only its break, which is dropped from the text; the fourth has
        ' its text in its last paragraph only.
        Dim 结果 As String() = Win32Api.GetSectionFirstParPosAndTextString(WFS.W0)
        Assert.Equal("甲节首段" & vbCr & "乙节首段" & vbCr & "丁节" & vbCr, 结果(0))
        Assert.Equal(vbCr & "1" & vbCr & "9" & vbCr & "17" & vbCr & "19", 结果(1))
    End Sub

    <Fact>
    Public Sub 一级标题不含表格中的段落()
        Dim WFS As ClsSet = 新设置("第一章 总则" & vbCr & "正文" & vbCr & vbCr & "第二章 范围" & vbCr & "表内标题" & vbCr & "正文" & vbCr)
        Dim 段落 As Word.Paragraphs = WFS.W0.Range.Paragraphs
        For Each i As Integer In {1, 3, 4, 5}
            段落(i).Range.ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel1
        Next
        段落(2).Range.ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel2
        段落(5).Range.Tables.Add(段落(5).Range, 1, 1)
        Dim 结果 As String() = Win32Api.GetLeve1FirstParPosAndTextString(WFS.W0.Range)
        Assert.Equal("第一章 总则" & vbCr & "第二章 范围" & vbCr, 结果(0))
        Assert.Equal("0" & vbCr & 段落(4).Range.Start & vbCr, 结果(1))
        Assert.Equal(Word.WdOutlineLevel.wdOutlineLevelBodyText, 段落(5).Range.ParagraphFormat.OutlineLevel)
        Assert.Equal(Word.WdOutlineLevel.wdOutlineLevel1, 段落(4).Range.ParagraphFormat.OutlineLevel)
    End Sub
End Class
