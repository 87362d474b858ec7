' Stand-in for the Bitmap members of Magick.NET's MagickImage and MagickNET that the program calls.
' The package that has them is not served here, so each member hands the real work to
' Magick.NET-Q8-AnyCPU: a Bitmap goes in and comes back as PNG bytes.
Imports System.Drawing
Imports System.IO
Imports System.Runtime.InteropServices

Namespace ImageMagick

    Public Class MagickImage
        Implements IDisposable
        Private ReadOnly picture As IMagickImage(Of Byte)

        Shared Sub New()
            NativeLibrary.Load()
        End Sub

        Public Sub New(bitmap As Bitmap)
            Using ms As New MemoryStream()
                bitmap.Save(ms, Imaging.ImageFormat.Png)
                picture = New Factories.MagickImageFactory().Create(ms.ToArray())
            End Using
        End Sub

        Public Sub Rotate(degrees As Double)
            picture.Rotate(degrees)
        End Sub

        Public Sub BrightnessContrast(brightness As Percentage, contrast As Percentage)
            picture.BrightnessContrast(brightness, contrast)
        End Sub

        Public Function ToBitmap() As Bitmap
            Using ms As New MemoryStream(picture.ToByteArray(MagickFormat.Png))
                Using decoded As Image = Image.FromStream(ms)
                    Return New Bitmap(decoded)
                End Using
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            picture.Dispose()
        End Sub
    End Class

    ' The native library carries its own copy of GLib. Loaded the way Mono loads it, its calls go to
    ' the system's GLib that System.Drawing has already brought in, and the process aborts; loaded
    ' first with RTLD_DEEPBIND, it keeps to its own copy, and the package's later load finds it.
    Friend Module NativeLibrary
        Private Const RTLD_NOW As Integer = 2
        Private Const RTLD_DEEPBIND As Integer = 8
        Private loaded As Boolean

        <DllImport("libdl.so.2")>
        Private Function dlopen(file As String, mode As Integer) As IntPtr
        End Function

        Sub Load()
            If loaded OrElse Environment.OSVersion.Platform <> PlatformID.Unix Then Exit Sub
            loaded = True
            Dim arch As String = If(RuntimeInformation.ProcessArchitecture = Architecture.Arm64, "arm64", "x64")
            Dim folder As String = Path.GetDirectoryName(GetType(Factories.MagickImageFactory).Assembly.Location)
            dlopen(Path.Combine(folder, "libMagick.Native-Q8-" & arch & ".dll.so"), RTLD_NOW Or RTLD_DEEPBIND)
        End Sub
    End Module

    Public NotInheritable Class MagickNET
        Shared Sub New()
            NativeLibrary.Load()
        End Sub

        ' The package's own MagickNET carries the same name, so it is reached through its assembly.
        Public Shared Sub SetGhostscriptDirectory(path As String)
            GetType(Factories.MagickImageFactory).Assembly.GetType("ImageMagick.MagickNET").GetMethod("SetGhostscriptDirectory").Invoke(Nothing, New Object() {path})
        End Sub
    End Class

End Namespace
