''' <summary>
''' Live preview of the configured webcam. Acquisisci saves the current frame as FILE.PNG in the
''' program folder and closes with OK; Annulla closes with Cancel.
''' </summary>
Public Class WebCam

    Private WithEvents cam As New DSCamCapture
    Private ultimo As Bitmap
    Private ReadOnly blocco As New Object

    Private Sub WebCam_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not cam.Open(My.Settings.WCname, My.Settings.WCres) Then
            MessageBox.Show("WebCam non trovata." & Velvanor.vbCrLf & "Selezionare la WebCam nella schermata di configurazione.", "ERRORE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    ' Frames arrive on the camera's thread: the last one is kept and the preview is updated on
    ' the form's thread.
    Private Sub cam_NewFrame(frame As Bitmap) Handles cam.NewFrame
        Dim copia As Bitmap = CType(frame.Clone, Bitmap)
        SyncLock blocco
            ultimo = copia
        End SyncLock
        If Me.IsHandleCreated Then Me.BeginInvoke(Sub() Me.Anteprima.Image = copia)
    End Sub

    Private Sub AcquisisciP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcquisisciP.Click
        SyncLock blocco
            If ultimo Is Nothing Then Exit Sub
            ultimo.Save(Velvanor.App.Path & "FILE.PNG", System.Drawing.Imaging.ImageFormat.Png)
        End SyncLock
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub WebCam_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        cam.Dispose()
    End Sub
End Class
