Imports System.Collections.Concurrent
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.Win32
Imports WindowsApplication1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on one UI thread, where the program's default forms live as they do on its main
''' thread, and acts there as a user would: keys and clicks on the X display, dialogs answered.
''' </summary>
Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)()
    Private ReadOnly uiThread As Thread = StartUiThread()
    Private ReadOnly ndiDlls As String() = {"NDILibDotNet2.dll", "Processing.NDI.Lib.x64.dll"}

    Private Function StartUiThread() As Thread
        Dim t As New Thread(Sub()
                                For Each item In work.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>Runs a test on the UI thread, with no stored settings at its start.</summary>
    Public Sub Run(body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             Registry.CurrentUser.DeleteSubKeyTree("Software\ledsys", False)
                             body()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             CloseAll()
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Private Sub CloseAll()
        Form5.isSending = False
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            Dim f5 = TryCast(f, Form5)
            If f5?.sendThread IsNot Nothing Then PumpUntil(Function() Not f5.sendThread.IsAlive)
            f.Dispose()
        Next
        Forms.Form1 = Nothing
        Forms.Form5 = Nothing
        Forms.Form7 = Nothing
        For Each name In ndiDlls
            File.Delete(Path.Combine(Application.StartupPath, name))
        Next
    End Sub

    ''' <summary>The program's default form instances of this thread.</summary>
    Public ReadOnly Property Forms As Global.WindowsApplication1.My.MyProject.MyForms
        Get
            Return Global.WindowsApplication1.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Form1 shown, as the program starts it, with the script typed in.</summary>
    Public Function MainForm(Optional script As String = "") As Form1
        Dim f1 = Forms.Form1
        f1.Show()
        f1.TextBox1.Text = script
        Pump(100)
        Return f1
    End Function

    ''' <summary>Form5 shown from Form1, with the NDI DLLs in the folder of the program that runs it.</summary>
    Public Function ShowForm5(Optional script As String = "Hello") As Form5
        Dim f1 = MainForm(script)
        f1.CheckBox1.Checked = True
        For Each name In ndiDlls
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(Application.StartupPath, name), True)
        Next
        Return Forms.Form5
    End Function

    ''' <summary>Lets the forms handle their messages and timers for a while.</summary>
    Public Sub Pump(ms As Integer)
        PumpUntil(Function() False, ms)
    End Sub

    Public Function PumpUntil(condition As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim until = Date.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(5)
        Loop While Date.Now < until
        Return False
    End Function

    Private Sub Xdotool(args As String)
        Using p = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>Holds a key, by X keycode, for as long as a person does.</summary>
    Public Sub Press(keycode As Integer)
        Xdotool("keydown " & keycode)
        Pump(120)
        Xdotool("keyup " & keycode)
        Pump(80)
    End Sub

    ''' <summary>Clicks the middle of a control with the mouse.</summary>
    Public Sub Click(control As Control)
        Dim p = control.PointToScreen(New Point(control.Width \ 2, control.Height \ 2))
        Xdotool(String.Format("mousemove {0} {1} click 1", p.X, p.Y))
        Pump(200)
    End Sub

    ''' <summary>Runs the body, answering each dialog box that it opens; returns their titles.</summary>
    Public Function Answering(result As DialogResult, body As Action) As List(Of String)
        Dim titles As New List(Of String)()
        Using timer As New System.Windows.Forms.Timer() With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                           If f.Modal AndAlso f.Visible Then
                                               titles.Add(f.Text)
                                               f.DialogResult = result
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            body()
        End Using
        Return titles
    End Function

    ''' <summary>Calls a private method of a form with its arguments, which get back ByRef values.</summary>
    Public Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>Waits for the NDI stand-in to write two frames, the second drawn wholly after any change.</summary>
    Public Function NextFrame(f5 As Form5) As Bitmap
        Dim file = Path.Combine(Path.GetTempPath(), "NDI", f5.TextBox1.Text & ".png")
        For i = 1 To 2
            Dim before = IO.File.GetLastWriteTimeUtc(file)
            Assert.True(PumpUntil(Function() IO.File.GetLastWriteTimeUtc(file) <> before), "no frame written")
        Next
        Using stream As New MemoryStream(IO.File.ReadAllBytes(file)), frame As New Bitmap(stream)
            Return New Bitmap(frame)
        End Using
    End Function

    ''' <summary>The ARGB pixels of a frame.</summary>
    Public Function Pixels(frame As Bitmap) As Integer()
        Dim data = frame.LockBits(New Rectangle(Point.Empty, frame.Size), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
        Dim values(frame.Width * frame.Height - 1) As Integer
        Marshal.Copy(data.Scan0, values, 0, values.Length)
        frame.UnlockBits(data)
        Return values
    End Function

    ''' <summary>The box around the pixels drawn, those not transparent; Empty when there are none.</summary>
    Public Function Ink(frame As Bitmap) As Rectangle
        Dim values = Pixels(frame)
        Dim left = frame.Width, top = frame.Height, right = -1, bottom = -1
        For y = 0 To frame.Height - 1
            For x = 0 To frame.Width - 1
                If (values(y * frame.Width + x) >> 24) <> 0 Then
                    left = Math.Min(left, x) : right = Math.Max(right, x)
                    top = Math.Min(top, y) : bottom = Math.Max(bottom, y)
                End If
            Next
        Next
        If right < 0 Then Return Rectangle.Empty
        Return Rectangle.FromLTRB(left, top, right + 1, bottom + 1)
    End Function
End Module
