' Shared helpers for the UI. They build thin separator labels for a form or tab control, produce a
' random string through ClassStrSetting, and turn fixed UTF-8 byte arrays into message and caption
' strings. They also declare kernel32 and user32 entry points for loading a library, finding an
' exported procedure and calling a window procedure. No method here reads or writes the two shared
' fields, and none depends on another being called first, apart from 随机数 using the two key-pool
' getters.
Imports Microsoft.Office.Interop

Imports System.Runtime.InteropServices
Imports System.Text
Imports WdFlySet.CnssCommon
Imports WdFlySet.ClsUsedMethodDocXlsPptEtc
Imports WdFlySet.ClsQa


Partial Public Class Win32Api
    ''' <summary>
    ''' Shared fields belong to the type, not to an instance, so every part of this partial class
    ''' sees the same value.
    ''' </summary>
    Private Shared WFS As ClsSet
    Private Shared Pri_Find_RangeObj As Object

    Public Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As IntPtr) As Integer
    ''' <summary>
    ''' The Alias binds to the ANSI entry point, so the file name is marshalled as an ANSI string;
    ''' characters outside the current code page will not survive the conversion.
    ''' </summary>
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr
    ''' <summary>
    ''' The procedure name is also marshalled as ANSI, which matches the only form the export table
    ''' uses.
    ''' </summary>
    Public Declare Function GetProcAddress Lib "kernel32" (ByVal hModule As IntPtr, ByVal lpProcName As String) As IntPtr
    ''' <summary>
    ''' The ANSI variant is bound here, so any string data a window procedure exchanges through
    ''' wParam or lParam is treated as ANSI.
    ''' </summary>
    Public Declare Function CallWindowProc Lib "user32" Alias "CallWindowProcA" (ByVal lpPrevWndFunc As IntPtr, ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As IntPtr

    ''' <summary>
    ''' Returns the label without adding it to frm, so the caller must add it to a Controls
    ''' collection before it appears. weizhi is the vertical pixel offset inside the parent's client
    ''' area.
    ''' </summary>
    Public Shared Function addline(ByVal frm As System.Windows.Forms.Form, ByVal weizhi As Integer) As System.Windows.Forms.Label
        Dim line As System.Windows.Forms.Label
        line = New System.Windows.Forms.Label
        line.Location = New System.Drawing.Point(0, weizhi)
        ' The width is copied from frm.Width once, when the label is built; no Anchor is set, so
        ' the line keeps this width if the form is resized later. With a height of 2, the Fixed3D
        ' border draws only an etched line.
        line.Size = New System.Drawing.Size(frm.Width, 2)
        line.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ' The color is looked up by name. If the name were not recognised, the result would not be
        ' a usable system color.
        line.BackColor = System.Drawing.Color.FromName("control")
        line.Text = ""
        Return line
    End Function

    ''' <summary>
    ''' Same construction as addline, but the width comes from the tab control and the back color is
    ''' a fixed blue.
    ''' </summary>
    Public Shared Function addline2(ByVal tab As System.Windows.Forms.TabControl, ByVal weizhi As Integer) As System.Windows.Forms.Label
        Dim line As System.Windows.Forms.Label
        line = New System.Windows.Forms.Label
        line.Location = New System.Drawing.Point(0, weizhi)
        line.Size = New System.Drawing.Size(tab.Width, 2)
        line.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        line.BackColor = System.Drawing.Color.Blue
        line.Text = ""
        Return line
    End Function

    '随机密码生成
    Public Shared Function 随机数() As String
        ' Generate sees only the two character pools and the KeyChars value set here. Any other
        ' ClassStrSetting setting keeps the default its class gives it.
        Dim str As New ClassStrSetting
        str.KeyLetters = mGetString_KeyLetters()
        str.KeyNumbers = mGetString_KeyNumbers()
        str.KeyChars = 32
        Return str.Generate
    End Function
    ''' <summary>
    ''' Like every byte-array getter below, this builds a new string on each call. It does not cache
    ''' the result.
    ''' </summary>
    Public Shared Function mGetString_KeyLetters() As String
        ' The closing 0 byte decodes to a U+0000 character that stays at the end of the returned
        ' string. .NET strings are not NUL-terminated, so that character counts in Length and
        ' would join the key pool like any other character.
        Dim bytes As Byte() = New Byte() {65, 66, 67, 68, 69, 70, 71, 72, 73, 74, 75, 76, 77, 78, 79, 80, 81, 82, 83, 84, 85, 86, 87, 88, 89, 90, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetString_KeyNumbers() As String
        ' This array also ends with a 0 byte, so the pool returned here ends with U+0000 as well.
        Dim bytes As Byte() = New Byte() {48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetStr_没有注册受到限制() As String
        ' Values of 128 and above are parts of multi-byte UTF-8 sequences. When editing any of
        ' these arrays, add or remove whole sequences; a split sequence decodes to U+FFFD
        ' replacement characters rather than throwing.
        Dim bytes As Byte() = New Byte() {230, 156, 170, 230, 179, 168, 229, 134, 140, 239, 188, 140, 229, 143, 151, 229, 136, 176, 233, 153, 144, 229, 136, 182, 239, 188, 129, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetStr_程序正在运行请先中止处理过程() As String
        ' Messages built this way carry the trailing U+0000 into whatever they are joined with or
        ' shown in. Compare them only with other results of the same getter, not with literals.
        Dim bytes As Byte() = New Byte() {231, 168, 139, 229, 186, 143, 230, 173, 163, 229, 156, 168, 232, 191, 144, 232, 161, 140, 239, 188, 140, 232, 175, 183, 229, 133, 136, 228, 184, 173, 230, 173, 162, 229, 164, 132, 231, 144, 134, 232, 191, 135, 231, 168, 139, 239, 188, 129, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetStr_请打开要处理的Word文档或重新锁定文档() As String
        Dim bytes As Byte() = New Byte() {232, 175, 183, 230, 137, 147, 229, 188, 128, 232, 166, 129, 229, 164, 132, 231, 144, 134, 231, 154, 132, 87, 111, 114, 100, 230, 150, 135, 230, 161, 163, 230, 136, 150, 233, 135, 141, 230, 150, 176, 233, 148, 129, 229, 174, 154, 230, 150, 135, 230, 161, 163, 239, 188, 129, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetString_发生错误可以将文档分成几部分单独处理联系程序供应商() As String
        ' Bytes below 128 decode to single ASCII characters, so an array can freely mix one-byte
        ' and multi-byte sequences.
        Dim bytes As Byte() = New Byte() {229, 143, 145, 231, 148, 159, 233, 148, 153, 232, 175, 175, 239, 188, 140, 229, 143, 175, 228, 187, 165, 239, 188, 154, 49, 46, 229, 176, 134, 230, 150, 135, 230, 161, 163, 229, 136, 134, 230, 136, 144, 229, 135, 160, 233, 131, 168, 229, 136, 134, 239, 188, 140, 229, 141, 149, 231, 139, 172, 229, 164, 132, 231, 144, 134, 239, 188, 155, 50, 46, 232, 129, 148, 231, 179, 187, 231, 168, 139, 229, 186, 143, 228, 190, 155, 229, 186, 148, 229, 149, 134, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function

    Public Shared Function mGetString_就绪时间() As String
        Dim bytes As Byte() = New Byte() {229, 176, 177, 231, 187, 170, 44, 230, 151, 182, 233, 151, 180, 239, 188, 154, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function

    Public Shared Function mGetStr_1付费功能确定后不可取消() As String
        ' This array and the one in the next method are equal element for element, so both methods
        ' return equal strings. Change them together if they must keep matching.
        Dim bytes As Byte() = New Byte() {231, 161, 174, 229, 174, 154, 229, 144, 142, 228, 184, 141, 229, 143, 175, 229, 143, 150, 230, 182, 136, 239, 188, 140, 229, 166, 130, 230, 158, 156, 229, 133, 133, 229, 128, 188, 230, 172, 161, 230, 149, 176, 228, 184, 141, 232, 182, 179, 231, 130, 185, 229, 135, 187, 231, 161, 174, 229, 174, 154, 230, 140, 137, 233, 146, 174, 232, 191, 155, 229, 133, 165, 229, 133, 133, 229, 128, 188, 231, 149, 140, 233, 157, 162, 239, 188, 140, 232, 189, 175, 228, 187, 182, 229, 156, 168, 231, 186, 191, 230, 151, 182, 233, 151, 180, 232, 191, 135, 233, 149, 191, 232, 175, 183, 233, 135, 141, 230, 150, 176, 231, 153, 187, 229, 189, 149, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function

    Public Shared Function mGetStr_2确定后不可取消如果充值次数不足点击确定按钮进入充值界面软件在线时间过长请重新登录() As String
        ' The array spans several physical lines through line continuations; each continued line
        ' must end with a comma before the underscore, or the initializer will not compile.
        Dim bytes As Byte() = New Byte() {231, 161, 174, 229, 174, 154, 229, 144, 142, 228, 184, 141, 229, 143, 175, 229, 143, 150, 230, 182, 136, 239, 188, 140, 229, 166, 130, 230, 158, 156, 229, 133, 133, 229, 128, 188, 230, 172, 161, _
                                          230, 149, 176, 228, 184, 141, 232, 182, 179, 231, 130, 185, 229, 135, 187, 231, 161, 174, 229, 174, 154, 230, 140, 137, 233, 146, 174, 232, 191, 155, 229, 133, 165, 229, 133, 133, 229, 128, 188, _
                                          231, 149, 140, 233, 157, 162, 239, 188, 140, 232, 189, 175, 228, 187, 182, 229, 156, 168, 231, 186, 191, 230, 151, 182, 233, 151, 180, 232, 191, 135, 233, 149, 191, 232, 175, 183, 233, 135, _
                                          141, 230, 150, 176, 231, 153, 187, 229, 189, 149, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function

    Public Shared Function mGetStr_3充值请登录WWWTelvaNixCom() As String
        ' The text is fixed at build time; changing it means editing the byte values, not a
        ' resource or setting.
        Dim bytes As Byte() = New Byte() {51, 239, 188, 154, 229, 133, 133, 229, 128, 188, 232, 175, 183, 231, 153, 187, 229, 189, 149, 87, 87, 87, 46, 68, 111, 99, 84, 111, 111, 108, 115, 46, 101, 120, 97, 109, 112, 108, 101, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetStr_注文档字符数在Word审阅字符统计中查看() As String
        Dim bytes As Byte() = New Byte() {230, 179, 168, 239, 188, 154, 230, 150, 135, 230, 161, 163, 229, 173, 151, 231, 172, 166, 230, 149, 176, 229, 156, 168, 87, 111, 114, 100, 32, 229, 174, 161, 233, 152, 133, 226, 134, 146, 229, 173, 151, 231, 172, 166, 231, 187, 159, 232, 174, 161, 32, 228, 184, 173, 230, 159, 165, 231, 156, 139, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetStr_支付确认() As String
        ' Short captions end with the same 0 byte, so padding or measuring them for layout counts
        ' one extra character.
        Dim bytes As Byte() = New Byte() {230, 148, 175, 228, 187, 152, 231, 161, 174, 232, 174, 164, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function

    Public Shared Function mGetStr_文档名称() As String
        Dim bytes As Byte() = New Byte() {230, 150, 135, 230, 161, 163, 229, 144, 141, 231, 167, 176, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetStr_处理过程() As String
        Dim bytes As Byte() = New Byte() {229, 164, 132, 231, 144, 134, 232, 191, 135, 231, 168, 139, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function

    Public Shared Function mGetStr_字数() As String
        ' The result comes only from these bytes; no number is formatted into it here.
        Dim bytes As Byte() = New Byte() {229, 173, 151, 230, 149, 176, 239, 188, 136, 75, 239, 188, 137, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetStr_使用次数() As String
        Dim bytes As Byte() = New Byte() {228, 189, 191, 231, 148, 168, 230, 172, 161, 230, 149, 176, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetStr_使用充值() As String
        Dim bytes As Byte() = New Byte() {228, 189, 191, 231, 148, 168, 229, 133, 133, 229, 128, 188, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetStr_次数余额() As String
        Dim bytes As Byte() = New Byte() {230, 172, 161, 230, 149, 176, 228, 189, 153, 233, 162, 157, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetStr_充值余额() As String
        Dim bytes As Byte() = New Byte() {229, 133, 133, 229, 128, 188, 228, 189, 153, 233, 162, 157, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
    Public Shared Function mGetStr_用户终止支付或账户余额不足免费功能不受限制() As String
        ' As with the other getters, a failed decode would not raise an error, so a mistyped byte
        ' shows up only as a replacement character in the UI.
        Dim bytes As Byte() = New Byte() {231, 187, 136, 230, 173, 162, 230, 148, 175, 228, 187, 152, 230, 136, 150, 228, 189, 153, 233, 162, 157, 228, 184, 141, 232, 182, 179, 33, 239, 188, 136, 232, 175, 183, 229, 176, 157, 232, 175, 149, 233, 135, 141, 230, 150, 176, 231, 153, 187, 229, 189, 149, 239, 188, 140, 229, 133, 141, 232, 180, 185, 229, 138, 159, 232, 131, 189, 228, 184, 141, 229, 143, 151, 233, 153, 144, 239, 188, 137, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function

    Public Shared Function mGetStr_处理过程建议最小化Word窗口以提升速度() As String
        Dim bytes As Byte() = New Byte() {229, 164, 132, 231, 144, 134, 232, 191, 135, 231, 168, 139, 229, 187, 186, 232, 174, 174, 230, 156, 128, 229, 176, 143, 229, 140, 150, 87, 111, 114, 100, 231, 170, 151, 229, 143, 163, 228, 187, 165, 230, 143, 144, 229, 141, 135, 233, 128, 159, 229, 186, 166, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function

    Public Shared Function mGetStr_网络服务器连接出错请稍后重试() As String
        ' A fresh string per call means callers may keep or change their copy without affecting
        ' later calls.
        Dim bytes As Byte() = New Byte() {231, 189, 145, 231, 187, 156, 230, 156, 141, 229, 138, 161, 229, 153, 168, 232, 191, 158, 230, 142, 165, 229, 135, 186, 233, 148, 153, 239, 188, 140, 232, 175, 183, 231, 168, 141, 229, 144, 142, 233, 135, 141, 232, 175, 149, 239, 188, 129, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function

    Public Shared Function mGetStr_从服务器端初始化数据失败() As String
        ' Like every getter here, this takes no input and depends on no state, so it can be called
        ' from any thread at any time.
        Dim bytes As Byte() = New Byte() {228, 187, 142, 230, 156, 141, 229, 138, 161, 229, 153, 168, 231, 171, 175, 229, 136, 157, 229, 167, 139, 229, 140, 150, 230, 149, 176, 230, 141, 174, 229, 164, 177, 232, 180, 165, 239, 188, 129, 0}
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function

End Class
