Imports AForge.Video
Imports AForge.Video.DirectShow

''' <summary>
''' Camera capture over DirectShow. Creating it opens nothing; Open starts the camera named in
''' the configuration at a "WxH" resolution, NewFrame is raised for each frame and Dispose stops
''' the camera.
''' </summary>
Public Class DSCamCapture
    Implements IDisposable

    ''' <summary>
    ''' Raised on the camera's thread. The frame belongs to the camera and is valid only during
    ''' the call.
    ''' </summary>
    Public Event NewFrame(frame As Bitmap)

    Private WithEvents device As VideoCaptureDevice

    ''' <summary>
    ''' Returns False when no camera of that name is there.
    ''' </summary>
    Public Function Open(name As String, resolution As String) As Boolean
        For Each camera As FilterInfo In New FilterInfoCollection(FilterCategory.VideoInputDevice)
            If camera.Name = name Then
                device = New VideoCaptureDevice(camera.MonikerString)
                For Each capability As VideoCapabilities In device.VideoCapabilities
                    If capability.FrameSize.Width & "x" & capability.FrameSize.Height = resolution Then device.VideoResolution = capability
                Next
                device.Start()
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub device_NewFrame(sender As Object, eventArgs As NewFrameEventArgs) Handles device.NewFrame
        RaiseEvent NewFrame(eventArgs.Frame)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If device Is Nothing Then Exit Sub
        device.Stop()
        device = Nothing
    End Sub
End Class
