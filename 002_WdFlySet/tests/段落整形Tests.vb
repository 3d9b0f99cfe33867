Imports Microsoft.Office.Interop

' On a new A4 document the text width is 415.3 pt: 79 half-width characters of 5.25 pt fit on a line.
Public Class 段落整形Tests
    Private Shared Function 段落(ByVal 文字 As String) As ClsSet
        Return 新设置(文字 & vbCr & "正文" & vbCr)
    End Function

    Private Shared Function 首段(ByVal WFS As ClsSet) As Word.Range
        Return WFS.W0.Range.Paragraphs(1).Range
    End Function

    <Fact>
    Public Sub 整行居中把空格补满一行()
        Dim WFS As ClsSet = 段落("  AB  CD ")
        Win32Api.段落中间插入空格整行居中(WFS, 首段(WFS))
        Assert.Equal("AB" & Space(75) & "CD" & vbCr, 首段(WFS).Text)
        Assert.Equal(Word.WdParagraphAlignment.wdAlignParagraphRight, 首段(WFS).ParagraphFormat.Alignment)
        Assert.False(首段(WFS).ParagraphFormat.WordWrap)
        Assert.Equal(1, 首段(WFS).ComputeStatistics(Word.WdStatistic.wdStatisticLines))
        Assert.Equal("正文" & vbCr, WFS.W0.Range.Paragraphs(2).Range.Text)
    End Sub

    <Fact>
    Public Sub 整行居中在跨行时去掉空格()
        Dim WFS As ClsSet = 段落("AB" & Space(80) & "CD")
        Win32Api.段落中间插入空格整行居中(WFS, 首段(WFS))
        Assert.Equal("AB" & Space(75) & "CD" & vbCr, 首段(WFS).Text)
        Assert.Equal(1, 首段(WFS).ComputeStatistics(Word.WdStatistic.wdStatisticLines))
    End Sub

    <Fact>
    Public Sub 没有中间空格只去掉两端()
        For Each 整形 As Action(Of ClsSet, Word.Range) In New Action(Of ClsSet, Word.Range)() {AddressOf Win32Api.段落中间插入空格整行居中, AddressOf Win32Api.段落中间插入空格使前部标题居中, AddressOf Win32Api.段落中间插入空格使后部标题居中}
            Dim WFS As ClsSet = 段落(vbTab & " 第一章总则  ")
            整形(WFS, 首段(WFS))
            Assert.Equal("第一章总则" & vbCr, 首段(WFS).Text)
            Assert.Equal(Word.WdParagraphAlignment.wdAlignParagraphLeft, 首段(WFS).ParagraphFormat.Alignment)
            Assert.True(首段(WFS).ParagraphFormat.WordWrap)
        Next
    End Sub

    ' The front part (31.5 pt) ends where the code aims: page width / 2 + its width / 2 = 313.4 pt.
    <Fact>
    Public Sub 前部标题居中增减空格()
        Dim WFS As ClsSet = 段落("第一章  总则")
        Win32Api.段落中间插入空格使前部标题居中(WFS, 首段(WFS))
        Assert.Equal("第一章" & Space(16) & "总则" & vbCr, 首段(WFS).Text)
        Assert.Equal(Word.WdParagraphAlignment.wdAlignParagraphRight, 首段(WFS).ParagraphFormat.Alignment)
        WFS.W0.Range(3, 4).Select()
        Assert.InRange(CSng(WFS.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToTextBoundary)), 313.4 - 5.25, 313.4)

        WFS = 段落("第一章" & Space(30) & "总则")
        Win32Api.段落中间插入空格使前部标题居中(WFS, 首段(WFS))
        Assert.Equal("第一章" & Space(15) & "总则" & vbCr, 首段(WFS).Text)
    End Sub

    ' The back part ends where the code aims: half the page width plus half the width of the back
    ' part and one space (about 311 pt, rounded as the code rounds positions).
    <Fact>
    Public Sub 后部标题居中增减空格()
        Dim WFS As ClsSet = 段落("第一章  总则")
        Win32Api.段落中间插入空格使后部标题居中(WFS, 首段(WFS))
        Assert.Equal("第一章" & Space(50) & "总则" & vbCr, 首段(WFS).Text)
        Assert.Equal(Word.WdParagraphAlignment.wdAlignParagraphLeft, 首段(WFS).ParagraphFormat.Alignment)

        WFS = 段落("第一章" & Space(60) & "总则")
        Win32Api.段落中间插入空格使后部标题居中(WFS, 首段(WFS))
        Assert.Equal("第一章" & Space(49) & "总则" & vbCr, 首段(WFS).Text)
    End Sub

    ' In the first of two columns the front part aims at a quarter of the page width plus half its
    ' width plus half a margin less a quarter of the column gap (204.3 pt): right-aligned in a
    ' 197.15 pt column it never gets there, so spaces are only taken away, down to one.
    <Fact>
    Public Sub 两栏时前部标题按第一栏去掉空格()
        Dim WFS As ClsSet = 段落("第一章" & Space(10) & "总则")
        WFS.W0.Sections(1).PageSetup.TextColumns.SetCount(2)
        Win32Api.段落中间插入空格使前部标题居中(WFS, 首段(WFS))
        Assert.Equal("第一章 总则" & vbCr, 首段(WFS).Text)
    End Sub
End Class
