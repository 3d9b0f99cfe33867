Imports Microsoft.Office.Interop

Public Class 转换Tests
    <Fact>
    Public Sub 突出显示颜色互为转换()
        ' Index 8 is checked on its own below instead of in the round trip; the out-of-range
        ' 9999999 must also come back unchanged.
        Dim 索引 As Integer() = {0, 1, 2, 3, 4, 5, 6, 7, 9, 10, 11, 12, 13, 14, 15, 16, 9999999}
        For Each i As Integer In 索引
            Assert.Equal(i, Win32Api.突出显示系统颜色转Word颜色(Win32Api.突出显示Word颜色转系统颜色(i)))
        Next
        Assert.Equal(Color.Lime, Win32Api.突出显示Word颜色转系统颜色(8))
        Assert.Equal(4, Win32Api.突出显示系统颜色转Word颜色(Color.Orange))
        Assert.Equal("黄色", Win32Api.突出显示系统颜色转文本(Win32Api.突出显示Word颜色转系统颜色(7)))
        Assert.Equal("无", Win32Api.突出显示系统颜色转文本(Color.Transparent))
        ' Transparent alone reads as 无; a colour with no highlight name, such as Snow, reads as
        ' 全部.
        Assert.Equal("全部", Win32Api.突出显示系统颜色转文本(Color.Snow))
        ' A colour with Yellow's values but not the named colour is not Yellow.
        Assert.Equal("全部", Win32Api.突出显示系统颜色转文本(Color.FromArgb(Color.Yellow.ToArgb)))
    End Sub

    <Fact>
    Public Sub 颜色索引转RGB()
        Assert.Equal(Color.Red.ToArgb, Win32Api.ColorIndexToRGB(6).ToArgb)
        Assert.Equal(Color.FromArgb(0, 0, 128).ToArgb, Win32Api.ColorIndexToRGB(9).ToArgb)
        Assert.Equal(Color.FromArgb(192, 192, 192).ToArgb, Win32Api.ColorIndexToRGB(16).ToArgb)
        Assert.Equal(Color.White.ToArgb, Win32Api.ColorIndexToRGB(0).ToArgb)
        Assert.Equal(Color.White.ToArgb, Win32Api.ColorIndexToRGB(17).ToArgb)
        Assert.Equal(Color.White.ToArgb, Win32Api.ColorIndexToRGB(8).ToArgb)
    End Sub

    <Fact>
    Public Sub Word字体转系统字体()
        ' Sizes come back as 12 from 12.5 and 16 from 15.75, yet 10.5 stays 10.5; Bold, Italic and
        ' Underline map one to one to the style flags.
        Dim 楷体 As Font = Win32Api.WordFont转系统Font(New Word.Font With {.NameFarEast = "楷体_GB2312", .Size = 12.5, .Bold = True})
        Assert.Equal(12.0!, 楷体.Size)
        Assert.Equal(FontStyle.Bold, 楷体.Style)
        Dim 倾斜 As Font = Win32Api.WordFont转系统Font(New Word.Font With {.NameFarEast = "", .Name = "", .Size = 10.5, .Italic = True, .Underline = True})
        Assert.Equal(10.5!, 倾斜.Size)
        Assert.Equal(FontStyle.Italic Or FontStyle.Underline, 倾斜.Style)
        Dim 全部 As Font = Win32Api.WordFont转系统Font(New Word.Font With {.Name = "DejaVu Sans", .Size = 15.75, .Bold = True, .Italic = True, .Underline = True})
        Assert.Equal(16.0!, 全部.Size)
        Assert.Equal(FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline, 全部.Style)
    End Sub

    <Fact>
    Public Sub 数字转中文和罗马数字()
        ' Tens drop the leading 一 (十, 十二, 二十), and a skipped place is written as 零 (一千零一).
        Assert.Equal({"十二", "一千零一", "十", "二十", "一百", "九万九千九百九十九"},
                     {"12", "1001", "10", "20", "100", "99999"}.Select(AddressOf Win32Api.数字转中文).ToArray)
        Assert.True(Win32Api.数字转中文("0") = "")
        ' The subtractive pairs CM, XC, IV and XL are covered; 3999 is the largest value tried,
        ' and 0 gives an empty string.
        Assert.Equal({"MCMXCIV", "MMMCMXCIX", "XL", ""}, {1994, 3999, 40, 0}.Select(AddressOf Win32Api.数字转罗马).ToArray)
    End Sub

    <Fact>
    Public Sub 提示信息和随机编号()
        ' Every public method named mGetStr… is called with no arguments; after trailing NULs are
        ' trimmed, its text must be non-empty and free of U+FFFD.
        For Each 函数 As Reflection.MethodInfo In GetType(Win32Api).GetMethods().Where(Function(m) m.Name.StartsWith("mGetStr"))
            Dim 文字 As String = 函数.Invoke(Nothing, Nothing)
            Assert.False(String.IsNullOrEmpty(文字.TrimEnd(vbNullChar)), 函数.Name)
            Assert.True(文字.IndexOf(ChrW(&HFFFD)) < 0, 函数.Name)
        Next
        Assert.Equal(Win32Api.mGetStr_1付费功能确定后不可取消(), Win32Api.mGetStr_2确定后不可取消如果充值次数不足点击确定按钮进入充值界面软件在线时间过长请重新登录())

        Dim 编号 As String = Win32Api.随机数()
        ' The random number must be 32 characters long, each character from the key letters or
        ' digits, and it must differ between two calls.
        Assert.Equal(32, 编号.Length)
        Assert.All(编号, Sub(字) Assert.True(InStr(Win32Api.mGetString_KeyLetters() & Win32Api.mGetString_KeyNumbers(), 字) > 0 AndAlso 字 <> vbNullChar))
        Assert.NotEqual(编号, Win32Api.随机数())
    End Sub

    <Fact>
    Public Sub 分隔线()
        Using 窗体 As New Form With {.Width = 480}, 选项卡 As New TabControl With {.Width = 300}
            ' addline spans the form's width at height 2 and the given top without joining the
            ' form's Controls; addline2 does the same over a tab control, in blue.
            Dim 线 As Label = Win32Api.addline(窗体, 40)
            Assert.Equal(New Rectangle(0, 40, 480, 2), 线.Bounds)
            Assert.Equal(BorderStyle.Fixed3D, 线.BorderStyle)
            Assert.Empty(窗体.Controls)
            Dim 线2 As Label = Win32Api.addline2(选项卡, 12)
            Assert.Equal(New Rectangle(0, 12, 300, 2), 线2.Bounds)
            Assert.Equal(Color.Blue, 线2.BackColor)
        End Using
    End Sub
End Class
