Imports System.IO
Imports Microsoft.Win32
Imports WindowsApplication1

''' <summary>
''' Each test starts with Software\ledsys deleted by Run, works Form5 through its controls and reads
''' back the frames it sends with NextFrame.
''' </summary>
Public Class Form5Tests

    ' Jobs 7 and 8: 启动 sends the caption frame by frame, drawn where the text stands and
    ' transparent elsewhere, while Form1's indicator blinks; 停止 ends the loop and resets them.
    <Fact>
    Public Sub StartSendsTheCaptionAndStopEndsIt()
        Run(Sub()
                Dim f5 = ShowForm5("Hello")
                Dim f1 = Forms.Form1
                ' isSending is shared and Button5 is disabled after the start, so a second start
                ' can only come from another Form5 instance.
                f5.Button5.PerformClick()
                Assert.True(Form5.isSending)
                Assert.False(f5.Button5.Enabled)
                Dim frame = NextFrame(f5)
                ' With no stored settings the frame is landscape, 1920 by 1080.
                Assert.Equal(New Size(1920, 1080), frame.Size)
                Dim drawn = Ink(frame)
                ' Ink is the box around the non-transparent pixels. A short word drawn at the
                ' default position covers the frame centre and stays under 1000 px wide.
                Assert.True(drawn.Contains(960, 540) AndAlso drawn.Width < 1000, drawn.ToString())
                ' Pixel 0 is the top-left corner, and its alpha byte of 0 shows the default
                ' background is transparent.
                Assert.Equal(0, Pixels(frame)(0) >> 24)
                ' The indicator must be seen shown and then hidden, which proves it blinks rather
                ' than just showing. Each wait gives up after 5 seconds.
                Assert.True(PumpUntil(Function() f1.Label7.Visible) AndAlso PumpUntil(Function() Not f1.Label7.Visible))

                f5.Button6.PerformClick()
                Assert.False(Form5.isSending)
                Assert.True(f5.Button5.Enabled)
                Assert.False(f5.Button6.Enabled)
                Assert.False(f1.Timer3.Enabled)
                Assert.False(f1.Label7.Visible)
                ' Stopping must also end the send thread, not only reset the controls.
                Assert.True(PumpUntil(Function() Not f5.sendThread.IsAlive))
            End Sub)
    End Sub

    ' Job 7: without the NDI runtime in the program's folder Form5 says so and stays off.
    <Fact>
    Public Sub StartWithoutTheRuntimeShowsItsMessage()
        Run(Sub()
                Dim f5 = ShowForm5()
                ' ShowForm5 copied both DLLs into StartupPath, and removing the runtime makes the
                ' next start find it missing.
                File.Delete(Path.Combine(Application.StartupPath, "Processing.NDI.Lib.x64.dll"))
                ' Answering closes each modal box with OK and returns the titles, so this expects
                ' exactly one box.
                Dim titles = Answering(DialogResult.OK, Sub() f5.Button5.PerformClick())
                Assert.Equal({"文件缺失"}, titles)
                Assert.False(Form5.isSending)
                Assert.False(Forms.Form1.Timer3.Enabled)
            End Sub)
    End Sub

    ' Job 7: a second start while sending is warned of and starts nothing.
    <Fact>
    Public Sub ASecondStartIsWarned()
        Run(Sub()
                Dim f5 = ShowForm5()
                f5.Button5.PerformClick()
                Dim sending = f5.sendThread
                ' A fresh instance is needed because the default instance's Button5 is disabled
                ' while it sends.
                Using other As New Form5()
                    other.Show()
                    Assert.Equal({"提示"}, Answering(DialogResult.OK, Sub() other.Button5.PerformClick()))
                    ' sendThread stays Nothing, so the warned start began no thread.
                    Assert.Null(other.sendThread)
                End Using
                Assert.True(Form5.isSending)
            End Sub)
    End Sub

    ' Job 9: font, colours, background colour (through their dialogs) and text size change the
    ' next frames.
    <Fact>
    Public Sub StylingChangesTheCaptionLive()
        Run(Sub()
                Dim f5 = ShowForm5()
                f5.Button5.PerformClick()
                Dim before = Ink(NextFrame(f5))
                ' Button4 opens exactly one modal dialog, which is accepted with OK.
                Assert.Single(Answering(DialogResult.OK, Sub() f5.Button4.PerformClick()))
                ' The gradient fields are set directly instead of through their dialogs. Equal
                ' ends make the fill solid, so Color.Red's exact ARGB value can be found among the
                ' pixels.
                f5.gradientStartColor = Color.Red
                f5.gradientEndColor = Color.Red
                ' The default text size is 100, as the restore test shows, so 200 should make the
                ' ink more than 1.5 times as tall.
                f5.TrackBar3.Value = 200
                Dim frame = NextFrame(f5)
                Assert.True(Ink(frame).Height > before.Height * 1.5)
                Assert.Contains(Color.Red.ToArgb(), Pixels(frame))
                ' Button7 opens two dialogs in turn, and accepting both makes the background
                ' opaque.
                Assert.Equal(2, Answering(DialogResult.OK, Sub() f5.Button7.PerformClick()).Count)
                ' A right shift on an Integer keeps the sign, so alpha 255 alone would give -1.
                ' The mask turns it into 255.
                Assert.Equal(255, Pixels(NextFrame(f5))(0) >> 24 And &HFF)
            End Sub)
    End Sub

    ' Job 10: position, centre alignment and line spacing move the caption in the next frames.
    <Fact>
    Public Sub LayoutMovesTheCaptionLive()
        Run(Sub()
                Dim f5 = ShowForm5("Hello" & vbCrLf & "World")
                f5.Button5.PerformClick()
                ' TrackBar1 gives the horizontal position and TrackBar2 the vertical one, as their
                ' landscape maxima of 1920 and 1080 show.
                f5.TrackBar1.Value = 600
                f5.TrackBar2.Value = 300
                Dim centred = Ink(NextFrame(f5))
                ' While centred, the middle of the ink, found with integer division, must lie
                ' within 20 px of x = 600.
                Assert.InRange(centred.Left + centred.Width \ 2, 580, 620)
                ' Unchecking CheckBox2 puts the ink's left edge near 600 instead of its middle.
                f5.CheckBox2.Checked = False
                Dim near = Ink(NextFrame(f5))
                Assert.InRange(near.Left, 570, 630)
                ' Changing line spacing to 1.0 must add more than 40 px to the height of the two
                ' lines.
                f5.ComboBox3.Text = "1.0"
                Assert.True(Ink(NextFrame(f5)).Height > near.Height + 40)
            End Sub)
    End Sub

    ' The caption drawing: the second line scaled by 双语缩放, character spacing (a space keeps its
    ' room), vertical text, and blank or whitespace-only text drawn as nothing.
    <Fact>
    Public Sub CaptionDrawingScalesSpacesAndTurnsTheText()
        Run(Sub()
                ' "World wide" is wider than "Hi", so the ink width here is the second line's.
                Dim f5 = ShowForm5("Hi" & vbCrLf & "World wide")
                f5.Button5.PerformClick()
                Dim full = Ink(NextFrame(f5))
                f5.ComboBox1.Text = "0.5"
                ' A second-line scale of 0.5 should leave 40 to 60 percent of the full width.
                Assert.InRange(Ink(NextFrame(f5)).Width, full.Width * 0.4, full.Width * 0.6)
                f5.ComboBox1.Text = "1"
                ' ComboBox1 goes back to 1 first, so only the character spacing widens the ink.
                f5.ComboBox4.Text = "1.0"
                Assert.True(Ink(NextFrame(f5)).Width > full.Width * 1.5)
                ' nowText is written straight into the shared field, bypassing Form1, and the next
                ' frame draws it.
                Form1.nowText = "H H"
                Dim spaced = Ink(NextFrame(f5)).Width
                Form1.nowText = "HH"
                ' Comparing "H H" with "HH" isolates the room taken by the space.
                Assert.True(spaced > Ink(NextFrame(f5)).Width * 1.2, "a space takes no room")
                ' Spacing goes back to 默认 so that only the vertical layout is measured.
                f5.ComboBox4.Text = "默认"
                f5.CheckBox3.Checked = True
                ' The lines stand side by side, from the position rightwards.
                Assert.InRange(Ink(NextFrame(f5)).Left, 880, 960)
                ' Emptying the script empties the subtitles, so nowText becomes "" and the whole
                ' frame is transparent.
                Forms.Form1.TextBox1.Text = ""
                Assert.Equal(Rectangle.Empty, Ink(NextFrame(f5)))
                Form1.nowText = " " & vbCrLf & " "
                Assert.Equal(Rectangle.Empty, Ink(NextFrame(f5)))
            End Sub)
    End Sub

    ' Job 10: landscape and portrait set the position sliders' ranges and centres and the frame size.
    <Fact>
    Public Sub PortraitAndLandscapeFrames()
        Run(Sub()
                Dim f5 = ShowForm5()
                f5.Button5.PerformClick()
                ' Portrait swaps the sliders' ranges, centres each one, sets the labels to those
                ' centres and turns the frame to 1080 by 1920.
                f5.RadioButton4.Checked = True
                Assert.Equal({1080, 540, 1920, 960}, {f5.TrackBar1.Maximum, f5.TrackBar1.Value, f5.TrackBar2.Maximum, f5.TrackBar2.Value})
                Assert.Equal({"540", "960"}, {f5.Label9.Text, f5.Label10.Text})
                Assert.Equal(New Size(1080, 1920), NextFrame(f5).Size)
                ' Going back to landscape restores the ranges and centres.
                f5.RadioButton3.Checked = True
                Assert.Equal({1920, 960, 1080, 540}, {f5.TrackBar1.Maximum, f5.TrackBar1.Value, f5.TrackBar2.Maximum, f5.TrackBar2.Value})
                Assert.Equal(New Size(1920, 1080), NextFrame(f5).Size)
            End Sub)
    End Sub

    ' Job 11: the frame rate that ComboBox2's text gives, any other text 29.97, and the frame delay.
    <Fact>
    Public Sub FrameRateFollowsComboBox2()
        Run(Sub()
                Dim f5 = ShowForm5()
                ' Each tuple holds the text, numerator, denominator and delay in ms. The delays
                ' equal 1000 × D / N rounded, for example 1001000 / 60000 = 16.68, which gives 17.
                Dim rates = {("25", 25, 1, 40), ("29.97", 30000, 1001, 33), ("30", 30, 1, 33), ("50", 50, 1, 20), ("59.94", 60000, 1001, 17), ("60", 60, 1, 17), ("", 30000, 1001, 33)}
                For Each expected In rates
                    ' A Nothing selection stands for text outside the list and must fall back to
                    ' 30000/1001.
                    f5.ComboBox2.SelectedItem = If(expected.Item1 = "", Nothing, expected.Item1)
                    ' Invoke copies ByRef results back into this array, so args(0) and args(1)
                    ' come back as the numerator and denominator.
                    Dim args As Object() = {0, 0}
                    CallPrivate(f5, "GetFrameRateFromComboBox", args)
                    Assert.Equal((expected.Item2, expected.Item3), (CInt(args(0)), CInt(args(1))))
                    Assert.Equal(expected.Item4, CallPrivate(f5, "CalculateFrameDelay", args(0), args(1)))
                Next
            End Sub)
    End Sub

    ' Job 12: 保存参数, then a new Form5 gives every setting back, the inverted booleans included.
    <Fact>
    Public Sub SavedSettingsComeBackInANewForm5()
        Run(Sub()
                Dim f5 = ShowForm5()
                ' The font has to be installed on the display's system for the saved font to
                ' compare equal.
                f5.ndiFT = New Font("DejaVu Serif", 50, FontStyle.Italic)
                f5.gradientStartColor = Color.Red
                f5.gradientEndColor = Color.Blue
                f5.miaobianse = Color.Lime
                f5.ndibackcolor = Color.Navy
                f5.CheckBox2.Checked = False
                f5.CheckBox3.Checked = True
                f5.RadioButton4.Checked = True
                ' The labels are set alongside their sliders because this test changes both
                ' separately. Every value differs from its default, so a restored default would
                ' fail the check.
                For Each setting In {(f5.TrackBar3, f5.Label7, 150), (f5.TrackBar4, f5.Label8, 20), (f5.TrackBar5, f5.Label18, 30), (f5.TrackBar1, f5.Label9, 100), (f5.TrackBar2, f5.Label10, 1500)}
                    setting.Item1.Value = setting.Item3
                    setting.Item2.Text = setting.Item3
                Next
                f5.ComboBox1.Text = "0.5"
                f5.ComboBox2.Text = "60"
                f5.ComboBox3.Text = "1.0"
                f5.ComboBox4.Text = "0.3"
                ' Button9 saves and confirms with one 提示 box.
                Assert.Equal({"提示"}, Answering(DialogResult.OK, Sub() f5.Button9.PerformClick()))

                ' A new instance reads the stored values when it is shown, so it proves what was
                ' saved.
                Using again As New Form5()
                    again.Show()
                    Assert.Equal(f5.ndiFT, again.ndiFT)
                    ' Label13's back colour is expected to follow the gradient start colour.
                    Assert.Equal({Color.Red.ToArgb(), Color.Blue.ToArgb(), Color.Lime.ToArgb(), Color.Navy.ToArgb(), Color.Red.ToArgb()},
                                 {again.gradientStartColor.ToArgb(), again.gradientEndColor.ToArgb(), again.miaobianse.ToArgb(), again.ndibackcolor.ToArgb(), again.Label13.BackColor.ToArgb()})
                    Assert.Equal({False, True, True}, {again.CheckBox2.Checked, again.CheckBox3.Checked, again.RadioButton4.Checked})
                    Assert.Equal({150, 20, 30, 100, 1500}, {again.TrackBar3.Value, again.TrackBar4.Value, again.TrackBar5.Value, again.TrackBar1.Value, again.TrackBar2.Value})
                    Assert.Equal({"150", "1500"}, {again.Label7.Text, again.Label10.Text})
                    Assert.Equal({"0.5", "60", "1.0", "0.3"}, {again.ComboBox1.Text, again.ComboBox2.Text, again.ComboBox3.Text, again.ComboBox4.Text})
                End Using
            End Sub)
    End Sub

    ' Job 13: 恢复默认 asks first; No changes nothing, Yes resets the controls and the stored values.
    <Fact>
    Public Sub RestoreDefaultsAsksFirst()
        Run(Sub()
                Dim f5 = ShowForm5()
                f5.gradientStartColor = Color.Red
                f5.CheckBox3.Checked = True
                f5.TrackBar3.Value = 150
                f5.Label7.Text = "150"
                f5.ComboBox2.Text = "60"
                Answering(DialogResult.OK, Sub() f5.Button9.PerformClick())

                ' Answering No must leave both the controls and the fields unchanged.
                Assert.Equal({"提示"}, Answering(DialogResult.No, Sub() f5.Button8.PerformClick()))
                Assert.Equal({Color.Red.ToArgb(), 150}, {f5.gradientStartColor.ToArgb(), f5.TrackBar3.Value})
                Assert.True(f5.CheckBox3.Checked)

                ' Answering Yes resets to white, size 100, 29.97 and CheckBox3 unchecked.
                Answering(DialogResult.Yes, Sub() f5.Button8.PerformClick())
                Assert.Equal({Color.White.ToArgb(), 100}, {f5.gradientStartColor.ToArgb(), f5.TrackBar3.Value})
                Assert.Equal({"100", "29.97"}, {f5.Label7.Text, f5.ComboBox2.Text})
                Assert.False(f5.CheckBox3.Checked)
                Dim key = Registry.CurrentUser.OpenSubKey("Software\ledsys")
                ' The stored values are strings, and ndibox_shupai reads "1" while CheckBox3 is
                ' unchecked.
                Assert.Equal({"100", "29.97", "1"}, {key.GetValue("ndi_ftsize"), key.GetValue("ndi_zisize"), key.GetValue("ndibox_shupai")})
            End Sub)
    End Sub

End Class
