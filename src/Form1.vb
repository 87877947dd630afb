Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Public Class Form1

    ' 导入Windows API函数
    <DllImport("user32.dll")>
    Private Shared Function GetAsyncKeyState(ByVal vKey As Integer) As Short
    End Function

    ''' <summary>
    ''' The caption on air. Shared, because Form5's send thread reads it directly, where a default
    ''' instance would be a new Form1 of that thread.
    ''' </summary>
    Public Shared nowText As String = ""

    ''' <summary>
    ''' The four hotkeys start at these values, are replaced by the names stored in the registry
    ''' when the form loads, and are replaced again whenever SetShortcuts hands in new keys.
    ''' </summary>
    Public Property UpKey As Keys = Keys.Up
    Public Property DownKey As Keys = Keys.Down
    Public Property DownKey2 As Keys = Keys.Space
    Public Property EmptyKey As Keys = Keys.RControlKey

    ''' <summary>
    ''' This is the subkey under HKEY_CURRENT_USER where the Hotkey_* values are stored by key name
    ''' and read back at load.
    ''' </summary>
    Private ReadOnly path As String = "Software\ledsys"
    Private ReadOnly subtitles As New List(Of String)() '字幕，每条是原文和译文等一行或多行
    Private index As Integer = 0 '当前字幕
    Private cleared As Boolean = False '是否已清空字幕
    ''' <summary>
    ''' Timer1_Tick polls keys rather than handling key events, so Pressed needs this list to tell a
    ''' fresh press from a key that is still held.
    ''' </summary>
    Private ReadOnly keysDown As New List(Of Keys)() '上次轮询时按下的快捷键

    ' Form7 关闭时交来新的快捷键
    Public Sub SetShortcuts(up As Keys, down As Keys, down2 As Keys, empty As Keys)
        UpKey = up
        DownKey = down
        DownKey2 = down2
        EmptyKey = empty
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 读取 Form7 保存的快捷键
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(path)
        ' CreateSubKey creates the subkey when it is missing, and each value falls back to the
        ' current key's name. So with nothing stored, Enum.Parse gets "Up" and keeps Keys.Up. A
        ' stored value must be a Keys member name such as "LControlKey".
        UpKey = DirectCast([Enum].Parse(GetType(Keys), key.GetValue("Hotkey_UpKey", UpKey.ToString)), Keys)
        DownKey = DirectCast([Enum].Parse(GetType(Keys), key.GetValue("Hotkey_DownKey", DownKey.ToString)), Keys)
        DownKey2 = DirectCast([Enum].Parse(GetType(Keys), key.GetValue("Hotkey_DownKey2", DownKey2.ToString)), Keys)
        EmptyKey = DirectCast([Enum].Parse(GetType(Keys), key.GetValue("Hotkey_EmptyKey", EmptyKey.ToString)), Keys)
        key.Close()

        ' 控件获得焦点时取消焦点，空格键不会点击它们
        AddHandler CheckBox1.GotFocus, AddressOf Kongjian_GotFocus
        ' Clearing focus from these controls keeps Space, the default DownKey2, from pressing the
        ' focused checkbox or button while it steps the caption.
        AddHandler Button1.GotFocus, AddressOf Kongjian_GotFocus
    End Sub

    Private Sub Kongjian_GotFocus(sender As Object, e As EventArgs)
        ActiveControl = Nothing
    End Sub

    ' 点击字幕时锁定剧本，快捷键起作用；点击剧本时恢复编辑
    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        ' While the script is read-only, Timer1_Tick acts on the hotkeys even if TextBox1 still
        ' has focus.
        TextBox1.ReadOnly = True
    End Sub

    Private Sub TextBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBox1.MouseDown
        TextBox1.ReadOnly = False
    End Sub

    ' 剧本以空行分隔字幕，一条字幕的各行（原文和译文）一同上屏
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        subtitles.Clear()
        Dim lines As New List(Of String)()
        ' Carriage returns are stripped and a final line feed is added so the last block is
        ' flushed. For example, "A\r\n\r\nB\r\nC" becomes the lines A, "", B, C, "" and gives two
        ' subtitles, "A" and "B" plus "C" joined by a newline. Blank or whitespace-only lines
        ' separate subtitles, and runs of them add no empty subtitle.
        For Each line As String In Split(TextBox1.Text.Replace(vbCr, "") & vbLf, vbLf)
            If line.Trim() <> "" Then
                lines.Add(line)
            ElseIf lines.Count > 0 Then
                subtitles.Add(String.Join(Environment.NewLine, lines))
                lines.Clear()
            End If
        Next
        ' index is not reset here, so editing the subtitle on air changes the caption at once.
        ShowCaption()
    End Sub

    ' 显示当前字幕，并让 NDI 立即刷新
    Private Sub ShowCaption()
        ' The inner Min pulls index back to the last subtitle, and the outer Max covers an empty
        ' script, where Count - 1 is -1. With 3 subtitles, an index of 3 becomes 2 and -1 becomes
        ' 0.
        index = Math.Max(Math.Min(index, subtitles.Count - 1), 0)
        If cleared OrElse subtitles.Count = 0 Then
            nowText = ""
        Else
            nowText = subtitles(index)
        End If
        Label1.Text = nowText
        ' nowText is already set at this point, so Form5 reads the new caption when it refreshes.
        Form5.RefreshNdiText()
    End Sub

    ' 上一条或下一条字幕，到头时停住
    Private Sub MoveCaption(delta As Integer)
        index += delta
        ' Stepping cancels a cleared screen, so the stepped-to subtitle shows.
        cleared = False
        ShowCaption()
    End Sub

    ' 按键刚按下时为 True，按住不放只算一次
    Private Function Pressed(key As Keys) As Boolean
        ' GetAsyncKeyState sets the high bit of its Short while the key is down, so a key that is
        ' down gives a negative value.
        Dim isDown As Boolean = GetAsyncKeyState(key) < 0
        Dim wasDown As Boolean = keysDown.Contains(key)
        keysDown.Remove(key)
        If isDown Then keysDown.Add(key)
        ' A key held across three ticks gives True, then False, then False.
        Return isDown AndAlso Not wasDown
    End Function

    ' 轮询快捷键，区分左右 Ctrl 和 Alt
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' All four keys are polled before the editing check, so keysDown stays current and a key
        ' held while typing does not fire once editing ends.
        Dim up As Boolean = Pressed(UpKey)
        Dim down As Boolean = Pressed(DownKey)
        Dim down2 As Boolean = Pressed(DownKey2)
        Dim empty As Boolean = Pressed(EmptyKey)
        ' 编辑剧本时按键用于输入
        If TextBox1.Focused AndAlso Not TextBox1.ReadOnly Then Return

        ' Up wins when Up and a down key arrive in the same tick, and DownKey plus DownKey2
        ' together step only once.
        If up Then
            MoveCaption(-1)
        ElseIf down OrElse down2 Then
            MoveCaption(1)
        End If
        If empty Then
            ' EmptyKey toggles, so a second press brings back the subtitle at the unchanged index.
            cleared = Not cleared
            ShowCaption()
        End If
    End Sub

    ' 勾选时在本窗体旁显示 NDI 控制界面
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            Form5.StartPosition = FormStartPosition.Manual
            ' A Manual StartPosition is needed for Location to be honoured on the first Show. The
            ' form is placed against Form1's right edge, level with its top.
            Form5.Location = New Point(Right, Top)
            Form5.Show()
        Else
            Form5.Hide()
        End If
    End Sub

    ' NDI 发送时闪烁标记
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        Label7.Visible = Not Label7.Visible
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form7.Show()
    End Sub

End Class
