Imports Microsoft.Office.Interop

Partial Public Class Win32Api
    ''' <summary>
    ''' 大纲级别的写法，与界面中大纲级别列表的顺序一致：第 n 项即级别 n。
    ''' </summary>
    Private Const Str_大纲级别 As String = "第1级|第2级|第3级|第4级|第5级|第6级|第7级|第8级|第9级|正文文本"

    ''' <summary>
    ''' 将格式字符串中的大纲级别设为 Pri_Find_RangeObj 的查找格式；未写级别则不变。
    ''' </summary>
    Private Shared Sub FindStyle(ByVal 格式 As String)
        ' For " 段落: 第1级 " this gives "第1级". A string that names no level leaves the find format
        ' untouched.
        Dim 级别 As String = 确认字符参数是否存在(格式, Str_大纲级别)
        If 级别 <> String.Empty Then Pri_Find_RangeObj.Find.ParagraphFormat.OutlineLevel = 大纲级别(级别)
    End Sub

    ''' <summary>
    ''' 将格式字符串中的大纲级别设为 Pri_Find_RangeObj 的替换格式；未写级别则不变。
    ''' </summary>
    Private Shared Sub ReplacementStyle(ByVal 格式 As String)
        Dim 级别 As String = 确认字符参数是否存在(格式, Str_大纲级别)
        If 级别 <> String.Empty Then Pri_Find_RangeObj.Find.Replacement.ParagraphFormat.OutlineLevel = 大纲级别(级别)
    End Sub

    Private Shared Function 大纲级别(ByVal 级别 As String) As Word.WdOutlineLevel
        ' The level is the text's position in the list plus one: "第1级" gives 0+1 = 1, level 1, and
        ' "正文文本" gives 9+1 = 10, wdOutlineLevelBodyText. An unlisted text would give -1+1 = 0, but
        ' both callers pass only names taken from the list.
        Return CType(Array.IndexOf(Split(Str_大纲级别, "|"), 级别) + 1, Word.WdOutlineLevel)
    End Function
End Class
