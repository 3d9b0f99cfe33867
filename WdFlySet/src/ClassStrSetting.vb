''' <summary>
''' 随机字符串：从字母池和数字池中随机抽取 KeyChars 个字符。
''' </summary>
Public Class ClassStrSetting
    ''' <summary>
    ''' The Random is shared across instances, so calls made close together do not get Random
    ''' objects seeded alike.
    ''' </summary>
    Private Shared ReadOnly 随机 As New Random
    Public KeyLetters As String = String.Empty
    Public KeyNumbers As String = String.Empty
    Public KeyChars As Integer

    Public Function Generate() As String
        ' 字符池末尾的 U+0000 不参与抽取
        Dim 字符池 As String = Replace(KeyLetters & KeyNumbers, vbNullChar, "")
        Dim 结果 As New System.Text.StringBuilder
        ' A KeyChars of zero or less gives an empty string.
        For i As Integer = 1 To KeyChars
            结果.Append(字符池(随机.Next(字符池.Length)))
        Next
        Return 结果.ToString
    End Function
End Class
