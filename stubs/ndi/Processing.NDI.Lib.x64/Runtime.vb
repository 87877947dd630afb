' Stand-in for the NDI runtime (Processing.NDI.Lib.x64.dll). Where the runtime delivers each frame
' it is sent to the receivers on the network, this writes it, alpha kept, as a PNG to
' <system temp folder>/NDI/<source name>.png, replacing the one before.
Imports System
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Namespace NewTek

    Public Module Runtime

        Public Sub SendVideo(sourceName As String, width As Integer, height As Integer, stride As Integer, pixels As IntPtr)
            Dim folder As String = Path.Combine(Path.GetTempPath(), "NDI")
            Directory.CreateDirectory(folder)
            Dim target As String = Path.Combine(folder, sourceName & ".png")
            Dim temp As String = target & ".part"
            ' The buffer holds premultiplied pixels; drawing them onto a plain ARGB bitmap keeps
            ' their alpha in the PNG.
            Using frame As New Bitmap(width, height, stride, PixelFormat.Format32bppPArgb, pixels),
                  image As New Bitmap(width, height, PixelFormat.Format32bppArgb)
                Using g As Graphics = Graphics.FromImage(image)
                    g.CompositingMode = Drawing2D.CompositingMode.SourceCopy
                    g.DrawImageUnscaled(frame, 0, 0)
                End Using
                image.Save(temp, ImageFormat.Png)
            End Using
            If File.Exists(target) Then
                File.Replace(temp, target, Nothing)
            Else
                File.Move(temp, target)
            End If
        End Sub

    End Module

End Namespace
