' Re-spaces single Word paragraphs made of a left part, a run of spaces and a right part, so that
' one part lands centred on the page or in its column. It does this by inserting or deleting
' spaces in the last whitespace run and re-reading the selection's horizontal page position after
' every edit. It also computes evenly spaced tab-stop positions in centimetres from the page
' setup, and builds a range around the screen position of the current selection. Finally, it
' collects each section's first non-empty paragraph text and start offset. Every method works
' through WFS1.oWORD.Selection or moves it, so each one replaces the user's current selection, and
' page setup is always read from the selection's first section.
Imports Microsoft.Office.Interop


Partial Public Class Win32Api

    '修正单部分过长标题跨行、分散对齐标题过于松散时，在标题中间插入空格使前部标题修正居中处理
    Public Shared Sub 段落中间插入空格使前部标题居中(ByVal WFS1 As ClsSet, ByVal 待处理段落 As Word.Range)

        Dim WR1文字段First As Word.Range
        With 待处理段落
            ' A is the scan index. B is the 1-based character index of the last whitespace found,
            ' and C is the length of the whitespace run ending at B. B1 and B2 are horizontal page
            ' positions in points, truncated to Integer. If no whitespace is found, B stays 0 and
            ' the guard below skips all edits.
            Dim A As Integer, B As Integer, C As Integer, B1 As Integer, B2 As Integer
            While InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.First.Text)  '始终删除段后开始的空格
                .Characters.First.Text = ""
            End While
            ' Characters.Last is the paragraph mark, so Previous is the last visible character.
            ' Stripping trailing whitespace first makes the backward scan find the inner gap
            ' rather than end padding.
            While InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Last.Previous.Text)  '始终删除段落末空格，改变换行位置
                .Characters.Last.Previous.Text = ""
            End While
            ' Example: for 第一章, two spaces, 总则 and the paragraph mark, Count is 8. The scan stops
            ' at A=5, giving B=5. The inner loop then sees position 4 as a space and position 3 as
            ' text, so C=2 and the run starts at B-C+1=4.
            For A = .Characters.Count - 1 To 2 Step -1               '寻找到最后一个连续空格
                If InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(A).Text) > 0 Then
                    B = A                        'B代表最后一个空格的位置
                    C = 1                        '记录连续空格个数
                    While InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(A - C).Text) > 0
                        C = C + 1
                    End While
                    Exit For
                End If
            Next A

            If (B > 1 And B < .Characters.Count - 1) Then   '如最后一个空格不在段首和段末
                ' With the paragraph right-aligned and wrapping off, each space added to the gap
                ' pushes the left part further left. Alignment and WordWrap are changed even when
                ' the column count later turns out to be neither 1 nor 2.
                .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
                .ParagraphFormat.WordWrap = 0
                WR1文字段First = WFS1.W0.Range(.Start + B - 1, .End - 1)    '标题文字为：整段减去末的1个字符
                .Characters.First.Select()
                ' B1 is the left edge of the first character. B2 is the position of the run's
                ' first space, i.e. just after the left part, so B2-B1 is the left part's width.
                B1 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)           '获取标题结右侧文字点位置
                .Characters.Item(B - C + 1).Select()
                B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)           '获取标题结始文字点位置
                Dim 循环次数 As Integer = 0
                Dim Right As Single, myspace定义文字距离 As Single, Spacing As Single
                Dim bol空格插入成功 As Boolean = False

                Dim S定义页面宽度 As Single = WFS1.oWORD.Selection.Sections(1).PageSetup.PageWidth          '定义页面宽度62.23cm，分两栏宽度 =31.11*2
                Dim S定义内容宽度 As Single = B2 - B1
                '定位到语句段得最后一个字，如行未位置小于各分段的中间线，且分段次数小于20
                If WFS1.oWORD.Selection.Sections(1).PageSetup.TextColumns.Count = 1 Then
                    ' The offset moves the page centre to the centre of the area between the
                    ' margins. B2 <= W/2 + width/2 + offset is the same as saying the left part's
                    ' midpoint is at or left of that centre.
                    myspace定义文字距离 = (WFS1.oWORD.Selection.Sections(1).PageSetup.LeftMargin - WFS1.oWORD.Selection.Sections(1).PageSetup.RightMargin) / 2
                    ' Example: with a page width of 595, margins of 90 and 72 (offset 9) and a
                    ' left part 100 wide, spaces are added until B2 <= 297.5+50+9 = 356.5. The
                    ' condition caps this at 100 insertions.
                    While (B2 > ((S定义页面宽度 / 2) + (S定义内容宽度 / 2) + myspace定义文字距离) And 循环次数 < 100)    '循环次数是限制循环不充许大于100
                        .Characters.Item(B - C + 1).InsertAfter(Space(1))      '每次循环左部标题向左靠近一个空格
                        ' The selection still sits on the run's first character, so re-reading
                        ' Information gives that character's new position after the insert.
                        B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                        bol空格插入成功 = True
                        循环次数 = 循环次数 + 1
                        '出现标题过长时，会重复插入空格，如不去除空格，标题回到行首，标题后空格会越来越多。
                        '如空格插入没有成功，但结始文字点是在空格上，将标题后的空格删除，标题靠近结束文字点
                    End While
                    ' Deletion only runs when no space was inserted, meaning the left part was
                    ' already left of centre. Removing spaces then moves it right. The check on
                    ' the next character means at least one space is always kept. Deleting at
                    ' B-C+1 shifts the rest of the run down, so the same index is reused.
                    If bol空格插入成功 = False And InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 1).Text) > 0 Then   '如右部没有插入空格，且结始文字点是在空格上
                        While B2 < ((S定义页面宽度 / 2) + (S定义内容宽度 / 2) + myspace定义文字距离)
                            If InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 2).Text) > 0 Then   '如后数第二个字符为空格
                                .Characters.Item(B - C + 1).Text = String.Empty                               '删除对象空格，使标题靠近结束文字点
                                B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                            Else
                                Exit While
                            End If
                        End While
                    End If
                ElseIf WFS1.oWORD.Selection.Sections(1).PageSetup.TextColumns.Count = 2 Then  '定义宽度 =31.11*2
                    '每栏３５个字，分栏宽度31.11，左右边距1.25
                    Spacing = WFS1.oWORD.Selection.Sections(1).PageSetup.LeftMargin / 2 - WFS1.oWORD.Selection.Sections(1).PageSetup.TextColumns.Spacing / 4
                    ' Two columns: the targets use the column centres W/4 and 3W/4, shifted by
                    ' half the outer margin minus a quarter of the gutter. Example: a right margin
                    ' of 40 and a gutter of 20 give Right = 20-5 = 15.
                    Right = WFS1.oWORD.Selection.Sections(1).PageSetup.RightMargin / 2 - WFS1.oWORD.Selection.Sections(1).PageSetup.TextColumns.Spacing / 4

                    ' A first character lying past half the page width puts the paragraph in the
                    ' second column.
                    If B1 > S定义页面宽度 / 2 Then               '如果标题在第二栏
                        '定位到语句段得最后一个字，如行未位置小于各分段的中间线，且分段次数小于20
                        While (B2 > (S定义页面宽度 * 3 / 4) + (S定义内容宽度 / 2) - Right)
                            .Characters.Item(B - C + 1).InsertAfter(Space(1))      '每次循环左部标题向左靠近一个空格
                            B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                            bol空格插入成功 = True
                            循环次数 = 循环次数 + 1
                            ' This test runs after the increment, so these column loops can insert
                            ' up to 101 spaces, one more than the single-column loop.
                            If 循环次数 > 100 Then Exit While
                            '出现标题过长时，会重复插入空格，如不去除空格，标题回到行首，标题后空格会越来越多。
                        End While
                        If bol空格插入成功 = False And InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 1).Text) > 0 Then
                            While B2 < S定义页面宽度 * 3 / 4 + S定义内容宽度 / 2 - Right
                                If InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 2).Text) > 0 Then   '如后数第二个字符为空格
                                    .Characters.Item(B - C + 1).Text = String.Empty                               '删除对象空格，使标题靠近结束文字点
                                    B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                                Else
                                    Exit While
                                End If
                            End While
                        End If
                    Else                                         '如果标题在第1栏
                        '定位到语句段得最后一个字，如行未位置小于各分段的中间线，且分段次数小于20
                        While (B2 > (S定义页面宽度 * 1 / 4) + (S定义内容宽度 / 2) + Spacing)
                            .Characters.Item(B - C + 1).InsertAfter(Space(1))      '每次循环左部标题向左靠近一个空格
                            B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                            bol空格插入成功 = True
                            循环次数 = 循环次数 + 1
                            If 循环次数 > 100 Then Exit While
                            '出现标题过长时，会重复插入空格，如不去除空格，标题回到行首，标题后空格会越来越多。
                        End While
                        If bol空格插入成功 = False And InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 1).Text) > 0 Then
                            While B2 < S定义页面宽度 * 1 / 4 + S定义内容宽度 / 2 + Spacing
                                If InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 2).Text) > 0 Then   '如后数第二个字符为空格
                                    .Characters.Item(B - C + 1).Text = String.Empty                               '删除对象空格，使标题靠近结束文字点
                                    B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                                Else
                                    Exit While
                                End If
                            End While
                        End If
                    End If
                End If
            End If
        End With
        待处理段落 = Nothing
    End Sub


    '修正单部分过长标题跨行、分散对齐标题过于松散时，在标题中间插入空格使后部标题居中
    Public Shared Sub 段落中间插入空格使后部标题居中(ByVal WFS1 As ClsSet, ByVal 待处理段落 As Word.Range)
        Dim WR1文字段First As Word.Range
        With 待处理段落
            Dim A As Integer, B As Integer, C As Integer, B1 As Integer, B2 As Integer
            While InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.First.Text)  '始终删除段后开始的空格
                Try
                    ' A character carrying a shape, or any exception from Word, ends the
                    ' stripping. This leaves anchored objects in place instead of deleting them or
                    ' aborting the whole method.
                    If (.Characters.First.ShapeRange.Count > 0) Then Exit While
                    .Characters.First.Text = String.Empty
                Catch
                    Exit While
                End Try
            End While
            While InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Last.Previous.Text)  '始终删除段落末空格，改变换行位置
                Try
                    If (.Characters.Last.Previous.ShapeRange.Count > 0) Then Exit While
                    .Characters.Last.Previous.Text = String.Empty
                Catch
                    Exit While
                End Try
            End While
            For A = .Characters.Count - 1 To 2 Step -1               '寻找到最后一个连续空格
                If InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(A).Text) > 0 Then
                    B = A                        'B代表最后一个空格的位置
                    C = 1                        '记录连续空格个数
                    While InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(A - C).Text) > 0
                        C = C + 1
                    End While
                    Exit For
                End If
            Next A

            If (B > 1 And B < .Characters.Count - 1) Then   '如最后一个空格不在段首和段末
                ' Left alignment here means each added space pushes the right part further right.
                .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft '起始范围对齐为左侧才能定位准确
                .ParagraphFormat.WordWrap = 0

                ' Character B sits at document offset .Start+B-1, so this range starts at the
                ' run's last space and stops before the paragraph mark.
                WR1文字段First = WFS1.W0.Range(.Start + B - 1, .End - 1)    '标题文字为：整段减去末的1个字符
                WR1文字段First.Characters.First.Select()
                ' B1 is the position of that last space and B2 is the position of the paragraph
                ' mark. B2-B1 is therefore the right part's width plus one space.
                B1 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)           '获取标题结右侧文字点位置
                .Characters.Last.Select()
                B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)           '获取标题结始文字点位置
                Dim 循环次数 As Integer = 0
                Dim Right As Single, myspace定义文字距离 As Single, Spacing As Single
                Dim bol空格插入成功 As Boolean = False

                Dim S定义页面宽度 As Single = WFS1.oWORD.Selection.Sections(1).PageSetup.PageWidth          '定义页面宽度62.23cm，分两栏宽度 =31.11*2
                Dim S定义内容宽度 As Single = B2 - B1
                '定位到语句段得最后一个字，如行未位置大于各分段的中间线，且分段次数小于20
                If WFS1.oWORD.Selection.Sections(1).PageSetup.TextColumns.Count = 1 Then
                    myspace定义文字距离 = (WFS1.oWORD.Selection.Sections(1).PageSetup.LeftMargin - WFS1.oWORD.Selection.Sections(1).PageSetup.RightMargin) / 2
                    ' Spaces are added while the right part's midpoint is left of the text-area
                    ' centre, so the comparisons are the mirror of the left-centring method.
                    ' Insertion and deletion swap their < and > tests.
                    While (B2 < ((S定义页面宽度 / 2) + (S定义内容宽度 / 2) + myspace定义文字距离) And 循环次数 < 100)  '循环次数是限制循环不充许大于100
                        .Characters.Item(B - C + 1).InsertAfter(Space(1))      '每次循环左部标题向左靠近一个空格
                        B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                        bol空格插入成功 = True
                        循环次数 = 循环次数 + 1
                        '出现标题过长时，会重复插入空格，如不去除空格，标题回到行首，标题后空格会越来越多。
                        '如空格插入没有成功，但结始文字点是在空格上，将标题后的空格删除，标题靠近结束文字点
                    End While
                    ' When the right part already sits past centre, spaces are removed until it
                    ' moves back to the target. Removal stops early once only one space of the run
                    ' is left.
                    If bol空格插入成功 = False And InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 1).Text) > 0 Then   '如右部没有插入空格，且结始文字点是在空格上
                        While B2 > ((S定义页面宽度 / 2) + (S定义内容宽度 / 2) + myspace定义文字距离)
                            If InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 2).Text) > 0 Then   '如后数第二个字符为空格
                                .Characters.Item(B - C + 1).Text = String.Empty                               '删除对象空格，使标题靠近结束文字点
                                B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                            Else
                                Exit While
                            End If
                        End While
                    End If
                ElseIf WFS1.oWORD.Selection.Sections(1).PageSetup.TextColumns.Count = 2 Then
                    '每栏３５个字，分栏宽度31.11，左右边距1.25
                    Spacing = WFS1.oWORD.Selection.Sections(1).PageSetup.LeftMargin / 2 - WFS1.oWORD.Selection.Sections(1).PageSetup.TextColumns.Spacing / 4
                    Right = WFS1.oWORD.Selection.Sections(1).PageSetup.RightMargin / 2 - WFS1.oWORD.Selection.Sections(1).PageSetup.TextColumns.Spacing / 4
                    If B1 > S定义页面宽度 / 2 Then                    '如果标题在第二栏
                        '定位到语句段得最后一个字，如行未位置小于各分段的中间线，且分段次数小于20
                        While (B2 < (S定义页面宽度 * 3 / 4) + (S定义内容宽度 / 2) - Right)
                            ' The selection stays on the paragraph mark, so B2 keeps tracking the
                            ' line end as the right part shifts.
                            .Characters.Item(B - C + 1).InsertAfter(Space(1))      '每次循环左部标题向左靠近一个空格
                            B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                            bol空格插入成功 = True
                            循环次数 = 循环次数 + 1
                            If 循环次数 > 100 Then Exit While
                            '出现标题过长时，会重复插入空格，如不去除空格，标题回到行首，标题后空格会越来越多。
                        End While
                        If bol空格插入成功 = False And InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 1).Text) > 0 Then
                            While B2 > S定义页面宽度 * 3 / 4 + S定义内容宽度 / 2 - Right
                                If InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 2).Text) > 0 Then   '如后数第二个字符为空格
                                    .Characters.Item(B - C + 1).Text = String.Empty                               '删除对象空格，使标题靠近结束文字点
                                    B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                                Else
                                    Exit While
                                End If
                            End While
                        End If
                    Else                                              '如果标题在第1栏
                        '定位到语句段得最后一个字，如行未位置小于各分段的中间线，且分段次数小于20
                        While (B2 < (S定义页面宽度 * 1 / 4) + (S定义内容宽度 / 2) + Spacing)
                            .Characters.Item(B - C + 1).InsertAfter(Space(1))      '每次循环左部标题向左靠近一个空格
                            B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                            bol空格插入成功 = True
                            循环次数 = 循环次数 + 1
                            If 循环次数 > 100 Then Exit While
                            '出现标题过长时，会重复插入空格，如不去除空格，标题回到行首，标题后空格会越来越多。
                        End While
                        If bol空格插入成功 = False And InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 1).Text) > 0 Then
                            While B2 > S定义页面宽度 * 1 / 4 + S定义内容宽度 / 2 + Spacing
                                If InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(B - C + 2).Text) > 0 Then   '如后数第二个字符为空格
                                    .Characters.Item(B - C + 1).Text = String.Empty                               '删除对象空格，使标题靠近结束文字点
                                    B2 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)       '重新记录标题结束处位置
                                Else
                                    Exit While
                                End If
                            End While
                        End If
                    End If
                End If
            End If
        End With
        待处理段落 = Nothing
    End Sub

    '传入制表位等分方式，输出制表位逗号分隔的字符串
    Public Shared Function 获取版心制表位等分位置(ByVal WFS1 As ClsSet, ByVal str等分方式 As String, ByVal bol修正首行缩进2字符 As Boolean) As String
        Dim TabPosition As String
        With WFS1.oWORD.Selection.Sections(1).PageSetup      '根据页面设置中的，左、右边距，进行分栏等分，
            ' The width available between the margins is converted from points to centimetres, and
            ' every stop is placed at an equal fraction of it.
            Dim 整体宽度 As Single = WFS1.oWORD.Application.PointsToCentimeters(.PageWidth - .LeftMargin - .RightMargin)
            Dim 修正首行缩进2字符 As Double = 0
            ' When the flag is set, 0.74 cm is added to every stop, not only the first.
            If bol修正首行缩进2字符 Then 修正首行缩进2字符 = 0.74 '2字符按五号字符计算
            ' The case labels must match exactly, and any other value falls back to one stop at
            ' the midpoint. Example: with a width of 15.6 and the flag on, the three-part option
            ' gives 5.94 and 11.14, returned as "5.9,11.1".
            Select Case str等分方式
                Case "1个制表位2等分AB"
                    TabPosition = 子函数_小数取1位(整体宽度 / 2 + 修正首行缩进2字符)
                Case "2个制表位3等分ABC"
                    TabPosition = 子函数_小数取1位(整体宽度 / 3 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 2 / 3 + 修正首行缩进2字符)
                Case "3个制表位4等分ABCD"
                    TabPosition = 子函数_小数取1位(整体宽度 / 4 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 2 / 4 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 3 / 4 + 修正首行缩进2字符)
                Case "4个制表位5等分ABCDE"
                    TabPosition = 子函数_小数取1位(整体宽度 / 5 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 2 / 5 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 3 / 5 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 4 / 5 + 修正首行缩进2字符)
                Case "5个制表位6等分ABCDEF"
                    TabPosition = 子函数_小数取1位(整体宽度 / 6 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 2 / 6 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 3 / 6 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 4 / 6 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 5 / 6 + 修正首行缩进2字符)
                Case "6个制表位7等分ABCDEFG"
                    TabPosition = 子函数_小数取1位(整体宽度 / 7 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 2 / 7 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 3 / 7 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 4 / 7 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 5 / 7 + 修正首行缩进2字符) & "," &
                        子函数_小数取1位(整体宽度 * 6 / 7 + 修正首行缩进2字符)
                Case Else
                    TabPosition = 子函数_小数取1位(整体宽度 / 2 + 修正首行缩进2字符)
            End Select
        End With
        Return TabPosition
    End Function

    Private Shared Function 子函数_小数取1位(ByVal dbl小数 As Double) As String    '保留1位小数，可用于缩小版面
        ' CInt rounds halves to even, so 12.25 becomes 122.5, then 122, giving "12.2". Str always
        ' uses a dot as the decimal separator and adds a leading space for positive values, which
        ' Trim removes. A whole number comes out without a decimal, e.g. "8".
        Return Trim(Str(CInt(dbl小数 * 10) / 10))
    End Function


    '获取当前窗口附近的区域，
    Public Shared Function 获取当前窗口附近范围(ByVal WFS1 As ClsSet) As Word.Range
        Dim Selection_Start As Long
        Dim Selection_End As Long
        Dim WR1 As Word.Range
        With WFS1.oWORD.Selection
            ' The start is taken from the paragraph before the selection after moving up one
            ' screen. On the first paragraph Previous yields nothing, the access throws, and the
            ' selection start is used instead.
            .MoveUp(Word.WdUnits.wdWindow, 1)  '先上移一屏，然后开始寻找上标题为起始
            Try
                Selection_Start = .Paragraphs.First.Previous.Range.Start   '逐个段落往前寻找，至上标题
            Catch
                Selection_Start = .Start
            End Try
            ' The end is read after moving back down one screen from the raised position, so it
            ' depends on where both screen moves leave the selection. The paragraph after the last
            ' one gives the end, and the selection end is the fallback at document end.
            .MoveDown(Word.WdUnits.wdWindow, 1)
            Try
                Selection_End = .Paragraphs.Last.Next.Range.End    '按屏移动，下移一屏找不到则返回原来位置
            Catch
                Selection_End = .End
            End Try

            ' The Long offsets are narrowed with CInt for Range. The result is also selected, so
            ' the caller's selection becomes this range.
            WR1 = WFS1.oWORD.ActiveDocument.Range(CInt(Selection_Start), CInt(Selection_End))
            WR1.Select()
        End With
        Return WR1
    End Function

    '获取各节第一个有内容段落的文字及起始位置
    Public Shared Function GetSectionFirstParPosAndTextString(ByVal W1 As Word.Document) As String()
        Dim A As Integer
        Dim SectionCount As Integer = W1.Sections.Count
        Dim strText As String = String.Empty
        Dim strPos As String = String.Empty
        For A = 1 To SectionCount
            With W1.Sections(A).Range
                Dim intPar As Integer = 1
                Dim strParText As String = String.Empty
                Dim lngParStart As Long = 0
                ' The loop always reads at least one paragraph. It stops at the first one whose
                ' text is longer than 2, mark included, or after the last paragraph. When nothing
                ' qualifies, that last paragraph's text and start are used.
                Do
                    strParText = .Paragraphs(intPar).Range.Text
                    lngParStart = .Paragraphs(intPar).Range.Start
                    intPar = intPar + 1
                Loop Until Len(strParText) > 2 Or intPar > .Paragraphs.Count
                ' Texts are appended without a separator, each normally ending in its own
                ' paragraph mark, and form feeds are removed.
                strText &= Replace(strParText, vbFormFeed, "")
                ' Each start offset is prefixed with vbCr, so sections starting at 0 and 150 give
                ' vbCr & "0" & vbCr & "150". Splitting on vbCr yields an empty first element.
                strPos = strPos & vbCr & CStr(lngParStart)
            End With
        Next A
        ' Element 0 holds the joined texts and element 1 the start offsets.
        Return New String() {strText, strPos}
    End Function

End Class
