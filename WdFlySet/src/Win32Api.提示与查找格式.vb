' Shared helpers for a Word find-and-replace tool: fixed message strings decoded from UTF-8 bytes,
' conversions between Word highlight indexes, .NET colours and Chinese colour names, a Word font
' turned into a System.Drawing.Font, readers for "name=value" format strings, and setup of a Word
' Find object. FindRangeSetVal is the entry point for a search. It stores the settings object in
' the shared WFS field and the range in Pri_Find_RangeObj, applies format strings through
' FindStyle and ReplacementStyle, then passes the search text through 替换特定加密字符并返回原字符串 before
' assigning it. Both shared fields stay set after the call returns.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Partial Public Class Win32Api
    Public Shared Function mGetStr_网络连接失败() As String
        ' In VB the array bound is the last index, so the array has one more element than the
        ' bytes assigned; that final element stays zero and is decoded as a trailing U+0000
        ' character. The other byte-built strings below follow the same pattern.
        Dim 字节(18) As Byte
        字节(0) = 231
        字节(1) = 189
        字节(2) = 145
        字节(3) = 231
        字节(4) = 187
        字节(5) = 156
        字节(6) = 232
        字节(7) = 191
        字节(8) = 158
        字节(9) = 230
        字节(10) = 142
        字节(11) = 165
        字节(12) = 229
        字节(13) = 164
        字节(14) = 177
        字节(15) = 232
        字节(16) = 180
        字节(17) = 165
        ' Decodes as UTF-8; a byte sequence that is not valid UTF-8 would come back as replacement
        ' characters rather than throw.
        Return System.Text.Encoding.UTF8.GetString(字节)
    End Function
    Public Shared Function mGetStr_请输入账号和密码() As String
        Dim 字节(24) As Byte
        字节(0) = 232
        字节(1) = 175
        字节(2) = 183
        字节(3) = 232
        字节(4) = 190
        字节(5) = 147
        字节(6) = 229
        字节(7) = 133
        字节(8) = 165
        字节(9) = 232
        字节(10) = 180
        字节(11) = 166
        字节(12) = 229
        字节(13) = 143
        字节(14) = 183
        字节(15) = 229
        字节(16) = 146
        字节(17) = 140
        字节(18) = 229
        字节(19) = 175
        字节(20) = 134
        字节(21) = 231
        字节(22) = 160
        字节(23) = 129
        Return System.Text.Encoding.UTF8.GetString(字节)
    End Function
    Public Shared Function mGetStr_最新版本下载() As String
        Dim 字节(62) As Byte
        字节(0) = 230
        字节(1) = 156
        字节(2) = 128
        字节(3) = 230
        字节(4) = 150
        字节(5) = 176
        字节(6) = 231
        字节(7) = 137
        字节(8) = 136
        字节(9) = 230
        字节(10) = 156
        字节(11) = 172
        字节(12) = 228
        字节(13) = 184
        字节(14) = 139
        字节(15) = 232
        字节(16) = 189
        字节(17) = 189
        字节(18) = 32
        字节(19) = 119
        字节(20) = 119
        字节(21) = 119
        字节(22) = 46
        字节(23) = 100
        字节(24) = 111
        字节(25) = 99
        字节(26) = 116
        字节(27) = 111
        字节(28) = 111
        字节(29) = 108
        字节(30) = 46
        字节(31) = 101
        字节(32) = 120
        字节(33) = 97
        字节(34) = 109
        字节(35) = 112
        字节(36) = 108
        字节(37) = 101
        字节(38) = 32
        字节(39) = 229
        字节(40) = 190
        字节(41) = 174
        字节(42) = 228
        字节(43) = 191
        字节(44) = 161
        字节(45) = 229
        字节(46) = 133
        字节(47) = 172
        字节(48) = 228
        字节(49) = 188
        字节(50) = 151
        字节(51) = 229
        字节(52) = 143
        字节(53) = 183
        字节(54) = 32
        字节(55) = 68
        字节(56) = 111
        字节(57) = 99
        字节(58) = 84
        字节(59) = 111
        字节(60) = 111
        字节(61) = 108
        Return System.Text.Encoding.UTF8.GetString(字节)
    End Function
    Public Shared Function mGetStr_客户端异常无法使用() As String
        Dim 字节(31) As Byte
        字节(0) = 229
        字节(1) = 174
        字节(2) = 162
        字节(3) = 230
        字节(4) = 136
        字节(5) = 183
        字节(6) = 231
        字节(7) = 171
        字节(8) = 175
        字节(9) = 229
        字节(10) = 188
        字节(11) = 130
        字节(12) = 229
        字节(13) = 184
        字节(14) = 184
        字节(15) = 44
        字节(16) = 230
        字节(17) = 151
        字节(18) = 160
        字节(19) = 230
        字节(20) = 179
        字节(21) = 149
        字节(22) = 228
        字节(23) = 189
        字节(24) = 191
        字节(25) = 231
        字节(26) = 148
        字节(27) = 168
        字节(28) = 46
        字节(29) = 46
        字节(30) = 46
        Return System.Text.Encoding.UTF8.GetString(字节)
    End Function
    Private Shared Function mGetStr_正确1() As String
        Dim 字节(6) As Byte
        字节(0) = 230
        字节(1) = 173
        字节(2) = 163
        字节(3) = 231
        字节(4) = 161
        字节(5) = 174
        Return System.Text.Encoding.UTF8.GetString(字节)
    End Function


    ''' <summary>
    ''' This function and mGetStr_R3供应商密码 return the same literal, so callers get equal strings from
    ''' either one.
    ''' </summary>
    Public Shared Function mGetString_重要提示信息R3() As String
        Return "<R3_PASSWORD>"
    End Function
    Public Shared Function mGetStr_R3供应商密码() As String
        Return "<R3_PASSWORD>"
    End Function

    Public Shared Function mGetStr_R3内8000数据比对() As String
        Return "<R3_8000_COMPARE_KEY>"
    End Function

    Public Shared Function mGetStr_当前用户只能查看格式不具备修改权限() As String
        Dim 字节(57) As Byte
        字节(0) = 229
        字节(1) = 189
        字节(2) = 147
        字节(3) = 229
        字节(4) = 137
        字节(5) = 141
        字节(6) = 231
        字节(7) = 148
        字节(8) = 168
        字节(9) = 230
        字节(10) = 136
        字节(11) = 183
        字节(12) = 229
        字节(13) = 143
        字节(14) = 170
        字节(15) = 232
        字节(16) = 131
        字节(17) = 189
        字节(18) = 230
        字节(19) = 159
        字节(20) = 165
        字节(21) = 231
        字节(22) = 156
        字节(23) = 139
        字节(24) = 230
        字节(25) = 160
        字节(26) = 188
        字节(27) = 229
        字节(28) = 188
        字节(29) = 143
        字节(30) = 239
        字节(31) = 188
        字节(32) = 140
        字节(33) = 228
        字节(34) = 184
        字节(35) = 141
        字节(36) = 229
        字节(37) = 133
        字节(38) = 183
        字节(39) = 229
        字节(40) = 164
        字节(41) = 135
        字节(42) = 228
        字节(43) = 191
        字节(44) = 174
        字节(45) = 230
        字节(46) = 148
        字节(47) = 185
        字节(48) = 230
        字节(49) = 157
        字节(50) = 131
        字节(51) = 233
        字节(52) = 153
        字节(53) = 144
        字节(54) = 239
        字节(55) = 188
        字节(56) = 129
        Return System.Text.Encoding.UTF8.GetString(字节)
    End Function

    ''' <summary>
    ''' Swaps the three literal characters "!", "[" and "]" for entries 0, 20 and 21 of
    ''' WFS.KeyWords.Str_核心查找通配符. It also stores WFS1 in the shared WFS field as a side effect.
    ''' </summary>
    Public Shared Function 替换特定加密字符并返回原字符串(ByVal WFS1 As ClsSet, ByVal 原字符串 As String) As String
        WFS = WFS1
        Try
            With WFS
                原字符串 = Replace(原字符串, "!", .KeyWords.Str_核心查找通配符(0))
                原字符串 = Replace(原字符串, "[", .KeyWords.Str_核心查找通配符(20))
                原字符串 = Replace(原字符串, "]", .KeyWords.Str_核心查找通配符(21))
            End With
        Catch ex As Exception
            ' If the lookup throws, the three characters are deleted instead of swapped, so the
            ' search still runs, without them.
            With WFS
                原字符串 = Replace(原字符串, "!", String.Empty)
                原字符串 = Replace(原字符串, "[", String.Empty)
                原字符串 = Replace(原字符串, "]", String.Empty)
            End With
        End Try
        Return 原字符串
    End Function
    ''' <summary>
    ''' Color equality compares the colour's name and known-colour state as well as its ARGB value.
    ''' A colour built with FromArgb(255, 255, 255, 0) therefore does not match Color.Yellow and
    ''' falls through to "全部".
    ''' </summary>
    Public Shared Function 突出显示系统颜色转文本(ByVal 颜色 As Color) As String
        Select Case 颜色
            Case Color.Yellow
                Return "黄色"
            Case Color.Lime
                Return "鲜绿"
            Case Color.Turquoise
                Return "青绿"
            Case Color.Fuchsia
                Return "粉红"
            Case Color.Blue
                Return "蓝色"
            Case Color.Red
                Return "红色"
            Case Color.DarkBlue
                Return "深蓝"
            Case Color.Teal
                Return "青色"
            Case Color.Green
                Return "绿色"
            Case Color.Purple
                Return "紫罗兰"
            Case Color.DarkRed
                Return "深红"
            Case Color.Olive
                Return "深黄"
            Case Color.Gray
                Return "灰色50"
            Case Color.LightGray
                Return "灰色25"
            Case Color.Black
                Return "黑色"
            Case Color.Transparent
                Return "无"
            Case Else
                Return "全部"
        End Select

    End Function
    ''' <summary>
    ''' Maps a Word highlight index to a .NET colour, the inverse of 突出显示系统颜色转Word颜色. Trace: 7 gives
    ''' Yellow, and Yellow maps back to 7. An index with no case, such as 8, gives Lime, and Lime
    ''' maps back to 4, so such an index does not survive a round trip.
    ''' </summary>
    Public Shared Function 突出显示Word颜色转系统颜色(ByVal Word颜色 As Integer) As Color
        Try
            Select Case Word颜色
                Case 7
                    Return Color.Yellow
                Case 4
                    Return Color.Lime
                Case 3
                    Return Color.Turquoise
                Case 5
                    Return Color.Fuchsia
                Case 2
                    Return Color.Blue
                Case 6
                    Return Color.Red
                Case 9
                    Return Color.DarkBlue
                Case 10
                    Return Color.Teal
                Case 11
                    Return Color.Green
                Case 12
                    Return Color.Purple
                Case 13
                    Return Color.DarkRed
                Case 14
                    Return Color.Olive
                Case 15
                    Return Color.Gray
                Case 16
                    Return Color.LightGray
                Case 1
                    Return Color.Black
                Case 0
                    Return Color.Transparent
                ' 9999999 pairs with Color.Snow in both directions, so this value survives a round
                ' trip between the two functions.
                Case 9999999
                    Return Color.Snow
                Case Else
                    Return Color.Lime
            End Select
        Catch ex As Exception
            MsgBox("请打开Word并锁定文档！", MsgBoxStyle.SystemModal, "提示")
        End Try
    End Function
    ''' <summary>
    ''' Any colour without a case, including an equal-valued colour built with FromArgb, maps to 4,
    ''' the same index as Lime.
    ''' </summary>
    Public Shared Function 突出显示系统颜色转Word颜色(ByVal Word颜色 As Color) As Integer
        Try
            Select Case Word颜色
                Case Color.Yellow
                    Return 7
                Case Color.Lime
                    Return 4
                Case Color.Turquoise
                    Return 3
                Case Color.Fuchsia
                    Return 5
                Case Color.Blue
                    Return 2
                Case Color.Red
                    Return 6
                Case Color.DarkBlue
                    Return 9
                Case Color.Teal
                    Return 10
                Case Color.Green
                    Return 11
                Case Color.Purple
                    Return 12
                Case Color.DarkRed
                    Return 13
                Case Color.Olive
                    Return 14
                Case Color.Gray
                    Return 15
                Case Color.LightGray
                    Return 16
                Case Color.Black
                    Return 1
                Case Color.Transparent
                    Return 0
                Case Color.Snow
                    Return 9999999
                Case Else
                    Return 4
            End Select
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Builds a string in the format FontConverter reads, "name, size pt, style=A, B", then
    ''' converts it. Example: a bold, italic 9.25-point font with an empty far-east name and a Name
    ''' of Arial gives "Arial, 9pt, style=Bold, Italic".
    ''' </summary>
    Public Shared Function WordFont转系统Font(ByVal WordFont As Microsoft.Office.Interop.Word.Font) As Font
        With WordFont
            Dim FStyleStr As String
            ' The far-east name is preferred. Its two GB2312 variants are cut to their base names,
            ' and an empty far-east name falls back to the Latin .Name.
            Select Case .NameFarEast
                Case "仿宋_GB2312"
                    FStyleStr = "仿宋"
                Case "楷体_GB2312"
                    FStyleStr = "楷体"
                Case ""
                    FStyleStr = .Name
                Case Else
                    FStyleStr = .NameFarEast
            End Select
            ' When both names are empty the default 宋体 is used, so the converter never receives an
            ' empty family name.
            If FStyleStr = "" Then
                FStyleStr = "宋体"
            End If
            ' Sizes close to a listed size snap to it; 9.25 becomes 9pt. Any other size, such as
            ' 10.5, is written as it is.
            Select Case .Size
                Case 7, 7.25, 7.75
                    FStyleStr &= ", 7.5pt"
                Case 8.75, 9.25, 9.5
                    FStyleStr &= ", 9pt"
                Case 12.25, 12.5
                    FStyleStr &= ", 12pt"
                Case 13.5, 13.75, 14.25
                    FStyleStr &= ", 14pt"
                Case 14.5, 14.75, 15.25
                    FStyleStr &= ", 15pt"
                Case 15.5, 15.75
                    FStyleStr &= ", 16pt"
                Case 17.25, 17.5, 17.75
                    FStyleStr &= ", 18pt"
                Case 21.25, 21.5, 21.75
                    FStyleStr &= ", 22pt"
                Case Else
                    FStyleStr &= ", " & .Size & "pt"
            End Select
            ' Word returns these properties as numbers, so any nonzero value counts as set.
            If .Bold Then
                FStyleStr &= ", style=Bold"
            End If
            ' Only the first style gets the "style=" prefix; later styles are appended after a
            ' comma, as in "style=Bold, Italic, Underline".
            If InStr(FStyleStr, "style=") > 0 Then
                If .Italic Then
                    FStyleStr &= ", Italic"
                End If
            Else
                If .Italic Then
                    FStyleStr &= ", style=Italic"
                End If
            End If
            If InStr(FStyleStr, "style=") > 0 Then
                If .Underline Then
                    FStyleStr &= ", Underline"
                End If
            Else
                If .Underline Then
                    FStyleStr &= ", style=Underline"
                End If
            End If
            ' ConvertFromString throws if the built string cannot be parsed; this method does not
            ' catch that.
            Dim Fconverter = TypeDescriptor.GetConverter(GetType(Font))
            Return DirectCast(Fconverter.ConvertFromString(FStyleStr), System.Drawing.Font)
        End With
    End Function
    ''' <summary>
    ''' The value starts right after the first occurrence of 参数名称. With 优先检测逗号 it ends at the next
    ''' comma, else at the first later space that no letter or digit follows ("Times New Roman" stays
    ''' whole); otherwise it ends at the next space, then at a comma; at the latest it ends with the
    ''' string. Example: "字号=12, 加粗" with "字号="
    ''' gives iStart 4, comma at 6, Mid(s, 4, 2) = "12".
    ''' </summary>
    Public Shared Function 参数名称获取参数值(ByVal 格式字符串 As String, ByVal 参数名称 As String, ByVal 优先检测逗号 As Boolean) As String
        Dim Str_参数 As String = String.Empty
        If InStr(格式字符串, 参数名称) > 0 Then
            ' Only the first occurrence of the name is used. If the name also occurs inside an
            ' earlier, longer name, the value is read from there.
            Dim iStart As Integer = InStr(格式字符串, 参数名称) + 参数名称.Length
            Dim iLenth As Integer
            If 优先检测逗号 Then
                ' InStr gives the 1-based position of the end character, so Mid(iStart, iLenth -
                ' iStart) stops just before it.
                iLenth = InStr(iStart, 格式字符串, ",")
                If iLenth = 0 Then
                    iLenth = InStr(iStart + 1, 格式字符串, " ")
                    ' The check iLenth < Length keeps Chars inside the string when a space is the
                    ' last character.
                    While iLenth > 0 And iLenth < 格式字符串.Length
                        ' Chars is zero-based, so Chars(iLenth) is the character just after the
                        ' space at 1-based position iLenth. Trace for "字体=Times New Roman": the
                        ' space at 9 is followed by N, and the space at 13 by R. The next search
                        ' then returns 0, the end becomes Length + 1 = 19, and the value is "Times
                        ' New Roman".
                        If (InStr("abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789", 格式字符串.Chars(iLenth)) > 0) Then
                            iLenth += 1
                        Else
                            Exit While
                        End If
                        iLenth = InStr(iLenth, 格式字符串, " ")
                    End While
                End If
                If iLenth = 0 Then
                    iLenth = 格式字符串.Length + 1
                End If
            Else
                ' Starting at iStart + 1 means a space directly after the name does not end an
                ' empty value. Trim removes that space afterwards.
                iLenth = InStr(iStart + 1, 格式字符串, " ")
                If iLenth = 0 Then
                    iLenth = InStr(iStart + 1, 格式字符串, ",")
                End If
                If iLenth = 0 Then
                    iLenth = 格式字符串.Length + 1
                End If
            End If

            Str_参数 = Mid(格式字符串, iStart, iLenth - iStart).Trim
        End If
        Return Str_参数
    End Function
    ''' <summary>
    ''' Reads the integer after 参数名称, up to a comma, else a space, else the string's end, as a
    ''' packed ARGB value.
    ''' Example: "-65536" gives FromArgb(-65536), opaque red. The result is Transparent when the
    ''' name is missing or the text is not numeric.
    ''' </summary>
    Public Shared Function 参数名称获取颜色值(ByVal 格式字符串 As String, ByVal 参数名称 As String) As Color
        Dim Col_参数 As Color = Color.Transparent
        If InStr(格式字符串, 参数名称) > 0 Then
            Dim iStart As Integer = InStr(格式字符串, 参数名称) + 参数名称.Length
            Dim iLenth As Integer
            iLenth = InStr(iStart, 格式字符串, ",")
            If iLenth = 0 Then
                iLenth = InStr(iStart + 1, 格式字符串, " ")
            End If
            If iLenth = 0 Then
                iLenth = 格式字符串.Length + 1
            End If
            ' IsNumeric accepts text that CInt then rounds, such as "1.5". Numeric text outside
            ' the Integer range passes this check and makes CInt throw an OverflowException.
            If IsNumeric(Mid(格式字符串, iStart, iLenth - iStart).Trim) Then
                Dim 颜色值 As Integer = CInt(Mid(格式字符串, iStart, iLenth - iStart).Trim)
                Col_参数 = Color.FromArgb(颜色值)
            End If
        End If
        Return Col_参数
    End Function

#Region "确认该参数是否在格式字符串中存在"
    ''' <summary>
    ''' A name containing "|" lists alternatives. The first one found, in list order, is returned
    ''' trimmed. Example: "加粗|粗体" checked against "粗体" returns "粗体". The result is an empty string
    ''' when none is found.
    ''' </summary>
    Public Shared Function 确认字符参数是否存在(ByVal 格式字符串 As String, ByVal 参数名称 As String) As String
        If InStr(参数名称, "|") > 0 Then
            Dim 字符串数组() As String = Split(参数名称, "|")
            For Each 元素 As String In 字符串数组
                If InStr(格式字符串, 元素) > 0 Then
                    Return 元素.Trim
                End If
            Next
        Else
            If (InStr(格式字符串, 参数名称) > 0) Then
                Return 参数名称.Trim
            End If
        End If
        Return String.Empty
    End Function
    ''' <summary>
    ''' Gives three states: Checked when the positive name is present, with that name winning if
    ''' both are present; Unchecked when only the negative name is present; Indeterminate when
    ''' neither is.
    ''' </summary>
    Public Shared Function 确认布尔参数是否存在(ByVal 格式字符串 As String, ByVal 参数名称 As String, ByVal 非参数名称 As String) As CheckState
        If InStr(格式字符串, 参数名称) > 0 Then
            Return CheckState.Checked
        ElseIf InStr(格式字符串, 非参数名称) > 0 And Len(非参数名称) > 0 Then
            Return CheckState.Unchecked
        Else
            Return CheckState.Indeterminate
        End If
    End Function
#End Region
    ''' <summary>
    ''' Configures the Find object of a Word range, passed late-bound as Object, for a later search
    ''' or replacement. It does not run the search itself.
    ''' </summary>
    Public Shared Sub FindRangeSetVal(ByVal WFS1 As ClsSet, ByVal FindRange As Object, ByVal 快捷配置名称 As String, _
                                    ByVal Str_查找字符串 As String, ByVal Str_查找格式 As String, _
                                    ByVal Str_替换字符串 As String, ByVal Str_替换格式 As String, _
                                    ByVal 包含格式 As Boolean, ByVal 整字匹配 As Boolean, _
                                    ByVal 区分大小写 As Boolean, ByVal 区分全半角 As Boolean, _
                                    ByVal 使用通配符 As Boolean)
        WFS = WFS1
        ' The range is stored in the shared field before FindStyle and ReplacementStyle are
        ' called.
        Pri_Find_RangeObj = FindRange

        With Pri_Find_RangeObj.Find
            ' Clearing first stops formatting left over from an earlier search from narrowing this
            ' one.
            .ClearFormatting()         '清除查找格式
            .Replacement.ClearFormatting()    '清除替换格式
            Try
                ' A format string longer than one character forces 包含格式 to True, so .Format below
                ' turns on formatting matching even if the caller passed False.
                If Len(Str_查找格式) > 1 Then
                    包含格式 = True
                    FindStyle(Str_查找格式)
                End If
                If Len(Str_替换格式) > 1 Then
                    包含格式 = True
                    ReplacementStyle(Str_替换格式)
                End If
            Catch ex As Exception
                ' After an error the message box is shown and setup continues, so the Find keeps
                ' whatever formatting was applied before the failure.
                MsgBox(ex.Message & vbCrLf & "请重新设置格式（可以先取消格式限制）", MsgBoxStyle.SystemModal, "提示")
            End Try
            ' Only the search text goes through the character substitution; the replacement text
            ' is assigned unchanged.
            .Text = 替换特定加密字符并返回原字符串(WFS, Str_查找字符串)
            .Replacement.Text = Str_替换字符串
            .Forward = True
            ' With wdFindStop the search ends at the end of the range instead of wrapping around
            ' to the start.
            .Wrap = Microsoft.Office.Interop.Word.WdFindWrap.wdFindStop      '查找到范围末尾即停止
            .Format = 包含格式
            .MatchWholeWord = 整字匹配    '全字匹配
            .MatchCase = 区分大小写   '区分大小写
            .MatchByte = 区分全半角      '区分全/半角
            .MatchAllWordForms = False   '查找时同时查找所有形态
            .MatchSoundsLike = False
            .MatchWildcards = 使用通配符     '使用通配符
        End With
    End Sub
End Class
