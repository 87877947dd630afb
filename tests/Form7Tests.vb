Imports Microsoft.Win32
Imports WindowsApplication1

Public Class Form7Tests

    ' Job 4: the capture tells right Ctrl and left Alt, pressed on the display, from the other side.
    <Fact>
    Public Sub CaptureTellsRightCtrlAndLeftAlt()
        Run(Sub()
                Dim f7 = Forms.Form7
                f7.Show()
                Pump(200)
                Click(f7.ButtonEmpty)
                Press(105)
                Assert.Equal("RControlKey", f7.LabelEmpty.Text)
                Click(f7.ButtonUp)
                Press(64)
                Assert.Equal("LMenu", f7.LabelUp.Text)
            End Sub)
    End Sub

    ' Jobs 4 and 5: a captured key is stored by its name when Form7 closes, Form1 gets all four,
    ' and Form7 opened again shows the stored keys.
    <Fact>
    Public Sub ClosingStoresTheKeysAndHandsThemToForm1()
        Run(Sub()
                Dim f1 = MainForm("One" & vbCrLf & vbCrLf & "Two")
                f1.Button1.PerformClick()
                Dim f7 = Forms.Form7
                Pump(200)
                Click(f7.ButtonDown2)
                Press(38)
                Assert.Equal("A", f7.LabelDown2.Text)
                f7.Close()
                Dim key = Registry.CurrentUser.OpenSubKey("Software\ledsys")
                Assert.Equal({"Up", "Down", "A", "RControlKey"}, {key.GetValue("Hotkey_UpKey"), key.GetValue("Hotkey_DownKey"), key.GetValue("Hotkey_DownKey2"), key.GetValue("Hotkey_EmptyKey")})

                Click(f1.Label1)
                Press(38)
                Assert.Equal("Two", Form1.nowText)

                f1.Button1.PerformClick()
                Assert.Equal("A", Forms.Form7.LabelDown2.Text)
            End Sub)
    End Sub

End Class
