Imports FotoFirmaMCTC.My

''' <summary>
''' Each test points FOTOFIRMA_WEBCAM at a picture file or clears it, then drives the main form's
''' buttons and checks what the dialogs and settings show.
''' </summary>
Public Class WebCamTests
    Private Const Camera As String = "Picture camera"

    <Fact>
    Sub WebCamCapturesTheFrameOrSaysThereIsNoCamera()
        MySettings.Default.WCname = Camera
        MySettings.Default.WCres = "1280x720"
        Dim main = OpenMain()
        Try
            ' With no camera, the first dialog's handler does nothing and the second dialog, a
            ' message box, is closed and read; no image may reach the main form.
            Environment.SetEnvironmentVariable("FOTOFIRMA_WEBCAM", Nothing)
            Dim dialogs = WithDialogs(Sub() main.ScannerP2.PerformClick(), Sub(f) Return, CloseIt)
            Assert.StartsWith("WebCam non trovata", MessageText(dialogs(1)))
            Assert.Null(main.Img.Image)

            Environment.SetEnvironmentVariable("FOTOFIRMA_WEBCAM", PictureFile(64, 48))
            Dim capture As Action(Of Form) = Sub(f)
                                                 Dim w = CType(f, WebCam)
                                                 ' The handler waits for a preview frame before
                                                 ' pressing the button.
                                                 Assert.True(PumpUntil(Function() w.Anteprima.Image IsNot Nothing))
                                                 w.AcquisisciP.PerformClick()
                                             End Sub
            dialogs = WithDialogs(Sub() main.ScannerP2.PerformClick(), capture)
            ' Only the webcam form opens, so the capture shows no message box.
            Assert.Single(dialogs)
            ' The 64x48 picture comes back as 1280x720, the size set in WCres.
            Assert.Equal(New Size(1280, 720), main.Img.Image.Size)
            Assert.True(main.FotoP.Enabled AndAlso main.FirmaP.Enabled)
        Finally
            ' Cleared even when an assertion fails, so a later test does not see the picture
            ' camera.
            Environment.SetEnvironmentVariable("FOTOFIRMA_WEBCAM", Nothing)
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Sub ConfigurationListsTheCameraAndKeepsTheChoice()
        MySettings.Default.WCname = ""
        MySettings.Default.WCres = ""
        Environment.SetEnvironmentVariable("FOTOFIRMA_WEBCAM", PictureFile(64, 48))
        Dim main = OpenMain()
        Try
            Dim choose As Action(Of Form) = Sub(f)
                                                Dim cfg = CType(f, FormCFG)
                                                ' The picture camera is the only name listed, with
                                                ' two resolutions; index 1 chooses 1280x720.
                                                Assert.Equal({Camera}, cfg.WCname.Items.Cast(Of String))
                                                Assert.Equal({"640x480", "1280x720"}, cfg.WCres.Items.Cast(Of String))
                                                cfg.WCres.SelectedIndex = 1
                                                cfg.OkP.PerformClick()
                                            End Sub
            WithDialogs(Sub() main.CfgP.PerformClick(), choose)
            ' Pressing OK stores both choices in the settings, replacing the empty values set at
            ' the start.
            Assert.Equal(Camera, MySettings.Default.WCname)
            Assert.Equal("1280x720", MySettings.Default.WCres)
        Finally
            Environment.SetEnvironmentVariable("FOTOFIRMA_WEBCAM", Nothing)
            main.Dispose()
        End Try
    End Sub
End Class
