Public Class 选择区域Tests
    Private Shared ReadOnly 种类 As String() = {"Tables", "OMaths", "InlineShapes", "Shapes", "Sections", "Fields", "Hyperlinks", "Frames", "Footnotes", "Endnotes", "ListParagraphs", "Comments", "Revisions"}

    ' Two sections of three paragraphs of three characters (the selection below is paragraphs 4 and 5); tables at paragraphs 1 and 4, footnotes at 2, 4 and 6, a comment at 5.
    Private Shared Function 文档() As ClsSet
        Dim WFS As ClsSet = 新设置("段1" & vbCr & "段2" & vbCr & "段3" & vbFormFeed & "段4" & vbCr & "段5" & vbCr & "段6" & vbCr)
        Dim 段落 = WFS.W0.Range.Paragraphs
        段落(1).Range.Tables.Add(段落(1).Range, 1, 1)
        段落(4).Range.Tables.Add(段落(4).Range, 1, 1)
        For Each i As Integer In {2, 4, 6}
            段落(i).Range.Footnotes.Add(段落(i).Range)
        Next
        段落(5).Range.Comments.Add(段落(5).Range)
        Return WFS
    End Function

    ' For each kind: count in front, count up to the selection's end, objects in the selection.
    Private Shared Function 统计(ByVal WFS As ClsSet) As Dictionary(Of String, Integer())
        Dim 结果 As New Dictionary(Of String, Integer())
        For Each 名称 As String In 种类
            GetType(Win32Api).GetMethod("C_选择区域_" & 名称).Invoke(Nothing, {WFS})
            With WFS.C_选择区域
                Dim 字段 = Function(前缀 As String, 后缀 As String) GetType(Cls选择区域).GetField(前缀 & 名称 & 后缀).GetValue(WFS.C_选择区域)
                结果.Add(名称, {字段("Count_", "_前部"), 字段("Count_", "_范围"), 字段("Obj_", "").Count})
            End With
        Next
        Return 结果
    End Function

    <Fact>
    Public Sub 限于选定区域时统计前部和选区()
        Dim WFS As ClsSet = 文档()
        WFS.Chk_限于选定区域 = True
        WFS.C_选择区域.Rng_选择范围 = WFS.W0.Range(9, 15)
        WFS.C_选择区域.Rng_前部范围 = WFS.W0.Range(0, 9)
        Dim 结果 = 统计(WFS)
        Assert.Equal({1, 2, 1}, 结果("Tables"))
        Assert.Equal({1, 2, 1}, 结果("Footnotes"))
        Assert.Equal({0, 1, 1}, 结果("Comments"))
        Assert.Equal({1, 2, 1}, 结果("Sections"))
        Assert.Equal({0, 0, 0}, 结果("OMaths"))
    End Sub

    <Fact>
    Public Sub 不限或出错时统计整个文档()
        Dim WFS As ClsSet = 文档()
        Dim 整个文档 = Sub(结果 As Dictionary(Of String, Integer()))
                       Assert.Equal({0, 2, 2}, 结果("Tables"))
                       Assert.Equal({0, 3, 3}, 结果("Footnotes"))
                       Assert.Equal({0, 2, 2}, 结果("Sections"))
                       Assert.Equal({0, 0, 0}, 结果("Revisions"))
                   End Sub
        整个文档(统计(WFS))

        ' No front range: each count fails inside and falls back, though no other call set the shared WFS.
        GetType(Win32Api).GetField("WFS", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        WFS.Chk_限于选定区域 = True
        WFS.C_选择区域.Rng_选择范围 = WFS.W0.Range(9, 15)
        整个文档(统计(WFS))
        Assert.Equal(WFS.W0.Range.End, WFS.C_选择区域.Rng_选择范围.End)
        Assert.Equal(0, WFS.C_选择区域.Rng_选择范围.Start)
    End Sub
End Class
