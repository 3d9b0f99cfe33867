''' <summary>
''' A modal settings dialog that copies the 章与节 judging flags and three numbering formats from a
''' shared ClsSet into check boxes, lets the user edit them, and on OK writes them back and saves
''' them with DB3保存参数_章与节 to the path given at start. 启动界面 must be the entry point, because Load
''' reads WFS and only 启动界面 assigns it. Each main format check box is tri-state: Indeterminate
''' stands for 忽略处理 or 模糊处理 being set, and OK leaves those stored flags untouched while the box
''' stays Indeterminate. The low-level check boxes are enabled only while a matching high-level
''' condition is ticked, a rule applied at load and again on every change.
''' </summary>
Public Class 格式_歧义编号

    ''' <summary>
    ''' Both fields are set only by 启动界面 and read by Load, OK and the format buttons; the path is
    ''' passed unchanged to the save and to ClsStyle.
    ''' </summary>
    Private WFS As ClsSet, Pub_Path_ConfigDB3 As String
    Public Sub 启动界面(ByVal WFS1 As ClsSet, ByVal 路径 As String)
        WFS = WFS1
        Pub_Path_ConfigDB3 = 路径
        ' ShowDialog blocks until OK or Cancel closes the form, so Dispose runs only after OK has
        ' already written the edited values into WFS.
        Me.ShowDialog()
        Me.Dispose()
    End Sub

    '============保存设置================
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        With 中文_一二三CheckBox
            ' Only a definite Checked or Unchecked state overwrites the stored flags, clearing
            ' both 忽略处理 and 模糊处理; a box left Indeterminate, as Load sets it when either flag was
            ' true, keeps all three stored flags as they were.
            If .CheckState = CheckState.Checked Or .CheckState = CheckState.Unchecked Then
                WFS.中文_一二三.Boolean_是否处理 = .Checked
                WFS.中文_一二三.Boolean_忽略处理 = False
                WFS.中文_一二三.Boolean_模糊处理 = False
            End If
        End With
        With 中文_双圆括号一二三CheckBox
            If .CheckState = CheckState.Checked Or .CheckState = CheckState.Unchecked Then
                WFS.中文_双圆括号一二三.Boolean_是否处理 = .Checked
                WFS.中文_双圆括号一二三.Boolean_忽略处理 = False
                WFS.中文_双圆括号一二三.Boolean_模糊处理 = False
            End If
        End With
        With 数字_123CheckBox
            If .CheckState = CheckState.Checked Or .CheckState = CheckState.Unchecked Then
                WFS.数字_123.Boolean_是否处理 = .Checked
                WFS.数字_123.Boolean_忽略处理 = False
                WFS.数字_123.Boolean_模糊处理 = False
            End If
        End With
        ' The low-level flags are copied straight from Checked, so a disabled box still saves
        ' whatever value it was showing.
        WFS.歧义编号数字_123低级别.Boolean_是否处理 = 歧义编号数字_123低级别CheckBox.Checked
        WFS.歧义编号中文_一二三低级别.Boolean_是否处理 = 歧义编号中文_一二三低级别CheckBox.Checked
        WFS.歧义编号中文_双圆括号一二三低级别.Boolean_是否处理 = 歧义编号中文_双圆括号一二三低级别CheckBox.Checked
        With WFS
            .C_章与节.数字_123高级别判断条件1 = 数字_123高级别判断条件1CheckBox.Checked
            .C_章与节.数字_123高级别判断条件2 = 数字_123高级别判断条件2CheckBox.Checked
            .C_章与节.数字_123高级别判断条件3 = 数字_123高级别判断条件3CheckBox.Checked
            ' Condition 4 of each kind is reset to False on every save; the form reads no control
            ' for it.
            .C_章与节.数字_123高级别判断条件4 = False
            .C_章与节.数字_123高级别模糊判断 = 数字_123高级别模糊判断CheckBox.Checked
            .C_章与节.中文_一二三高级别判断条件1 = 中文_一二三高级别判断条件1CheckBox.Checked
            .C_章与节.中文_一二三高级别判断条件2 = 中文_一二三高级别判断条件2CheckBox.Checked
            .C_章与节.中文_一二三高级别判断条件3 = 中文_一二三高级别判断条件3CheckBox.Checked
            .C_章与节.中文_一二三高级别判断条件4 = False
            .C_章与节.中文_一二三高级别模糊判断 = 中文_一二三高级别模糊判断CheckBox.Checked
            .C_章与节.中文_双圆括号一二三高级别判断条件1 = 中文_双圆括号一二三高级别判断条件1CheckBox.Checked
            .C_章与节.中文_双圆括号一二三高级别判断条件2 = 中文_双圆括号一二三高级别判断条件2CheckBox.Checked
            .C_章与节.中文_双圆括号一二三高级别判断条件3 = 中文_双圆括号一二三高级别判断条件3CheckBox.Checked
            .C_章与节.中文_双圆括号一二三高级别判断条件4 = False
            .C_章与节.中文_双圆括号一二三高级别模糊判断 = 中文_双圆括号一二三高级别模糊判断CheckBox.Checked
        End With
        ' Saving comes after every field has been copied into WFS, so the file receives the edited
        ' values.
        WFS.DB3保存参数_章与节(Pub_Path_ConfigDB3)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub 格式_歧义编号_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Any exception here, for example an OutlineLevel beyond the combo box's item count (level
        ' 1 selects item 0), shows the message and skips the remaining assignments, so the dialog
        ' opens with partly loaded controls.
        Try
            '第一步读取章与节块格式
            With WFS
                数字_123高级别判断条件1CheckBox.Checked = .C_章与节.数字_123高级别判断条件1
                数字_123高级别判断条件2CheckBox.Checked = .C_章与节.数字_123高级别判断条件2
                数字_123高级别判断条件3CheckBox.Checked = .C_章与节.数字_123高级别判断条件3
                数字_123高级别模糊判断CheckBox.Checked = .C_章与节.数字_123高级别模糊判断
                中文_一二三高级别判断条件1CheckBox.Checked = .C_章与节.中文_一二三高级别判断条件1
                中文_一二三高级别判断条件2CheckBox.Checked = .C_章与节.中文_一二三高级别判断条件2
                中文_一二三高级别判断条件3CheckBox.Checked = .C_章与节.中文_一二三高级别判断条件3
                中文_一二三高级别模糊判断CheckBox.Checked = .C_章与节.中文_一二三高级别模糊判断
                中文_双圆括号一二三高级别判断条件1CheckBox.Checked = .C_章与节.中文_双圆括号一二三高级别判断条件1
                中文_双圆括号一二三高级别判断条件2CheckBox.Checked = .C_章与节.中文_双圆括号一二三高级别判断条件2
                中文_双圆括号一二三高级别判断条件3CheckBox.Checked = .C_章与节.中文_双圆括号一二三高级别判断条件3
                中文_双圆括号一二三高级别模糊判断CheckBox.Checked = .C_章与节.中文_双圆括号一二三高级别模糊判断

                数字_123大纲级别ComboBox.Text = 数字_123大纲级别ComboBox.Items.Item(CInt(WFS.数字_123.Word_Paragraphs.OutlineLevel) - 1).ToString
                中文_一二三大纲级别ComboBox.Text = 数字_123大纲级别ComboBox.Items.Item(CInt(WFS.中文_一二三.Word_Paragraphs.OutlineLevel) - 1).ToString
                中文_双圆括号一二三大纲级别ComboBox.Text = 数字_123大纲级别ComboBox.Items.Item(CInt(WFS.中文_双圆括号一二三.Word_Paragraphs.OutlineLevel) - 1).ToString

                ' Font, colour and Checked are copied only when the format is marked for display,
                ' but the Indeterminate check below runs regardless, so a disabled box can still
                ' show Indeterminate.
                With 中文_一二三CheckBox
                    .Enabled = WFS.中文_一二三.Boolean_是否显示
                    If .Enabled Then
                        .Checked = WFS.中文_一二三.Boolean_是否处理
                        .Font = WFS.中文_一二三.Font_中文字体
                        .ForeColor = WFS.中文_一二三.Color_颜色
                    End If
                    If WFS.中文_一二三.Boolean_忽略处理 Or WFS.中文_一二三.Boolean_模糊处理 Then
                        .CheckState = CheckState.Indeterminate
                    End If
                End With

                ' Unlike the other two main boxes, this one is never disabled and always takes the
                ' stored Checked value.
                With 中文_双圆括号一二三CheckBox
                    .Checked = WFS.中文_双圆括号一二三.Boolean_是否处理
                    If WFS.中文_双圆括号一二三.Boolean_忽略处理 Or WFS.中文_双圆括号一二三.Boolean_模糊处理 Then
                        .CheckState = CheckState.Indeterminate
                    End If
                End With
                歧义编号中文_双圆括号一二三低级别CheckBox.Checked = WFS.歧义编号中文_双圆括号一二三低级别.Boolean_是否处理

                With 数字_123CheckBox
                    .Enabled = WFS.数字_123.Boolean_是否显示
                    If .Enabled Then
                        .Checked = WFS.数字_123.Boolean_是否处理
                        .Font = WFS.数字_123.Font_中文字体
                        .ForeColor = WFS.数字_123.Color_颜色
                    End If
                    If WFS.数字_123.Boolean_忽略处理 Or WFS.数字_123.Boolean_模糊处理 Then
                        .CheckState = CheckState.Indeterminate
                    End If
                End With
                With 歧义编号数字_123低级别CheckBox
                    ' The format button's visibility follows the parent format's display flag, but
                    ' the Enabled value set here is overwritten by the high-level rule further
                    ' down.
                    .Enabled = WFS.数字_123.Boolean_是否显示
                    歧义编号数字_123低级别Button.Visible = .Enabled
                    If .Enabled Then
                        .Checked = WFS.歧义编号数字_123低级别.Boolean_是否处理
                        .Font = WFS.歧义编号数字_123低级别.Font_中文字体
                        .ForeColor = WFS.歧义编号数字_123低级别.Color_颜色
                    End If
                End With
                With 歧义编号中文_一二三低级别CheckBox
                    .Enabled = WFS.中文_一二三.Boolean_是否显示
                    歧义编号中文_一二三低级别Button.Visible = .Enabled
                    If .Enabled Then
                        .Checked = WFS.歧义编号中文_一二三低级别.Boolean_是否处理
                        .Font = WFS.歧义编号中文_一二三低级别.Font_中文字体
                        .ForeColor = WFS.歧义编号中文_一二三低级别.Color_颜色
                    End If
                End With
                ' This runs after the display-flag assignment and wins: with 数字_123's 是否显示 False
                ' but 条件1 ticked, the low-level box ends up enabled while its button stays hidden.
                ' The change handlers already fired while the condition boxes were filled, but the
                ' assignment above overwrote their result, so the rule is applied again here.
                If 数字_123高级别模糊判断CheckBox.Checked Or 数字_123高级别判断条件1CheckBox.Checked Or 数字_123高级别判断条件2CheckBox.Checked Or 数字_123高级别判断条件3CheckBox.Checked Then
                    歧义编号数字_123低级别CheckBox.Enabled = True
                Else
                    歧义编号数字_123低级别CheckBox.Enabled = False
                End If

                ' For 中文_一二三 only the fuzzy-judgement box decides; conditions 1 to 3 have no
                ' effect here or in its change handler.
                If 中文_一二三高级别模糊判断CheckBox.Checked Then
                    歧义编号中文_一二三低级别CheckBox.Enabled = True
                Else
                    歧义编号中文_一二三低级别CheckBox.Enabled = False
                End If

            End With
        Catch ex As Exception
            MsgBox("请打开Word并锁定文档，或者将当前光标位于文字上！", MsgBoxStyle.SystemModal, "提示")
        End Try
    End Sub

    ''' <summary>
    ''' Cancel writes no check-box state back to WFS, but it does not undo anything 字体和段落格式 already
    ''' did through the format buttons.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub 歧义编号数字_123低级别Button_Click(sender As System.Object, e As System.EventArgs) Handles 歧义编号数字_123低级别Button.Click
        With 歧义编号数字_123低级别CheckBox
            ' The chosen format reaches ClsStyle through Public_当前使用的格式 rather than as an
            ' argument, so it must be assigned before the call; the box is then refreshed from the
            ' same property.
            WFS.Public_当前使用的格式 = WFS.歧义编号数字_123低级别
            Dim CLS_格式设置 As New ClsStyle
            Call CLS_格式设置.字体和段落格式(WFS, Pub_Path_ConfigDB3)
            .Font = WFS.Public_当前使用的格式.Font_中文字体
            .ForeColor = WFS.Public_当前使用的格式.Color_颜色
            ' Resetting to Unchecked first means the final state starts from a definite value,
            ' then Checked and the flag test below decide it from the current format alone.
            .CheckState = CheckState.Unchecked
            .Checked = WFS.Public_当前使用的格式.Boolean_是否处理
            If WFS.Public_当前使用的格式.Boolean_忽略处理 Or WFS.Public_当前使用的格式.Boolean_模糊处理 Then .CheckState = CheckState.Indeterminate
        End With
    End Sub

    Private Sub 歧义编号中文_一二三低级别Button_Click(sender As System.Object, e As System.EventArgs) Handles 歧义编号中文_一二三低级别Button.Click
        WFS.Public_当前使用的格式 = WFS.歧义编号中文_一二三低级别
        Dim CLS_格式设置 As New ClsStyle
        Call CLS_格式设置.字体和段落格式(WFS, Pub_Path_ConfigDB3)
        ' Appearance is refreshed only when Chk_大纲修复 is False, and unlike the 数字_123 button the
        ' checked state is not re-read.
        If WFS.Chk_大纲修复 = False Then
            With 歧义编号中文_一二三低级别CheckBox
                .Font = WFS.Public_当前使用的格式.Font_中文字体
                .ForeColor = WFS.Public_当前使用的格式.Color_颜色
            End With
        End If

    End Sub

    Private Sub 歧义编号中文_双圆括号一二三低级别Button_Click(sender As System.Object, e As System.EventArgs) Handles 歧义编号中文_双圆括号一二三低级别Button.Click
        WFS.Public_当前使用的格式 = WFS.歧义编号中文_双圆括号一二三低级别
        Dim CLS_格式设置 As New ClsStyle
        Call CLS_格式设置.字体和段落格式(WFS, Pub_Path_ConfigDB3)
        If WFS.Chk_大纲修复 = False Then
            With 歧义编号中文_双圆括号一二三低级别CheckBox
                .Font = WFS.Public_当前使用的格式.Font_中文字体
                .ForeColor = WFS.Public_当前使用的格式.Color_颜色
            End With
        End If

    End Sub

    ''' <summary>
    ''' One handler serves all four 数字_123 high-level boxes with the same rule as Load: only 条件3
    ''' ticked gives Enabled True, none ticked gives False.
    ''' </summary>
    Private Sub 数字_123高级别判断条件1CheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles 数字_123高级别判断条件1CheckBox.CheckedChanged, 数字_123高级别判断条件2CheckBox.CheckedChanged, 数字_123高级别判断条件3CheckBox.CheckedChanged, 数字_123高级别模糊判断CheckBox.CheckedChanged
        If 数字_123高级别模糊判断CheckBox.Checked Or 数字_123高级别判断条件1CheckBox.Checked Or 数字_123高级别判断条件2CheckBox.Checked Or 数字_123高级别判断条件3CheckBox.Checked Then
            歧义编号数字_123低级别CheckBox.Enabled = True
        Else
            歧义编号数字_123低级别CheckBox.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the 中文_一二三 low-level box in step with the fuzzy-judgement box alone while the user
    ''' edits.
    ''' </summary>
    Private Sub 中文_一二三高级别模糊判断CheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles 中文_一二三高级别模糊判断CheckBox.CheckedChanged
        If 中文_一二三高级别模糊判断CheckBox.Checked Then
            歧义编号中文_一二三低级别CheckBox.Enabled = True
        Else
            歧义编号中文_一二三低级别CheckBox.Enabled = False
        End If
    End Sub
End Class
