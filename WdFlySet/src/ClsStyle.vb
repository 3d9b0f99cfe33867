Imports System.ComponentModel

''' <summary>
''' 格式设置：在字体对话框中修改当前使用格式的字体和颜色。
''' </summary>
Public Class ClsStyle
    ''' <summary>
    ''' 确定后写回 WFS.Public_当前使用的格式，并以该格式在 ClsSet 中的名称保存到配置库（表 格式）；取消则不作改动。
    ''' </summary>
    Public Sub 字体和段落格式(ByVal WFS As ClsSet, ByVal 路径 As String)
        ' The format is taken by reference, so the writes after OK change the ClsSet's own format
        ' object.
        Dim 格式 As Cls格式 = WFS.Public_当前使用的格式
        Using 对话框 As New FontDialog
            对话框.ShowColor = True
            对话框.Font = 格式.Font_中文字体
            对话框.Color = 格式.Color_颜色
            If 对话框.ShowDialog() <> DialogResult.OK Then Exit Sub
            格式.Font_中文字体 = 对话框.Font
            格式.Color_颜色 = 对话框.Color
        End Using
        For Each 字段 As Reflection.FieldInfo In GetType(ClsSet).GetFields()
            ' Matches by reference and skips Public_当前使用的格式, which always matches itself. If no
            ' other field holds the object, nothing is saved.
            If 字段.GetValue(WFS) Is 格式 AndAlso 字段.Name <> "Public_当前使用的格式" Then
                Dim 参数 As New Dictionary(Of String, String)
                参数.Add(字段.Name & ".Font_中文字体", TypeDescriptor.GetConverter(GetType(Font)).ConvertToInvariantString(格式.Font_中文字体))
                参数.Add(字段.Name & ".Color_颜色", 格式.Color_颜色.ToArgb.ToString)
                ClsSet.DB3保存(路径, "格式", 参数)
            End If
        Next
    End Sub
End Class
