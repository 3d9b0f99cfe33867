' Collects the texts and start positions of paragraphs matched by a format search in a Word range,
' and converts numbers into Chinese or Roman numerals. The paragraph scan uses the shared field
' Pri_Find_RangeObj as its moving search range: each Find hit is read, then collapsed to its end
' before the next search. Hits inside tables are not recorded; the scan changes those tables'
' outline level instead. The two number converters stand alone and only build strings.
Imports Microsoft.Office.Interop

Partial Public Class Win32Api
    ''' <summary>
    ''' Returns two strings in document order: the joined texts of matching paragraphs outside
    ''' tables, and their start positions, each followed by a carriage return.
    ''' </summary>
    Public Shared Function GetLeve1FirstParPosAndTextString(ByVal FindRange As Object) As String()
        Pri_Find_RangeObj = FindRange
        With Pri_Find_RangeObj.Find
            .ClearFormatting()
            .Replacement.ClearFormatting()
            FindStyle(" 段落: 第1级 ")
            .Text = ""
            .Replacement.Text = ""
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindStop
            ' Format matching with empty search text makes each hit a range that carries the
            ' formatting requested just above, whatever its text.
            .Format = True
            .MatchWholeWord = False
            .MatchCase = False
            .MatchByte = False
            .MatchAllWordForms = False
            .MatchSoundsLike = False
            .MatchWildcards = False
        End With
        Dim ItmName As String = String.Empty
        Dim StaPosStrBuid As String = String.Empty
        Dim ParText As String = String.Empty
        Dim ParStaPosLast As Long = 0
        Dim ParStaPosLastOk As Long = -1
        With Pri_Find_RangeObj
            Do While .Find.Execute
                ParText = .Paragraphs.Last.Range.Text
                '记录定位文本的开始,以用于获取停止查找的条件判断
                ParStaPosLast = .Paragraphs.Last.Range.Start
                '如果最后得到的段落的值小于等于上一次的值,说明找到末尾了,应该退出了
                If ParStaPosLast <= ParStaPosLastOk Then
                    Exit Do
                End If
                '如果是空段落的话,不记录
                If Len(ParText) < 2 Then
                    GoTo NextP
                End If
                '跳转表格的段落
                If .Information(Word.WdInformation.wdWithInTable) = False Then
                    ' Word paragraph text keeps its paragraph mark, so the joined texts stay
                    ' separated by carriage returns and line up with the position list.
                    ItmName += ParText
                    StaPosStrBuid &= ParStaPosLast & vbCr
                Else
                    ' A hit inside a table is not recorded; instead the whole table's paragraphs
                    ' are set to body-text outline level.
                    .Tables(1).Range.ParagraphFormat.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevelBodyText
                    .Tables(1).Range.Paragraphs.Last.Range.Select()
                End If
NextP:
                ParStaPosLastOk = ParStaPosLast
                ' Collapsing to the end makes the next Execute start after this hit. The
                ' start-position check above ends the loop if the search stops moving forward.
                .Collapse(Direction:=Word.WdCollapseDirection.wdCollapseEnd)
                ' Lets the application process pending messages during a long scan.
                System.Windows.Forms.Application.DoEvents()
            Loop
        End With
        Return New String() {ItmName, StaPosStrBuid}
    End Function
    Public Shared Function 数字转中文(ByVal Numb As String) As String
        Dim NumbLeng As Integer
        Dim i As Integer
        Dim Units As String
        Dim Rst As String
        Dim ZeroAdded As Boolean
        NumbLeng = Len(Numb)
        ' Mid(Units, 6 - i, 1) maps digit position i, counted from the right, to a unit: 1 gives
        ' an empty unit, 2 gives 十, 3 百, 4 千 and 5 万.
        Units = "万千百十"
        Rst = ""
        ZeroAdded = False
        For i = 1 To NumbLeng
            ' Digits are read right to left and prepended to the result; any non-digit character
            ' makes CInt throw.
            Select Case CInt(Mid(Numb, NumbLeng - i + 1, 1))
                Case 1
                    Rst = "一" + Mid(Units, 5 - i + 1, 1) + Rst
                    ZeroAdded = False
                Case 2
                    Rst = "二" + Mid(Units, 5 - i + 1, 1) + Rst
                    ZeroAdded = False
                Case 3
                    Rst = "三" + Mid(Units, 5 - i + 1, 1) + Rst
                    ZeroAdded = False
                Case 4
                    Rst = "四" + Mid(Units, 5 - i + 1, 1) + Rst
                    ZeroAdded = False
                Case 5
                    Rst = "五" + Mid(Units, 5 - i + 1, 1) + Rst
                    ZeroAdded = False
                Case 6
                    Rst = "六" + Mid(Units, 5 - i + 1, 1) + Rst
                    ZeroAdded = False
                Case 7
                    Rst = "七" + Mid(Units, 5 - i + 1, 1) + Rst
                    ZeroAdded = False
                Case 8
                    Rst = "八" + Mid(Units, 5 - i + 1, 1) + Rst
                    ZeroAdded = False
                Case 9
                    Rst = "九" + Mid(Units, 5 - i + 1, 1) + Rst
                    ZeroAdded = False
                Case 0
                    ' Adds only one 零 per run of zeros, because any nonzero digit resets the flag.
                    If ZeroAdded = False Then
                        Rst = "零" + Rst
                        ZeroAdded = True
                    End If
            End Select
        Next
        Rst = Replace(Rst, "零零", "零")
        ' Trailing zeros leave a final 零. For example, "120" builds 一百二十零 and ends as 一百二十, so an
        ' input of "0" yields an empty string.
        If Right(Rst, 1) = "零" Then
            Rst = Mid(Rst, 1, Rst.Length - 1)
        End If
        ' Drops a leading 一 for numbers from 10 to 19: "15" builds 一十五 (length 3) and becomes 十五,
        ' while "105" builds 一百零五 and is left alone.
        If Rst.Length <= 3 Then
            Rst = Replace(Rst, "一十", "十")
        End If
        Return Rst
    End Function
    Public Shared Function 数字转罗马(ByVal Numb As Integer) As String
        Dim MyNumb() As Integer = New Integer(12) {}
        Dim myroma() As String = New String(12) {}
        Dim i As Integer
        Dim s As String
        s = ""
        ' Values run from largest to smallest, include subtractive pairs such as 900 and 4, and
        ' match myroma by index.
        MyNumb(0) = 1000
        MyNumb(1) = 900
        MyNumb(2) = 500
        MyNumb(3) = 400
        MyNumb(4) = 100
        MyNumb(5) = 90
        MyNumb(6) = 50
        MyNumb(7) = 40
        MyNumb(8) = 10
        MyNumb(9) = 9
        MyNumb(10) = 5
        MyNumb(11) = 4
        MyNumb(12) = 1
        myroma(0) = "M"
        myroma(1) = "CM"
        myroma(2) = "D"
        myroma(3) = "CD"
        myroma(4) = "C"
        myroma(5) = "XC"
        myroma(6) = "L"
        myroma(7) = "XL"
        myroma(8) = "X"
        myroma(9) = "IX"
        myroma(10) = "V"
        myroma(11) = "IV"
        myroma(12) = "I"
        i = 0
        ' Greedy conversion: each value is subtracted as many times as it fits before moving to
        ' the next. For example, 1994 gives M, CM, XC and IV, which is MCMXCIV. An input of zero
        ' returns an empty string.
        While Numb <> 0
            While Numb >= MyNumb(i)
                Numb -= MyNumb(i)
                s += myroma(i)
            End While
            i += 1
        End While
        Return s
    End Function


End Class
