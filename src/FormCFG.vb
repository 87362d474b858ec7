Imports AForge.Video.DirectShow

Public Class FormCFG

    Private WithEvents cam As New DSCamCapture
    Dim videoDevices As FilterInfoCollection


    ' Accetta solo numeri
    Private Sub KeyT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KeyT.KeyPress

        ' Code 8 is backspace, kept so digits can be deleted.
        If "0123456789".IndexOf(e.KeyChar) < 0 And Convert.ToInt32(e.KeyChar) <> 8 Then
            e.Handled = True
        End If
    End Sub

    Private Sub email_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles email.LinkClicked
        System.Diagnostics.Process.Start("mailto:assistenza@helpdesk.example?subject=Richiesta assistenza tecnica FotoFirmaMCTC " & Velvanor.App.Major & "." & Velvanor.App.Minor)
    End Sub

    Private Sub FormCFG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        cam.Dispose()
    End Sub

    Private Sub FormCFG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Numero di serie
        SerialT.Text = Serial

        ' Chiave
        If My.Settings.Key <> 0 Then
            ' A key of 0 is shown as an empty box.
            KeyT.Text = My.Settings.Key.ToString
        End If

        TabletT.Text = My.Settings.Tablet
        ' Username
        UsernameT.Text = My.Settings.Username
        ' Password
        Passwordt.Text = My.Settings.Password

        ' WebCam camera list
        ' Istanzio elenco webcam disponibili
        videoDevices = New FilterInfoCollection(FilterCategory.VideoInputDevice)
        ' Pulisco le combo
        WCname.Items.Clear()
        ' The resolution list is filled by WCname_SelectedIndexChanged, so videoDevices must be
        ' assigned before a camera is selected below.
        WCres.Items.Clear()
        For Each VideoDeviceInfo As FilterInfo In videoDevices
            ' Compilo la combo della WC
            WCname.Items.Add(VideoDeviceInfo.Name)
        Next
        ' Setting Text or SelectedIndex raises SelectedIndexChanged, which fills the resolution
        ' list. With no cameras, both lists stay empty.
        If My.Settings.WCname <> "" And WCname.Items.Contains(My.Settings.WCname) Then
            ' Se esiste in elenco mi posiziono direttamente su questa WC
            WCname.Text = My.Settings.WCname
        Else
            ' Se non esiste mi posiziono sulla prima WC disponibile
            If WCname.Items.Count > 0 Then WCname.SelectedIndex = 0
        End If

        ' DPI
        If My.Settings.firmaDPI = "200" Then firmaDPI200.Checked = True

    End Sub

    ' Ridefinisco sub da usare con il pulsante dello scanner
    Private Declare Function TWAIN_SelectImageSource Lib "EZTW32.DLL" (ByVal hwndApp As IntPtr) As Integer
    Private Sub ScannerP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScannerP.Click
        TWAIN_SelectImageSource(Me.Handle)
    End Sub

    Private Sub OkP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkP.Click

        ' MaxLength 5 keeps the value at most 99999. An empty box leaves the stored key unchanged.
        If KeyT.Text <> "" Then My.Settings.Key = Convert.ToInt32(KeyT.Text)
        ' Salvo la WebCam
        My.Settings.WCname = WCname.Text
        My.Settings.WCres = WCres.Text
        ' Aggiorno la configurazione
        My.Settings.Tablet = TabletT.Text.Trim
        My.Settings.Username = UsernameT.Text.Trim
        ' Unlike the username, the password is saved untrimmed.
        My.Settings.Password = Passwordt.Text

        ' DPI
        My.Settings.firmaDPI = If(firmaDPI600.Checked, "600", "200")

        ' Salvo le impostazioni
        My.Settings.Save()

    End Sub

    Private Sub WCname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WCname.SelectedIndexChanged

        ' Cerco la webcam SELEZIONATA e analizzo le risoluzioni disponibili
        WCres.Items.Clear()
        For Each VideoDeviceInfo As FilterInfo In videoDevices
            ' Devices are matched by display name, so with duplicate names the first device found
            ' is used.
            If VideoDeviceInfo.Name = WCname.Text Then
                Dim VideoDevice As New VideoCaptureDevice(VideoDeviceInfo.MonikerString)
                Dim VideoResolution As VideoCapabilities
                For Each VideoResolution In VideoDevice.VideoCapabilities
                    ' Compilo la combo della risoluzione WC
                    Dim res As String = VideoResolution.FrameSize.Width.ToString & "x" & VideoResolution.FrameSize.Height.ToString
                    ' Entries look like "640x480" and must match the saved WCres text exactly to
                    ' be restored.
                    WCres.Items.Add(res)
                Next
                ' Abbandono il ciclo
                Exit For
            End If
        Next

        ' The saved resolution is restored only if this camera offers it. Otherwise nothing is
        ' selected and OK saves an empty WCres.
        If WCres.Items.Contains(My.Settings.WCres) Then
            WCres.Text = My.Settings.WCres
        End If

    End Sub
End Class
