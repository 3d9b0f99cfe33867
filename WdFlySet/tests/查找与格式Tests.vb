Imports Microsoft.Office.Interop

Public Class 查找与格式Tests
    <Fact>
    Public Sub 查找替换设置()
        Dim WFS As ClsSet = 新设置("正文" & vbCr)
        ' Slot i holds the text "<i>", so the expected pattern shows which slot replaced each
        ' special character: "!" becomes slot 0, "[" slot 20 and "]" slot 21, giving
        ' "a<0>b<20>c<21>".
        WFS.KeyWords.Str_核心查找通配符 = Enumerable.Range(0, 22).Select(Function(i) "<" & i & ">").ToArray
        Dim 范围 As Word.Range = WFS.W0.Range
        ' The five trailing flags land in Format, MatchWholeWord, MatchCase, MatchByte and
        ' MatchWildcards, in that order. Format still comes out True although its flag is False,
        ' because format strings are given.
        Win32Api.FindRangeSetVal(WFS, 范围, "快捷", "a!b[c]", "字体=宋体, 段落: 第2级", "新", " 段落: 第9级 ", False, True, False, True, False)
        With 范围.Find
            Assert.Equal("a<0>b<20>c<21>", .Text)
            Assert.Equal("新", .Replacement.Text)
            Assert.Equal(Word.WdOutlineLevel.wdOutlineLevel2, .ParagraphFormat.OutlineLevel)
            ' The replacement format string has spaces around it and still reads as level 9.
            Assert.Equal(Word.WdOutlineLevel.wdOutlineLevel9, .Replacement.ParagraphFormat.OutlineLevel)
            Assert.Equal({True, True, False, True, False, False, False},
                         {.Format, .MatchWholeWord, .MatchCase, .MatchByte, .MatchAllWordForms, .MatchSoundsLike, .MatchWildcards})
            Assert.True(.Forward)
            Assert.Equal(Word.WdFindWrap.wdFindStop, .Wrap)
        End With

        ' Without format strings the formats are cleared and Format stays as given; an unreadable
        ' keyword table strips the three characters.
        WFS.KeyWords.Str_核心查找通配符 = Nothing
        Win32Api.FindRangeSetVal(WFS, 范围, "快捷", "a!b[c]", "", "", "", False, False, True, False, True)
        With 范围.Find
            Assert.Equal("abc", .Text)
            Assert.False(.Format)
            Assert.True(.MatchCase)
            Assert.True(.MatchWildcards)
            Assert.Equal(Word.WdOutlineLevel.wdOutlineLevelBodyText, .ParagraphFormat.OutlineLevel)
            ' The document holds only "正文", so no match for "abc" is found.
            Assert.False(.Execute())
        End With
        Assert.Equal("x", Win32Api.替换特定加密字符并返回原字符串(WFS, "x!"))
    End Sub

    <Fact>
    Public Sub 格式字符串取参数值()
        ' In both modes the value ends at a comma and a space after the colon is skipped. "Times
        ' New Roman" keeps its inner spaces, and a name that is missing gives an empty string.
        Assert.Equal("12", Win32Api.参数名称获取参数值("字号=12, 加粗", "字号=", True))
        Assert.Equal("宋体", Win32Api.参数名称获取参数值("字体: 宋体 加粗", "字体:", True))
        Assert.Equal("Times New Roman", Win32Api.参数名称获取参数值("字体=Times New Roman", "字体=", True))
        Assert.Equal("Times New Roman", Win32Api.参数名称获取参数值("字体=Times New Roman, 加粗", "字体=", True))
        Assert.Equal("12", Win32Api.参数名称获取参数值("字号=12", "字号=", True))
        Assert.Equal("12", Win32Api.参数名称获取参数值("字号=12", "字号=", False))
        Assert.Equal("12", Win32Api.参数名称获取参数值("字号=12 加粗", "字号=", False))
        Assert.Equal("12", Win32Api.参数名称获取参数值("字号=12,加粗", "字号=", False))
        Assert.Equal("", Win32Api.参数名称获取参数值("加粗", "字号=", False))
    End Sub

    <Fact>
    Public Sub 格式字符串取颜色和开关()
        ' The colour is read as a signed ARGB integer, so -65536 is opaque red. Text that is not a
        ' number, or a missing name, gives Transparent.
        Assert.Equal(Color.FromArgb(-65536), Win32Api.参数名称获取颜色值("颜色=-65536", "颜色="))
        Assert.Equal(Color.FromArgb(-16776961), Win32Api.参数名称获取颜色值("颜色=-16776961, 加粗", "颜色="))
        Assert.Equal(Color.Transparent, Win32Api.参数名称获取颜色值("颜色=红, 加粗", "颜色="))
        Assert.Equal(Color.Transparent, Win32Api.参数名称获取颜色值("加粗", "颜色="))

        Assert.Equal("加粗", Win32Api.确认字符参数是否存在("字号=12, 加粗", "倾斜|加粗"))
        ' The first listed alternative that occurs is returned, not the one that comes first in
        ' the text.
        Assert.Equal("倾斜", Win32Api.确认字符参数是否存在("加粗倾斜", "倾斜|加粗"))
        Assert.Equal("", Win32Api.确认字符参数是否存在("字号=12", "倾斜|加粗"))
        Assert.Equal("加粗", Win32Api.确认字符参数是否存在("加粗", "加粗"))
        Assert.Equal(CheckState.Checked, Win32Api.确认布尔参数是否存在("字号=12, 不加粗", "加粗", "不加粗"))
        Assert.Equal(CheckState.Unchecked, Win32Api.确认布尔参数是否存在("常规", "加粗", "常规"))
        ' With neither word present the result is Indeterminate.
        Assert.Equal(CheckState.Indeterminate, Win32Api.确认布尔参数是否存在("字号=12", "加粗", ""))
    End Sub
End Class
