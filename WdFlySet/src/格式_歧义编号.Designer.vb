<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 格式_歧义编号
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(格式_歧义编号))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.数字_123大纲级别ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.中文_一二三大纲级别ComboBox = New System.Windows.Forms.ComboBox()
        Me.中文_双圆括号一二三大纲级别ComboBox = New System.Windows.Forms.ComboBox()
        Me.数字_123高级别判断条件3CheckBox = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.数字_123高级别判断条件2CheckBox = New System.Windows.Forms.CheckBox()
        Me.数字_123高级别判断条件1CheckBox = New System.Windows.Forms.CheckBox()
        Me.中文_一二三高级别判断条件3CheckBox = New System.Windows.Forms.CheckBox()
        Me.中文_一二三高级别判断条件2CheckBox = New System.Windows.Forms.CheckBox()
        Me.中文_一二三高级别判断条件1CheckBox = New System.Windows.Forms.CheckBox()
        Me.中文_双圆括号一二三高级别判断条件3CheckBox = New System.Windows.Forms.CheckBox()
        Me.中文_双圆括号一二三高级别判断条件2CheckBox = New System.Windows.Forms.CheckBox()
        Me.中文_双圆括号一二三高级别判断条件1CheckBox = New System.Windows.Forms.CheckBox()
        Me.数字_123CheckBox = New System.Windows.Forms.CheckBox()
        Me.中文_一二三CheckBox = New System.Windows.Forms.CheckBox()
        Me.中文_双圆括号一二三CheckBox = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.歧义编号数字_123低级别CheckBox = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.歧义编号数字_123低级别Button = New System.Windows.Forms.Button()
        Me.歧义编号中文_一二三低级别CheckBox = New System.Windows.Forms.CheckBox()
        Me.歧义编号中文_一二三低级别Button = New System.Windows.Forms.Button()
        Me.歧义编号中文_双圆括号一二三低级别CheckBox = New System.Windows.Forms.CheckBox()
        Me.歧义编号中文_双圆括号一二三低级别Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.数字_123高级别模糊判断CheckBox = New System.Windows.Forms.CheckBox()
        Me.中文_一二三高级别模糊判断CheckBox = New System.Windows.Forms.CheckBox()
        Me.中文_双圆括号一二三高级别模糊判断CheckBox = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(496, 352)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(654, 60)
        Me.TableLayoutPanel2.TabIndex = 35
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(51, 3)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(600, 54)
        Me.TextBox1.TabIndex = 26
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(42, 54)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 7
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 166.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 166.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 66.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.数字_123大纲级别ComboBox, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_一二三大纲级别ComboBox, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_双圆括号一二三大纲级别ComboBox, 5, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.数字_123高级别判断条件3CheckBox, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.数字_123高级别判断条件2CheckBox, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.数字_123高级别判断条件1CheckBox, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_一二三高级别判断条件3CheckBox, 3, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_一二三高级别判断条件2CheckBox, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_一二三高级别判断条件1CheckBox, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_双圆括号一二三高级别判断条件3CheckBox, 5, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_双圆括号一二三高级别判断条件2CheckBox, 5, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_双圆括号一二三高级别判断条件1CheckBox, 5, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.数字_123CheckBox, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_一二三CheckBox, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_双圆括号一二三CheckBox, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.歧义编号数字_123低级别CheckBox, 1, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.歧义编号数字_123低级别Button, 2, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.歧义编号中文_一二三低级别CheckBox, 3, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.歧义编号中文_一二三低级别Button, 4, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.歧义编号中文_双圆括号一二三低级别CheckBox, 5, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.歧义编号中文_双圆括号一二三低级别Button, 6, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.数字_123高级别模糊判断CheckBox, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_一二三高级别模糊判断CheckBox, 3, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.中文_双圆括号一二三高级别模糊判断CheckBox, 5, 7)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 66)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 10
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(648, 280)
        Me.TableLayoutPanel3.TabIndex = 36
        '
        '数字_123大纲级别ComboBox
        '
        Me.数字_123大纲级别ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.数字_123大纲级别ComboBox.Enabled = False
        Me.数字_123大纲级别ComboBox.FormattingEnabled = True
        Me.数字_123大纲级别ComboBox.Items.AddRange(New Object() {"第1级", "第2级", "第3级", "第4级", "第5级", "第6级", "第7级", "第8级", "第9级", "正文文本"})
        Me.数字_123大纲级别ComboBox.Location = New System.Drawing.Point(110, 72)
        Me.数字_123大纲级别ComboBox.Name = "数字_123大纲级别ComboBox"
        Me.数字_123大纲级别ComboBox.Size = New System.Drawing.Size(126, 20)
        Me.数字_123大纲级别ComboBox.TabIndex = 45
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 72)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(53, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "大纲级别"
        '
        '中文_一二三大纲级别ComboBox
        '
        Me.中文_一二三大纲级别ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.中文_一二三大纲级别ComboBox.Enabled = False
        Me.中文_一二三大纲级别ComboBox.FormattingEnabled = True
        Me.中文_一二三大纲级别ComboBox.Items.AddRange(New Object() {"第1级", "第2级", "第3级", "第4级", "第5级", "第6级", "第7级", "第8级", "第9级", "正文文本"})
        Me.中文_一二三大纲级别ComboBox.Location = New System.Drawing.Point(333, 72)
        Me.中文_一二三大纲级别ComboBox.Name = "中文_一二三大纲级别ComboBox"
        Me.中文_一二三大纲级别ComboBox.Size = New System.Drawing.Size(126, 20)
        Me.中文_一二三大纲级别ComboBox.TabIndex = 45
        '
        '中文_双圆括号一二三大纲级别ComboBox
        '
        Me.中文_双圆括号一二三大纲级别ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.中文_双圆括号一二三大纲级别ComboBox.Enabled = False
        Me.中文_双圆括号一二三大纲级别ComboBox.FormattingEnabled = True
        Me.中文_双圆括号一二三大纲级别ComboBox.Items.AddRange(New Object() {"第1级", "第2级", "第3级", "第4级", "第5级", "第6级", "第7级", "第8级", "第9级", "正文文本"})
        Me.中文_双圆括号一二三大纲级别ComboBox.Location = New System.Drawing.Point(556, 72)
        Me.中文_双圆括号一二三大纲级别ComboBox.Name = "中文_双圆括号一二三大纲级别ComboBox"
        Me.中文_双圆括号一二三大纲级别ComboBox.Size = New System.Drawing.Size(66, 20)
        Me.中文_双圆括号一二三大纲级别ComboBox.TabIndex = 45
        Me.中文_双圆括号一二三大纲级别ComboBox.Visible = False
        '
        '数字_123高级别判断条件3CheckBox
        '
        Me.数字_123高级别判断条件3CheckBox.AutoSize = True
        Me.数字_123高级别判断条件3CheckBox.Location = New System.Drawing.Point(110, 172)
        Me.数字_123高级别判断条件3CheckBox.Name = "数字_123高级别判断条件3CheckBox"
        Me.数字_123高级别判断条件3CheckBox.Size = New System.Drawing.Size(126, 16)
        Me.数字_123高级别判断条件3CheckBox.TabIndex = 2
        Me.数字_123高级别判断条件3CheckBox.Text = "(一)(二)(三) 之前"
        Me.ToolTip1.SetToolTip(Me.数字_123高级别判断条件3CheckBox, "在类似 (一)(二)(三)...之前的 1 2 3 编号才设置为高级别")
        Me.数字_123高级别判断条件3CheckBox.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 172)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(95, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "高级别判定条件3"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 147)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label6.Size = New System.Drawing.Size(95, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "高级别判定条件2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 122)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label5.Size = New System.Drawing.Size(95, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "高级别判定条件1"
        '
        '数字_123高级别判断条件2CheckBox
        '
        Me.数字_123高级别判断条件2CheckBox.AutoSize = True
        Me.数字_123高级别判断条件2CheckBox.Location = New System.Drawing.Point(110, 147)
        Me.数字_123高级别判断条件2CheckBox.Name = "数字_123高级别判断条件2CheckBox"
        Me.数字_123高级别判断条件2CheckBox.Size = New System.Drawing.Size(90, 16)
        Me.数字_123高级别判断条件2CheckBox.TabIndex = 2
        Me.数字_123高级别判断条件2CheckBox.Text = "一二三 之前"
        Me.ToolTip1.SetToolTip(Me.数字_123高级别判断条件2CheckBox, "在类似 一 二 三...之前的 1 2 3 编号才设置为高级别")
        Me.数字_123高级别判断条件2CheckBox.UseVisualStyleBackColor = True
        '
        '数字_123高级别判断条件1CheckBox
        '
        Me.数字_123高级别判断条件1CheckBox.AutoSize = True
        Me.数字_123高级别判断条件1CheckBox.Location = New System.Drawing.Point(110, 122)
        Me.数字_123高级别判断条件1CheckBox.Name = "数字_123高级别判断条件1CheckBox"
        Me.数字_123高级别判断条件1CheckBox.Size = New System.Drawing.Size(72, 16)
        Me.数字_123高级别判断条件1CheckBox.TabIndex = 2
        Me.数字_123高级别判断条件1CheckBox.Text = "X.1 之前"
        Me.ToolTip1.SetToolTip(Me.数字_123高级别判断条件1CheckBox, "在类似 1.1/2.1/3.1...之前的 1 2 3 编号才设置为高级别")
        Me.数字_123高级别判断条件1CheckBox.UseVisualStyleBackColor = True
        '
        '中文_一二三高级别判断条件3CheckBox
        '
        Me.中文_一二三高级别判断条件3CheckBox.AutoSize = True
        Me.中文_一二三高级别判断条件3CheckBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.中文_一二三高级别判断条件3CheckBox.Location = New System.Drawing.Point(333, 172)
        Me.中文_一二三高级别判断条件3CheckBox.Name = "中文_一二三高级别判断条件3CheckBox"
        Me.中文_一二三高级别判断条件3CheckBox.Size = New System.Drawing.Size(84, 16)
        Me.中文_一二三高级别判断条件3CheckBox.TabIndex = 2
        Me.中文_一二三高级别判断条件3CheckBox.Text = "1 2 3 之前"
        Me.中文_一二三高级别判断条件3CheckBox.UseVisualStyleBackColor = False
        Me.中文_一二三高级别判断条件3CheckBox.Visible = False
        '
        '中文_一二三高级别判断条件2CheckBox
        '
        Me.中文_一二三高级别判断条件2CheckBox.AutoSize = True
        Me.中文_一二三高级别判断条件2CheckBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.中文_一二三高级别判断条件2CheckBox.Location = New System.Drawing.Point(333, 147)
        Me.中文_一二三高级别判断条件2CheckBox.Name = "中文_一二三高级别判断条件2CheckBox"
        Me.中文_一二三高级别判断条件2CheckBox.Size = New System.Drawing.Size(126, 16)
        Me.中文_一二三高级别判断条件2CheckBox.TabIndex = 2
        Me.中文_一二三高级别判断条件2CheckBox.Text = "(一)(二)(三) 之前"
        Me.中文_一二三高级别判断条件2CheckBox.UseVisualStyleBackColor = False
        Me.中文_一二三高级别判断条件2CheckBox.Visible = False
        '
        '中文_一二三高级别判断条件1CheckBox
        '
        Me.中文_一二三高级别判断条件1CheckBox.AutoSize = True
        Me.中文_一二三高级别判断条件1CheckBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.中文_一二三高级别判断条件1CheckBox.Location = New System.Drawing.Point(333, 122)
        Me.中文_一二三高级别判断条件1CheckBox.Name = "中文_一二三高级别判断条件1CheckBox"
        Me.中文_一二三高级别判断条件1CheckBox.Size = New System.Drawing.Size(72, 16)
        Me.中文_一二三高级别判断条件1CheckBox.TabIndex = 2
        Me.中文_一二三高级别判断条件1CheckBox.Text = "X.1 之前"
        Me.中文_一二三高级别判断条件1CheckBox.UseVisualStyleBackColor = False
        Me.中文_一二三高级别判断条件1CheckBox.Visible = False
        '
        '中文_双圆括号一二三高级别判断条件3CheckBox
        '
        Me.中文_双圆括号一二三高级别判断条件3CheckBox.AutoSize = True
        Me.中文_双圆括号一二三高级别判断条件3CheckBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.中文_双圆括号一二三高级别判断条件3CheckBox.Location = New System.Drawing.Point(556, 172)
        Me.中文_双圆括号一二三高级别判断条件3CheckBox.Name = "中文_双圆括号一二三高级别判断条件3CheckBox"
        Me.中文_双圆括号一二三高级别判断条件3CheckBox.Size = New System.Drawing.Size(66, 16)
        Me.中文_双圆括号一二三高级别判断条件3CheckBox.TabIndex = 2
        Me.中文_双圆括号一二三高级别判断条件3CheckBox.Text = "1 2 3 之前"
        Me.中文_双圆括号一二三高级别判断条件3CheckBox.UseVisualStyleBackColor = False
        Me.中文_双圆括号一二三高级别判断条件3CheckBox.Visible = False
        '
        '中文_双圆括号一二三高级别判断条件2CheckBox
        '
        Me.中文_双圆括号一二三高级别判断条件2CheckBox.AutoSize = True
        Me.中文_双圆括号一二三高级别判断条件2CheckBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.中文_双圆括号一二三高级别判断条件2CheckBox.Location = New System.Drawing.Point(556, 147)
        Me.中文_双圆括号一二三高级别判断条件2CheckBox.Name = "中文_双圆括号一二三高级别判断条件2CheckBox"
        Me.中文_双圆括号一二三高级别判断条件2CheckBox.Size = New System.Drawing.Size(66, 16)
        Me.中文_双圆括号一二三高级别判断条件2CheckBox.TabIndex = 2
        Me.中文_双圆括号一二三高级别判断条件2CheckBox.Text = "一二三 之前"
        Me.中文_双圆括号一二三高级别判断条件2CheckBox.UseVisualStyleBackColor = False
        Me.中文_双圆括号一二三高级别判断条件2CheckBox.Visible = False
        '
        '中文_双圆括号一二三高级别判断条件1CheckBox
        '
        Me.中文_双圆括号一二三高级别判断条件1CheckBox.AutoSize = True
        Me.中文_双圆括号一二三高级别判断条件1CheckBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.中文_双圆括号一二三高级别判断条件1CheckBox.Location = New System.Drawing.Point(556, 122)
        Me.中文_双圆括号一二三高级别判断条件1CheckBox.Name = "中文_双圆括号一二三高级别判断条件1CheckBox"
        Me.中文_双圆括号一二三高级别判断条件1CheckBox.Size = New System.Drawing.Size(66, 16)
        Me.中文_双圆括号一二三高级别判断条件1CheckBox.TabIndex = 2
        Me.中文_双圆括号一二三高级别判断条件1CheckBox.Text = "X.1 之前"
        Me.中文_双圆括号一二三高级别判断条件1CheckBox.UseVisualStyleBackColor = False
        Me.中文_双圆括号一二三高级别判断条件1CheckBox.Visible = False
        '
        '数字_123CheckBox
        '
        Me.数字_123CheckBox.AutoSize = True
        Me.数字_123CheckBox.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.数字_123CheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.数字_123CheckBox.Location = New System.Drawing.Point(110, 4)
        Me.数字_123CheckBox.Name = "数字_123CheckBox"
        Me.数字_123CheckBox.Size = New System.Drawing.Size(68, 18)
        Me.数字_123CheckBox.TabIndex = 46
        Me.数字_123CheckBox.Text = "1 2 3 "
        '
        '中文_一二三CheckBox
        '
        Me.中文_一二三CheckBox.AutoSize = True
        Me.中文_一二三CheckBox.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.中文_一二三CheckBox.Location = New System.Drawing.Point(333, 4)
        Me.中文_一二三CheckBox.Name = "中文_一二三CheckBox"
        Me.中文_一二三CheckBox.Size = New System.Drawing.Size(89, 18)
        Me.中文_一二三CheckBox.TabIndex = 47
        Me.中文_一二三CheckBox.Text = " 一 二 三"
        '
        '中文_双圆括号一二三CheckBox
        '
        Me.中文_双圆括号一二三CheckBox.AutoSize = True
        Me.中文_双圆括号一二三CheckBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.中文_双圆括号一二三CheckBox.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.中文_双圆括号一二三CheckBox.Location = New System.Drawing.Point(556, 4)
        Me.中文_双圆括号一二三CheckBox.Name = "中文_双圆括号一二三CheckBox"
        Me.中文_双圆括号一二三CheckBox.Size = New System.Drawing.Size(66, 18)
        Me.中文_双圆括号一二三CheckBox.TabIndex = 48
        Me.中文_双圆括号一二三CheckBox.Text = "(一)(二)(三)"
        Me.中文_双圆括号一二三CheckBox.UseVisualStyleBackColor = False
        Me.中文_双圆括号一二三CheckBox.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 4)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label10.Size = New System.Drawing.Size(65, 15)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "高级别格式"
        '
        '歧义编号数字_123低级别CheckBox
        '
        Me.歧义编号数字_123低级别CheckBox.AutoSize = True
        Me.歧义编号数字_123低级别CheckBox.Location = New System.Drawing.Point(110, 255)
        Me.歧义编号数字_123低级别CheckBox.Name = "歧义编号数字_123低级别CheckBox"
        Me.歧义编号数字_123低级别CheckBox.Size = New System.Drawing.Size(96, 16)
        Me.歧义编号数字_123低级别CheckBox.TabIndex = 3
        Me.歧义编号数字_123低级别CheckBox.Text = "低级别 1 2 3"
        Me.ToolTip1.SetToolTip(Me.歧义编号数字_123低级别CheckBox, "如果不选定则低级别 1 2 3编号设定为正文（单独开启后，如果1 2 3序号后的符号需要修正，对超长段落也有效）")
        Me.歧义编号数字_123低级别CheckBox.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 255)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label9.Size = New System.Drawing.Size(65, 15)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "低级别格式"
        '
        '歧义编号数字_123低级别Button
        '
        Me.歧义编号数字_123低级别Button.AutoSize = True
        Me.歧义编号数字_123低级别Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.歧义编号数字_123低级别Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.歧义编号数字_123低级别Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.歧义编号数字_123低级别Button.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.歧义编号数字_123低级别Button.Location = New System.Drawing.Point(277, 255)
        Me.歧义编号数字_123低级别Button.Name = "歧义编号数字_123低级别Button"
        Me.歧义编号数字_123低级别Button.Size = New System.Drawing.Size(30, 20)
        Me.歧义编号数字_123低级别Button.TabIndex = 21
        Me.歧义编号数字_123低级别Button.Text = "..."
        Me.ToolTip1.SetToolTip(Me.歧义编号数字_123低级别Button, "1 2 3 低级别格式设置")
        Me.歧义编号数字_123低级别Button.UseVisualStyleBackColor = False
        '
        '歧义编号中文_一二三低级别CheckBox
        '
        Me.歧义编号中文_一二三低级别CheckBox.AutoSize = True
        Me.歧义编号中文_一二三低级别CheckBox.Location = New System.Drawing.Point(333, 255)
        Me.歧义编号中文_一二三低级别CheckBox.Name = "歧义编号中文_一二三低级别CheckBox"
        Me.歧义编号中文_一二三低级别CheckBox.Size = New System.Drawing.Size(114, 16)
        Me.歧义编号中文_一二三低级别CheckBox.TabIndex = 3
        Me.歧义编号中文_一二三低级别CheckBox.Text = "低级别 一 二 三"
        Me.ToolTip1.SetToolTip(Me.歧义编号中文_一二三低级别CheckBox, "如果不选定则低级别 一 二 三编号设定为正文")
        Me.歧义编号中文_一二三低级别CheckBox.UseVisualStyleBackColor = True
        '
        '歧义编号中文_一二三低级别Button
        '
        Me.歧义编号中文_一二三低级别Button.AutoSize = True
        Me.歧义编号中文_一二三低级别Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.歧义编号中文_一二三低级别Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.歧义编号中文_一二三低级别Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.歧义编号中文_一二三低级别Button.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.歧义编号中文_一二三低级别Button.Location = New System.Drawing.Point(500, 255)
        Me.歧义编号中文_一二三低级别Button.Name = "歧义编号中文_一二三低级别Button"
        Me.歧义编号中文_一二三低级别Button.Size = New System.Drawing.Size(30, 20)
        Me.歧义编号中文_一二三低级别Button.TabIndex = 22
        Me.歧义编号中文_一二三低级别Button.Text = "..."
        Me.ToolTip1.SetToolTip(Me.歧义编号中文_一二三低级别Button, "一 二 三 低级别格式设置")
        Me.歧义编号中文_一二三低级别Button.UseVisualStyleBackColor = False
        Me.歧义编号中文_一二三低级别Button.Visible = False
        '
        '歧义编号中文_双圆括号一二三低级别CheckBox
        '
        Me.歧义编号中文_双圆括号一二三低级别CheckBox.AutoSize = True
        Me.歧义编号中文_双圆括号一二三低级别CheckBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.歧义编号中文_双圆括号一二三低级别CheckBox.Location = New System.Drawing.Point(556, 255)
        Me.歧义编号中文_双圆括号一二三低级别CheckBox.Name = "歧义编号中文_双圆括号一二三低级别CheckBox"
        Me.歧义编号中文_双圆括号一二三低级别CheckBox.Size = New System.Drawing.Size(60, 16)
        Me.歧义编号中文_双圆括号一二三低级别CheckBox.TabIndex = 3
        Me.歧义编号中文_双圆括号一二三低级别CheckBox.Text = "自定义"
        Me.ToolTip1.SetToolTip(Me.歧义编号中文_双圆括号一二三低级别CheckBox, "如果不选定则低级别 (一)(二)(三)编号设定为正文")
        Me.歧义编号中文_双圆括号一二三低级别CheckBox.UseVisualStyleBackColor = False
        Me.歧义编号中文_双圆括号一二三低级别CheckBox.Visible = False
        '
        '歧义编号中文_双圆括号一二三低级别Button
        '
        Me.歧义编号中文_双圆括号一二三低级别Button.AutoSize = True
        Me.歧义编号中文_双圆括号一二三低级别Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.歧义编号中文_双圆括号一二三低级别Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.歧义编号中文_双圆括号一二三低级别Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.歧义编号中文_双圆括号一二三低级别Button.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.歧义编号中文_双圆括号一二三低级别Button.Location = New System.Drawing.Point(629, 255)
        Me.歧义编号中文_双圆括号一二三低级别Button.Name = "歧义编号中文_双圆括号一二三低级别Button"
        Me.歧义编号中文_双圆括号一二三低级别Button.Size = New System.Drawing.Size(30, 20)
        Me.歧义编号中文_双圆括号一二三低级别Button.TabIndex = 22
        Me.歧义编号中文_双圆括号一二三低级别Button.Text = "..."
        Me.ToolTip1.SetToolTip(Me.歧义编号中文_双圆括号一二三低级别Button, "(一)(二)(三)低级别格式设置")
        Me.歧义编号中文_双圆括号一二三低级别Button.UseVisualStyleBackColor = False
        Me.歧义编号中文_双圆括号一二三低级别Button.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 197)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(89, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "高级别智能分析"
        '
        '数字_123高级别模糊判断CheckBox
        '
        Me.数字_123高级别模糊判断CheckBox.AutoSize = True
        Me.数字_123高级别模糊判断CheckBox.Location = New System.Drawing.Point(110, 197)
        Me.数字_123高级别模糊判断CheckBox.Name = "数字_123高级别模糊判断CheckBox"
        Me.数字_123高级别模糊判断CheckBox.Size = New System.Drawing.Size(96, 16)
        Me.数字_123高级别模糊判断CheckBox.TabIndex = 2
        Me.数字_123高级别模糊判断CheckBox.Text = "支持模糊判断"
        Me.ToolTip1.SetToolTip(Me.数字_123高级别模糊判断CheckBox, "当1 2 3 段落和正文明显不同时判断为高级别")
        Me.数字_123高级别模糊判断CheckBox.UseVisualStyleBackColor = True
        '
        '中文_一二三高级别模糊判断CheckBox
        '
        Me.中文_一二三高级别模糊判断CheckBox.AutoSize = True
        Me.中文_一二三高级别模糊判断CheckBox.Location = New System.Drawing.Point(333, 197)
        Me.中文_一二三高级别模糊判断CheckBox.Name = "中文_一二三高级别模糊判断CheckBox"
        Me.中文_一二三高级别模糊判断CheckBox.Size = New System.Drawing.Size(96, 16)
        Me.中文_一二三高级别模糊判断CheckBox.TabIndex = 2
        Me.中文_一二三高级别模糊判断CheckBox.Text = "支持模糊判断"
        Me.ToolTip1.SetToolTip(Me.中文_一二三高级别模糊判断CheckBox, "当 一 二 三 段落和正文明显不同时判断为高级别")
        Me.中文_一二三高级别模糊判断CheckBox.UseVisualStyleBackColor = True
        '
        '中文_双圆括号一二三高级别模糊判断CheckBox
        '
        Me.中文_双圆括号一二三高级别模糊判断CheckBox.AutoSize = True
        Me.中文_双圆括号一二三高级别模糊判断CheckBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.中文_双圆括号一二三高级别模糊判断CheckBox.Location = New System.Drawing.Point(556, 197)
        Me.中文_双圆括号一二三高级别模糊判断CheckBox.Name = "中文_双圆括号一二三高级别模糊判断CheckBox"
        Me.中文_双圆括号一二三高级别模糊判断CheckBox.Size = New System.Drawing.Size(66, 16)
        Me.中文_双圆括号一二三高级别模糊判断CheckBox.TabIndex = 2
        Me.中文_双圆括号一二三高级别模糊判断CheckBox.Text = "支持模糊判断"
        Me.中文_双圆括号一二三高级别模糊判断CheckBox.UseVisualStyleBackColor = False
        Me.中文_双圆括号一二三高级别模糊判断CheckBox.Visible = False
        '
        '格式_歧义编号
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(654, 390)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "格式_歧义编号"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "设置歧义编号识别"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents 数字_123高级别判断条件1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 数字_123高级别判断条件2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 数字_123高级别判断条件3CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents 歧义编号数字_123低级别CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 中文_一二三高级别判断条件1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 中文_双圆括号一二三高级别判断条件1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 中文_一二三高级别判断条件2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 中文_双圆括号一二三高级别判断条件2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 中文_一二三高级别判断条件3CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 中文_双圆括号一二三高级别判断条件3CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 歧义编号中文_一二三低级别CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 歧义编号中文_双圆括号一二三低级别CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents 歧义编号数字_123低级别Button As System.Windows.Forms.Button
    Friend WithEvents 歧义编号中文_一二三低级别Button As System.Windows.Forms.Button
    Friend WithEvents 数字_123大纲级别ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents 中文_一二三大纲级别ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents 中文_双圆括号一二三大纲级别ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents 数字_123CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 中文_一二三CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 中文_双圆括号一二三CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents 数字_123高级别模糊判断CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 中文_一二三高级别模糊判断CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 中文_双圆括号一二三高级别模糊判断CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents 歧义编号中文_双圆括号一二三低级别Button As System.Windows.Forms.Button
End Class
