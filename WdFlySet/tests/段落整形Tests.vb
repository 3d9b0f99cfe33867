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

    ' The page position of the character at a document position.
    Private Shared Function 页面位置(ByVal WFS As ClsSet, ByVal 位置 As Integer) As Single
        WFS.W0.Range(位置, 位置 + 1).Select()
        Return WFS.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)
    End Function

    ' The front part (31.5 pt) is centred on the page (297.65 pt) within one space.
    <Fact>
    Public Sub 前部标题居中增减空格()
        Dim WFS As ClsSet = 段落("第一章  总则")
        Win32Api.段落中间插入空格使前部标题居中(WFS, 首段(WFS))
        Assert.Equal("第一章" & Space(33) & "总则" & vbCr, 首段(WFS).Text)
        Assert.Equal(Word.WdParagraphAlignment.wdAlignParagraphRight, 首段(WFS).ParagraphFormat.Alignment)
        Assert.InRange(页面位置(WFS, 3) - 15.75, 297.65 - 5.25, 297.65 + 5.25)

        WFS = 段落("第一章" & Space(60) & "总则")
        Win32Api.段落中间插入空格使前部标题居中(WFS, 首段(WFS))
        Assert.Equal("第一章" & Space(32) & "总则" & vbCr, 首段(WFS).Text)
        Assert.InRange(页面位置(WFS, 3) - 15.75, 297.65 - 5.25, 297.65 + 5.25)
    End Sub

    ' The code measures the back part from the run's last space to the paragraph mark; that span
    ' is centred on the page within one space.
    <Fact>
    Public Sub 后部标题居中增减空格()
        Dim WFS As ClsSet = 段落("第一章  总则")
        Win32Api.段落中间插入空格使后部标题居中(WFS, 首段(WFS))
        Assert.Equal("第一章" & Space(33) & "总则" & vbCr, 首段(WFS).Text)
        Assert.Equal(Word.WdParagraphAlignment.wdAlignParagraphLeft, 首段(WFS).ParagraphFormat.Alignment)
        Assert.InRange((页面位置(WFS, 35) + 页面位置(WFS, 38)) / 2, 297.65 - 5.25, 297.65 + 5.25)

        WFS = 段落("第一章" & Space(60) & "总则")
        Win32Api.段落中间插入空格使后部标题居中(WFS, 首段(WFS))
        Assert.Equal("第一章" & Space(32) & "总则" & vbCr, 首段(WFS).Text)

        ' A trailing space with a shape anchored to it stays, and so does the paragraph.
        WFS = 段落("第一章  总则 ")
        首段(WFS).ShapeRange.Add(首段(WFS).Characters.Item(8))
        Win32Api.段落中间插入空格使后部标题居中(WFS, 首段(WFS))
        Assert.Equal("第一章  总则 " & vbCr, 首段(WFS).Text)
    End Sub

    ' In the first of two columns (90 to 287.15 pt) the front part is centred on the column
    ' (188.575 pt) within one space: right-aligned with too many spaces, spaces are taken away.
    <Fact>
    Public Sub 两栏时前部标题按第一栏去掉空格()
        Dim WFS As ClsSet = 段落("第一章" & Space(20) & "总则")
        WFS.W0.Sections(1).PageSetup.TextColumns.SetCount(2)
        Win32Api.段落中间插入空格使前部标题居中(WFS, 首段(WFS))
        Assert.Equal("第一章" & Space(11) & "总则" & vbCr, 首段(WFS).Text)
        Assert.InRange(页面位置(WFS, 3) - 15.75, 188.575 - 5.25, 188.575 + 5.25)
    End Sub
End Class
