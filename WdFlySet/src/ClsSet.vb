Imports Microsoft.Office.Interop
Imports Mono.Data.Sqlite

''' <summary>
''' 程序的设置对象：锁定的 Word 文档与程序、各编号格式、各组设置及其保存。
''' </summary>
Public Class ClsSet
    ''' <summary>
    ''' Both are set by the caller, as the example does with an object initializer. Nothing in this
    ''' class opens Word.
    ''' </summary>
    Public W0 As Word.Document
    Public oWORD As Word.Application
    Public Chk_限于选定区域 As Boolean
    Public Chk_大纲修复 As Boolean
    ''' <summary>
    ''' This must refer to one of the Cls格式 instances below, not a copy, because ClsStyle finds the
    ''' field to save under by comparing references.
    ''' </summary>
    Public Public_当前使用的格式 As Cls格式

    ''' <summary>
    ''' Each format field gets its own instance, which ClsStyle's reference match needs. If two
    ''' fields shared one instance, a font change would be saved under both names.
    ''' </summary>
    Public 中文_一二三 As New Cls格式
    Public 中文_单圆括号一二三 As New Cls格式
    Public 中文_双圆括号一二三 As New Cls格式
    Public 中文_双方括号一二三 As New Cls格式
    Public 数字_123 As New Cls格式
    Public 数字_单圆括号123 As New Cls格式
    Public 数字_双圆括号123 As New Cls格式
    Public 数字_双方括号123 As New Cls格式
    Public 歧义编号数字_123低级别 As New Cls格式
    Public 歧义编号中文_一二三低级别 As New Cls格式
    Public 歧义编号中文_双圆括号一二三低级别 As New Cls格式
    Public 中文_第X篇 As New Cls格式
    Public 中文_第X章 As New Cls格式
    Public 中文_第X节 As New Cls格式
    Public 数字_2Ji As New Cls格式
    Public 数字_3Ji As New Cls格式
    Public 数字_4Ji As New Cls格式
    Public 中文_图标题 As New Cls格式
    Public 中文_表标题 As New Cls格式
    Public 英文_Tab As New Cls格式
    Public 英文_Fig As New Cls格式
    Public 英文_ABC As New Cls格式
    Public 英文_单圆括号ABC As New Cls格式
    Public 英文_双圆括号ABC As New Cls格式
    Public 英文_双方括号ABC As New Cls格式
    Public 英文_小写abc As New Cls格式
    Public 英文_小写单圆括号abc As New Cls格式
    Public 英文_小写双圆括号abc As New Cls格式
    Public 英文_小写双方括号abc As New Cls格式
    Public 特殊字符_罗马123 As New Cls格式
    Public 特殊字符_圈123 As New Cls格式

    ''' <summary>
    ''' Each settings group is its own object, and only C_章与节 has a save method here.
    ''' </summary>
    Public C_章与节 As New Cls章与节
    Public C_选择区域 As New Cls选择区域
    Public C_编号检查 As New Cls编号检查
    Public C_企业化设置 As New Cls企业化设置
    Public KeyWords As New ClsKeyWords

    ''' <summary>
    ''' 将 C_章与节 的各项保存到 路径 所指的 SQLite 配置库（表 章与节）。
    ''' </summary>
    Public Sub DB3保存参数_章与节(ByVal 路径 As String)
        ' Reads every public instance field of Cls章与节 by reflection and uses the field name as the
        ' key, so renaming a field changes the stored key. All current fields are Boolean, so
        ' values are stored as "True" or "False". A field left as Nothing would throw on ToString.
        Dim 参数 As New Dictionary(Of String, String)
        For Each 字段 As Reflection.FieldInfo In GetType(Cls章与节).GetFields()
            参数.Add(字段.Name, 字段.GetValue(C_章与节).ToString)
        Next
        DB3保存(路径, "章与节", 参数)
    End Sub

    ''' <summary>
    ''' 将 名称=值 逐项写入配置库的 表（没有则建立），已有的名称被覆盖。
    ''' </summary>
    Friend Shared Sub DB3保存(ByVal 路径 As String, ByVal 表 As String, ByVal 参数 As Dictionary(Of String, String))
        ' A fresh connection is opened for each call and closed through Using, so no connection is
        ' shared between saves.
        Using 连接 As New SqliteConnection("Data Source=" & 路径)
            连接.Open()
            ' The table name is joined into the SQL text, so it must be a valid SQLite identifier;
            ' only name and value go in as parameters. 名称 is the primary key, which is what lets
            ' INSERT OR REPLACE overwrite an existing row.
            Using 命令 As New SqliteCommand("CREATE TABLE IF NOT EXISTS " & 表 & " (名称 TEXT PRIMARY KEY, 值 TEXT)", 连接)
                命令.ExecuteNonQuery()
                命令.CommandText = "INSERT OR REPLACE INTO " & 表 & " (名称, 值) VALUES (@name, @value)"
                ' One command is reused, with its parameters cleared on each pass. There is no
                ' transaction, so each row commits alone and a failure midway keeps the rows
                ' already written. An empty dictionary still creates the table.
                For Each 项 As KeyValuePair(Of String, String) In 参数
                    命令.Parameters.Clear()
                    命令.Parameters.AddWithValue("@name", 项.Key)
                    命令.Parameters.AddWithValue("@value", 项.Value)
                    命令.ExecuteNonQuery()
                Next
            End Using
        End Using
    End Sub
End Class

''' <summary>
''' 一种编号格式：当前编号、处理与显示开关、字体、颜色和段落格式（大纲级别）。
''' </summary>
Public Class Cls格式
    Public Int_当前编号 As Integer
    Public Int_当前编号2 As Integer
    Public Int_当前编号3 As Integer
    Public Int_当前编号4 As Integer
    Public Str_当前编号 As String = String.Empty
    Public Boolean_检查当前编号 As Boolean
    Public Boolean_是否处理 As Boolean
    Public Boolean_忽略处理 As Boolean
    Public Boolean_模糊处理 As Boolean
    Public Boolean_是否显示 As Boolean
    ''' <summary>
    ''' The defaults are 宋体 at 10.5 pt in black, and ClsStyle loads these into the font dialog.
    ''' </summary>
    Public Font_中文字体 As New Font("宋体", 10.5!)
    Public Color_颜色 As Color = Color.Black
    ''' <summary>
    ''' Program sets OutlineLevel on this object for 数字_123 and 中文_一二三.
    ''' </summary>
    Public Word_Paragraphs As New Microsoft.Office.Interop.Word.ParagraphFormat
End Class

''' <summary>
''' 歧义编号的高级别判定条件。
''' </summary>
Public Class Cls章与节
    ''' <summary>
    ''' Each field name is a key in the 章与节 table written by DB3保存参数_章与节.
    ''' </summary>
    Public 数字_123高级别判断条件1 As Boolean
    Public 数字_123高级别判断条件2 As Boolean
    Public 数字_123高级别判断条件3 As Boolean
    Public 数字_123高级别判断条件4 As Boolean
    Public 数字_123高级别模糊判断 As Boolean
    Public 中文_一二三高级别判断条件1 As Boolean
    Public 中文_一二三高级别判断条件2 As Boolean
    Public 中文_一二三高级别判断条件3 As Boolean
    Public 中文_一二三高级别判断条件4 As Boolean
    Public 中文_一二三高级别模糊判断 As Boolean
    Public 中文_双圆括号一二三高级别判断条件1 As Boolean
    Public 中文_双圆括号一二三高级别判断条件2 As Boolean
    Public 中文_双圆括号一二三高级别判断条件3 As Boolean
    Public 中文_双圆括号一二三高级别判断条件4 As Boolean
    Public 中文_双圆括号一二三高级别模糊判断 As Boolean
End Class

''' <summary>
''' 选定区域及其前部的范围，和两者中各类对象的个数与集合。
''' </summary>
Public Class Cls选择区域
    Public Rng_选择范围 As Microsoft.Office.Interop.Word.Range
    Public Rng_前部范围 As Microsoft.Office.Interop.Word.Range
    Public Count_Tables_前部 As Integer, Count_Tables_范围 As Integer, Obj_Tables As Object
    Public Count_OMaths_前部 As Integer, Count_OMaths_范围 As Integer, Obj_OMaths As Object
    Public Count_InlineShapes_前部 As Integer, Count_InlineShapes_范围 As Integer, Obj_InlineShapes As Object
    Public Count_Shapes_前部 As Integer, Count_Shapes_范围 As Integer, Obj_Shapes As Object
    Public Count_Sections_前部 As Integer, Count_Sections_范围 As Integer, Obj_Sections As Object
    Public Count_Fields_前部 As Integer, Count_Fields_范围 As Integer, Obj_Fields As Object
    Public Count_Hyperlinks_前部 As Integer, Count_Hyperlinks_范围 As Integer, Obj_Hyperlinks As Object
    Public Count_Frames_前部 As Integer, Count_Frames_范围 As Integer, Obj_Frames As Object
    Public Count_Footnotes_前部 As Integer, Count_Footnotes_范围 As Integer, Obj_Footnotes As Object
    Public Count_Endnotes_前部 As Integer, Count_Endnotes_范围 As Integer, Obj_Endnotes As Object
    Public Count_ListParagraphs_前部 As Integer, Count_ListParagraphs_范围 As Integer, Obj_ListParagraphs As Object
    Public Count_Comments_前部 As Integer, Count_Comments_范围 As Integer, Obj_Comments As Object
    Public Count_Revisions_前部 As Integer, Count_Revisions_范围 As Integer, Obj_Revisions As Object
End Class

''' <summary>
''' 编号检查用的对照表：编号 n 在下标 n-1。
''' </summary>
Public Class Cls编号检查
    Public 编号检查_数字_123() As String
    Public 编号检查_中文_一二三() As String
    Public 编号检查_英文_大写ABC() As String
    Public 编号检查_英文_小写abc() As String
    Public 编号检查_特殊字符_圈123() As String
    Public 编号检查_特殊字符_罗马123() As String
End Class

''' <summary>
''' 纠错报告中各类编号检查的开关。
''' </summary>
Public Class Cls企业化设置
    Public 纠错报告_标准数字编号检查 As Boolean
    Public 纠错报告_图表编号检查 As Boolean
    Public 纠错报告_中文编号检查 As Boolean
    Public 纠错报告_一般数字编号检查 As Boolean
    Public 纠错报告_一般字母编号检查 As Boolean
End Class

''' <summary>
''' 调用方给出的关键字：空格和制表符、核心查找通配符。
''' </summary>
Public Class ClsKeyWords
    ''' <summary>
    ''' Str_核心查找通配符 needs at least 22 entries, because 替换特定加密字符并返回原字符串 reads indexes 0, 20 and 21.
    ''' When that read fails, it strips the three characters instead.
    ''' </summary>
    Public Str_空格和制表符 As String
    Public Str_核心查找通配符() As String
End Class
