Imports System.Reflection
Imports Microsoft.Win32
Imports WindowsApplication1

Public Class Form1Tests

    ' X keycodes on the Xvfb display
    Private Const Up As Integer = 111, Down As Integer = 116, Space As Integer = 65
    Private Const LeftCtrl As Integer = 37, RightCtrl As Integer = 105

    Private Const Script As String = "Hello one" & vbCrLf & vbCrLf & "Second original" & vbCrLf & "Second translation" & vbCrLf & vbCrLf & "Third one"
    Private Shared ReadOnly Second As String = "Second original" & Environment.NewLine & "Second translation"

    ' Jobs 2 and 3: the typed script's subtitles go on air one by one as the hotkeys are pressed on
    ' the display, a subtitle's lines together; past the first or the last the caption stays.
    <Fact>
    Public Sub HotkeysStepClearAndRestoreTheCaption()
        Run(Sub()
                Dim f1 = MainForm(Script)
                Assert.Equal("Hello one", Form1.nowText)
                Click(f1.Label1)
                Dim shown As New List(Of String)()
                For Each key In {Down, Space, Down, RightCtrl, RightCtrl, Up, Up, Up}
                    Press(key)
                    shown.Add(Form1.nowText)
                Next
                Assert.Equal({Second, "Third one", "Third one", "", "Third one", Second, "Hello one", "Hello one"}, shown)
                Assert.Equal("Hello one", f1.Label1.Text)
            End Sub)
    End Sub

    ' Job 2: the caption follows the editing of its subtitle at once; while the script is being
    ' edited, the hotkeys type into it and do not step.
    <Fact>
    Public Sub EditingTheScriptUpdatesTheCaptionAndKeepsItsKeys()
        Run(Sub()
                Dim f1 = MainForm(Script)
                Click(f1.TextBox1)
                Press(Down)
                Assert.Equal("Hello one", Form1.nowText)
                f1.TextBox1.Text = Script.Replace("Hello one", "Hello again")
                Assert.Equal("Hello again", Form1.nowText)
                Assert.Equal("Hello again", f1.Label1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnEmptyScriptPutsNothingOnAir()
        Run(Sub()
                Dim f1 = MainForm(vbCrLf & "  " & vbCrLf)
                Click(f1.Label1)
                Press(Down)
                Press(Up)
                Assert.Equal("", Form1.nowText)
            End Sub)
    End Sub

    ' Job 5: the keys that Form7 stored work from the start.
    <Fact>
    Public Sub StoredHotkeysWorkFromTheStart()
        Run(Sub()
                Registry.CurrentUser.CreateSubKey("Software\ledsys").SetValue("Hotkey_DownKey", "LControlKey")
                Dim f1 = MainForm(Script)
                Click(f1.Label1)
                Press(Down)
                Assert.Equal("Hello one", Form1.nowText)
                Press(LeftCtrl)
                Assert.Equal(Second, Form1.nowText)
            End Sub)
    End Sub

    ' Job 6: CheckBox1 shows Form5 beside Form1 and hides it; closing Form5 hides it and unchecks.
    <Fact>
    Public Sub CheckBox1ShowsAndHidesForm5()
        Run(Sub()
                Dim f1 = MainForm()
                Click(f1.CheckBox1)
                Dim f5 = Forms.Form5
                Assert.True(f5.Visible)
                Assert.Equal(New Point(f1.Right, f1.Top), f5.Location)
                Click(f1.CheckBox1)
                Assert.False(f5.Visible)
                Click(f1.CheckBox1)
                f5.Close()
                Assert.False(f5.Visible)
                Assert.False(f1.CheckBox1.Checked)
            End Sub)
    End Sub

    ' Job 14: each change of the caption asks Form5 to refresh its text, which counts only while sending.
    <Fact>
    Public Sub CaptionChangesRefreshTheNdiTextWhileSending()
        Run(Sub()
                Dim f1 = MainForm(Script)
                Dim forceRefresh = GetType(Form5).GetField("ForceRefresh", BindingFlags.NonPublic Or BindingFlags.Instance)
                f1.TextBox1.Text = "First"
                Assert.False(CBool(forceRefresh.GetValue(Forms.Form5)))
                Form5.isSending = True
                f1.TextBox1.Text = "Second"
                Assert.True(CBool(forceRefresh.GetValue(Forms.Form5)))
            End Sub)
    End Sub

End Class
