' Prepares per-kind Word collections and counts, and pads a paragraph with spaces so its text
' fills exactly one line. Each C_选择区域_ method handles one kind of object (frames, footnotes,
' endnotes, list paragraphs, comments, revisions). Each one writes the same three values into
' WFS1.C_选择区域: a count in Rng_前部范围, a count from the document start to the selection end, and the
' collection to process. When Chk_限于选定区域 is off, or a step throws, all three fall back to the
' whole document W0. The paragraph routine works through the shared Word selection and reads the
' paragraph mark's line number to decide when to stop adding or removing spaces.
Imports Microsoft.Office.Interop
Partial Public Class Win32Api
#Region "选择区域内对象"
    ''' <summary>
    '''选择区域内对象
    ''' </summary>
    Public Shared Sub C_选择区域_Frames(ByVal WFS1 As ClsSet)
        ' The five methods below follow this same pattern, and only the Word collection differs.
        ' Count_Frames_前部, Count_Frames_范围 and Obj_Frames are set on every path, whichever branch
        ' runs.
        With WFS1
            If WFS1.Chk_限于选定区域 Then
                Try
                    ' Clamp the selection end to the document end so the range built from position
                    ' 0 stays inside W0. The start is kept as it is.
                    If .C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                        .C_选择区域.Rng_选择范围.SetRange(.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                    End If
                    .C_选择区域.Count_Frames_前部 = .C_选择区域.Rng_前部范围.Frames.Count
                    ' Counted over the range from position 0 to the selection end, so frames in
                    ' front of the selection are included as well as those inside it.
                    .C_选择区域.Count_Frames_范围 = WFS1.W0.Range(0, .C_选择区域.Rng_选择范围.End).Frames.Count
                    .C_选择区域.Obj_Frames = .C_选择区域.Rng_选择范围.Frames
                    ' When nothing is counted from the document start, the count of the
                    ' selection's own collection is used instead.
                    If .C_选择区域.Count_Frames_范围 = 0 Then
                        .C_选择区域.Count_Frames_范围 = .C_选择区域.Obj_Frames.Count
                    End If
                Catch
                    ' If any step above throws, for example on an unusable Rng_选择范围 or Rng_前部范围,
                    ' the selection is reset to the whole document and the counts and collection
                    ' are taken from it, with zero items in front.
                    WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                    .C_选择区域.Count_Frames_前部 = 0
                    .C_选择区域.Count_Frames_范围 = WFS1.W0.Range.Frames.Count
                    .C_选择区域.Obj_Frames = WFS1.W0.Range.Frames
                End Try
            Else
                ' With the limit off, the whole document is used, but Rng_选择范围 is left as it was.
                .C_选择区域.Count_Frames_前部 = 0
                .C_选择区域.Count_Frames_范围 = WFS1.W0.Range.Frames.Count
                .C_选择区域.Obj_Frames = WFS1.W0.Range.Frames
            End If
        End With
    End Sub
    ''' <summary>
    ''' Footnote version of the frame pattern: clamp the selection, count in front and from the
    ''' start, keep the selection's collection, and fall back to W0 on error.
    ''' </summary>
    Public Shared Sub C_选择区域_Footnotes(ByVal WFS1 As ClsSet)
        With WFS1
            If WFS1.Chk_限于选定区域 Then
                Try
                    If .C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                        .C_选择区域.Rng_选择范围.SetRange(.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                    End If
                    .C_选择区域.Count_Footnotes_前部 = .C_选择区域.Rng_前部范围.Footnotes.Count
                    .C_选择区域.Count_Footnotes_范围 = WFS1.W0.Range(0, .C_选择区域.Rng_选择范围.End).Footnotes.Count
                    .C_选择区域.Obj_Footnotes = .C_选择区域.Rng_选择范围.Footnotes
                    If .C_选择区域.Count_Footnotes_范围 = 0 Then
                        .C_选择区域.Count_Footnotes_范围 = .C_选择区域.Obj_Footnotes.Count
                    End If
                Catch
                    WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                    .C_选择区域.Count_Footnotes_前部 = 0
                    .C_选择区域.Count_Footnotes_范围 = WFS1.W0.Range.Footnotes.Count
                    .C_选择区域.Obj_Footnotes = WFS1.W0.Range.Footnotes
                End Try
            Else
                .C_选择区域.Count_Footnotes_前部 = 0
                .C_选择区域.Count_Footnotes_范围 = WFS1.W0.Range.Footnotes.Count
                .C_选择区域.Obj_Footnotes = WFS1.W0.Range.Footnotes
            End If
        End With
    End Sub
    ''' <summary>
    ''' Endnote version of the same pattern, with the same clamp and the same whole-document
    ''' fallback.
    ''' </summary>
    Public Shared Sub C_选择区域_Endnotes(ByVal WFS1 As ClsSet)
        With WFS1
            If WFS1.Chk_限于选定区域 Then
                Try
                    If .C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                        .C_选择区域.Rng_选择范围.SetRange(.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                    End If
                    .C_选择区域.Count_Endnotes_前部 = .C_选择区域.Rng_前部范围.Endnotes.Count
                    .C_选择区域.Count_Endnotes_范围 = WFS1.W0.Range(0, .C_选择区域.Rng_选择范围.End).Endnotes.Count
                    .C_选择区域.Obj_Endnotes = .C_选择区域.Rng_选择范围.Endnotes
                    If .C_选择区域.Count_Endnotes_范围 = 0 Then
                        .C_选择区域.Count_Endnotes_范围 = .C_选择区域.Obj_Endnotes.Count
                    End If
                Catch
                    WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                    .C_选择区域.Count_Endnotes_前部 = 0
                    .C_选择区域.Count_Endnotes_范围 = WFS1.W0.Range.Endnotes.Count
                    .C_选择区域.Obj_Endnotes = WFS1.W0.Range.Endnotes
                End Try
            Else
                .C_选择区域.Count_Endnotes_前部 = 0
                .C_选择区域.Count_Endnotes_范围 = WFS1.W0.Range.Endnotes.Count
                .C_选择区域.Obj_Endnotes = WFS1.W0.Range.Endnotes
            End If
        End With
    End Sub
    ''' <summary>
    ''' List-paragraph version of the same pattern.
    ''' </summary>
    Public Shared Sub C_选择区域_ListParagraphs(ByVal WFS1 As ClsSet)
        With WFS1
            If WFS1.Chk_限于选定区域 Then
                Try
                    If .C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                        .C_选择区域.Rng_选择范围.SetRange(.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                    End If
                    .C_选择区域.Count_ListParagraphs_前部 = .C_选择区域.Rng_前部范围.ListParagraphs.Count
                    ' As in the other methods, this count starts at position 0 rather than at the
                    ' selection start.
                    .C_选择区域.Count_ListParagraphs_范围 = WFS1.W0.Range(0, .C_选择区域.Rng_选择范围.End).ListParagraphs.Count
                    .C_选择区域.Obj_ListParagraphs = .C_选择区域.Rng_选择范围.ListParagraphs
                    If .C_选择区域.Count_ListParagraphs_范围 = 0 Then
                        .C_选择区域.Count_ListParagraphs_范围 = .C_选择区域.Obj_ListParagraphs.Count
                    End If
                Catch
                    WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                    .C_选择区域.Count_ListParagraphs_前部 = 0
                    .C_选择区域.Count_ListParagraphs_范围 = WFS1.W0.Range.ListParagraphs.Count
                    .C_选择区域.Obj_ListParagraphs = WFS1.W0.Range.ListParagraphs
                End Try
            Else
                .C_选择区域.Count_ListParagraphs_前部 = 0
                .C_选择区域.Count_ListParagraphs_范围 = WFS1.W0.Range.ListParagraphs.Count
                .C_选择区域.Obj_ListParagraphs = WFS1.W0.Range.ListParagraphs
            End If
        End With
    End Sub
    ''' <summary>
    ''' Comment version of the same pattern.
    ''' </summary>
    Public Shared Sub C_选择区域_Comments(ByVal WFS1 As ClsSet)
        With WFS1
            If WFS1.Chk_限于选定区域 Then
                Try
                    If .C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                        .C_选择区域.Rng_选择范围.SetRange(.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                    End If
                    .C_选择区域.Count_Comments_前部 = .C_选择区域.Rng_前部范围.Comments.Count
                    .C_选择区域.Count_Comments_范围 = WFS1.W0.Range(0, .C_选择区域.Rng_选择范围.End).Comments.Count
                    .C_选择区域.Obj_Comments = .C_选择区域.Rng_选择范围.Comments
                    If .C_选择区域.Count_Comments_范围 = 0 Then
                        .C_选择区域.Count_Comments_范围 = .C_选择区域.Obj_Comments.Count
                    End If
                Catch
                    WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                    .C_选择区域.Count_Comments_前部 = 0
                    .C_选择区域.Count_Comments_范围 = WFS1.W0.Range.Comments.Count
                    .C_选择区域.Obj_Comments = WFS1.W0.Range.Comments
                End Try
            Else
                .C_选择区域.Count_Comments_前部 = 0
                .C_选择区域.Count_Comments_范围 = WFS1.W0.Range.Comments.Count
                .C_选择区域.Obj_Comments = WFS1.W0.Range.Comments
            End If
        End With
    End Sub
    ''' <summary>
    ''' Revision version of the same pattern.
    ''' </summary>
    Public Shared Sub C_选择区域_Revisions(ByVal WFS1 As ClsSet)
        With WFS1
            If WFS1.Chk_限于选定区域 Then
                Try
                    If .C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                        .C_选择区域.Rng_选择范围.SetRange(.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                    End If
                    .C_选择区域.Count_Revisions_前部 = .C_选择区域.Rng_前部范围.Revisions.Count
                    .C_选择区域.Count_Revisions_范围 = WFS1.W0.Range(0, .C_选择区域.Rng_选择范围.End).Revisions.Count
                    .C_选择区域.Obj_Revisions = .C_选择区域.Rng_选择范围.Revisions
                    If .C_选择区域.Count_Revisions_范围 = 0 Then
                        .C_选择区域.Count_Revisions_范围 = .C_选择区域.Obj_Revisions.Count
                    End If
                Catch
                    WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                    .C_选择区域.Count_Revisions_前部 = 0
                    .C_选择区域.Count_Revisions_范围 = WFS1.W0.Range.Revisions.Count
                    .C_选择区域.Obj_Revisions = WFS1.W0.Range.Revisions
                End Try
            Else
                .C_选择区域.Count_Revisions_前部 = 0
                .C_选择区域.Count_Revisions_范围 = WFS1.W0.Range.Revisions.Count
                .C_选择区域.Obj_Revisions = WFS1.W0.Range.Revisions
            End If
        End With
    End Sub
#End Region
#Region "段落整形"
    ''' <summary>如果段落内的空格不是处于段落中间，不作处理</summary>
    Public Shared Sub 段落中间插入空格整行居中(ByVal WFS1 As ClsSet, ByVal 待处理段落 As Word.Range)
        ' 第一个有效空格 ends up as the index of the rightmost space or tab, and n as the length of the
        ' whitespace run that ends there; 第一个有效空格 stays 0 if none is found.
        Dim i As Integer, 第一个有效空格 As Integer, n As Integer
        Dim j As Integer
        Dim bol空格插入成功 As Boolean
        Dim 临时范围 As Word.Range
        ' These hold the line numbers of the first character and of the paragraph mark; equal
        ' values mean the text sits on one line.
        Dim 首字符行号 As Integer
        Dim 段末行号 As Integer
        Dim 循环标识 As Integer

        With 待处理段落
            ' Strip leading spaces and tabs one at a time. Afterwards character 1 is not
            ' whitespace, which bounds the backward walk further down.
            Do While InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.First.Text) > 0
                .Characters.First.Text = ""
            Loop
            ' Strip trailing whitespace in front of the paragraph mark, which is Characters.Last
            ' and is kept.
            Do While InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Last.Previous.Text) > 0
                .Characters.Last.Previous.Text = ""
            Loop

            ' Scan backward from the last real character down to character 2 for the rightmost
            ' space or tab.
            For i = .Characters.Count - 1 To 2 Step -1
                If InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(i).Text) > 0 Then
                    第一个有效空格 = i
                    n = 1
                    ' Walk left to measure the run. Example: for "AB  CD" plus the mark (7
                    ' characters), i stops at 4 and n becomes 2, so the run covers characters 3 to
                    ' 4, that is i-n+1 to i.
                    Do While InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(i - n).Text) > 0
                        n += 1
                    Loop
                    Exit For
                End If
            Next
            ' Act only when whitespace lies strictly inside the text; a paragraph without any
            ' leaves 第一个有效空格 at 0 and is left unchanged.
            If 第一个有效空格 > 1 And 第一个有效空格 < .Characters.Count - 1 Then
                ' Under right alignment, widening the middle gap pushes the right-hand text to the
                ' right margin while the left part stays at the left.
                .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
                '设置段落不是基于单词分布
                .ParagraphFormat.WordWrap = False
                临时范围 = WFS1.W0.Range(.Start + 第一个有效空格 - 1, .End - 1)
                ' The paragraph mark is selected last, so every later read of
                ' Selection.Information reports the line where the paragraph end currently lands.
                .Characters.First.Select()
                首字符行号 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdFirstCharacterLineNumber)
                .Characters.Last.Select()
                段末行号 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdFirstCharacterLineNumber)
                j = 0
                bol空格插入成功 = False
                ' Grow the gap one space at a time while the paragraph stays on one line, up to
                ' 100 insertions. Each space goes right after the run's first character, which is
                ' index 3 in the example.
                Do While 段末行号 = 首字符行号 And .ComputeStatistics(Word.WdStatistic.wdStatisticLines) = 1 And j < 100
                    .Characters.Item(第一个有效空格 - n + 1).InsertAfter(Space(1))
                    段末行号 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdFirstCharacterLineNumber)
                    bol空格插入成功 = True
                    j += 1
                Loop
                ' The last insertion is the one that moved the end onto another line, so one space
                ' right after the run start (index 4 in the example) is removed to bring it back.
                If bol空格插入成功 Then
                    .Characters.Item(第一个有效空格 - n + 2).Text = String.Empty
                Else
                    ' No space was added, so the paragraph did not start on one line. Shrinking is
                    ' tried only when the run has at least two characters.
                    If 段末行号 <> 首字符行号 And InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(第一个有效空格 - 1).Text) > 0 Then
                        Do While 段末行号 <> 首字符行号 And .ComputeStatistics(Word.WdStatistic.wdStatisticLines) > 1
                            ' While a third whitespace character remains on the left, delete one
                            ' from the run and move 第一个有效空格 left.
                            If InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(第一个有效空格 - 2).Text) > 0 Then
                                ' The selection stays on the paragraph mark, so the line-number
                                ' read below still checks the paragraph end.
                                .Characters.Item(第一个有效空格 - 1).Text = String.Empty
                                第一个有效空格 -= 1
                            Else
                                ' The run is down to two characters, so double spaces earlier in
                                ' the paragraph are collapsed instead. Example: "AB   CD" has run
                                ' 3 to 5; it first loses character 4, then this branch runs.
                                If 段末行号 <> 首字符行号 Then
                                    临时范围.SetRange(.Start, .Start + 第一个有效空格 - 2)
                                    ' Indices come from the paragraph but match 临时范围, because both
                                    ' start at .Start. The scan runs right to left, removes a
                                    ' space or tab only when the character before it is also
                                    ' whitespace, and stops once the text fits on one line.
                                    For 循环标识 = 临时范围.Characters.Count To 2 Step -1
                                        If InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(循环标识).Text) > 0 And
                                            InStr(WFS1.KeyWords.Str_空格和制表符, .Characters.Item(循环标识 - 1).Text) > 0 Then
                                            .Characters.Item(循环标识).Text = String.Empty
                                            段末行号 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdFirstCharacterLineNumber)
                                            If 段末行号 = 首字符行号 Or .ComputeStatistics(Word.WdStatistic.wdStatisticLines) = 1 Then
                                                Exit For
                                            End If
                                        End If
                                    Next
                                    ' Leave the shrinking loop after one collapsing pass, whether
                                    ' or not the paragraph now fits.
                                    Exit Do
                                End If
                            End If
                            段末行号 = WFS1.oWORD.Selection.Information(Word.WdInformation.wdFirstCharacterLineNumber)
                        Loop
                    End If
                End If
                临时范围 = Nothing
            End If
        End With
        待处理段落 = Nothing
    End Sub
#End Region
End Class
