''' <summary>
''' Live preview of the configured webcam. Acquisisci saves the current frame as FILE.PNG in the
''' program folder and closes with OK; Annulla closes with Cancel.
''' </summary>
Public Class WebCam

    Private WithEvents cam As New DSCamCapture

    Private Sub WebCam_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not cam.Open(My.Settings.WCname, My.Settings.WCres) Then
            MessageBox.Show("WebCam non trovata." & Velvanor.vbCrLf & "Selezionare la WebCam nella schermata di configurazione.", "ERRORE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    ' Frames arrive on the camera's thread and are shown on the form's thread.
    Private Sub cam_NewFrame(frame As Bitmap) Handles cam.NewFrame
        Dim copia As Bitmap = CType(frame.Clone, Bitmap)
        If Me.IsHandleCreated Then Me.BeginInvoke(Sub() Mostra(copia))
    End Sub

    ' The preview holds the last frame; the one before it is freed.
    Private Sub Mostra(frame As Bitmap)
        Dim vecchia As Image = Me.Anteprima.Image
        Me.Anteprima.Image = frame
        If vecchia IsNot Nothing Then vecchia.Dispose()
    End Sub

    Private Sub AcquisisciP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcquisisciP.Click
        If Me.Anteprima.Image Is Nothing Then Exit Sub
        Me.Anteprima.Image.Save(Velvanor.App.Path & "FILE.PNG", System.Drawing.Imaging.ImageFormat.Png)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub WebCam_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        cam.Dispose()
    End Sub
End Class
