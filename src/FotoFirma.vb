' Lets the user load a source image from a file, a TWAIN scanner, a webcam dialog or a tablet
' server, shows it in Img, and hands it to separate photo and signature editor forms whose results
' appear in FotoI and FirmaI. Each source branch in ScannerP_Click that does not end early sets
' Filename, and the shared tail of that method reads that file into Img, so Filename is the
' hand-off between acquisition and display. Pulsanti brackets each long operation: it is called
' with False before the work and with True after, to disable and then restore the buttons. The
' title is built once at load, kept in Tag, and rebuilt with a demo marker whenever the licence
' key is checked.
Imports ImageMagick, System.Threading
Imports System.Net, System.Security.Cryptography.X509Certificates, System.Net.Security
Public Class FotoFirma
    ''' <summary>
    ''' Remembers whether the photo button was enabled when Pulsanti disabled everything, so the
    ''' photo and signature buttons come back only if they were usable before.
    ''' </summary>
    Private PulsFF As Boolean
    Private Declare Function TWAIN_AcquireToFilename Lib "EZTW32.DLL" (ByVal hwndApp As Integer, ByVal sFile As String) As Integer
    Private Filename As String
    Public wb As New System.Windows.Forms.WebBrowser()
    ''' <summary>
    ''' With False it first saves FotoP's state and then disables all buttons; with True it
    ''' re-enables them, but FotoP and FirmaP only if the saved state was True. Calling it with True
    ''' without a preceding False reuses whatever state was saved last.
    ''' </summary>
    Private Sub Pulsanti(ByVal Vedi As Boolean)
        If Not Vedi Then PulsFF = Me.FotoP.Enabled
        Me.FotoP.Enabled = Vedi And PulsFF
        Me.FirmaP.Enabled = Vedi And PulsFF
        Me.ScannerP0.Enabled = Vedi
        Me.ScannerP1.Enabled = Vedi
        Me.ScannerP2.Enabled = Vedi
        Me.ScannerP3.Enabled = Vedi
        Me.EsciP.Enabled = Vedi
        Me.CfgP.Enabled = Vedi
        Me.AnteprimaP.Enabled = Vedi
        Me.Refresh()
    End Sub
    Private Sub FotoFirma_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Forces TLS 1.2 for the tablet download and accepts a server certificate only when
        ' validation reports no policy errors.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        ServicePointManager.ServerCertificateValidationCallback = _
            Function(senders As Object, certificate As X509Certificate, chain As X509Chain, sslPolicyErrors As SslPolicyErrors) sslPolicyErrors = SslPolicyErrors.None
        ' Relative paths and ImageMagick's Ghostscript lookup both resolve against the application
        ' folder.
        System.Environment.CurrentDirectory = Velvanor.App.Path
        MagickNET.SetGhostscriptDirectory(Velvanor.App.Path())
        ' White pixels of the icon images are made transparent before the images go on the
        ' buttons.
        Dim bp As Bitmap = New Bitmap(My.Resources.foto)
        bp.MakeTransparent(Color.White)
        Me.FotoP.Image = bp
        bp = New Bitmap(My.Resources.firma)
        bp.MakeTransparent(Color.White)
        Me.FirmaP.Image = bp
        ' Centres the message label in the client area; for example, a client width of 800 and a
        ' label width of 300 give a left edge of 250.
        Me.msgW.Left = (Me.ClientRectangle.Width - Me.msgW.Width) / 2
        Me.msgW.Top = (Me.ClientRectangle.Height - Me.msgW.Height) / 2
        ' The title gets major.minor, plus .revision only when the revision is non-zero, e.g. 2.1
        ' or 2.1.3. Tag keeps this base title so FotoFirma_Shown can rebuild it without stacking
        ' the demo marker.
        Me.Text = Me.Text + " versione " + CStr(Velvanor.App.Major()) + "." + CStr(Velvanor.App.Minor())
        If Velvanor.App.Revision <> 0 Then Me.Text &= "." & CStr(Velvanor.App.Revision)
        Me.Tag = Me.Text
    End Sub
    ''' <summary>
    ''' Each button acquires the image in a different way and sets Filename; a cancel or failure
    ''' restores the buttons and leaves early, otherwise every case falls through to the shared load
    ''' after the Select.
    ''' </summary>
    Private Sub ScannerP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScannerP1.Click, ScannerP0.Click, ScannerP2.Click, ScannerP3.Click
        Dim R As Integer
        Dim strResponse As String
        Dim data() As Byte
        Select Case DirectCast(sender, Button).Name
            Case "ScannerP1"
                Me.msgW.Text = "Seleziona il file"
                Me.msgW.Visible = True
                Me.msgW.Refresh()
                Me.Pulsanti(False)
                Me.OpenDlg.InitialDirectory = My.Settings.InitDirFile
                Me.OpenDlg.Filter = "File immagine JPG|*.JPG|File immagine BMP|*.BMP|File immagine GIF|*.GIF|Tutti i file|*.*"
                Me.OpenDlg.FileName = ""
                Me.OpenDlg.Multiselect = False
                If Me.OpenDlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                    Me.Pulsanti(True)
                    Me.msgW.Visible = False
                    Exit Sub
                End If
                ' The folder of the chosen file becomes the next starting folder, and the setting
                ' is written only when it changed.
                If My.Settings.InitDirFile <> System.IO.Path.GetDirectoryName(Me.OpenDlg.FileName) Then My.Settings.InitDirFile = System.IO.Path.GetDirectoryName(Me.OpenDlg.FileName)
                Me.Filename = Me.OpenDlg.FileName
            Case "ScannerP0"
                Me.msgW.Text = "Attendi..."
                Me.msgW.Visible = True
                Me.msgW.Refresh()
                Me.Pulsanti(False)
                ' A non-zero return from the scanner call is treated as failure.
                R = TWAIN_AcquireToFilename(Me.Handle, Velvanor.App.Path & "FILE.BMP")
                If R <> 0 Then
                    Me.msgW.Visible = False
                    Me.Pulsanti(True)
                    MessageBox.Show("Immagine non acquisita", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Me.Filename = Velvanor.App.Path & "FILE.BMP"
            Case "ScannerP2"
                Me.Pulsanti(False)
                WebCam.ShowDialog(Me)
                ' The result is read before Dispose; disposing the default instance also means the
                ' next click gets a fresh dialog. On OK the image is read from FILE.PNG in the
                ' application folder.
                Dim DR = WebCam.DialogResult
                WebCam.Dispose()
                If DR <> DialogResult.OK Then
                    Me.Pulsanti(True)
                    Exit Sub
                End If
                Me.Filename = Velvanor.App.Path & "FILE.PNG"
            Case "ScannerP3"
                ' Without an activation code the configuration form opens instead, and the click
                ' ends there.
                If My.Settings.Tablet = "" Then
                    MessageBox.Show("Tablet non attivato." & Velvanor.vbCrLf & "Inserire il codice di attivazione nella schermata di configurazione." & Velvanor.vbCrLf & "Se non si è in possesso del codice contattare l'assistenza tecnica.", "ERRORE", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CfgP_Click(Nothing, Nothing)
                    Exit Sub
                End If
                Me.Filename = Velvanor.App.Path & "file.png"
                Me.msgW.Text = "Attendi..."
                Me.msgW.Visible = True
                Me.msgW.Refresh()
                Me.Pulsanti(False)
                Dim client As New System.Net.WebClient()
                Try
                    ' The code is escaped before it is appended to the server address with a .txt
                    ' suffix. The reply must be Base64, and any download or decoding failure ends
                    ' in the same connection message.
                    strResponse = client.DownloadString(My.Settings.TabletServer & Uri.EscapeDataString(My.Settings.Tablet) & ".txt")
                    data = Convert.FromBase64String(strResponse)
                Catch ex As Exception
                    Me.msgW.Visible = False
                    Me.Pulsanti(True)
                    MessageBox.Show("Errore connessione al server" & Velvanor.vbCrLf & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try
                ' Each byte is inverted bitwise (XOR with 0xFF) before the data is parsed as an
                ' image.
                For i = 0 To data.Length - 1
                    data(i) = data(i) Xor &HFF
                Next
                Dim stream As New System.IO.MemoryStream(data)
                Dim bmpImage As Bitmap
                Try
                    bmpImage = System.Drawing.Image.FromStream(stream)
                Catch ex As Exception
                    Me.msgW.Visible = False
                    MessageBox.Show("Formato immagine non riconosciuto", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Pulsanti(True)
                    Exit Sub
                End Try
                ' Images up to 1000 pixels wide are saved exactly as received. Wider ones are
                ' scaled to a width of 1000, keeping the ratio, and saved as PNG; for example,
                ' 2000x1500 becomes 1000x750.
                If bmpImage.Width <= 1000 Then
                    My.Computer.FileSystem.WriteAllBytes(Filename, data, False)
                Else
                    Dim H As Integer = 1000 * bmpImage.Height / bmpImage.Width
                    Dim bmpTarget As New Bitmap(1000, H)
                    Using gr As Graphics = Graphics.FromImage(bmpTarget)
                        gr.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                        gr.DrawImage(bmpImage, 0, 0, 1000, H)
                    End Using
                    bmpTarget.Save(Filename, System.Drawing.Imaging.ImageFormat.Png)
                    bmpTarget.Dispose()
                End If
                bmpImage.Dispose()
        End Select
        ' Shared by all four sources: whatever file Filename points to is loaded into Img.
        Try
            ' The image keeps reading its stream, so it gets a copy of the file in memory that it
            ' holds for as long as it lives, and the file itself is closed at once.
            Dim fs As New System.IO.MemoryStream(My.Computer.FileSystem.ReadAllBytes(Filename))
            Me.Img.Image = System.Drawing.Image.FromStream(fs)
        Catch ex As Exception
            Me.msgW.Visible = False
            MessageBox.Show("Formato immagine non riconosciuto", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Pulsanti(True)
            Exit Sub
        End Try
        ' Earlier photo and signature results belong to the previous image, so they are hidden.
        ' The photo and signature buttons are then enabled outright, because an image is now
        ' loaded.
        Me.FotoI.Visible = False
        Me.FirmaI.Visible = False
        Me.Pulsanti(True)
        FotoP.Enabled = True
        FirmaP.Enabled = True
        msgW.Visible = False
    End Sub
    ''' <summary>
    ''' The main form is hidden while FotoGest edits the current image passed through Dib. Only an
    ''' OK result replaces FotoI with DibResult, and disposing the default form afterwards gives the
    ''' next click a fresh editor.
    ''' </summary>
    Private Sub FotoP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FotoP.Click
        Me.msgW.Text = "Attendi..."
        Me.msgW.Visible = True
        Me.msgW.Refresh()
        Me.Pulsanti(False)
        Me.Visible = False
        FotoGest.Dib = Me.Img.Image
        If FotoGest.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Me.FotoI.Image = FotoGest.DibResult
            Me.FotoI.Visible = True
        End If
        FotoGest.Dispose()
        Me.Visible = True
        Me.msgW.Visible = False
        Me.Pulsanti(True)
    End Sub
    ''' <summary>
    ''' Same flow as FotoP_Click, using FirmaGest and FirmaI.
    ''' </summary>
    Private Sub FirmaP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirmaP.Click
        Me.msgW.Text = "Attendi..."
        Me.msgW.Visible = True
        Me.msgW.Refresh()
        Me.Pulsanti(False)
        Me.Visible = False
        FirmaGest.Dib = Me.Img.Image
        If FirmaGest.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Me.FirmaI.Image = FirmaGest.DibResult
            Me.FirmaI.Visible = True
        End If
        FirmaGest.Dispose()
        Me.Visible = True
        Me.msgW.Visible = False
        Me.Pulsanti(True)
    End Sub
    Private Sub EsciP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsciP.Click
        ' Disposing the form closes it.
        Me.Dispose()
    End Sub
    Private Sub FotoFirma_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Demo mode is off when the stored key equals the XOR of the first two four-hex-digit
        ' groups of the PC ID with 0x1000. For an ID starting with 12345678 that is 0x1234 Xor
        ' 0x5678 Xor 0x1000 = 0x544C. A key of 0x10000 also turns demo mode off.
        Serial = Velvanor.App.GetPcID
        Demo = Not (My.Settings.Key = (Convert.ToInt32(Serial.Substring(0, 4), 16) Xor Convert.ToInt32(Serial.Substring(4, 4), 16) Xor &H1000))
        If My.Settings.Key = &H10000 Then Demo = False
        ' The title is rebuilt from Tag each time, so repeated checks add the marker at most once.
        Me.Text = Me.Tag.ToString
        If Demo Then Me.Text &= " (demo)"
    End Sub
    ''' <summary>
    ''' After an OK from the configuration form the licence check runs again, so a newly entered key
    ''' updates the title straight away.
    ''' </summary>
    Private Sub CfgP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CfgP.Click
        Me.Pulsanti(False)
        FormCFG.ShowDialog(Me)
        If FormCFG.DialogResult = DialogResult.OK Then
            FotoFirma_Shown(Nothing, Nothing)
        End If
        FormCFG.Dispose()
        Me.Pulsanti(True)
    End Sub
End Class
