''' <summary>
''' Tests the error-check initialisation of ClsSet: every numbering format's counters and
''' current-number text are cleared, lookup tables of number spellings are built, and each
''' enterprise report setting switches on its own group of formats. Formats are found by reflection
''' over ClsSet's public Cls格式 fields, and their check switches are read back as a name-to-Boolean
''' map.
''' </summary>
Public Class 纠错检查Tests
    ' The numbering formats of ClsSet (Public_当前使用的格式 only points at one of them).
    Private Shared Function 格式字段() As IEnumerable(Of Reflection.FieldInfo)
        Return GetType(ClsSet).GetFields().Where(Function(f) f.FieldType Is GetType(Cls格式) AndAlso f.Name <> "Public_当前使用的格式")
    End Function

    <Fact>
    Public Sub 初始化清零计数并建立对照表()
        Dim WFS As New ClsSet
        WFS.数字_4Ji.Int_当前编号4 = 7
        WFS.中文_表标题.Int_当前编号3 = 2
        WFS.英文_小写双方括号abc.Int_当前编号 = 5
        WFS.数字_2Ji.Str_当前编号 = "3.2"
        Win32Api.初始化_纠错检查(WFS)
        For Each 字段 As Reflection.FieldInfo In 格式字段()
            Dim 格式 As Cls格式 = 字段.GetValue(WFS)
            ' Counters were set at four different levels of four formats above, and all of them
            ' must now be zero.
            Assert.Equal({0, 0, 0, 0}, {格式.Int_当前编号, 格式.Int_当前编号2, 格式.Int_当前编号3, 格式.Int_当前编号4})
            Assert.Equal(String.Empty, 格式.Str_当前编号)
        Next
        With WFS.C_编号检查
            ' The tables are zero-based: entry n-1 holds number n, so index 11 is 12 and index 998
            ' is 999.
            Assert.Equal(999, .编号检查_数字_123.Length)
            Assert.Equal("12", .编号检查_数字_123(11))
            Assert.Equal("999", .编号检查_数字_123(998))
            Assert.Equal(99, .编号检查_中文_一二三.Length)
            Assert.Equal("十一", .编号检查_中文_一二三(10))
            Assert.Equal("九十九", .编号检查_中文_一二三(98))
            ' Letters carry on past Z like column names: index 98 is number 99 = 3×26 + 21, hence
            ' C and U.
            Assert.Equal("AA", .编号检查_英文_大写ABC(26))
            Assert.Equal("CU", .编号检查_英文_大写ABC(98))
            Assert.Equal("ba", .编号检查_英文_小写abc(52))
            Assert.Equal(20, .编号检查_特殊字符_圈123.Length)
            Assert.Equal("⑳", .编号检查_特殊字符_圈123(19))
            Assert.Equal("XIII", .编号检查_特殊字符_罗马123(12))
            Assert.Equal("Ⅻ", .编号检查_特殊字符_罗马123(11))
        End With
    End Sub

    Private Shared Function 检查开关(ByVal WFS As ClsSet) As Dictionary(Of String, Boolean)
        Return 格式字段().
            ToDictionary(Function(f) f.Name, Function(f) DirectCast(f.GetValue(WFS), Cls格式).Boolean_检查当前编号)
    End Function

    <Fact>
    Public Sub 企业化设置各自开关其检查()
        Dim 关闭 As New ClsSet
        关闭.英文_Fig.Boolean_检查当前编号 = True
        关闭.中文_第X章.Boolean_检查当前编号 = False
        Win32Api.初始化_纠错检查(关闭)
        Dim 未变 As Dictionary(Of String, Boolean) = 检查开关(关闭)
        ' With no enterprise setting on, the only switch on afterwards is the one the caller set.
        Assert.Equal({"英文_Fig"}, 未变.Where(Function(p) p.Value).Select(Function(p) p.Key).ToArray)

        Dim 设置 As New Dictionary(Of String, String()) From {
            {"纠错报告_标准数字编号检查", {"中文_第X篇", "中文_第X章", "中文_第X节"}},
            {"纠错报告_图表编号检查", {"中文_图标题", "中文_表标题"}},
            {"纠错报告_中文编号检查", {"中文_一二三", "中文_单圆括号一二三", "中文_双圆括号一二三", "中文_双方括号一二三"}},
            {"纠错报告_一般数字编号检查", {"数字_123", "数字_单圆括号123", "数字_双圆括号123", "数字_双方括号123", "特殊字符_圈123", "特殊字符_罗马123"}},
            {"纠错报告_一般字母编号检查", {"英文_ABC", "英文_单圆括号ABC", "英文_双圆括号ABC", "英文_双方括号ABC", "英文_小写abc", "英文_小写单圆括号abc", "英文_小写双圆括号abc", "英文_小写双方括号abc"}}}
        For Each 项 In 设置
            Dim WFS As New ClsSet
            For Each 格式 As String In {"英文_Fig", "英文_Tab", "英文_ABC", "英文_小写双方括号abc"}
                DirectCast(GetType(ClsSet).GetField(格式).GetValue(WFS), Cls格式).Boolean_检查当前编号 = True
            Next
            GetType(Cls企业化设置).GetField(项.Key).SetValue(WFS.C_企业化设置, True)
            Win32Api.初始化_纠错检查(WFS)
            Dim 打开 As String() = 检查开关(WFS).Where(Function(p) p.Value).Select(Function(p) p.Key).ToArray
            Dim 应开 As New List(Of String)(项.Value)
            ' The figure setting turns the English captions off.
            If 项.Key <> "纠错报告_图表编号检查" Then 应开.AddRange({"英文_Tab", "英文_Fig"})
            ' The letter setting's own list already holds these two formats, so they are added
            ' only for the other settings.
            If 项.Key <> "纠错报告_一般字母编号检查" Then 应开.AddRange({"英文_ABC", "英文_小写双方括号abc"})
            ' Both sides are sorted so that the field order reflection returns does not matter.
            Assert.Equal(应开.OrderBy(Function(s) s), 打开.OrderBy(Function(s) s))
        Next
    End Sub
End Class
