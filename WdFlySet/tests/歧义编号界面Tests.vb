Imports Microsoft.Office.Interop
Imports Mono.Data.Sqlite

Public Class 歧义编号界面Tests
    ''' <summary>
    ''' xUnit builds a fresh instance for each test, so each test gets its own database file. The
    ''' Cancel test relies on this when it checks that the file was never created.
    ''' </summary>
    Private ReadOnly 路径 As String = IO.Path.Combine(IO.Path.GetTempPath(), "WdFlySet" & Guid.NewGuid.ToString("N") & ".db3")

    ''' <summary>
    ''' 按主程序的方式打开界面；界面显示后由 操作 检查并操作它（须以确定或取消结束）。
    ''' </summary>
    Private Function 打开界面(ByVal WFS As ClsSet, ByVal 操作 As Action(Of Func(Of String, Control))) As ClsSet
        Dim 界面 As New 格式_歧义编号
        Dim 失败 As Exception = Nothing
        ' Shown fires after Load, so the action sees controls that are already filled. Because
        ' ShowDialog blocks, the action must close the form itself. A failure is captured and the
        ' form closed so the test cannot hang.
        AddHandler 界面.Shown, Sub()
                                 Try
                                     操作(Function(名称) 界面.Controls.Find(名称, True)(0))
                                 Catch ex As Exception
                                     失败 = ex
                                     界面.Close()
                                 End Try
                             End Sub
        界面.启动界面(WFS, 路径)
        ' The stored failure is rethrown only once the modal loop has returned.
        If 失败 IsNot Nothing Then Throw 失败
        ' This is the same object the form wrote into, so the asserts see what OK or Cancel left
        ' behind.
        Return WFS
    End Function

    Private Shared Function 框(ByVal 控件 As Control) As CheckBox
        Return DirectCast(控件, CheckBox)
    End Function

    Private Shared Function 显示的设置() As ClsSet
        Dim WFS As ClsSet = 新设置("第一章 总则" & vbCr & "1 范围" & vbCr)
        For Each 格式 As Cls格式 In {WFS.数字_123, WFS.中文_一二三, WFS.中文_双圆括号一二三}
            格式.Boolean_是否显示 = True
            格式.Boolean_是否处理 = True
        Next
        ' Level 3 selects combo item index 2, which is "第3级" in the first assertion.
        WFS.数字_123.Word_Paragraphs.OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel3
        WFS.数字_123.Color_颜色 = Color.Blue
        ' The ignore flag and the fuzzy flag make these two boxes load as Indeterminate.
        WFS.中文_一二三.Boolean_忽略处理 = True
        WFS.中文_双圆括号一二三.Boolean_模糊处理 = True
        WFS.歧义编号中文_双圆括号一二三低级别.Boolean_是否处理 = True
        WFS.C_章与节.数字_123高级别判断条件1 = True
        ' Condition 4 starts True so that OK can be seen clearing it and Cancel can be seen
        ' keeping it.
        WFS.C_章与节.数字_123高级别判断条件4 = True
        WFS.歧义编号数字_123低级别.Boolean_是否处理 = True
        Return WFS
    End Function

    ''' <summary>
    ''' Reads every name/value row of one table into a dictionary. A repeated name would make Add
    ''' throw.
    ''' </summary>
    Private Function 保存的(ByVal 表 As String) As Dictionary(Of String, String)
        Dim 结果 As New Dictionary(Of String, String)
        Using 连接 As New SqliteConnection("Data Source=" & 路径)
            连接.Open()
            Using 读 As SqliteDataReader = New SqliteCommand("SELECT 名称, 值 FROM " & 表, 连接).ExecuteReader()
                While 读.Read()
                    结果.Add(读.GetString(0), 读.GetString(1))
                End While
            End Using
        End Using
        Return 结果
    End Function

    <Fact>
    Public Sub 载入后确定写回设置并保存()
        Dim 载入 As New Dictionary(Of String, Object)
        Dim WFS As ClsSet = 打开界面(显示的设置(), Sub(控件)
                                                   载入("大纲") = 控件("数字_123大纲级别ComboBox").Text
                                                   载入("中文大纲") = 控件("中文_一二三大纲级别ComboBox").Text
                                                   载入("数字") = 框(控件("数字_123CheckBox")).CheckState
                                                   载入("颜色") = 控件("数字_123CheckBox").ForeColor
                                                   载入("中文") = 框(控件("中文_一二三CheckBox")).CheckState
                                                   载入("条件1") = 框(控件("数字_123高级别判断条件1CheckBox")).Checked
                                                   载入("低级别") = 框(控件("歧义编号数字_123低级别CheckBox")).Checked
                                                   框(控件("数字_123CheckBox")).Checked = False
                                                   框(控件("数字_123高级别判断条件2CheckBox")).Checked = True
                                                   框(控件("中文_一二三高级别模糊判断CheckBox")).Checked = True
                                                   ' PerformClick runs the OK handler synchronously: it
                                                   ' writes WFS, saves to the database and closes the
                                                   ' form.
                                                   DirectCast(控件("OK_Button"), Button).PerformClick()
                                               End Sub)
        Assert.Equal("第3级", 载入("大纲"))
        ' This format's outline level is never set. Body text, enum value 10, maps to index 9, the
        ' "正文文本" item.
        Assert.Equal("正文文本", 载入("中文大纲"))
        Assert.Equal(CheckState.Checked, 载入("数字"))
        Assert.Equal(Color.Blue, 载入("颜色"))
        Assert.Equal(CheckState.Indeterminate, 载入("中文"))
        Assert.True(载入("条件1"))
        ' The low-level box loads checked because the 1 2 3 format is shown and condition 1 keeps
        ' the box enabled.
        Assert.True(载入("低级别"))

        Assert.False(WFS.数字_123.Boolean_是否处理)
        ' An indeterminate box leaves its format as loaded.
        Assert.True(WFS.中文_一二三.Boolean_忽略处理)
        ' The hidden (一) boxes keep what was loaded.
        Assert.True(WFS.中文_双圆括号一二三.Boolean_是否处理)
        ' An Indeterminate box is skipped on OK, so the fuzzy flag survives.
        Assert.True(WFS.中文_双圆括号一二三.Boolean_模糊处理)
        Assert.True(WFS.歧义编号中文_双圆括号一二三低级别.Boolean_是否处理)
        Assert.True(WFS.C_章与节.数字_123高级别判断条件2)
        ' Condition 4 has no control, so saving forced it to False.
        Assert.False(WFS.C_章与节.数字_123高级别判断条件4)
        Assert.True(WFS.C_章与节.中文_一二三高级别模糊判断)
        Dim 保存 As Dictionary(Of String, String) = 保存的("章与节")
        ' The save wrote three formats times five options (conditions 1 to 4 plus fuzzy), which
        ' makes 15 rows.
        Assert.Equal(15, 保存.Count)
        Assert.Equal("True", 保存("数字_123高级别判断条件1"))
        Assert.Equal("True", 保存("数字_123高级别判断条件2"))
        Assert.Equal("False", 保存("数字_123高级别判断条件4"))
        Assert.Equal("True", 保存("中文_一二三高级别模糊判断"))
    End Sub

    <Fact>
    Public Sub 取消不写回也不保存()
        Dim WFS As ClsSet = 打开界面(显示的设置(), Sub(控件)
                                                   框(控件("数字_123CheckBox")).Checked = False
                                                   框(控件("数字_123高级别判断条件2CheckBox")).Checked = True
                                                   DirectCast(控件("Cancel_Button"), Button).PerformClick()
                                               End Sub)
        Assert.True(WFS.数字_123.Boolean_是否处理)
        Assert.False(WFS.C_章与节.数字_123高级别判断条件2)
        Assert.True(WFS.C_章与节.数字_123高级别判断条件4)
        ' Nothing was saved, so the database file was never created.
        Assert.False(IO.File.Exists(路径))
    End Sub

    <Fact>
    Public Sub 低级别框随高级别选项启用()
        Dim 启用 As New List(Of Boolean)
        打开界面(显示的设置(), Sub(控件)
                             Dim 低级别 As Control = 控件("歧义编号数字_123低级别CheckBox")
                             Dim 中文低级别 As Control = 控件("歧义编号中文_一二三低级别CheckBox")
                             启用.Add(低级别.Enabled)
                             框(控件("数字_123高级别判断条件1CheckBox")).Checked = False
                             启用.Add(低级别.Enabled)
                             For Each 名称 As String In {"数字_123高级别判断条件2CheckBox", "数字_123高级别判断条件3CheckBox", "数字_123高级别模糊判断CheckBox"}
                                 框(控件(名称)).Checked = True
                                 启用.Add(低级别.Enabled)
                                 框(控件(名称)).Checked = False
                             Next
                             启用.Add(中文低级别.Enabled)
                             框(控件("中文_一二三高级别判断条件1CheckBox")).Checked = True
                             启用.Add(中文低级别.Enabled)
                             框(控件("中文_一二三高级别模糊判断CheckBox")).Checked = True
                             启用.Add(中文低级别.Enabled)
                             DirectCast(控件("Cancel_Button"), Button).PerformClick()
                         End Sub)
        ' Condition 1 alone enables the box (True). Clearing it disables the box (False).
        ' Conditions 2, 3 and fuzzy each re-enable it (True three times). The 一二三 box starts
        ' disabled, stays disabled after condition 1, and is enabled only by fuzzy.
        Assert.Equal({True, False, True, True, True, False, False, True}, 启用.ToArray)
    End Sub

    <Fact>
    Public Sub 低级别格式按钮用字体对话框修改字体和颜色()
        Dim 选后 As New Dictionary(Of String, Object)
        Dim WFS As ClsSet = 打开界面(显示的设置(), Sub(控件)
                                                   选择字体(True, "Bold", Color.Red)
                                                   ' The timer is armed before the click because the
                                                   ' click blocks inside the font dialog until that
                                                   ' dialog closes.
                                                   DirectCast(控件("歧义编号数字_123低级别Button"), Button).PerformClick()
                                                   选后("字体") = 控件("歧义编号数字_123低级别CheckBox").Font
                                                   选后("颜色") = 控件("歧义编号数字_123低级别CheckBox").ForeColor
                                                   选择字体(False, "Italic", Color.Green)
                                                   DirectCast(控件("歧义编号数字_123低级别Button"), Button).PerformClick()
                                                   选后("取消后") = 控件("歧义编号数字_123低级别CheckBox").ForeColor
                                                   DirectCast(控件("Cancel_Button"), Button).PerformClick()
                                               End Sub)
        Assert.True(DirectCast(选后("字体"), Font).Bold)
        Assert.Equal(Color.Red, 选后("颜色"))
        ' The second dialog was cancelled, so the red from the first choice remains.
        Assert.Equal(Color.Red, 选后("取消后"))
        Assert.True(WFS.歧义编号数字_123低级别.Font_中文字体.Bold)
        Assert.Equal(Color.Red, WFS.歧义编号数字_123低级别.Color_颜色)
        Dim 保存 As Dictionary(Of String, String) = 保存的("格式")
        ' Only the colour and font of the low-level format are stored, and the colour is stored as
        ' its ToArgb number.
        Assert.Equal(2, 保存.Count)
        Assert.Equal(Color.Red.ToArgb.ToString, 保存("歧义编号数字_123低级别.Color_颜色"))
        Assert.Contains("Bold", 保存("歧义编号数字_123低级别.Font_中文字体"))
    End Sub

    ''' <summary>
    ''' 字体对话框出现后选定字形和颜色，再按确定或取消。
    ''' </summary>
    Private Shared Sub 选择字体(ByVal 确定 As Boolean, ByVal 字形 As String, ByVal 颜色 As Color)
        ' A Windows Forms timer ticks through the message loop, which keeps running while the
        ' modal dialog is open. It polls every 200 ms until a form titled "Font" appears.
        Dim 计时 As New Timer With {.Interval = 200}
        AddHandler 计时.Tick, Sub()
                                ' LastOrDefault takes the most recently opened form with that
                                ' title.
                                Dim 对话框 As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Text = "Font")
                                If 对话框 Is Nothing Then Exit Sub
                                计时.Stop()
                                For Each 控件 As Control In 全部控件(对话框).ToArray
                                    If TypeOf 控件 Is ListBox AndAlso DirectCast(控件, ListBox).Items.Contains(字形) Then DirectCast(控件, ListBox).SelectedItem = 字形
                                    ' The colour combo is found by its type name, and its item is
                                    ' matched by Color.Name, for example "Red".
                                    If 控件.GetType.Name = "ColorComboBox" Then
                                        With DirectCast(控件, ComboBox)
                                            .SelectedItem = .Items.Cast(Of Object).First(Function(项) 项.ToString = 颜色.Name)
                                        End With
                                    End If
                                    ' The button is found by its English text, so this depends on
                                    ' the dialog showing "OK" and "Cancel".
                                    If TypeOf 控件 Is Button AndAlso 控件.Text = If(确定, "OK", "Cancel") Then DirectCast(控件, Button).PerformClick()
                                Next
                            End Sub
        计时.Start()
    End Sub

    Private Shared Function 全部控件(ByVal 容器 As Control) As IEnumerable(Of Control)
        ' Recurses depth-first and lists each parent before its children.
        Return 容器.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(全部控件(c)))
    End Function
End Class
