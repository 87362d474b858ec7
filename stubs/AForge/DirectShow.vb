' Stand-in for the members of AForge.Video.DirectShow that the program calls. A camera is a device,
' so this one is there only while the environment variable FOTOFIRMA_WEBCAM names a picture file:
' its frames are that picture scaled to the chosen frame size, sent on a timer until stopped.
Imports System.Collections
Imports System.Drawing
Imports System.Threading

Namespace AForge.Video

    Public Class NewFrameEventArgs
        Inherits EventArgs
        Public ReadOnly Property Frame As Bitmap

        Public Sub New(frame As Bitmap)
            Me.Frame = frame
        End Sub
    End Class

    Public Delegate Sub NewFrameEventHandler(sender As Object, eventArgs As NewFrameEventArgs)

End Namespace

Namespace AForge.Video.DirectShow

    Public NotInheritable Class FilterCategory
        Public Shared ReadOnly VideoInputDevice As New Guid("860BB310-5D01-11D0-BD3B-00A0C911CE86")
    End Class

    Public Class FilterInfo
        Public ReadOnly Property Name As String
        Public ReadOnly Property MonikerString As String

        Public Sub New(name As String, monikerString As String)
            Me.Name = name
            Me.MonikerString = monikerString
        End Sub
    End Class

    Public Class FilterInfoCollection
        Inherits CollectionBase

        Friend Const PictureVariable As String = "FOTOFIRMA_WEBCAM"
        Friend Const CameraName As String = "Picture camera"

        Public Sub New(category As Guid)
            If category = FilterCategory.VideoInputDevice AndAlso IO.File.Exists(Environment.GetEnvironmentVariable(PictureVariable)) Then
                InnerList.Add(New FilterInfo(CameraName, "@picture:" & Environment.GetEnvironmentVariable(PictureVariable)))
            End If
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As FilterInfo
            Get
                Return CType(InnerList(index), FilterInfo)
            End Get
        End Property
    End Class

    Public Class VideoCapabilities
        Public ReadOnly Property FrameSize As Size

        Friend Sub New(frameSize As Size)
            Me.FrameSize = frameSize
        End Sub
    End Class

    Public Class VideoCaptureDevice
        Public Event NewFrame As AForge.Video.NewFrameEventHandler
        Public Property VideoResolution As VideoCapabilities

        Private ReadOnly pictureFile As String
        Private timer As Timer

        ''' <summary>
        ''' The moniker is read as a file path after its first colon, where the library opens a
        ''' DirectShow device from it.
        ''' </summary>
        Public Sub New(deviceMoniker As String)
            pictureFile = deviceMoniker.Substring(deviceMoniker.IndexOf(":"c) + 1)
        End Sub

        Public ReadOnly Property VideoCapabilities As VideoCapabilities()
            Get
                ' Always the same two sizes, whatever the camera, unlike the library, which lists
                ' the sizes that the device reports.
                Return {New VideoCapabilities(New Size(640, 480)), New VideoCapabilities(New Size(1280, 720))}
            End Get
        End Property

        Public ReadOnly Property IsRunning As Boolean
            Get
                Return timer IsNot Nothing
            End Get
        End Property

        Public Sub Start()
            If IsRunning Then Return
            Dim size As Size = If(VideoResolution, VideoCapabilities(0)).FrameSize
            Dim source As Bitmap
            Using loaded As Image = Image.FromFile(pictureFile)
                source = New Bitmap(loaded, size)
            End Using
            ' Frames come every 100 ms, that is ten per second, however fast a real camera would
            ' deliver them.
            timer = New Timer(Sub() SendFrame(source), Nothing, 0, 100)
        End Sub

        Private Sub SendFrame(source As Bitmap)
            Dim frame As Bitmap
            SyncLock source
                frame = CType(source.Clone(), Bitmap)
            End SyncLock
            RaiseEvent NewFrame(Me, New AForge.Video.NewFrameEventArgs(frame))
            frame.Dispose()
        End Sub

        Public Sub [Stop]()
            If timer Is Nothing Then Return
            Using stopped As New ManualResetEvent(False)
                timer.Dispose(stopped)
                stopped.WaitOne()
            End Using
            timer = Nothing
        End Sub
    End Class

End Namespace
