' Stand-in for the NDI SDK's .NET wrapper (NDILibDotNet2.dll), with only the members that Form5
' calls. The frames are handed to the stand-in runtime, Processing.NDI.Lib.x64.dll.
Imports System
Imports System.Runtime.InteropServices

Namespace NewTek

    Public Class NDIlib
        Public Enum frame_format_type_e
            frame_format_type_progressive = 1
        End Enum
    End Class

    Namespace NDI

        ''' <summary>A frame of 32-bit pixels in unmanaged memory, freed by Dispose.</summary>
        Public Class VideoFrame
            Implements IDisposable

            Public ReadOnly Property Width As Integer
            Public ReadOnly Property Height As Integer
            Public ReadOnly Property Stride As Integer
            Public ReadOnly Property BufferPtr As IntPtr

            Public Sub New(width As Integer, height As Integer, aspectRatio As Single, frameRateN As Integer, frameRateD As Integer, format As NDIlib.frame_format_type_e)
                Me.Width = width
                Me.Height = height
                Stride = width * 4
                BufferPtr = Marshal.AllocHGlobal(Stride * height)
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                If BufferPtr <> IntPtr.Zero Then
                    Marshal.FreeHGlobal(BufferPtr)
                    _BufferPtr = IntPtr.Zero
                End If
            End Sub
        End Class

        ''' <summary>An NDI source that the runtime delivers each sent frame of.</summary>
        Public Class Sender
            Implements IDisposable

            Private ReadOnly sourceName As String

            Public Sub New(sourceName As String, clockVideo As Boolean, clockAudio As Boolean, groups As String(), failoverName As String)
                Me.sourceName = sourceName
            End Sub

            Public Sub Send(frame As VideoFrame)
                Runtime.SendVideo(sourceName, frame.Width, frame.Height, frame.Stride, frame.BufferPtr)
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
            End Sub
        End Class

    End Namespace
End Namespace
