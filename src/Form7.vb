' A settings window where the user rebinds four keys (up, down, second down and empty) by clicking
' a button and then pressing a key. Clicking a button marks it as pending and hooks KeyDown. While
' a button is pending, ProcessCmdKey sends keys into the same handler. The handler tells left from
' right Ctrl and Alt, stores the key in the property matching the button's Name, shows it in the
' label and clears the pending state. Bindings are read from the current user's registry key on
' load, written back on closing and then pushed to an open Form1.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Public Class Form7

    ' 导入Windows API函数
    <DllImport("user32.dll")>
    Private Shared Function GetAsyncKeyState(ByVal vKey As Integer) As Short
    End Function

    ' 区分左右控制键和菜单键的虚拟键码
    Private Const VK_LCONTROL As Integer = &HA2
    Private Const VK_RCONTROL As Integer = &HA3
    Private Const VK_LMENU As Integer = &HA4
    Private Const VK_RMENU As Integer = &HA5

    ' 存储当前正在设置的按钮
    Private currentSettingButton As Button = Nothing

    ''' <summary>
    ''' Defaults used when the registry holds no saved value; Form7_Load replaces them with the
    ''' stored names.
    ''' </summary>
    Public Property UpKey As Keys = Keys.Up
    Public Property DownKey As Keys = Keys.Down
    Public Property DownKey2 As Keys = Keys.Space
    Public Property EmptyKey As Keys = Keys.RControlKey

    ' 重写窗体的ProcessCmdKey方法来处理键盘事件
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' 如果正在设置快捷键
        If currentSettingButton IsNot Nothing Then
            ' 创建一个KeyEventArgs对象来传递给处理器
            Dim e As New KeyEventArgs(keyData)
            ' Calling the handler directly means arrows, Tab and other keys that ProcessCmdKey
            ' sees are captured too, and returning True stops their normal handling; KeyCode on
            ' the new KeyEventArgs drops any modifier flags in keyData.
            OnKeyDownHandler(Me, e)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub ButtonUp_Click(sender As Object, e As EventArgs) Handles ButtonUp.Click
        StartKeyCapture(ButtonUp, LabelUp)
    End Sub

    Private Sub ButtonDown_Click(sender As Object, e As EventArgs) Handles ButtonDown.Click
        StartKeyCapture(ButtonDown, LabelDown)
    End Sub

    Private Sub ButtonEmpty_Click(sender As Object, e As EventArgs) Handles ButtonEmpty.Click
        StartKeyCapture(ButtonEmpty, LabelEmpty)
    End Sub

    ' 开始捕获按键
    Private Sub StartKeyCapture(button As Button, label As Label)
        currentSettingButton = button
        label.Text = "请按一个键"
        label.ForeColor = Color.DarkRed

        ' 标记正在设置快捷键
        RemoveHandler KeyDown, AddressOf OnKeyDownHandler
        ' Removing before adding keeps at most one subscription when several buttons are clicked
        ' in a row, so one key press is not handled twice.
        AddHandler KeyDown, AddressOf OnKeyDownHandler

        ' 确保窗体能接收到键盘事件
        Activate()
        KeyPreview = True
    End Sub

    ' 键盘事件处理
    Private Sub OnKeyDownHandler(sender As Object, e As KeyEventArgs)
        If currentSettingButton Is Nothing Then
            Return
        End If

        Dim label As Label = Nothing
        Dim key As Keys = e.KeyCode

        ' 判断是否是Ctrl或Alt键，并区分左右键
        If key = Keys.ControlKey Then
            ' The key code only says "Ctrl" without a side, so the physical left and right keys
            ' are queried; only the high bit (held now) counts, not the "pressed since the last
            ' call" bit. Left is checked first and wins if both are held. If neither reports,
            ' the generic ControlKey or Menu is kept.
            If GetAsyncKeyState(VK_LCONTROL) < 0 Then
                key = Keys.LControlKey
            ElseIf GetAsyncKeyState(VK_RCONTROL) < 0 Then
                key = Keys.RControlKey
            End If
        ElseIf key = Keys.Menu Then  ' Alt键在. NET中表示为Menu
            If GetAsyncKeyState(VK_LMENU) < 0 Then
                key = Keys.LMenu
            ElseIf GetAsyncKeyState(VK_RMENU) < 0 Then
                key = Keys.RMenu
            End If
        End If


        ' 根据当前设置的按钮更新相应的变量
        Select Case currentSettingButton.Name
            Case "ButtonUp"
                label = LabelUp
                UpKey = key
            Case "ButtonDown"
                label = LabelDown
                DownKey = key
            Case "ButtonDown2"
                label = LabelDown2
                DownKey2 = key
            Case "ButtonEmpty"
                label = LabelEmpty
                EmptyKey = key
        End Select

        ' 更新标签显示
        If label IsNot Nothing Then
            label.Text = key.ToString()
        End If

        ' 移除按键事件处理器
        RemoveHandler KeyDown, AddressOf OnKeyDownHandler
        ' Clearing the pending button ends the capture, so later keys take the normal
        ' ProcessCmdKey path.
        currentSettingButton = Nothing
    End Sub

    Private ReadOnly path As String = "Software\ledsys"
    ''' <summary>
    ''' The key is opened or created when the form object is built, and held until Form7_Disposed
    ''' closes it.
    ''' </summary>
    Private ReadOnly rk As RegistryKey = Registry.CurrentUser.CreateSubKey(path)

    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    Private Sub Form7_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Values are stored as enum names such as "RControlKey", the form that Enum.Parse in
        ' Form7_Load reads back.
        rk.SetValue("Hotkey_UpKey", UpKey.ToString)
        rk.SetValue("Hotkey_DownKey", DownKey.ToString)
        rk.SetValue("Hotkey_DownKey2", DownKey2.ToString)
        rk.SetValue("Hotkey_EmptyKey", EmptyKey.ToString)
        ' Only an open form named "Form1" of type Form1 receives the new keys; otherwise they are
        ' kept only in the registry.
        Dim form1 As Form1 = TryCast(Application.OpenForms("Form1"), Form1)
        If form1 IsNot Nothing Then
            form1.SetShortcuts(UpKey, DownKey, DownKey2, EmptyKey)
        End If
    End Sub

    Private Sub Form7_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' 关闭注册表键
        rk.Close()
    End Sub

    Private Sub Form7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 初始化标签文本
        Dim upKeyStr As String = rk.GetValue("Hotkey_UpKey", UpKey.ToString).ToString()
        Dim downKeyStr As String = rk.GetValue("Hotkey_DownKey", DownKey.ToString).ToString()
        Dim downKeyStr2 As String = rk.GetValue("Hotkey_DownKey2", DownKey2.ToString).ToString()
        Dim emptyKeyStr As String = rk.GetValue("Hotkey_EmptyKey", EmptyKey.ToString).ToString()

        LabelUp.Text = upKeyStr
        LabelDown.Text = downKeyStr
        LabelDown2.Text = downKeyStr2
        LabelEmpty.Text = emptyKeyStr


        ' A stored string that is not a Keys name makes Enum.Parse throw here.
        UpKey = DirectCast([Enum].Parse(GetType(Keys), upKeyStr), Keys)
        DownKey = DirectCast([Enum].Parse(GetType(Keys), downKeyStr), Keys)
        DownKey2 = DirectCast([Enum].Parse(GetType(Keys), downKeyStr2), Keys)
        EmptyKey = DirectCast([Enum].Parse(GetType(Keys), emptyKeyStr), Keys)

        AddHandler ButtonUp.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler ButtonDown.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler ButtonDown2.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler ButtonEmpty.GotFocus, AddressOf Kongjian_GotFocus
    End Sub

    Private Sub Kongjian_GotFocus(sender As Object, e As EventArgs)
        ' Clearing ActiveControl whenever a capture button gets focus leaves the form with no
        ' focused control, so keys are not routed to a button.
        ActiveControl = Nothing
    End Sub

    Private Sub ButtonDown2_Click(sender As Object, e As EventArgs) Handles ButtonDown2.Click
        StartKeyCapture(ButtonDown2, LabelDown2)
    End Sub

End Class
