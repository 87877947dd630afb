' Renders the current caption text into an NDI video frame on a background thread and provides the
' settings window that controls how it looks. StartSending sets the shared isSending flag and
' starts a thread running SendInBackground. Each frame, that thread pulls layout values from the
' controls through Invoke, rebuilds the NDI frame when resolution or frame rate change, draws the
' text with DrawPrettyText into the frame's own buffer, sends it and sleeps one frame interval.
' StopSending clears the flag so the loop ends. Colors, font and control values are loaded from an
' HKCU registry key on Load and written back by the save and restore buttons.
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System
Imports System.IO
Imports NewTek.NDI
Imports System.Threading

''' <summary>
''' Settings window and NDI sender for the caption. Form1 is reached through its default instance
''' for the caption text (nowText), the Timer3 and Label7 indicators and CheckBox1.
''' </summary>
Public Class Form5
    ''' <summary>
    ''' The most recently started send thread. The send loop compares itself with this field on
    ''' every frame, so assigning a new thread here retires any older loop even if isSending is
    ''' already true again.
    ''' </summary>
    Public sendThread As Thread

    Private paths As New List(Of String)() '存放文件路径
    ''' <summary>
    ''' Registry subkey under HKEY_CURRENT_USER that holds every saved setting. It is read in
    ''' Form5_Load and written by Button9_Click and Button8_Click.
    ''' </summary>
    Private ReadOnly path As String = "SoftWare\ledsys"
    ''' <summary>
    ''' Set by RefreshNdiText and consumed by the send loop on its next frame. On that frame the
    ''' loop reads Form1.nowText directly instead of through Invoke, then clears the flag.
    ''' </summary>
    Private ForceRefresh As Boolean = False '是否刷新NDI文本
    ''' <summary>
    ''' Caption font. The send loop uses its family and style, and a tenth of its Size is added to
    ''' the size slider value (see settext_size). Button4 and the registry on load can replace it.
    ''' </summary>
    Public ndiFT As New Font("黑体", 100, FontStyle.Bold)
    Public gradientStartColor As Color = Color.White
    Public gradientEndColor As Color = Color.Yellow
    ''' <summary>
    ''' Outline color. It becomes the Pen passed to DrawPrettyText, whose color tints both the
    ''' outline layers and the shadow layers.
    ''' </summary>
    Public miaobianse As Color = Color.Black
    ''' <summary>
    ''' Cleared into every frame before drawing. With Transparent, the pixels outside the text have
    ''' zero alpha in the sent frame.
    ''' </summary>
    Public ndibackcolor As Color = Color.Transparent
    ''' <summary>
    ''' File names that CheckRequiredDllsExist looks for in the startup folder before sending is
    ''' allowed to start.
    ''' </summary>
    Private ReadOnly requiredDlls As New List(Of String) From {
            "NDILibDotNet2.dll",
            "Processing.NDI.Lib.x64.dll"
        }
    ''' <summary>
    ''' Shared flag polled by the send loop. Clearing it, or a new start replacing sendThread, ends the
    ''' loop after the current frame and its sleep, and only then are the frame and sender disposed.
    ''' </summary>
    Public Shared isSending As Boolean = False


    ' 启动NDI输出
    Public Sub StartSending()
        ' 开启后台线程发送
        isSending = True
        ' A background thread does not keep the process alive on exit. After a quick stop the new
        ' thread waits for the old loop to end, so one sender runs at a time.
        Dim previous As Thread = sendThread
        ' The lambda captures the previous thread, so a restart right after a stop joins it before
        ' a second sender is opened. Replacing sendThread is what makes the old loop's identity
        ' check fail.
        sendThread = New Threading.Thread(Sub()
                                              If previous IsNot Nothing Then previous.Join()
                                              SendInBackground()
                                          End Sub)
        sendThread.IsBackground = True
        sendThread.Start()
        ' The sender name is read from TextBox1 when the sender is created. The box is locked
        ' while sending so it keeps showing the name in use.
        TextBox1.Enabled = False '禁止更改标识符
        Button5.BackColor = Color.LightCoral '改变按钮颜色
        Button5.Text = "已启动"

        Form1.CheckBox1.ForeColor = Color.DarkRed
        ' Timer3 is toggled rather than set, so its state after a start depends on its state
        ' before it. StopSending always sets it to False.
        Form1.Timer3.Enabled = Not Form1.Timer3.Enabled '通过点击原有NDI按钮标记控制，NDI独立控制界面不含开启标记函数

        Button5.Enabled = False  ' 禁用启动按钮
        Button6.Enabled = True   ' 启用停止按钮

    End Sub

    ' 停止NDI输出
    Public Sub StopSending()
        ' Only the flag is cleared; the thread is not joined. The frame being drawn may still be
        ' sent, and the frame and sender are disposed after this returns.
        isSending = False
        TextBox1.Enabled = True
        ' 其他停止后的UI或资源清理动作
        Button5.BackColor = Color.PaleGreen '启动按钮颜色还原
        Button5.Text = "启动"
        ' 停止主窗体的计时器并隐藏其标签
        Form1.Timer3.Enabled = False
        Form1.Label7.Visible = False
        Form1.CheckBox1.ForeColor = Color.DarkGreen

        Button5.Enabled = True   ' 启用启动按钮
        Button6.Enabled = False   ' 禁用停止按钮

    End Sub

    ''' <summary>
    ''' Has no effect when not sending, so a request made while stopped is not carried over to the
    ''' next start.
    ''' </summary>
    Public Sub RefreshNdiText()
        ' 手动触发NDI文本刷新的函数
        If isSending Then
            ForceRefresh = True
        End If
    End Sub

    ''' <summary>
    ''' Draws multi-line text as GraphicsPath shapes with a layered soft shadow, a layered outline
    ''' and a gradient fill. Lines are split on Environment.NewLine. Each non-blank line is drawn at
    ''' origin, shifted along the stacking axis by the bounds of the lines drawn before it. Blank
    ''' lines are skipped without advancing. Only the color of outline is read; stroke widths come
    ''' from outlineWidth. Nothing is drawn for null, empty or all-whitespace text.
    ''' </summary>
    Private Shared Sub DrawPrettyText(ByVal graphics As Graphics,
                                  ByVal text As String,
                                  ByVal size As Single,
                                  ByVal font As Font,
                                  ByVal origin As Point,
                                  ByVal format As StringFormat,
                                  ByVal outline As Pen,
                                  ByVal vertical As Boolean,
                                  ByVal gradientStartColor As Color,
                                  ByVal gradientEndColor As Color,
                                  ByVal shadowOffset As Integer,
                                  ByVal outlineWidth As Integer,
                                  ByVal comboBoxRatioText As String,
                                  ByVal lineSpacing As Single,
                                  Optional charSpacing As Single = 0) ' 字符间距参数，默认为0
        ' 综合考虑字间距（相邻文字之间的间距）和行间距, 新增换行上下行间距，使用ComboBox1设置的字符比例
        If String.IsNullOrWhiteSpace(text) Then Return

        ' 解析字符比例为浮点数，注意处理解析失败情况
        Dim charRatio As Single
        ' A ratio that fails to parse, such as an empty box, falls back to 1, so every line gets
        ' the same size.
        If Not Single.TryParse(comboBoxRatioText, charRatio) Then
            charRatio = 1 ' 默认值
        End If

        ' Only the full Environment.NewLine sequence splits lines. On Windows that is CR LF, so a
        ' lone LF stays inside a line.
        Dim lines = text.Split(New String() {Environment.NewLine}, StringSplitOptions.None)
        graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim yOffset As Single = 0
        Dim xOffset As Single = 0
        ' Offsets accumulate across lines: yOffset for horizontal text and xOffset for vertical
        ' text, so each line starts past the previous line's bounds plus the spacing.
        For i As Integer = 0 To lines.Length - 1
            Dim line = lines(i)
            If String.IsNullOrWhiteSpace(line) Then Continue For

            ' 第一行使用原始大小，之后的行使用ComboBox1设置的比例
            Dim fontSize As Single = size
            ' The index counts skipped blank lines too, so only the line at index 0 keeps the base
            ' size. Example: size 110 with ratio 0.6 gives 110 for the first line and 66 for every
            ' later one.
            If i > 0 Then
                fontSize *= charRatio
            End If

            ' A new Font is built for each line because its size may differ. It is disposed at the
            ' end of the iteration, together with path and fmt.
            Dim localFont As New Font(font.FontFamily, fontSize, font.Style)
            Dim path As New Drawing2D.GraphicsPath()

            ' The format is cloned so adding DirectionVertical never changes the caller's
            ' StringFormat, whose Alignment is still checked below.
            Dim fmt = CType(format.Clone(), StringFormat)
            If vertical Then
                fmt.FormatFlags = fmt.FormatFlags Or StringFormatFlags.DirectionVertical
            End If

            Dim o As Point
            If vertical Then
                ' Vertical lines sit side by side along X, while horizontal lines stack along Y.
                o = New Point(origin.X + xOffset, origin.Y)
            Else
                o = New Point(origin.X, origin.Y + yOffset)
            End If

            ' -------- 字符间距自定义逻辑 --------
            ' 只有需要自定义间距时才绘制每个字符，否则直接绘制整行
            If charSpacing > 0 Then
                ' 计算平均字符宽度，用于具体字符（包括空格）的参考
                Dim totalWidth As Single = 0
                ' First pass: measures every character's ink width with a throwaway path to get
                ' totalWidth and the average width. Characters whose measurement throws are left
                ' out of both.
                Dim validCharCount As Integer = 0
                For k As Integer = 0 To line.Length - 1
                    Dim ch As String = line(k).ToString()
                    ' 使用临时的 path 来测量宽度，不会添加到最终 path
                    Try
                        ' This pass builds its own FontFamily from the font name and measures with
                        ' fmt. The drawing pass below uses localFont.FontFamily with charFormat.
                        Using tempPath As New Drawing2D.GraphicsPath(), family As New FontFamily(localFont.Name)
                            tempPath.AddString(ch, family, CInt(localFont.Style), fontSize, New Point(0, 0), fmt)
                            Dim bounds As RectangleF = tempPath.GetBounds()
                            totalWidth += bounds.Width
                            validCharCount += 1
                        End Using
                    Catch
                        ' 忽略测量失败的字符
                    End Try
                Next

                ' 平均宽度，用于参考（空格等字符可能没有明显宽度）
                Dim avgCharWidth As Single = If(validCharCount > 0, totalWidth / validCharCount, fontSize)
                ' 计算字符间距，注意这个间距是相邻字符的间距，不包括第一个和最后一个字符之后或之前的部分
                Dim charSpacingLength As Single = charSpacing * avgCharWidth
                ' 对齐时需要知道整行的宽度
                Dim lineWidth As Single = totalWidth + charSpacingLength * (line.Length - 1)

                ' 根据水平或垂直方向，调整行的起始位置
                ' 如果是水平，需要根据对齐方式调整 o.X
                Dim lineStartX As Single = o.X
                ' Each character is drawn with Near alignment, so the line's start is shifted by
                ' hand to honor the caller's alignment. Example: four glyphs averaging 80 wide
                ' with charSpacing 0.2 give a gap of 16 and a lineWidth of 320 + 16 × 3 = 368.
                ' Centered on X 960 the line then starts at 776; with Far alignment it starts at
                ' 592.
                Dim lineStartY As Single = o.Y
                If Not vertical Then
                    If format.Alignment = StringAlignment.Center Then
                        lineStartX = o.X - lineWidth / 2
                    ElseIf format.Alignment = StringAlignment.Far Then
                        lineStartX = o.X - lineWidth
                    End If
                Else
                    ' 如果是垂直方向，根据对齐方式调整 o.Y
                    If format.Alignment = StringAlignment.Center Then
                        lineStartY = o.Y - lineWidth / 2
                    ElseIf format.Alignment = StringAlignment.Far Then
                        lineStartY = o.Y - lineWidth
                    End If
                End If

                ' 使用 StringFormat 的副本，方便在绘制时调整对齐
                Dim charFormat As StringFormat = CType(fmt.Clone(), StringFormat)
                ' 因我们自行控制每个字符位置，所以将对齐方式设为 Near
                charFormat.Alignment = StringAlignment.Near

                ' curStartPosition is the running leading edge along the line direction: X for
                ' horizontal text and Y for vertical text.
                Dim curStartPosition As Single = lineStartX
                If vertical Then curStartPosition = lineStartY
                Dim charLength As Single = avgCharWidth ' 当前字符占用的长度，用于计算下一个字符的位置
                For k As Integer = 0 To line.Length - 1
                    Dim ch As String = line(k).ToString()
                    charLength = avgCharWidth ' 每次绘制新字符时重置为平均宽度，防止上个字符影响下一个字符位置
                    ' 创建临时路径用于获取字符的尺寸
                    Dim tempPath As Drawing2D.GraphicsPath
                    Try
                        ' Measures this character; a glyph with zero ink width, such as a space,
                        ' keeps avgCharWidth as its advance.
                        Using testPath As New Drawing2D.GraphicsPath()
                            testPath.AddString(ch, localFont.FontFamily, CInt(localFont.Style), fontSize, New Point(0, 0), charFormat)
                            Dim bounds As RectangleF = testPath.GetBounds()
                            If bounds.Width > 0 Then
                                charLength = bounds.Width
                            End If
                        End Using
                    Catch
                        ' 若测量该字符尺寸出错，则沿用平均宽度
                    End Try

                    ' 创建一个新的 GraphicsPath 以绘制当前字符
                    tempPath = New Drawing2D.GraphicsPath()
                    ' The character is measured again to read its ink offset, then placed in a
                    ' path of its own. Any exception in this block goes to the DrawString branch
                    ' below.
                    Try
                        ' 获取当前字符的边界，以便将左上角调整到 (0,0)
                        Dim tempBounds As RectangleF = New RectangleF(0, 0, 0, 0)
                        Dim glyphOffsetY As Single = 0
                        Dim glyphOffsetX As Single = 0
                        Using tb As New Drawing2D.GraphicsPath()
                            tb.AddString(ch, localFont.FontFamily, CInt(localFont.Style), fontSize, New Point(0, 0), charFormat)
                            tempBounds = tb.GetBounds()
                            ' Subtracting the glyph's bounds offset puts its visible left (or top)
                            ' edge exactly at curStartPosition, so spacing is measured between
                            ' inked edges. A glyph with no ink, such as a space, keeps the average
                            ' width.
                            glyphOffsetX = tempBounds.X
                            glyphOffsetY = tempBounds.Y
                            If tempBounds.Width > 0 Then
                                charLength = tempBounds.Width
                            End If
                        End Using
                        ' 新起始位置
                        If Not vertical Then
                            tempPath.AddString(ch, localFont.FontFamily, CInt(localFont.Style), fontSize, New PointF(curStartPosition - glyphOffsetX, o.Y), charFormat)
                            ' The advance is the glyph's ink width plus the fixed gap, so the gaps
                            ' between visible edges are equal whatever the glyphs' side bearings.
                            curStartPosition += charLength + charSpacingLength
                        Else
                            tempPath.AddString(ch, localFont.FontFamily, CInt(localFont.Style), fontSize, New PointF(o.X, curStartPosition - glyphOffsetY), charFormat)
                            curStartPosition += charLength + charSpacingLength
                        End If

                        ' Each character path is appended to the line's path without connecting
                        ' figures, so the shadow, outline and fill below treat the whole line as
                        ' one shape.
                        path.AddPath(tempPath, False)
                    Catch
                        ' 如果获取尺寸失败，则直接绘制字符
                        If Not vertical Then
                            ' This fallback paints straight onto the frame at once. It therefore
                            ' lies beneath the shadow, outline and fill painted later for the
                            ' line, and gets none of those effects.
                            graphics.DrawString(ch, localFont, New SolidBrush(outline.Color), New PointF(curStartPosition, o.Y))
                            curStartPosition += charLength + charSpacingLength
                        Else
                            graphics.DrawString(ch, localFont, New SolidBrush(outline.Color), New PointF(o.X, curStartPosition))
                            curStartPosition += charLength + charSpacingLength
                        End If
                    End Try
                    ' 释放临时路径
                    tempPath.Dispose()
                Next
                charFormat.Dispose()
            Else
                ' 当 charSpacing 为 0 时，使用原始方式绘制整行并保持原有间距
                path.AddString(line, localFont.FontFamily, CInt(localFont.Style), fontSize, o, fmt)
            End If


            ' -------- 描边、阴影及填充 --------
            Dim outlineColorAlpha As Integer = outline.Color.A ' 描边颜色的 alpha 值（透明度）

            ' Ten copies of the path are filled at growing offsets with falling alpha. Example:
            ' shadowOffset 5 with an opaque outline color gives layer 1 at (1,1) with alpha 128,
            ' layer 2 at (2,2) with alpha 85, and layer 10 at (10,10) with alpha 23.
            If shadowOffset > 0 Then
                For shadowLayer = 1 To 10 ' 10 层阴影，控制深度
                    Dim x = CSng(shadowLayer * shadowOffset / 5)
                    Dim y = CSng(shadowLayer * shadowOffset / 5)
                    Dim tmpAlpha = CInt(outlineColorAlpha * (1 / (shadowLayer + 1))) ' 调整阴影透明度
                    Using shadowBrush As New SolidBrush(Color.FromArgb(tmpAlpha, outline.Color))
                        ' The translation is undone right after each fill, so the outline and fill
                        ' that follow are drawn at the untranslated position.
                        graphics.TranslateTransform(x, y)
                        graphics.FillPath(shadowBrush, path)
                        graphics.TranslateTransform(-x, -y)
                    End Using
                Next
            End If

            ' Ten strokes widen from 1.1 to 2 times outlineWidth while alpha falls as 1/(layer+1),
            ' so the outline fades toward its outer edge. Example: outlineWidth 4 gives pens from
            ' 4.4 to 8 wide, with the widest drawn faintest.
            If outlineWidth > 0 Then
                ' 设置描边透明度并绘制描边
                For outlineLayer = 1 To 10
                    Dim tmpWidth As Single = outlineWidth * (1.0F + outlineLayer * 0.1F) ' 描边叠加强度
                    Dim tmpAlpha = CInt(outlineColorAlpha * (1 / (outlineLayer + 1)))
                    Using tempPen As New Pen(Color.FromArgb(tmpAlpha, outline.Color), tmpWidth)
                        tempPen.LineJoin = Drawing2D.LineJoin.Round ' 设置描边样式为柔和
                        If tmpWidth > 0 Then
                            graphics.DrawPath(tempPen, path)
                        End If
                    End Using
                Next
            End If
            ' 从 path 中获取边界并生成渐变笔刷
            Dim bounds2 As RectangleF = path.GetBounds()

            ' For vertical text the gradient runs from left to right; for horizontal text it runs
            ' from top to bottom.
            If vertical Then
                ' The fill is painted last so it covers the inner half of every outline stroke,
                ' leaving only the outer part visible around the letters.
                Using gradientBrush As New Drawing2D.LinearGradientBrush(New PointF(bounds2.Left, bounds2.Top),
                                                                           New PointF(bounds2.Right, bounds2.Top),
                                                                           gradientStartColor, gradientEndColor)
                    graphics.FillPath(gradientBrush, path)
                End Using
                ' The advance uses the base size, not the scaled size of later lines. Example:
                ' size 110 and lineSpacing 0.5 leave a 55-pixel gap after this line's width.
                xOffset += bounds2.Width + lineSpacing * size
            Else
                Using gradientBrush As New Drawing2D.LinearGradientBrush(New PointF(bounds2.Left, bounds2.Top),
                                                                           New PointF(bounds2.Left, bounds2.Bottom),
                                                                           gradientStartColor, gradientEndColor)
                    graphics.FillPath(gradientBrush, path)
                End Using
                yOffset += bounds2.Height + lineSpacing * size
            End If

            localFont.Dispose()
            path.Dispose()
            fmt.Dispose()
        Next
    End Sub

    ' 辅助函数，将 ComboBox2 的发送帧率映射到 frame_rate_N 和 frame_rate_D
    Private Sub GetFrameRateFromComboBox(ByRef outFrameRateNum As Integer, ByRef outFrameRateDen As Integer)
        ' 使用 Me.Invoke 从 UI 线程安全地获取 ComboBox2 的文本
        Dim comboText As String = ""
        ' This runs on the send thread while the combo box belongs to the UI thread, so its text
        ' is read through Invoke, which waits until the UI thread has run the lambda.
        Me.Invoke(Sub() comboText = ComboBox2.Text.Trim())

        ' These starting values are always overwritten, because every branch of the Select Case
        ' below assigns both outputs.
        outFrameRateNum = 30000
        outFrameRateDen = 1000

        ' Matching is on the exact trimmed text. Anything not listed, including an empty box or a
        ' value such as "24", yields 30000/1001.
        Select Case comboText
            Case "25"
                outFrameRateNum = 25
                outFrameRateDen = 1
            ' Fractional rates are sent as exact ratios over 1001: 29.97 becomes 30000/1001 and
            ' 59.94 becomes 60000/1001.
            Case "29.97"
                outFrameRateNum = 30000
                outFrameRateDen = 1001
            Case "30"
                outFrameRateNum = 30
                outFrameRateDen = 1
            Case "50"
                outFrameRateNum = 50
                outFrameRateDen = 1
            Case "59.94"
                outFrameRateNum = 60000
                outFrameRateDen = 1001
            Case "60"
                outFrameRateNum = 60
                outFrameRateDen = 1
            Case Else ' 默认 29.97
                outFrameRateNum = 30000
                outFrameRateDen = 1001
        End Select
    End Sub
    ''' <summary>
    ''' Returns the frame interval in whole milliseconds, rounded by CInt. Examples: 25 fps gives
    ''' 40; 30000/1001 (about 29.97) gives 33; 60 or 60000/1001 give 17. The loop sleeps this long
    ''' after each send, on top of the drawing time, so the achieved rate can be lower than
    ''' requested.
    ''' </summary>
    Private Function CalculateFrameDelay(ByVal frameRateNum As Integer, ByVal frameRateDen As Integer) As Integer
        Dim fps As Double = frameRateNum / frameRateDen
        ' Covers a zero or negative rate; the pairs produced by GetFrameRateFromComboBox are all
        ' positive.
        If fps > 0 Then
            Return CInt(1000 / fps)
        Else
            ' 默认30帧对应的帧间隔
            Return 33
        End If
    End Function

    ' 后台线程方法：独立完成 NDI 发送逻辑
    Private Sub SendInBackground()
        ' Declared outside the Using so the Finally block can dispose whichever frame was created
        ' last, including after an exception.
        Dim ndiFrame As NewTek.NDI.VideoFrame = Nothing
        Try
            ' The sender's name comes from TextBox1. The sender lives for the whole loop and is
            ' disposed when the loop exits or throws.
            Using sender As New NewTek.NDI.Sender(TextBox1.Text, True, False, Nothing, Nothing)
                ' 用于记录当前使用的帧率和分辨率，实现帧率和分辨率热更新
                Dim lastFrameRateNum As Integer = -1
                Dim lastFrameRateDen As Integer = -1
                Dim lastFrameWidth As Integer = -1
                Dim lastFrameHeight As Integer = -1

                Dim width As Integer, height As Integer
                Dim frameAspectRatio As Single

                ' Exits when isSending is cleared or when StartSending has replaced sendThread
                ' with a newer thread.
                While isSending AndAlso sendThread Is Thread.CurrentThread
                    Dim wid As Integer
                    Dim hid As Integer
                    Dim aspectRatio As Single
                    Dim NDItext As String
                    Dim positionX As Integer
                    Dim positionY As Integer
                    Dim textSize As Integer
                    Dim outlineSize As Integer
                    Dim shadowSize As Integer

                    ' 安全地从UI线程获取画幅参数
                    Me.Invoke(Sub()
                                  ' Landscape applies both for RadioButton3 and when neither
                                  ' button is checked, so the frame is either 1920×1080 or
                                  ' 1080×1920.
                                  If RadioButton3.Checked Then
                                      wid = 1920
                                      hid = 1080
                                      aspectRatio = 1920 / 1080
                                  ElseIf RadioButton4.Checked Then
                                      wid = 1080
                                      hid = 1920
                                      aspectRatio = 1080 / 1920
                                  Else
                                      wid = 1920
                                      hid = 1080
                                      aspectRatio = 1920 / 1080
                                  End If
                              End Sub)

                    ' 根据分辨率和帧率的变动情况重新构建 NDI 帧
                    Dim currentFrameRateNum As Integer = 30000
                    Dim currentFrameRateDen As Integer = 1001

                    ' Read once per frame, so a new frame rate chosen while sending takes effect
                    ' without restarting the sender.
                    GetFrameRateFromComboBox(currentFrameRateNum, currentFrameRateDen)
                    ' 检查帧率及分辨率是否发生变化，若有变化则重新创建 NDI 帧
                    If (wid <> lastFrameWidth) Or (hid <> lastFrameHeight) Or (currentFrameRateNum <> lastFrameRateNum) Or (currentFrameRateDen <> lastFrameRateDen) Then
                        ' 销毁旧 NDI 帧，如果存在
                        If ndiFrame IsNot Nothing Then
                            ndiFrame.Dispose()
                            ndiFrame = Nothing
                        End If

                        width = wid
                        height = hid
                        ' The picture aspect ratio: 1920/1080 ≈ 1.778 for landscape, or
                        ' 1080/1920 = 0.5625 for portrait.
                        frameAspectRatio = aspectRatio

                        ' 创建 NDI 帧（逐行扫描）
                        ndiFrame = New NewTek.NDI.VideoFrame(width, height, frameAspectRatio, currentFrameRateNum, currentFrameRateDen, NewTek.NDIlib.frame_format_type_e.frame_format_type_progressive)
                        ' 更新记录的参数
                        lastFrameWidth = wid
                        lastFrameHeight = hid
                        lastFrameRateNum = currentFrameRateNum
                        lastFrameRateDen = currentFrameRateDen
                    End If

                    If ndiFrame Is Nothing Then
                        ndiFrame = New NewTek.NDI.VideoFrame(width, height, frameAspectRatio, 30000, 1001, NewTek.NDIlib.frame_format_type_e.frame_format_type_progressive)
                    End If

                    NDItext = ""


                    ' 在NDI输出中显示当前文本
                    If ForceRefresh Then
                        ' 如果手动触发，则强制更新文本
                        NDItext = Form1.nowText '这里是随着输入的文字变化的
                        ForceRefresh = False
                    Else
                        ' On a normal frame the caption is read from Form1.nowText on the UI
                        ' thread.
                        Me.Invoke(Sub() NDItext = Form1.nowText)
                    End If

                    ' 从UI线程获取用户调节的滚动条的值
                    Me.Invoke(Sub()
                                  ' The position sliders give the text origin directly in frame
                                  ' pixels. The size, outline and shadow sliders are scaled
                                  ' further below.
                                  positionX = TrackBar1.Value
                                  positionY = TrackBar2.Value
                                  textSize = TrackBar3.Value
                                  outlineSize = TrackBar4.Value
                                  shadowSize = TrackBar5.Value
                              End Sub)

                    ' The bitmap wraps the NDI frame's own buffer and stride, so drawing into it
                    ' fills the frame that is sent. Disposing the bitmap leaves that buffer to the
                    ' frame.
                    Using bitmap As New Bitmap(ndiFrame.Width, ndiFrame.Height, ndiFrame.Stride, System.Drawing.Imaging.PixelFormat.Format32bppPArgb, ndiFrame.BufferPtr)
                        Using graphics As Graphics = Graphics.FromImage(bitmap)
                            Dim lineSpacingText As String
                            Dim lineSpacing As Single
                            Dim lineRatioText As String
                            Dim charSpacingText As String
                            Dim ZiJuCoefficient As Single

                            ' Clearing every frame erases the previous caption before the new one
                            ' is drawn.
                            graphics.Clear(ndibackcolor)

                            ' 根据复选框设置调整DrawPrettyText的参数
                            Dim format As New StringFormat()
                            ' CheckBox2 switches only the horizontal alignment, between centered
                            ' and near. LineAlignment stays centered in both cases, so each line
                            ' is vertically centered on its origin.
                            If CheckBox2.Checked Then
                                format.Alignment = StringAlignment.Center
                                format.LineAlignment = StringAlignment.Center
                            Else
                                format.Alignment = StringAlignment.Near
                                format.LineAlignment = StringAlignment.Center
                            End If

                            ' 计算文字大小和描边大小
                            Dim settext_size As Single = CSng(textSize + ndiFT.Size * 0.1)
                            Dim sizeScale = settext_size / 100

                            ' DrawPrettyText reads only this pen's color; the width set here does
                            ' not change the output.
                            Dim pen As New Pen(miaobianse, CSng(outlineSize / 5 * sizeScale))

                            ' 获取竖排文本的选项
                            Dim isVertical As Boolean = CheckBox3.Checked

                            lineSpacingText = ""
                            lineSpacing = 0
                            ' A line spacing that fails to parse becomes 0, so the lines touch at
                            ' their ink bounds.
                            Me.Invoke(Sub()
                                          lineSpacingText = ComboBox3.Text
                                          If Not Single.TryParse(lineSpacingText, lineSpacing) Then
                                              lineSpacing = 0
                                          End If
                                      End Sub)
                            lineRatioText = "" '双语缩放combobox的值
                            Me.Invoke(Sub() lineRatioText = ComboBox1.Text)

                            charSpacingText = "" '字距调整文本

                            ZiJuCoefficient = 0.0F  ' 将字间距因子默认设置为 0F
                            ' 在另一个线程中访问ComboBox控件，所以使用Me.Invoke方法来确保在UI线程上执行操作
                            Me.Invoke(Sub()
                                          charSpacingText = ComboBox4.Text
                                          ' The "默认" entry and any unparseable text both mean no
                                          ' extra spacing, which selects the whole-line drawing
                                          ' path. Zero and negative values take that path too,
                                          ' since only values above 0 enable per-character layout.
                                          If charSpacingText = "默认" OrElse Not Single.TryParse(charSpacingText, ZiJuCoefficient) Then
                                              ZiJuCoefficient = 0.0F
                                          End If
                                      End Sub)

                            ' The shadow and outline sliders are divided by 10, scaled by
                            ' sizeScale and rounded to whole pixels. Example: with sizeScale 1.1,
                            ' an outline slider at 40 gives outlineWidth CInt(4.4) = 4, and a
                            ' shadow slider at 20 gives shadowOffset 2.
                            DrawPrettyText(graphics,
                    NDItext,
                    settext_size,
                    ndiFT,
                    New Point(positionX,
                            positionY),
                    format,
                    pen,
                    isVertical,
                    gradientStartColor,
                    gradientEndColor,
                    CInt(shadowSize / 10 * sizeScale),
                    CInt(outlineSize / 10 * sizeScale),
                    lineRatioText,
                    lineSpacing,
                    ZiJuCoefficient) ' 传递字间距因子
                            format.Dispose()
                            pen.Dispose()
                            ' 发送NDI
                            sender.Send(ndiFrame)

                            ' 根据 frame_rate_N 与 frame_rate_D 计算帧间隔，动态设置帧率
                            System.Threading.Thread.Sleep(CalculateFrameDelay(currentFrameRateNum, currentFrameRateDen))
                        End Using
                    End Using
                End While
            End Using
        Catch ex As Exception
            ' 异常处理：弹窗提示，并复位发送标记、按钮和 Form1 的标记
            MessageBox.Show("发送 NDI 数据时出现错误：" & ex.Message, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The message box above runs on the send thread and holds it until dismissed.
            ' StopSending then runs through Invoke because it changes controls.
            Me.Invoke(Sub() StopSending())
        Finally
            ' 释放最后创建的 NDI 帧资源
            If ndiFrame IsNot Nothing Then
                ' Runs after both a normal stop and an exception, since the Using above disposes
                ' only the sender.
                ndiFrame.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Red marks the option as on and green as off, the same scheme CheckBox3 uses.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            CheckBox2.ForeColor = Color.DarkRed
        Else
            CheckBox2.ForeColor = Color.DarkGreen
        End If
    End Sub

    ' 点击更改自定义字幕的上/左渐变色
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The chosen color goes into the field the send loop reads on its next frame and is shown
        ' as a swatch on Label13. Cancelling leaves both unchanged.
        Dim cd As New ColorDialog()
        Dim result As DialogResult = cd.ShowDialog()


        If result = DialogResult.OK Then

            gradientStartColor = cd.Color ' 将选定的颜色赋给文字颜色
            Label13.BackColor = cd.Color
        End If
    End Sub

    ' 点击更改自定义字幕的下/右渐变色
    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        Dim cd As New ColorDialog()
        Dim result As DialogResult = cd.ShowDialog()


        If result = DialogResult.OK Then

            gradientEndColor = cd.Color ' 将选定的颜色赋给文字颜色
            Label14.BackColor = cd.Color
        End If
    End Sub
    ' 点击更改自定义字幕的描边颜色
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim cd As New ColorDialog()
        Dim result As DialogResult = cd.ShowDialog()


        If result = DialogResult.OK Then

            miaobianse = cd.Color ' 将选定的颜色赋给描边颜色
            Label15.BackColor = cd.Color
        End If
    End Sub
    ' 拖动自定义字幕的大小滚动栏，跟随变化
    Private Sub TrackBar3_Scroll(sender As Object, e As EventArgs) Handles TrackBar3.Scroll
        ' Label7 mirrors the slider, and Button9_Click saves the label text rather than the
        ' TrackBar value, so the two must stay in step.
        Label7.Text = TrackBar3.Value
    End Sub
    ' 拖动自定义字幕的描边大小滚动栏，跟随变化
    Private Sub TrackBar4_Scroll(sender As Object, e As EventArgs) Handles TrackBar4.Scroll
        Label8.Text = TrackBar4.Value
    End Sub
    ' 拖动NDI显示位置水平方向滚动栏，跟随变化
    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        ' Label9 is the value saved as the horizontal position.
        Label9.Text = TrackBar1.Value
    End Sub
    ' 拖动NDI显示位置垂直方向滚动栏，跟随变化
    Private Sub TrackBar2_Scroll(sender As Object, e As EventArgs) Handles TrackBar2.Scroll
        Label10.Text = TrackBar2.Value
    End Sub


    Private Sub Label5_Click(sender As Object, e As EventArgs)

        Dim cd As New ColorDialog()
        Dim result As DialogResult = cd.ShowDialog()

        If result = DialogResult.OK Then
            gradientStartColor = cd.Color ' 将选定的颜色赋给文字颜色
        End If
    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs)

        Dim cd As New ColorDialog()
        Dim result As DialogResult = cd.ShowDialog()

        If result = DialogResult.OK Then
            miaobianse = cd.Color ' 将选定的颜色赋给描边颜色
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            CheckBox3.ForeColor = Color.DarkRed
        Else
            CheckBox3.ForeColor = Color.DarkGreen
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Closing is always cancelled, so the form is only hidden and keeps its settings. Form1's
    ''' CheckBox1 is unchecked to match.
    ''' </summary>
    Private Sub Form5_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True '不管什么情况都取消关闭窗体

        Me.Visible = False
        Form1.CheckBox1.Checked = False
    End Sub

    ' 禁用拖动自定义字幕的大小滚动栏的键盘事件
    Private Sub TrackBar3_KeyDown(sender As Object, e As KeyEventArgs) Handles TrackBar3.KeyDown
        ' Marking the key handled and suppressed keeps the keyboard from moving the slider, so its
        ' value changes only by mouse.
        e.Handled = True
        e.SuppressKeyPress = True
    End Sub

    ' 禁用NDI显示位置水平方向滚动栏的键盘事件
    Private Sub TrackBar1_KeyDown(sender As Object, e As KeyEventArgs) Handles TrackBar1.KeyDown
        e.Handled = True
        e.SuppressKeyPress = True
    End Sub

    ' 禁用NDI显示位置垂直方向滚动栏的键盘事件
    Private Sub TrackBar2_KeyDown(sender As Object, e As KeyEventArgs) Handles TrackBar2.KeyDown
        e.Handled = True
        e.SuppressKeyPress = True
    End Sub

    ' 禁用拖动自定义字幕的描边大小滚动栏的键盘事件
    Private Sub TrackBar4_KeyDown(sender As Object, e As KeyEventArgs) Handles TrackBar4.KeyDown
        e.Handled = True
        e.SuppressKeyPress = True
    End Sub
    ' 禁用拖动阴影滚动栏的键盘事件
    Private Sub TrackBar5_KeyDown(sender As Object, e As KeyEventArgs) Handles TrackBar5.KeyDown
        e.Handled = True
        e.SuppressKeyPress = True
    End Sub
    ''' <summary>
    ''' Builds the list of required files missing from the startup folder. appDir gets a trailing
    ''' backslash so file names can be appended directly. Button5's enabled state follows the
    ''' result.
    ''' </summary>
    Private Function CheckRequiredDllsExist() As Boolean
        Dim missingDlls As New List(Of String)()

        Dim appDir As String = Application.StartupPath
        If Not appDir.EndsWith("\") Then appDir &= "\"
        For Each dllName In requiredDlls
            Dim fullPath = appDir & dllName
            If Not File.Exists(fullPath) Then
                missingDlls.Add(dllName)
            End If
        Next

        If missingDlls.Count > 0 Then
            ' Two line breaks separate the heading from the list, which then has one missing file
            ' name per line.
            Dim message = String.Format(
"NDI拒绝启动，请在软件文件夹中运行程序。程序目录不能缺少以下文件：{0}{1}",
vbCrLf, vbCrLf) & String.Join(vbCrLf, missingDlls)
            MessageBox.Show(message, "文件缺失", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Button5.Enabled = False
            Return False
        End If

        Button5.Enabled = True
        Return True
    End Function


    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' A start while the flag is set is refused, so StartSending runs only from the stopped
        ' state.
        If isSending Then
            MessageBox.Show("NDI发送已在运行，请勿重复点击启动！",
                           "提示",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Exclamation)
            Return
        End If
        ' When a file is missing, StopSending still runs. It re-enables Button5, which
        ' CheckRequiredDllsExist had just disabled, and resets Form1's indicators.
        If Not CheckRequiredDllsExist() Then
            StopSending()
            Return
        End If
        StartSending()
    End Sub


    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        MsgBox("注意：设置NDI背景颜色之后，NDI背景将不再透明，如需恢复透明底色，请恢复默认设置。", MsgBoxStyle.Information, "提示")
        Dim cd As New ColorDialog()
        Dim result As DialogResult = cd.ShowDialog()


        If result = DialogResult.OK Then

            ' Takes effect on the next frame through graphics.Clear. Button8 restores Transparent.
            ndibackcolor = cd.Color ' 将选定的颜色
            Label16.BackColor = cd.Color
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        ' 切换横版/竖版画幅时，调整显示位置滚动条的范围和默认值
        If RadioButton3.Checked Then
            ' Each slider takes the pixel range of the chosen orientation and jumps to its center,
            ' for example 540 and 960 in portrait. Maximum is set before Value, so the new Value
            ' is always within range.
            TrackBar1.Maximum = 1920
            TrackBar1.Value = 960
            TrackBar2.Maximum = 1080
            TrackBar2.Value = 540
            Label9.Text = 960
            Label10.Text = 540
        Else
            Form1.CheckBox1.ForeColor = Color.DarkGreen
            TrackBar1.Maximum = 1080
            TrackBar1.Value = 540
            TrackBar2.Maximum = 1920
            TrackBar2.Value = 960
            Label9.Text = 540
            Label10.Text = 960
        End If
    End Sub

    ' 更改自定义字幕的字体样式
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ' The dialog opens on the current font, and the send loop picks up the new font on its
        ' next frame.
        Dim Font_dialog As New FontDialog() With {.Font = ndiFT}
        Dim result As DialogResult = Font_dialog.ShowDialog()


        If result = DialogResult.OK Then
            ndiFT = Font_dialog.Font
        End If

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        StopSending()
    End Sub

    ''' <summary>
    ''' Settings are applied in a fixed order. The radio buttons are restored before the position
    ''' sliders, because RadioButton3's change handler recenters TrackBar1 and TrackBar2, and the
    ''' stored positions must overwrite that.
    ''' </summary>
    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 注册表创建
        ' CreateSubKey opens the key under HKCU, creating it if it is missing.
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(path)

        ' 检查注册表是否存在键值对参数
        If key IsNot Nothing Then
            ' NDI字体设置
            Dim ndi_fdStr As String = CStr(key.GetValue("ndi_fd", String.Empty))
            If Not String.IsNullOrEmpty(ndi_fdStr) Then
                Dim fontConverter As New FontConverter()
                ' The font is stored in FontConverter's text form, the same form Button9_Click
                ' writes.
                Dim ndi_fdfont As Font = DirectCast(fontConverter.ConvertFromString(ndi_fdStr), Font)
                If ndi_fdfont IsNot Nothing Then
                    ndiFT = ndi_fdfont
                End If
            End If

            ' 文字上/左颜色设置
            Dim ndi_fdColor As String = CStr(key.GetValue("c51", String.Empty))
            If Not String.IsNullOrEmpty(ndi_fdColor) Then
                ' Colors are stored as ColorTranslator.ToHtml strings by Button9_Click, so
                ' FromHtml reads back a named color or #RRGGBB text.
                Dim backColor1Color As Color = ColorTranslator.FromHtml(ndi_fdColor)
                gradientStartColor = backColor1Color
                Label13.BackColor = backColor1Color
            End If

            ' 文字下/右颜色设置
            Dim backColor2Str As String = CStr(key.GetValue("c52", String.Empty))
            If Not String.IsNullOrEmpty(backColor2Str) Then
                Dim backColor2Color As Color = ColorTranslator.FromHtml(backColor2Str)
                gradientEndColor = backColor2Color
                Label14.BackColor = backColor2Color
            End If

            Dim backColor3Str As String = CStr(key.GetValue("c53", String.Empty))
            If Not String.IsNullOrEmpty(backColor3Str) Then
                Dim backColor3Color As Color = ColorTranslator.FromHtml(backColor3Str)
                miaobianse = backColor3Color
                Label15.BackColor = backColor3Color
            End If

            Dim backColor4Str As String = CStr(key.GetValue("c54", String.Empty))
            If Not String.IsNullOrEmpty(backColor4Str) Then
                Dim backColor4Color As Color = ColorTranslator.FromHtml(backColor4Str)
                ndibackcolor = backColor4Color
                Label16.BackColor = backColor4Color
            End If

            ' NDIbox的对齐复选框设置，默认为checkbox初始状态
            Dim ndiboxdq As String = CStr(key.GetValue("ndibox_duiqi"))
            ' A stored "0" means checked and any other number means unchecked. The text must
            ' convert to a number through CDbl.
            If Not String.IsNullOrEmpty(ndiboxdq) Then
                If CDbl(ndiboxdq) = 0 Then
                    CheckBox2.Checked = True
                Else
                    CheckBox2.Checked = False
                End If
            End If

            ' NDIbox的竖排复选框设置，默认为checkbox初始状态
            Dim ndiboxsp As String = CStr(key.GetValue("ndibox_shupai"))
            If Not String.IsNullOrEmpty(ndiboxsp) Then
                If CDbl(ndiboxsp) = 0 Then
                    CheckBox3.Checked = True
                Else
                    CheckBox3.Checked = False
                End If
            End If

            ' NDIbox的画幅设置，默认为初始状态
            Dim ndiboxhf As String = CStr(key.GetValue("ndibox_huafu"))
            If Not String.IsNullOrEmpty(ndiboxhf) Then
                If CDbl(ndiboxhf) = 0 Then
                    RadioButton3.Checked = True
                Else
                    RadioButton4.Checked = True
                End If
            End If

            ' 设置字体大小滚动条
            Dim ndi_ftset As String = CStr(key.GetValue("ndi_ftsize"))
            If Not String.IsNullOrEmpty(ndi_ftset) Then
                Label7.Text = ndi_ftset
                ' TrackBar.Value throws when outside the slider's Minimum and Maximum, so the
                ' stored number must fit the slider's current range.
                TrackBar3.Value = CInt(ndi_ftset)
            End If
            ' 设置描边大小滚动条
            Dim ndi_ftsetyy As String = CStr(key.GetValue("ndi_ftyy"))
            If Not String.IsNullOrEmpty(ndi_ftsetyy) Then
                Label8.Text = ndi_ftsetyy
                TrackBar4.Value = CInt(ndi_ftsetyy)
            End If
            ' 水平位置
            Dim ndi_xps As String = CStr(key.GetValue("ndi_point_x"))
            If Not String.IsNullOrEmpty(ndi_xps) Then
                Label9.Text = ndi_xps
                TrackBar1.Value = CInt(ndi_xps)
            End If
            ' 垂直位置
            Dim ndi_yps As String = CStr(key.GetValue("ndi_point_y"))
            If Not String.IsNullOrEmpty(ndi_yps) Then
                Label10.Text = ndi_yps
                TrackBar2.Value = CInt(ndi_yps)
            End If
            ' 阴影大小
            Dim ndi_yydsize As String = CStr(key.GetValue("ndi_yydsize"))
            If Not String.IsNullOrEmpty(ndi_yydsize) Then
                Label18.Text = ndi_yydsize
                TrackBar5.Value = CInt(ndi_yydsize)
            End If
            ' 设置combobox的默认值
            ComboBox1.Text = "1"
            ComboBox2.Text = "29.97"
            ComboBox3.Text = "0.5"
            ComboBox4.Text = "默认"
            Dim ndi_csname As String = CStr(key.GetValue("ndi_engsize")) '字符比例combobox的值
            If Not String.IsNullOrEmpty(ndi_csname) Then
                ComboBox1.Text = ndi_csname
            End If

            Dim ndi_hangsize As String = CStr(key.GetValue("ndi_hangsize")) '行间距combobox的值
            If Not String.IsNullOrEmpty(ndi_hangsize) Then
                ComboBox3.Text = ndi_hangsize
            End If

            Dim ndi_zisize As String = CStr(key.GetValue("ndi_zisize")) '发送帧率combobox的值
            If Not String.IsNullOrEmpty(ndi_zisize) Then
                ComboBox2.Text = ndi_zisize
            End If

            Dim ndi_zijianju As String = CStr(key.GetValue("ndi_zijianju")) '字间距combobox的值
            If Not String.IsNullOrEmpty(ndi_zijianju) Then
                ComboBox4.Text = ndi_zijianju
            End If
        End If
        key.Close()

        ' 控件获得焦点时取消焦点
        AddHandler Button2.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Button1.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Button2.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Button3.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Button4.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Button5.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Button6.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Button7.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Button8.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Button9.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler CheckBox2.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler CheckBox3.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Label3.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Label7.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Label4.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Label8.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Label1.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Label9.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Label2.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler Label10.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler TrackBar3.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler TrackBar4.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler TrackBar1.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler TrackBar2.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler TrackBar5.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler RadioButton3.GotFocus, AddressOf Kongjian_GotFocus
        AddHandler RadioButton4.GotFocus, AddressOf Kongjian_GotFocus
    End Sub


    ' 禁用双语缩放下拉框的方向键
    Private Sub ComboBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyDown
        ' Arrow keys are swallowed so the selection cannot change from the keyboard; typed text is
        ' still accepted.
        If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Right Then
            ' 如果按下的键是上、下、左或右，则禁止响应
            e.Handled = True
        End If
    End Sub
    ' 禁用发送帧率下拉框的方向键
    Private Sub ComboBox2_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox2.KeyDown
        If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Right Then
            ' 如果按下的键是上、下、左或右，则禁止响应
            e.Handled = True
        End If
    End Sub
    ' 禁用行间距下拉框的方向键
    Private Sub ComboBox3_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox3.KeyDown
        If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Right Then
            ' 如果按下的键是上、下、左或右，则禁止响应
            e.Handled = True
        End If
    End Sub
    ' 控件获得焦点后清除活动控件
    Private Sub Kongjian_GotFocus(sender As Object, e As EventArgs)
        ' Clearing ActiveControl right after focus arrives keeps keyboard input from landing on
        ' the buttons, sliders and labels.
        Me.ActiveControl = Nothing
    End Sub

    ''' <summary>
    ''' Slider values are saved from their mirror labels rather than the TrackBars. Flags are stored
    ''' as "0" for checked or landscape and "1" otherwise, the encoding Form5_Load reads back.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click '保存参数
        Dim key = Registry.CurrentUser.CreateSubKey(path)

        ' 写入字体设置
        Dim fontConverter As New FontConverter()
        Dim ndi_fdfontName As String = fontConverter.ConvertToString(ndiFT)
        key.SetValue("ndi_fd", ndi_fdfontName)

        ' 将自定义字幕的颜色保存到注册表
        key.SetValue("c51", ColorTranslator.ToHtml(gradientStartColor))
        key.SetValue("c52", ColorTranslator.ToHtml(gradientEndColor))
        key.SetValue("c53", ColorTranslator.ToHtml(miaobianse))
        key.SetValue("c54", ColorTranslator.ToHtml(ndibackcolor))

        Dim duiqi As String
        If CheckBox2.Checked = True Then
            ' duiqi is a String, so 0 and 1 are stored as the text "0" and "1".
            duiqi = 0
        Else
            duiqi = 1
        End If
        key.SetValue("ndibox_duiqi", duiqi)

        Dim shupai As String
        If CheckBox3.Checked = True Then
            shupai = 0
        Else
            shupai = 1
        End If
        key.SetValue("ndibox_shupai", shupai)

        Dim huafu As String
        If RadioButton3.Checked = True Then
            huafu = 0
        Else
            huafu = 1
        End If
        key.SetValue("ndibox_huafu", huafu)


        key.SetValue("ndi_ftyy", Label8.Text) '保存描边大小
        key.SetValue("ndi_yydsize", Label18.Text) '保存阴影大小
        key.SetValue("ndi_ftsize", Label7.Text) '保存文字大小
        key.SetValue("ndi_point_x", Label9.Text) '保存水平位置设置的值
        key.SetValue("ndi_point_y", Label10.Text) '保存垂直位置设置的值
        key.SetValue("ndi_engsize", ComboBox1.Text) '保存双语缩放combobox的值
        key.SetValue("ndi_hangsize", ComboBox3.Text) '保存行间距combobox的值
        key.SetValue("ndi_zisize", ComboBox2.Text) '保存发送帧率combobox的值
        key.SetValue("ndi_zijianju", ComboBox4.Text) '保存字间距combobox的值

        ' 关闭注册表键
        key.Close()
        MsgBox("参数设置已保存！", MsgBoxStyle.Information, "提示")
    End Sub

    ''' <summary>
    ''' Resets the controls and the in-memory font and colors. Only control values and flags are
    ''' written to the registry, so the saved font and colors stay until Button9_Click saves again.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click '恢复默认设置
        Dim R As MsgBoxResult = MsgBox("是否需要恢复NDI所有参数到默认设置？", MsgBoxStyle.YesNo, "提示")
        If R = MsgBoxResult.Yes Then
            ndiFT = New Font("黑体", 100, FontStyle.Bold)
            gradientStartColor = Color.White
            gradientEndColor = Color.Yellow
            miaobianse = Color.Black
            ndibackcolor = Color.Transparent

            Label13.BackColor = Color.White
            Label14.BackColor = Color.Yellow
            Label15.BackColor = Color.Black
            Label16.BackColor = Color.Transparent

            CheckBox2.Checked = True '默认居中对齐复选框标识
            CheckBox3.Checked = False '默认横排文字复选框标识
            ' Setting RadioButton3 may recenter the position sliders through its handler; the
            ' explicit 960 and 540 below give the same values either way.
            RadioButton3.Checked = True  '默认横版画幅

            Label7.Text = 100 '默认文字大小
            TrackBar3.Value = 100 '默认字体大小为100
            Label8.Text = 50 '默认描边大小
            TrackBar4.Value = 50 '默认描边大小为50
            Label18.Text = 50 '默认阴影大小
            TrackBar5.Value = 50 '默认阴影大小为50
            Label9.Text = 960 '默认的X位置
            TrackBar1.Value = 960 ' 默认NDI文字水平位置在1920*1080的中央位置
            Label10.Text = 540 '默认的Y位置
            TrackBar2.Value = 540 ' 默认NDI文字垂直位置为1920*1080的中央位置
            ComboBox1.Text = "1" '默认双语缩放为1
            ComboBox2.Text = "29.97" '默认发送帧率为29.97
            ComboBox3.Text = "0.5" '默认行间距为50%
            ComboBox4.Text = "默认" '默认字间距为0

            Dim key = Registry.CurrentUser.CreateSubKey(path)
            key.SetValue("ndi_ftyy", Label8.Text) '保存描边大小
            key.SetValue("ndi_yydsize", Label18.Text) '保存阴影大小
            key.SetValue("ndi_ftsize", Label7.Text) '保存文字大小
            key.SetValue("ndi_point_x", Label9.Text) '保存水平位置设置的值
            key.SetValue("ndi_point_y", Label10.Text) '保存垂直位置设置的值
            key.SetValue("ndi_engsize", ComboBox1.Text) '保存双语缩放combobox的值
            key.SetValue("ndi_hangsize", ComboBox3.Text) '保存行间距combobox的值
            key.SetValue("ndi_zisize", ComboBox2.Text) '保存发送帧率combobox的值
            key.SetValue("ndi_zijianju", ComboBox4.Text) '保存字间距combobox的值

            ' Writes the flag encoding directly: centered alignment "0", horizontal text "1" and
            ' landscape "0".
            key.SetValue("ndibox_duiqi", "0")
            key.SetValue("ndibox_shupai", "1")
            key.SetValue("ndibox_yinying", "0")
            key.SetValue("ndibox_huafu", "0")

            ' 关闭注册表键
            key.Close()
        End If
    End Sub

    Private Sub Form5_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' Clears the send flag and resets the button and Form1 indicators.
        StopSending()
    End Sub
    ' 拖动阴影大小滚动栏时，跟随变化
    Private Sub TrackBar5_Scroll(sender As Object, e As EventArgs) Handles TrackBar5.Scroll
        ' Label18 mirrors the shadow slider and is the value Button9_Click saves.
        Label18.Text = TrackBar5.Value

    End Sub
End Class
