Partial Public Class Win32Api

    ''' <summary>
    ''' Indexes 1 through 16 each map to a fixed RGB triple, and every other value, including 0 or
    ''' negatives, falls through to white. RGB packs red into the low byte of a Win32 COLORREF, and
    ''' FromWin32 unpacks it, so index 13 gives RGB(128, 0, 0) and a Color with R=128, G=0, B=0.
    ''' </summary>
    Public Shared Function ColorIndexToRGB(ByVal ColorIndex As Integer) As Color
        Select Case ColorIndex
            Case 1  '黑色
                Return ColorTranslator.FromWin32(RGB(0, 0, 0))

            Case 2  '蓝色
                Return ColorTranslator.FromWin32(RGB(0, 0, 255))

            Case 4  '绿色
                Return ColorTranslator.FromWin32(RGB(0, 255, 0))

            Case 9  '深蓝
                Return ColorTranslator.FromWin32(RGB(0, 0, 128))

            Case 13 '深红
                Return ColorTranslator.FromWin32(RGB(128, 0, 0))

            Case 14  '深黄
                Return ColorTranslator.FromWin32(RGB(128, 128, 0))

            Case 16  '亮灰
                Return ColorTranslator.FromWin32(RGB(192, 192, 192))

            Case 15  '灰色
                Return ColorTranslator.FromWin32(RGB(128, 128, 128))

            Case 11  '深绿
                Return ColorTranslator.FromWin32(RGB(0, 128, 0))

            Case 5  '粉色
                Return ColorTranslator.FromWin32(RGB(255, 0, 255))

            Case 6  '红色
                Return ColorTranslator.FromWin32(RGB(255, 0, 0))

            Case 10  '蓝绿
                Return ColorTranslator.FromWin32(RGB(0, 128, 128))

            Case 3  '浅蓝
                Return ColorTranslator.FromWin32(RGB(0, 255, 255))

            Case 12  '紫色
                Return ColorTranslator.FromWin32(RGB(128, 0, 128))

            Case 8 '白色
                Return ColorTranslator.FromWin32(RGB(255, 255, 255))

            Case 7  '黄色
                Return ColorTranslator.FromWin32(RGB(255, 255, 0))

            ' Unknown indexes give the same white as index 8, so a caller cannot tell an invalid
            ' index from a real white.
            Case Else  '白色
                Return ColorTranslator.FromWin32(RGB(255, 255, 255))

        End Select
    End Function

#Region "C_选择区域"
#Region "选择区域"


    ''' <summary>
    ''' Fills the table fields of C_選択区域. The six routines below repeat the same steps for their own
    ''' collection type and their own pair of count fields.
    ''' </summary>
    Public Shared Sub C_选择区域_Tables(ByVal WFS1 As ClsSet)
        If WFS1.Chk_限于选定区域 Then
            Try
                ' Pulls the selection end back to the document end, so that the W0.Range(0, End)
                ' call two lines down never asks for a position past the document.
                If WFS1.C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                    WFS1.C_选择区域.Rng_选择范围.SetRange(WFS1.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                End If
                ' Counts only the tables that overlap Rng_前部范围. If that range is Nothing, the call
                ' throws and control goes to the Catch block.
                WFS1.C_选择区域.Count_Tables_前部 = WFS1.C_选择区域.Rng_前部范围.Tables.Count
                ' Counts from document position 0 through the selection's end, so this is a
                ' running total that also includes tables before the selection. For example, 2
                ' tables before the selection and 3 inside it give 5.
                WFS1.C_选择区域.Count_Tables_范围 = WFS1.W0.Range(0, WFS1.C_选择区域.Rng_选择范围.End).Tables.Count
                ' Only this collection is limited to the selection itself, unlike the cumulative
                ' count above.
                WFS1.C_选择区域.Obj_Tables = WFS1.C_选择区域.Rng_选择范围.Tables
                ' When the count from the document start is zero, the count of the selection's own
                ' collection is used instead.
                If WFS1.C_选择区域.Count_Tables_范围 = 0 Then
                    WFS1.C_选择区域.Count_Tables_范围 = WFS1.C_选择区域.Obj_Tables.Count
                End If
            Catch
                WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                WFS1.C_选择区域.Count_Tables_前部 = 0
                WFS1.C_选择区域.Count_Tables_范围 = WFS1.W0.Range.Tables.Count
                WFS1.C_选择区域.Obj_Tables = WFS1.W0.Range.Tables
            End Try
        Else
            WFS1.C_选择区域.Count_Tables_前部 = 0
            WFS1.C_选择区域.Count_Tables_范围 = WFS1.W0.Range.Tables.Count
            WFS1.C_选择区域.Obj_Tables = WFS1.W0.Range.Tables
        End If
    End Sub


    ''' <summary>
    ''' Works like the tables routine, applied to equations (OMaths) and their two count fields.
    ''' </summary>
    Public Shared Sub C_选择区域_OMaths(ByVal WFS1 As ClsSet)
        If WFS1.Chk_限于选定区域 Then
            Try
                If WFS1.C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                    WFS1.C_选择区域.Rng_选择范围.SetRange(WFS1.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                End If
                WFS1.C_选择区域.Count_OMaths_前部 = WFS1.C_选择区域.Rng_前部范围.OMaths.Count
                ' Running count of equations from the document start through the selection's end,
                ' including those before the selection.
                WFS1.C_选择区域.Count_OMaths_范围 = WFS1.W0.Range(0, WFS1.C_选择区域.Rng_选择范围.End).OMaths.Count
                WFS1.C_选择区域.Obj_OMaths = WFS1.C_选择区域.Rng_选择范围.OMaths
                If WFS1.C_选择区域.Count_OMaths_范围 = 0 Then
                    WFS1.C_选择区域.Count_OMaths_范围 = WFS1.C_选择区域.Obj_OMaths.Count
                End If
            Catch
                ' The reset to the whole document persists in the shared state for later calls.
                WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                WFS1.C_选择区域.Count_OMaths_前部 = 0
                WFS1.C_选择区域.Count_OMaths_范围 = WFS1.W0.Range.OMaths.Count
                WFS1.C_选择区域.Obj_OMaths = WFS1.W0.Range.OMaths
            End Try
        Else
            WFS1.C_选择区域.Count_OMaths_前部 = 0
            WFS1.C_选择区域.Count_OMaths_范围 = WFS1.W0.Range.OMaths.Count
            WFS1.C_选择区域.Obj_OMaths = WFS1.W0.Range.OMaths
        End If
    End Sub


    ''' <summary>
    ''' Works like the tables routine, applied to inline shapes, which sit in the text flow.
    ''' </summary>
    Public Shared Sub C_选择区域_InlineShapes(ByVal WFS1 As ClsSet)
        If WFS1.Chk_限于选定区域 Then
            Try
                If WFS1.C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                    WFS1.C_选择区域.Rng_选择范围.SetRange(WFS1.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                End If
                WFS1.C_选择区域.Count_InlineShapes_前部 = WFS1.C_选择区域.Rng_前部范围.InlineShapes.Count
                ' Running count of inline shapes from position 0 through the selection's end.
                WFS1.C_选择区域.Count_InlineShapes_范围 = WFS1.W0.Range(0, WFS1.C_选择区域.Rng_选择范围.End).InlineShapes.Count
                WFS1.C_选择区域.Obj_InlineShapes = WFS1.C_选择区域.Rng_选择范围.InlineShapes
                If WFS1.C_选择区域.Count_InlineShapes_范围 = 0 Then
                    WFS1.C_选择区域.Count_InlineShapes_范围 = WFS1.C_选择区域.Obj_InlineShapes.Count
                End If
            Catch
                ' Failure resets the selection to the whole document and counts every inline shape
                ' in it.
                WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                WFS1.C_选择区域.Count_InlineShapes_前部 = 0
                WFS1.C_选择区域.Count_InlineShapes_范围 = WFS1.W0.Range.InlineShapes.Count
                WFS1.C_选择区域.Obj_InlineShapes = WFS1.W0.Range.InlineShapes
            End Try
        Else
            WFS1.C_选择区域.Count_InlineShapes_前部 = 0
            WFS1.C_选择区域.Count_InlineShapes_范围 = WFS1.W0.Range.InlineShapes.Count
            WFS1.C_选择区域.Obj_InlineShapes = WFS1.W0.Range.InlineShapes
        End If
    End Sub


    ''' <summary>
    ''' Works like the tables routine, but uses Range.ShapeRange for floating shapes anchored in
    ''' each range rather than the document's Shapes collection.
    ''' </summary>
    Public Shared Sub C_选择区域_Shapes(ByVal WFS1 As ClsSet)
        If WFS1.Chk_限于选定区域 Then
            Try
                If WFS1.C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                    WFS1.C_选择区域.Rng_选择范围.SetRange(WFS1.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                End If
                WFS1.C_选择区域.Count_Shapes_前部 = WFS1.C_选择区域.Rng_前部范围.ShapeRange.Count
                ' Running count of anchored shapes from position 0 through the selection's end, so
                ' shapes anchored before the selection are included.
                WFS1.C_选择区域.Count_Shapes_范围 = WFS1.W0.Range(0, WFS1.C_选择区域.Rng_选择范围.End).ShapeRange.Count
                WFS1.C_选择区域.Obj_Shapes = WFS1.C_选择区域.Rng_选择范围.ShapeRange
                If WFS1.C_选择区域.Count_Shapes_范围 = 0 Then
                    WFS1.C_选择区域.Count_Shapes_范围 = WFS1.C_选择区域.Obj_Shapes.Count
                End If
            Catch
                ' A ShapeRange call that throws on either range leads here, and the whole document
                ' becomes the target.
                WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                WFS1.C_选择区域.Count_Shapes_前部 = 0
                WFS1.C_选择区域.Count_Shapes_范围 = WFS1.W0.Range.ShapeRange.Count
                WFS1.C_选择区域.Obj_Shapes = WFS1.W0.Range.ShapeRange
            End Try
        Else
            WFS1.C_选择区域.Count_Shapes_前部 = 0
            WFS1.C_选择区域.Count_Shapes_范围 = WFS1.W0.Range.ShapeRange.Count
            WFS1.C_选择区域.Obj_Shapes = WFS1.W0.Range.ShapeRange
        End If
    End Sub

    ''' <summary>
    ''' Works like the tables routine, applied to sections. Any range touches at least one section,
    ''' so the counts here are normally at least 1.
    ''' </summary>
    Public Shared Sub C_选择区域_Sections(ByVal WFS1 As ClsSet)
        If WFS1.Chk_限于选定区域 Then
            Try
                If WFS1.C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                    WFS1.C_选择区域.Rng_选择范围.SetRange(WFS1.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                End If
                WFS1.C_选择区域.Count_Sections_前部 = WFS1.C_选择区域.Rng_前部范围.Sections.Count
                ' Counts the sections from the document start through the section that holds the
                ' selection's end.
                WFS1.C_选择区域.Count_Sections_范围 = WFS1.W0.Range(0, WFS1.C_选择区域.Rng_选择范围.End).Sections.Count
                WFS1.C_选择区域.Obj_Sections = WFS1.C_选择区域.Rng_选择范围.Sections
                If WFS1.C_选择区域.Count_Sections_范围 = 0 Then
                    WFS1.C_选择区域.Count_Sections_范围 = WFS1.C_选择区域.Obj_Sections.Count
                End If
            Catch
                ' Failure falls back to every section in the document.
                WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                WFS1.C_选择区域.Count_Sections_前部 = 0
                WFS1.C_选择区域.Count_Sections_范围 = WFS1.W0.Range.Sections.Count
                WFS1.C_选择区域.Obj_Sections = WFS1.W0.Range.Sections
            End Try
        Else
            WFS1.C_选择区域.Count_Sections_前部 = 0
            WFS1.C_选择区域.Count_Sections_范围 = WFS1.W0.Range.Sections.Count
            WFS1.C_选择区域.Obj_Sections = WFS1.W0.Range.Sections
        End If
    End Sub

    ''' <summary>
    ''' Works like the tables routine, applied to fields found within the ranges.
    ''' </summary>
    Public Shared Sub C_选择区域_Fields(ByVal WFS1 As ClsSet)
        If WFS1.Chk_限于选定区域 Then
            Try
                If WFS1.C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                    WFS1.C_选择区域.Rng_选择范围.SetRange(WFS1.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                End If
                WFS1.C_选择区域.Count_Fields_前部 = WFS1.C_选择区域.Rng_前部范围.Fields.Count
                ' Running count of fields from position 0 through the selection's end.
                WFS1.C_选择区域.Count_Fields_范围 = WFS1.W0.Range(0, WFS1.C_选择区域.Rng_选择范围.End).Fields.Count
                WFS1.C_选择区域.Obj_Fields = WFS1.C_选择区域.Rng_选择范围.Fields
                If WFS1.C_选择区域.Count_Fields_范围 = 0 Then
                    WFS1.C_选择区域.Count_Fields_范围 = WFS1.C_选择区域.Obj_Fields.Count
                End If
            Catch
                ' Failure resets the selection and takes every field in the document.
                WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                WFS1.C_选择区域.Count_Fields_前部 = 0
                WFS1.C_选择区域.Count_Fields_范围 = WFS1.W0.Range.Fields.Count
                WFS1.C_选择区域.Obj_Fields = WFS1.W0.Range.Fields
            End Try
        Else
            WFS1.C_选择区域.Count_Fields_前部 = 0
            WFS1.C_选择区域.Count_Fields_范围 = WFS1.W0.Range.Fields.Count
            WFS1.C_选择区域.Obj_Fields = WFS1.W0.Range.Fields
        End If
    End Sub

    ''' <summary>
    ''' Works like the tables routine, applied to hyperlinks.
    ''' </summary>
    Public Shared Sub C_选择区域_Hyperlinks(ByVal WFS1 As ClsSet)
        If WFS1.Chk_限于选定区域 Then
            Try
                If WFS1.C_选择区域.Rng_选择范围.End > WFS1.W0.Range.End Then
                    WFS1.C_选择区域.Rng_选择范围.SetRange(WFS1.C_选择区域.Rng_选择范围.Start, WFS1.W0.Range.End)
                End If
                WFS1.C_选择区域.Count_Hyperlinks_前部 = WFS1.C_选择区域.Rng_前部范围.Hyperlinks.Count
                ' Running count of hyperlinks from position 0 through the selection's end,
                ' including those before the selection.
                WFS1.C_选择区域.Count_Hyperlinks_范围 = WFS1.W0.Range(0, WFS1.C_选择区域.Rng_选择范围.End).Hyperlinks.Count
                WFS1.C_选择区域.Obj_Hyperlinks = WFS1.C_选择区域.Rng_选择范围.Hyperlinks
                If WFS1.C_选择区域.Count_Hyperlinks_范围 = 0 Then
                    WFS1.C_选择区域.Count_Hyperlinks_范围 = WFS1.C_选择区域.Obj_Hyperlinks.Count
                End If
            Catch
                ' Failure resets the selection to the whole document, which later routines then
                ' also see.
                WFS1.C_选择区域.Rng_选择范围 = WFS1.W0.Range
                WFS1.C_选择区域.Count_Hyperlinks_前部 = 0
                WFS1.C_选择区域.Count_Hyperlinks_范围 = WFS1.W0.Range.Hyperlinks.Count
                WFS1.C_选择区域.Obj_Hyperlinks = WFS1.W0.Range.Hyperlinks
            End Try
        Else
            ' With the flag off, every hyperlink in the document is taken and the front count is
            ' 0.
            WFS1.C_选择区域.Count_Hyperlinks_前部 = 0
            WFS1.C_选择区域.Count_Hyperlinks_范围 = WFS1.W0.Range.Hyperlinks.Count
            WFS1.C_选择区域.Obj_Hyperlinks = WFS1.W0.Range.Hyperlinks
        End If
    End Sub
#End Region
#End Region


End Class
