' Lets the user frame a photo for the portal's photo check. The source bitmap passes through a
' chain of bitmaps: bmpZ is zoomed, bmpZR is rotated, and bmpLC has brightness and contrast
' applied. bmpLC is shown in Pbi under a red frame with a fixed 0.828 aspect, which the mouse
' moves and resizes. Releasing the mouse copies the framed area of bmpLC into Imgd, and each save
' or check scales that crop to 265 by 320 at 200 dpi and re-encodes it as JPEG at falling quality
' until it is under 35000 bytes. The check buttons post those bytes as multipart form data through
' the shared WebBrowser and read the verdict from the returned page; the automatic one also nudges
' the sliders and repeats.
Imports System.IO
Imports System.Drawing.Imaging

Public Class FotoGest
    ''' <summary>
    ''' Source image; it must be set before the form loads, because Load calls Zoomare(100), which
    ''' copies or scales it.
    ''' </summary>
    Public Dib As Bitmap
    ''' <summary>
    ''' Set only by the save handler, to the 265 by 320 result; the two check handlers declare a
    ''' local of the same name instead.
    ''' </summary>
    Public DibResult As Bitmap

    ''' <summary>
    ''' Ellipse size as a share of the frame: 0.9 leaves a 5% margin on each side.
    ''' </summary>
    Private Const percentuale As Single = 0.9
    ''' <summary>
    ''' Dib scaled to ZoomSet percent; first bitmap of the chain bmpZ, bmpZR, bmpLC, each built from
    ''' the one before.
    ''' </summary>
    Private bmpZ As Bitmap
    ''' <summary>
    ''' Zoom in percent, kept between 10 and 100 in steps of 10 by the minus and plus buttons.
    ''' </summary>
    Private ZoomSet As Integer

    ''' <summary>
    ''' bmpZ turned by Rotazione degrees, or a plain clone when the angle is 0.
    ''' </summary>
    Private bmpZR As Bitmap
    ''' <summary>
    ''' Rotation in degrees, kept in 0 to 359 by the rotate buttons.
    ''' </summary>
    Private Rotazione As Integer

    ''' <summary>
    ''' bmpZR with the slider brightness and contrast applied; Pbi shows clones of it and the crop
    ''' is cut from it, so the red overlay never reaches the crop.
    ''' </summary>
    Private bmpLC As Bitmap

    ''' <summary>
    ''' Frame in coordinates of the visible area of Pbe, not of the image: it is drawn and
    ''' hit-tested at Rect minus the scroll position.
    ''' </summary>
    Private Rect As Rectangle
    ''' <summary>
    ''' Width and height the frame may use: the displayed image size, capped at Pbe's client area.
    ''' </summary>
    Private mW As Integer
    Private mH As Integer
    ''' <summary>
    ''' Pbe.AutoScrollPosition saved at the last drawing; it is negative when scrolled, so Rect.X -
    ''' oXY.X is the frame's x on the image.
    ''' </summary>
    Private oXY As Point
    ''' <summary>
    ''' Offset from the frame's corner to the press point, so a drag keeps the grab point under the
    ''' cursor.
    ''' </summary>
    Private Dx As Integer
    Private Dy As Integer

    'Azione
    '0 nessuna
    '1 muove
    '2 ridimensionamento in basso/dx
    '3 ridimensionamento in alto/sx
    Private Azione As Integer

    Private tolLum As New ToolTip
    Private tolCon As New ToolTip

    ''' <summary>
    ''' Browser taken from FotoFirma.wb when the form is shown, so its loaded page is shared with
    ''' that form.
    ''' </summary>
    Private wb As WebBrowser

    ''' <summary>
    ''' Fits the busy notice MsgW inside Pbe with 8 pixels each side, then builds the whole image
    ''' chain and frame at 100%.
    ''' </summary>
    Private Sub FotoGest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MsgW.Left = Pbe.Left + 8
        MsgW.Width = Pbe.Width - 16

        tolCon.SetToolTip(tbContr, "Nitidezza/Contrasto")
        tolCon.SetToolTip(btnCont0, "Nitidezza/Contrasto")
        tolLum.SetToolTip(tbLum, "Luminosità")
        tolLum.SetToolTip(btnLum0, "Luminosità")

        Zoomare(100)
    End Sub

    ''' <summary>
    ''' Rebuilds the chain from Dib and recentres the frame; the initial load, every zoom step and
    ''' every rotation go through here.
    ''' </summary>
    Private Sub Zoomare(zoom As Integer)
        Dim g As Graphics
        Dim Lx As Integer
        Dim Hx As Integer

        ' All three stages are rebuilt below, so their old bitmaps are released first.
        If IsNothing(bmpZ) = False Then bmpZ.Dispose()
        If IsNothing(bmpZR) = False Then bmpZR.Dispose()
        If IsNothing(bmpLC) = False Then bmpLC.Dispose()

        If zoom = 100 Then
            bmpZ = New Bitmap(Dib) 'quando zoom=100% allora bmpZ è una copia della bitmap originale
        Else 'negli altri casi allora bmpZ viene ridimensionata in base alla percentuale specificata
            ' Example: Dib 1000 by 1200 at zoom 70 gives bmpZ 700 by 840.
            Lx = CInt(Dib.Width * zoom / 100)
            Hx = CInt(Dib.Height * zoom / 100)

            bmpZ = New Bitmap(Lx, Hx)

            g = Graphics.FromImage(bmpZ)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(Dib, 0, 0, Lx, Hx)
        End If
        ZoomSet = zoom 'salva la percentuale di zoom attuale
        zoomata.Text = ZoomSet.ToString & "%"

        ' Order matters: rotation reads bmpZ, brightness and contrast read bmpZR, and
        ' CancellaRettangolo puts a clone of bmpLC into Pbi for the frame to be drawn on.
        RuotaImmagine()
        LuminositaContrasto()
        CancellaRettangolo()

        '-----------------------------------------------------------
        ' cerca dimensione dell'oggetto da pannellare
        mW = Pbi.Width
        mH = Pbi.Height

        'se è più grande lo schermo allora limita le dimensioni all'ampiezza dello schermo
        If Pbi.Width > Pbe.ClientRectangle.Width Then mW = Pbe.ClientRectangle.Width
        ' Example: a 600 by 800 image in a 400 by 300 client area gives mW 400 and mH 300.
        If Pbi.Height > Pbe.ClientRectangle.Height Then mH = Pbe.ClientRectangle.Height
        '-----------------------------------------------------------

        'visualizziamo ora il rettangolo di ICAO dentro all'immagine

        Rect.Width = CInt(mW * 0.95)
        ' The frame starts at 95% of the usable area before the aspect is forced.
        Rect.Height = CInt(mH * 0.95)

        'ora forziamo il rapporto di aspetto del rettangolo
        Dim ap As Single = CSng(Rect.Width) / CSng(Rect.Height) 'ottiene le proporzioni della mia selezione
        ' 0.828 is close to 265/320 (0.828125), the size the crop is scaled to on save and check,
        ' so the crop is not distorted. The longer side shrinks: 400 by 300 gives 380 by 285,
        ' ratio 1.333, so width becomes CInt(285 * 0.828) = 236.
        If ap > 0.828F Then
            Rect.Width = CInt(Rect.Height * 0.828)
        ElseIf ap < 0.828F Then
            Rect.Height = CInt(Rect.Width / 0.828)
        End If

        'e lo sistemiamo al centro
        Rect.X = CInt((mW - Rect.Width) / 2)
        ' Continuing the example, X = (400 - 236) / 2 = 82 and Y = CInt(7.5) = 8, since CInt
        ' rounds halves to even.
        Rect.Y = CInt((mH - Rect.Height) / 2)
        ' Azione is set to 1 so that the Pbi_MouseUp call below, which does nothing while Azione
        ' is 0, cuts the new crop into Imgd.
        Azione = 1
        DisegnaRettangolo()

        Pbi_MouseUp(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Rotates an ImageMagick copy of bmpZ by Rotazione degrees and converts it back to a Bitmap;
    ''' bmpZ itself is never changed, so turns do not pile up and each rebuild starts from the
    ''' unrotated image.
    ''' </summary>
    Private Sub RuotaImmagine()
        Dim MagickImage1 As ImageMagick.MagickImage

        If Rotazione = 0 Then
            bmpZR = CType(bmpZ.Clone, Bitmap)
            Exit Sub
        End If

        MagickImage1 = New ImageMagick.MagickImage(bmpZ)
        MagickImage1.Rotate(Rotazione)

        bmpZR = MagickImage1.ToBitmap
        MagickImage1.Dispose()
    End Sub

    ''' <summary>
    ''' Always starts from bmpZR, so the slider values are absolute rather than cumulative. Each
    ''' slider step is 5%: tbLum at 2 and tbContr at 0 give BrightnessContrast(10%, 0%). With both
    ''' at 0 the result is a plain clone.
    ''' </summary>
    Private Sub LuminositaContrasto()
        Dim MagickImage1 As ImageMagick.MagickImage

        If IsNothing(bmpLC) = False Then bmpLC.Dispose()
        If tbLum.Value = 0 And tbContr.Value = 0 Then
            bmpLC = CType(bmpZR.Clone, Bitmap)
            Exit Sub
        End If

        MagickImage1 = New ImageMagick.MagickImage(bmpZR)
        MagickImage1.BrightnessContrast(New ImageMagick.Percentage(tbLum.Value * 5), New ImageMagick.Percentage(tbContr.Value * 5))

        bmpLC = MagickImage1.ToBitmap
        MagickImage1.Dispose()
    End Sub


    ''' <summary>
    ''' Erases the red overlay by replacing Pbi's image with a fresh clone of bmpLC; the old image
    ''' is disposed only after the swap, so Pbi never holds a disposed bitmap.
    ''' </summary>
    Private Sub CancellaRettangolo()
        Dim Vecchia As Image = Pbi.Image
        Pbi.Image = CType(bmpLC.Clone, Bitmap)
        If IsNothing(Vecchia) = False Then Vecchia.Dispose()
    End Sub

    ''' <summary>
    ''' Scrolling changes the offset between the frame and the image, so the frame is redrawn at the
    ''' new scroll position and the crop is recut; the frame keeps its place on screen.
    ''' </summary>
    Private Sub Pbe_Scroll(sender As Object, e As ScrollEventArgs) Handles Pbe.Scroll
        Azione = 1
        CancellaRettangolo()
        DisegnaRettangolo()
        Pbi_MouseUp(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Cuts the framed area of bmpLC into Imgd. It is also called directly with Nothing arguments
    ''' after Azione is set to 1, to refresh the crop. It returns at once when no press started an
    ''' action, such as a right click or a click outside the frame.
    ''' </summary>
    Private Sub Pbi_MouseUp(sender As Object, e As MouseEventArgs) Handles Pbi.MouseUp
        Dim B As Bitmap
        Dim g As Graphics

        If Azione = 0 Then Exit Sub

        ' One pixel larger than Rect in each direction, matching the outline, which DrawRectangle
        ' draws Width+1 by Height+1 pixels.
        B = New Bitmap(Rect.Width + 1, Rect.Height + 1)

        g = Graphics.FromImage(B)
        ' bmpLC is drawn shifted so the image point under the frame's corner lands at 0,0.
        ' Example: Rect.X 30 with the panel scrolled 100 pixels (oXY.X = -100) draws at x = -130,
        ' so image column 130, where the frame is drawn, becomes column 0 of B.
        g.DrawImageUnscaledAndClipped(bmpLC, New Rectangle(-Rect.X + oXY.X, -Rect.Y + oXY.Y, B.Width + Rect.X - oXY.X, B.Height + Rect.Y - oXY.Y))

        g.Dispose()
        ' The old crop is disposed only after Imgd holds the new one.
        Dim Vecchia As Image = Imgd.Image
        Imgd.Image = B
        If IsNothing(Vecchia) = False Then Vecchia.Dispose()
        Imgd.Refresh()

        ' Reset so a later mouse up without a new press does not cut again.
        Azione = 0
    End Sub

    ''' <summary>
    ''' Picks the drag action from where the left button is pressed; any other button, or a press
    ''' outside the frame, leaves Azione at 0.
    ''' </summary>
    Private Sub Pbi_MouseDown(sender As Object, e As MouseEventArgs) Handles Pbi.MouseDown
        Azione = 0
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        ' Stored even for presses outside the frame, but used only while Azione is 1.
        Dx = e.X - Rect.X
        Dy = e.Y - Rect.Y
        'e se il click avviene all'interno del rettangolo per muoverlo
        If e.X >= Rect.X - Pbe.AutoScrollPosition.X _
            And e.X <= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width _
            And e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y _
            And e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height _
        Then
            'attivazione della fase di spostamento
            Azione = 1
            ' An 8 pixel square at the bottom-right corner, where DisegnaRettangolo draws a
            ' handle, starts resizing with the top-left corner fixed.
            If e.X >= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width - 8 _
                And e.X <= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width _
                And e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height - 8 _
                And e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height _
            Then
                'attivazione della fase di ridimensionamento
                Azione = 2
            End If
            ' The matching 8 pixel square at the top-left corner resizes with the bottom-right
            ' corner fixed.
            If e.X >= Rect.X - Pbe.AutoScrollPosition.X _
                And e.X <= Rect.X - Pbe.AutoScrollPosition.X + 8 _
                And e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y _
                And e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + 8 _
            Then
                'attivazione della fase di ridimensionamento
                Azione = 3
            End If
        End If
    End Sub


    'per modificare la dimensione del rettangolo
    Private Sub Pbi_MouseMove(sender As Object, e As MouseEventArgs) Handles Pbi.MouseMove
        Dim nx As Integer
        Dim ny As Integer

        ' With no button held, the move only updates the cursor, using the same zones as
        ' Pbi_MouseDown, and clears Azione, so each drag needs a fresh press.
        If e.Button = Windows.Forms.MouseButtons.None Then
            'se non viene azionato il tasto, perché il mouse è fermo o in movimento a vuoto allora scrivimi solo il cursore
            Azione = 0
            Dim cs As Cursor
            cs = Cursors.Default

            If e.X >= Rect.X - Pbe.AutoScrollPosition.X _
                And e.X <= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width _
                And e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y _
                And e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height _
            Then
                'se siamo all'interno del rettangolo significa che sono sul rettangolo
                'allora scrivimi il cursore SizeAll
                cs = Cursors.SizeAll
                If e.X >= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width - 8 _
                    And e.X <= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width _
                    And e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height - 8 _
                    And e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height _
                Then
                    cs = Cursors.SizeNWSE
                End If
                If e.X >= Rect.X - Pbe.AutoScrollPosition.X _
                    And e.X <= Rect.X - Pbe.AutoScrollPosition.X + 8 _
                    And e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y _
                    And e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + 8 _
                Then
                    cs = Cursors.SizeNWSE
                End If
            End If
            Pbi.Cursor = cs
            Exit Sub
        End If

        ' Move: the corner follows the grab offset and is clamped to the usable area, leaving at
        ' least one pixel at the right and bottom. Example: mW 400 and width 236 allow nx up to
        ' 163.
        If Azione = 1 Then
            CancellaRettangolo()
            nx = e.X - Dx
            ny = e.Y - Dy
            If nx < 0 Then
                nx = 0
            End If
            If ny < 0 Then ny = 0
            If (nx + Rect.Width) >= mW Then nx = mW - Rect.Width - 1
            If (ny + Rect.Height) >= mH Then ny = mH - Rect.Height - 1
            Rect.X = nx
            Rect.Y = ny
            DisegnaRettangolo()
            Exit Sub
        End If
        Dim rp As Single
        ' Resize from the bottom-right: X and Y stay, and the size follows the pointer measured
        ' from the frame's drawn top-left corner.
        If Azione = 2 Then
            CancellaRettangolo()
            'qui assegniamo le nuove dimensioni in base al movimento del mouse
            'inoltre mettiamo le dimensioni minime a 20 x 20
            Rect.Width = e.X - (Rect.X - Pbe.AutoScrollPosition.X)
            Rect.Height = e.Y - (Rect.Y - Pbe.AutoScrollPosition.Y)
            If Rect.Width < 20 Then Rect.Width = 20
            If Rect.Height < 20 Then Rect.Height = 20


            Dim cs As Cursor

            'forza proporzionalmente 
            rp = CSng(Rect.Width) / CSng(Rect.Height)
            ' The shorter side grows until the aspect is 0.828 again. Example: 100 by 200 gives
            ' ratio 0.5, so width becomes CInt(200 * 0.828) = 166. The cursor shows which side is
            ' driving.
            If rp < 0.828F Then
                Rect.Width = CInt(Rect.Height * 0.828)
                cs = Cursors.SizeNS
            ElseIf rp > 0.828F Then
                Rect.Height = CInt(Rect.Width / 0.828)
                cs = Cursors.SizeWE
            Else
                cs = Cursors.SizeNWSE
            End If

            ' After the aspect fix the frame may pass the usable area; the right edge is clamped
            ' first, then the bottom, each recomputing the other side at 0.828.
            If (Rect.Width + Rect.X) >= mW Then
                Rect.Width = mW - Rect.X - 1
                Rect.Height = CInt(Rect.Width / 0.828)
            End If
            If (Rect.Height + Rect.Y) >= mH Then
                Rect.Height = mH - Rect.Y - 1
                Rect.Width = CInt(Rect.Height * 0.828)
            End If

            Pbi.Cursor = cs

            DisegnaRettangolo()

            Exit Sub
        End If

        ' Resize from the top-left: the bottom-right corner (x, y) is kept, and the top-left
        ' follows the pointer, converted to frame coordinates by adding the scroll position.
        If Azione = 3 Then
            CancellaRettangolo()
            'qui assegniamo le nuove dimensioni in base al movimento del mouse
            'inoltre mettiamo le dimensioni minime a 20 x 20
            Dim x As Integer = Rect.X + Rect.Width
            Dim y As Integer = Rect.Y + Rect.Height
            Rect.X = e.X + Pbe.AutoScrollPosition.X
            Rect.Y = e.Y + Pbe.AutoScrollPosition.Y
            If Rect.X < 0 Then Rect.X = 0
            If Rect.Y < 0 Then Rect.Y = 0

            Rect.Width = x - Rect.X
            Rect.Height = y - Rect.Y
            If Rect.Width < 20 Then Rect.Width = 20
            If Rect.Height < 20 Then Rect.Height = 20


            Dim cs As Cursor

            'forza proporzionalmente 
            rp = CSng(Rect.Width) / CSng(Rect.Height)
            If rp < 0.828F Then
                Rect.Width = CInt(Rect.Height * 0.828)
                cs = Cursors.SizeNS
            ElseIf rp > 0.828F Then
                Rect.Height = CInt(Rect.Width / 0.828)
                cs = Cursors.SizeWE
            Else
                cs = Cursors.SizeNWSE
            End If

            ' Here the limits are the left and top of the usable area: a side may not exceed the
            ' fixed corner's distance from 0, and X and Y are then recomputed from the fixed
            ' corner.
            If (x - Rect.Width) < 0 Then
                Rect.Width = x
                Rect.Height = CInt(Rect.Width / 0.828)
            End If
            If (y - Rect.Height) < 0 Then
                Rect.Height = y
                Rect.Width = CInt(Rect.Height * 0.828)
            End If
            Rect.X = x - Rect.Width
            Rect.Y = y - Rect.Height

            Pbi.Cursor = cs

            DisegnaRettangolo()

            Exit Sub
        End If

        ' Any other Azione value with a button held does nothing.
        Azione = 0
    End Sub

    ''' <summary>
    ''' Builds the final photo, writes it to a file the user chooses, then closes the form with OK
    ''' so the caller can read DibResult.
    ''' </summary>
    Private Sub SalvaP_Click(sender As Object, e As EventArgs) Handles SalvaP.Click
        Dim g As Graphics
        Dim i As Integer

        ' 265 by 320 at 200 dpi is the output size for both saving and checking.
        DibResult = New Bitmap(265, 320)
        DibResult.SetResolution(200, 200)

        g = Graphics.FromImage(DibResult)

        g.DrawImage(Imgd.Image, 0, 0, 265, 321)

        If Module1.Demo Then
            MessageBox.Show("ATTENZIONE: il programma è in versione dimostrativa." & vbCr & vbCr & _
                        "L'immagine sarà salvata ma saranno presenti due righe rosse per rendere l'immagine inutilizzabile." & vbCr & _
                        "Con il programma in versione completa l'immagine apparirà perfetta.", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' FileName is reset first, so a cancelled dialog leaves it empty and the handler stops;
        ' the folder of an accepted name becomes the next starting folder.
        SaveDlg.InitialDirectory = My.Settings.InitDirFoto
        SaveDlg.FileName = ""
        SaveDlg.AddExtension = True
        SaveDlg.DefaultExt = ".jpg"
        SaveDlg.Filter = "File immagine JPG|*.jpg|File immagine BMP|*.bmp|File immagine GIF|*.gif|Tutti i file|*.*"
        SaveDlg.CheckPathExists = True
        SaveDlg.OverwritePrompt = True

        SaveDlg.ShowDialog(Me)

        If SaveDlg.FileName = "" Then Exit Sub

        My.Settings.InitDirFoto = IO.Path.GetDirectoryName(SaveDlg.FileName)

        ' The demo lines are drawn into DibResult after the dialog, so the saved bytes carry them.
        If Module1.Demo Then
            g.DrawLine(New Pen(Color.Red, 20), 0, 0, 265, 321)
            g.DrawLine(New Pen(Color.Red, 20), 0, 321, 265, 0)
        End If

        ' Quality steps down from 100 until the encoded file is under 35000 bytes. Each attempt
        ' overwrites temp.jpg in Velvanor.App.Path, and only the last one is copied to the chosen
        ' name, as JPEG bytes whatever filter was picked.
        i = 100
        Do
            SaveJpegWithCompression(DibResult, Velvanor.App.Path & "temp.jpg", i)
            Dim FileSalvato As New FileInfo(Velvanor.App.Path & "temp.jpg")
            If FileSalvato.Length < 35000 Then Exit Do
            i -= 1
        Loop

        ' An existing target is deleted first, because CopyFile without the overwrite flag fails
        ' on an existing file.
        If My.Computer.FileSystem.FileExists(SaveDlg.FileName) Then My.Computer.FileSystem.DeleteFile(SaveDlg.FileName)
        My.Computer.FileSystem.CopyFile(Velvanor.App.Path & "temp.jpg", SaveDlg.FileName)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Zoom stays at 10 or more; at 10 the button does nothing.
    ''' </summary>
    Private Sub Meno_Click(sender As Object, e As EventArgs) Handles Meno.Click
        If ZoomSet <= 10 Then Exit Sub
        Zoomare(ZoomSet - 10)
    End Sub

    ''' <summary>
    ''' Zoom stays at 100 or less.
    ''' </summary>
    Private Sub Piu_Click(sender As Object, e As EventArgs) Handles Piu.Click
        If ZoomSet >= 100 Then Exit Sub
        Zoomare(ZoomSet + 10)
    End Sub

    ''' <summary>
    ''' Enables or disables every control on the form except the one named WebBrowser, the name
    ''' Mostrami gives wb, and shows MsgW while the others are disabled. Refresh and DoEvents let
    ''' the change paint before the blocking portal work that follows.
    ''' </summary>
    Private Sub EnableDisable(Enable As Boolean)
        For Each c As Control In Me.Controls
            If c.Name = "WebBrowser" Then Continue For
            c.Enabled = Enable
            c.Refresh()
        Next
        MsgW.Enabled = Not Enable
        MsgW.Visible = Not Enable
        MsgW.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sends the current crop once to the portal's photo check and reports the verdict, with the
    ''' form disabled while it runs.
    ''' </summary>
    Private Sub TestP_Click(sender As Object, e As EventArgs) Handles TestP.Click
        If My.Settings.Username.Trim = "" Then
            MessageBox.Show("Username del portale non configurato", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If My.Settings.Password.Trim = "" Then
            MessageBox.Show("Password del portale non configurato", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' MsgW.Tag holds the base busy text, restored at the start of each run.
        MsgW.Text = MsgW.Tag.ToString
        EnableDisable(False)

        Dim i As Integer

        ' Same 265 by 320 image and 35000 byte quality search as the save, but kept in memory; the
        ' stream that fits is closed only after its bytes are copied.
        Dim DibResult = New Bitmap(265, 320)
        DibResult.SetResolution(200, 200)

        Dim g = Graphics.FromImage(DibResult)

        g.DrawImage(Imgd.Image, 0, 0, 265, 321)

        Dim MemImage As MemoryStream

        i = 100
        Do
            MemImage = New MemoryStream
            SaveJpegWithCompression(DibResult, MemImage, i)
            If MemImage.Length < 35000 Then Exit Do
            MemImage.Close()
            MemImage.Dispose()
            i -= 1
        Loop

        DibResult.Dispose()
        Dim BytesIMG = MemImage.ToArray

        MemImage.Close()
        MemImage.Dispose()

        Dim s As String
        Dim ActionURL = ""
        ' If the browser already shows the check page, its form address is reused and the login is
        ' skipped; if the form is not found, ActionURL stays empty.
        Try
            ActionURL = wb.Document.GetElementById("VerificaImmagineIcao").GetAttribute("action")
        Catch ex As Exception

        End Try

        Dim r As HtmlElement = Nothing    'risultato/errore
        Dim Ripetuto As Boolean = False
nuova_richiesta:

        ' Login: the page resource has its [ut] and [pw] markers replaced with the configured
        ' username and password and is loaded into the browser. A div with class errore-desc on
        ' the resulting page is shown as the error.
        If ActionURL = "" Then

            Dim Pagina_Provvisoria = My.Resources.portale
            Dim User As String = My.Settings.Username
            Dim Pwd As String = My.Settings.Password

            Pagina_Provvisoria = Pagina_Provvisoria.Replace("[ut]", User)
            Pagina_Provvisoria = Pagina_Provvisoria.Replace("[pw]", Pwd)

            wb.Navigate("about:blank")
            WBextension.Wait(wb, 20, 500)

            wb.DocumentText = Pagina_Provvisoria

            If WBextension.Wait(wb, 15, 500) = False Then
                EnableDisable(True)
                MessageBox.Show("Errore di comunicazione con il portale", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim errore As HtmlElement = WBextension.SelectElement(wb.Document.Body, "div", "class", "errore-desc")
            If errore IsNot Nothing Then
                EnableDisable(True)
                s = errore.InnerText.Replace(vbCrLf & vbCrLf, vbCrLf)
                MessageBox.Show(s, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The check page is then opened to read its form's action address.
            wb.Navigate("https://www.ilportaledellautomobilista.it/web/portale-automobilista/verifica-foto-patente-professionista")
            If WBextension.Wait(wb, 15, 500) = False Then
                EnableDisable(True)
                MessageBox.Show("Errore di comunicazione con il portale", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ActionURL = wb.Document.GetElementById("VerificaImmagineIcao").GetAttribute("action")
        End If

        ' The multipart body is built by hand: a text part named action:Read_verificaFileUpload
        ' with value Verifica Foto, then the JPEG as part upload named image.jpg, then the
        ' boundary followed by two dashes.
        Dim ms As New MemoryStream

        ' The boundary ends with the tick count in hex, so it changes on each post.
        Dim boundry = "---------------------------" & Date.Now.Ticks.ToString("x")
        Dim serveBoundry As Byte() = System.Text.Encoding.ASCII.GetBytes(vbCrLf + "--" + boundry + vbCrLf)
        ms.Write(serveBoundry, 0, serveBoundry.Length)

        Dim uploadstestring As String = "Content-Disposition: form-data; name=""action:Read_verificaFileUpload""" + vbCrLf + vbCrLf + "Verifica Foto"
        Dim uploadsbts As Byte() = System.Text.Encoding.UTF8.GetBytes(uploadstestring)
        ms.Write(uploadsbts, 0, uploadsbts.Length)

        ms.Write(serveBoundry, 0, serveBoundry.Length)

        uploadstestring = "Content-Disposition: form-data; name=""upload""; filename=""image.jpg""" + vbCrLf + "Content-Type: image/jpeg" + vbCrLf + vbCrLf
        uploadsbts = System.Text.Encoding.UTF8.GetBytes(uploadstestring)
        ms.Write(uploadsbts, 0, uploadsbts.Length)

        ms.Write(BytesIMG, 0, BytesIMG.Length)

        Dim endBoundry As Byte() = System.Text.Encoding.ASCII.GetBytes(vbCrLf + "--" + boundry + "--" + vbCrLf)
        ms.Write(endBoundry, 0, endBoundry.Length)

        ' Navigate with post data and a Content-Type header sends the body as a POST to the form
        ' address.
        wb.Navigate(ActionURL, "", ms.ToArray, "Content-Type: multipart/form-data; boundary=" + boundry)

        If WBextension.Wait(wb, 30, 500) = False Then
            EnableDisable(True)
            MessageBox.Show("Errore di comunicazione con il portale", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' A missing result together with a portal error message is treated as a lost session. The
        ' form address is cleared and the login runs again before the upload, once: a second such
        ' reply ends in the communication error below.
        r = wb.Document.GetElementById("elenco-1")      'se manca il risultato si ripete l'accesso al portale
        If r Is Nothing Then
            Dim errore As HtmlElement = WBextension.SelectElement(wb.Document.Body, "div", "class", "portlet-msg-error")
            If errore IsNot Nothing And Not Ripetuto Then
                Ripetuto = True
                ActionURL = ""
                GoTo nuova_richiesta
            End If
        End If

        If r Is Nothing Then
            EnableDisable(True)
            MessageBox.Show("Errore di comunicazione con il portale", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The verdict is the first P inside the elenco-1 element; only this exact pass sentence
        ' counts as a pass.
        s = r.GetElementsByTagName("P")(0).InnerText
        If s = "La foto risulta essere conforme alle direttive ICAO" Then
            MsgW.Visible = False

            MessageBox.Show(s, "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' For a failure, the fixed leading sentence is stripped to leave the failed parameter;
            ' when nothing remains, the list items are shown instead, one per line after a dash.
            s = s.Replace("La foto non rispetta i parametri necessari al riconoscimento della persona – acquisire una nuova foto (riferimento circolare 23176/8.3 del 20/10/2016). Parametro non rispettato: ", "").Trim

            If s = "" Then
                Dim list As HtmlElementCollection = r.GetElementsByTagName("ul")(0).GetElementsByTagName("li")
                For Each el As HtmlElement In list
                    s = s & "- " & el.InnerText & vbCrLf
                Next
            End If

            MsgW.Visible = False
            MessageBox.Show(s, "ERRORE", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' wb is taken off the form's controls before the controls are re-enabled.
        Me.Controls.Remove(wb)
        EnableDisable(True)

    End Sub

    ''' <summary>
    ''' Encodes the image as JPEG at the given quality (0 to 100 for the GDI+ JPEG encoder) into a
    ''' stream; used for the in-memory check uploads.
    ''' </summary>
    Public Sub SaveJpegWithCompression(image As Image, fs As System.IO.Stream, compressionLevel As Long)
        Dim eps As New System.Drawing.Imaging.EncoderParameters(1)
        Dim enc As Guid = GetEncoderGuid(System.Drawing.Imaging.ImageFormat.Jpeg)
        Dim ep As New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, compressionLevel)
        eps.Param(0) = ep

        image.Save(fs, GetEncoderInfo(enc), eps)
    End Sub

    ''' <summary>
    ''' Same encoding written to a file path; used by the save.
    ''' </summary>
    Public Sub SaveJpegWithCompression(image As Image, filePath As String, compressionLevel As Long)
        Dim eps As New System.Drawing.Imaging.EncoderParameters(1)
        Dim enc As Guid = GetEncoderGuid(System.Drawing.Imaging.ImageFormat.Jpeg)
        Dim ep As New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, compressionLevel)
        eps.Param(0) = ep

        image.Save(filePath, GetEncoderInfo(enc), eps)
    End Sub

    ''' <summary>
    ''' Finds the installed encoder whose format matches and returns its class id, or Guid.Empty
    ''' when none does.
    ''' </summary>
    Private Function GetEncoderGuid(format As System.Drawing.Imaging.ImageFormat) As Guid
        Dim codecs As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
        For Each codec As System.Drawing.Imaging.ImageCodecInfo In codecs
            If codec.FormatID = format.Guid Then Return codec.Clsid
        Next
        Return Guid.Empty
    End Function

    ''' <summary>
    ''' Finds the encoder by class id; together with GetEncoderGuid it turns an ImageFormat into the
    ''' ImageCodecInfo that Image.Save needs. Returns Nothing when no encoder matches.
    ''' </summary>
    Private Function GetEncoderInfo(encoderGuid As Guid) As System.Drawing.Imaging.ImageCodecInfo
        Dim codecs As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
        For Each codec As System.Drawing.Imaging.ImageCodecInfo In codecs
            If codec.Clsid = encoderGuid Then Return codec
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Moves to the next lower multiple of 90 and wraps from 0 to 270: 0 or 300 becomes 270, 200
    ''' becomes 180, 95 becomes 90, and 45 becomes 0. Any one-degree tweak is dropped rather than
    ''' added to.
    ''' </summary>
    Private Sub btnRuota90_Click(sender As Object, e As EventArgs) Handles btnRuota90.Click
        'pulsante che ad ogni click gira l'immagine per angoli a 90°
        If Rotazione = 0 Or (Rotazione >= 271 And Rotazione <= 359) Then
            Rotazione = 270
        ElseIf Rotazione >= 181 And Rotazione <= 270 Then
            Rotazione = 180
        ElseIf Rotazione >= 91 And Rotazione <= 180 Then
            Rotazione = 90
        Else
            Rotazione = 0
        End If
        ' Zoomare rebuilds every stage, so the rotation starts from the unrotated bmpZ and the
        ' frame returns to the centre.
        Zoomare(ZoomSet)
    End Sub

    ''' <summary>
    ''' One degree per click; 359 wraps to 0.
    ''' </summary>
    Private Sub btnRuotaDx_Click(sender As Object, e As EventArgs) Handles btnRuotaDx.Click
        Rotazione += 1
        If Rotazione >= 360 Then Rotazione = 0
        Zoomare(ZoomSet)
    End Sub

    ''' <summary>
    ''' One degree back per click; 0 wraps to 359.
    ''' </summary>
    Private Sub btnRuotaSx_Click(sender As Object, e As EventArgs) Handles btnRuotaSx.Click
        Rotazione -= 1
        If Rotazione < 0 Then Rotazione += 360
        Zoomare(ZoomSet)
    End Sub

    ''' <summary>
    ''' Dragging brightness or contrast only repaints the image. The rectangle and the crop are
    ''' redrawn when the slider is released, or at once when a key or the wheel moves it.
    ''' </summary>
    Private Sub track_MouseUp(sender As Object, e As MouseEventArgs) Handles tbLum.MouseUp, tbContr.MouseUp
        ' Setting Azione to 1 makes Pbi_MouseUp cut a new crop.
        Azione = 1
        DisegnaRettangolo()
        Pbi_MouseUp(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Only the last stage is rebuilt, from bmpZR, so zoom and rotation are not redone while
    ''' dragging.
    ''' </summary>
    Private Sub tbLum_Scroll(sender As Object, e As EventArgs) Handles tbLum.Scroll
        LuminositaContrasto()
        CancellaRettangolo()
        If Control.MouseButtons = Windows.Forms.MouseButtons.None Then track_MouseUp(Nothing, Nothing)
    End Sub

    Private Sub tbContr_Scroll(sender As Object, e As EventArgs) Handles tbContr.Scroll
        LuminositaContrasto()
        CancellaRettangolo()
        If Control.MouseButtons = Windows.Forms.MouseButtons.None Then track_MouseUp(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Setting Value from code does not raise Scroll, so the rebuild and the crop refresh are
    ''' called directly.
    ''' </summary>
    Private Sub btnLum0_Click(sender As Object, e As EventArgs) Handles btnLum0.Click
        tbLum.Value = 0
        LuminositaContrasto()
        CancellaRettangolo()
        track_MouseUp(Nothing, Nothing)
    End Sub

    Private Sub btnCont0_Click(sender As Object, e As EventArgs) Handles btnCont0.Click
        tbContr.Value = 0
        LuminositaContrasto()
        CancellaRettangolo()
        track_MouseUp(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Draws the overlay onto Pbi.Image itself, so it must follow a CancellaRettangolo, or lines
    ''' from earlier positions stay. It stores the scroll position in oXY, which Pbi_MouseUp uses to
    ''' cut the matching area.
    ''' </summary>
    Private Sub DisegnaRettangolo()
        ' disegna il rettangolo con le maniglie, l'ovale e la linea centrale
        oXY = Pbe.AutoScrollPosition
        Dim g As Graphics = Graphics.FromImage(Pbi.Image)
        g.DrawRectangle(Pens.Red, Rect.X - oXY.X, Rect.Y - oXY.Y, Rect.Width, Rect.Height)
        Dim h As Integer
        ' Eight diagonal lines fill a small triangle at the bottom-right and top-left corners: the
        ' handles that the mouse handlers hit-test.
        For h = 1 To 8
            g.DrawLine(Pens.Red, Rect.X - oXY.X + Rect.Width - 1, Rect.Y - oXY.Y + Rect.Height - h, Rect.X - oXY.X + Rect.Width - 1 - h, Rect.Y - oXY.Y + Rect.Height)
            g.DrawLine(Pens.Red, Rect.X + 1 - oXY.X, Rect.Y + h - oXY.Y, Rect.X - oXY.X + 1 + h, Rect.Y - oXY.Y)
        Next
        Dim olx As Single
        Dim oly As Single
        ' Margin that centres the ellipse: width 236 gives olx = (236 - 212.4) / 2 = 11.8.
        olx = (Rect.Width - Rect.Width * percentuale) / 2
        oly = (Rect.Height - Rect.Height * percentuale) / 2
        g.DrawEllipse(Pens.Red, Rect.X - oXY.X + olx, Rect.Y - oXY.Y + oly, Rect.Width * percentuale, Rect.Height * percentuale)
        ' Vertical centre line at half the width, using integer division.
        g.DrawLine(Pens.Red, Rect.X - oXY.X + Rect.Width \ 2, Rect.Y - oXY.Y, Rect.X - oXY.X + Rect.Width \ 2, Rect.Y - oXY.Y + Rect.Height)
        g.Dispose()

        Pbi.Refresh()
    End Sub

    ''' <summary>
    ''' Repaints the form and pumps messages so it appears before the slower work below.
    ''' </summary>
    Private Sub FotoGest_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim MagickImage1 As ImageMagick.MagickImage

        Me.Refresh()
        Application.DoEvents()

        ' This adjustment is made on a temporary image and then discarded; bmpZR is not changed.
        MagickImage1 = New ImageMagick.MagickImage(bmpZR)
        MagickImage1.BrightnessContrast(New ImageMagick.Percentage(5), New ImageMagick.Percentage(5))
        MagickImage1.Dispose()


        ' wb comes from FotoFirma's field, so this form drives the same browser and page.
        wb = FotoFirma.wb
        WBextension.InitIE11(wb)

        MsgW.Visible = False
    End Sub

    ''' <summary>
    ''' Automatic check: logs in, then repeatedly posts the crop and moves the sliders one step from
    ''' the reported values. It stops when the photo passes, when nothing more can change, or when a
    ''' request fails.
    ''' </summary>
    Private Sub bAutomatico_Click(sender As Object, e As EventArgs) Handles bAutomatico.Click
        If My.Settings.Username.Trim = "" Then
            MessageBox.Show("Username del portale non configurato", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If My.Settings.Password.Trim = "" Then
            MessageBox.Show("Password del portale non configurato", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        MsgW.Text = MsgW.Tag.ToString
        EnableDisable(False)

        Dim Pagina_Provvisoria = My.Resources.portale
        Dim User As String = My.Settings.Username
        Dim Pwd As String = My.Settings.Password

        Pagina_Provvisoria = Pagina_Provvisoria.Replace("[ut]", User)
        Pagina_Provvisoria = Pagina_Provvisoria.Replace("[pw]", Pwd)

        wb.Navigate("about:blank")
        WBextension.Wait(wb, 20, 500)

        wb.DocumentText = Pagina_Provvisoria

        If WBextension.Wait(wb, 15, 500) = False Then
            EnableDisable(True)
            MessageBox.Show("Errore di comunicazione con il portale", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim errore As HtmlElement = WBextension.SelectElement(wb.Document.Body, "div", "class", "errore-desc")
        If errore IsNot Nothing Then
            EnableDisable(True)
            Dim testoErrore As String = errore.InnerText.Replace(vbCrLf & vbCrLf, vbCrLf)
            MessageBox.Show(testoErrore, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        wb.Navigate("https://www.ilportaledellautomobilista.it/web/portale-automobilista/verifica-foto-patente-professionista")
        If WBextension.Wait(wb, 15, 500) = False Then
            EnableDisable(True)
            MessageBox.Show("Errore di comunicazione con il portale", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim s As String
        Dim i As Integer
        Dim boundry As String
        Dim serveBoundry As Byte()
        Dim cambiato_lum As Boolean
        Dim cambiato_con As Boolean
        Dim DibResult As Bitmap
        Dim msg As String

        Dim g As Graphics

' Each pass re-encodes the crop, which track_MouseUp at the end of the previous pass has recut
' from the adjusted bmpLC.
nuova_verifica:
        DibResult = New Bitmap(265, 320)
        DibResult.SetResolution(200, 200)

        g = Graphics.FromImage(DibResult)

        g.DrawImage(Imgd.Image, 0, 0, 265, 321)

        Dim MemImage As MemoryStream

        i = 100
        Do
            MemImage = New MemoryStream
            SaveJpegWithCompression(DibResult, MemImage, i)
            If MemImage.Length < 35000 Then Exit Do
            MemImage.Close()
            MemImage.Dispose()
            i -= 1
        Loop

        DibResult.Dispose()
        Dim BytesIMG = MemImage.ToArray

        ' Read from the page the previous post left loaded, so each result page must also carry
        ' the VerificaImmagineIcao form.
        Dim ActionURL = wb.Document.GetElementById("VerificaImmagineIcao").GetAttribute("action")
        Dim ms As New MemoryStream

        boundry = "---------------------------" & Date.Now.Ticks.ToString("x")
        serveBoundry = System.Text.Encoding.ASCII.GetBytes(vbCrLf + "--" + boundry + vbCrLf)
        ms.Write(serveBoundry, 0, serveBoundry.Length)

        Dim uploadstestring As String = "Content-Disposition: form-data; name=""action:Read_verificaFileUpload""" + vbCrLf + vbCrLf + "Verifica Foto"
        Dim uploadsbts As Byte() = System.Text.Encoding.UTF8.GetBytes(uploadstestring)
        ms.Write(uploadsbts, 0, uploadsbts.Length)

        ms.Write(serveBoundry, 0, serveBoundry.Length)

        uploadstestring = "Content-Disposition: form-data; name=""upload""; filename=""image.jpg""" + vbCrLf + "Content-Type: image/jpeg" + vbCrLf + vbCrLf
        uploadsbts = System.Text.Encoding.UTF8.GetBytes(uploadstestring)
        ms.Write(uploadsbts, 0, uploadsbts.Length)

        ms.Write(BytesIMG, 0, BytesIMG.Length)

        Dim endBoundry As Byte() = System.Text.Encoding.ASCII.GetBytes(vbCrLf + "--" + boundry + "--" + vbCrLf)
        ms.Write(endBoundry, 0, endBoundry.Length)

        wb.Navigate(ActionURL, "", ms.ToArray, "Content-Type: multipart/form-data; boundary=" + boundry)

        If WBextension.Wait(wb, 30, 500) = False Then
            EnableDisable(True)
            MessageBox.Show("Errore di comunicazione con il portale", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim r As HtmlElement = wb.Document.GetElementById("elenco-1")
        If r Is Nothing Then
            EnableDisable(True)
            MessageBox.Show("Errore di comunicazione con il portale", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        s = r.GetElementsByTagName("P")(0).InnerText
        If s = "La foto risulta essere conforme alle direttive ICAO" Then
            EnableDisable(True)
            MessageBox.Show(s, "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim list As HtmlElementCollection = r.GetElementsByTagName("ul")(0).GetElementsByTagName("li")
        cambiato_con = False
        cambiato_lum = False
        For Each el As HtmlElement In list
            Dim t = el.InnerText
            ' Reads a decimal value after the Nitidezza label; a value of 0.1 or less raises
            ' contrast by one step (5%) while the slider has room.
            Dim val1 = System.Text.RegularExpressions.Regex.Match(t, "Nitidezza.*?:\s(\d+\.\d+)").Groups.Item(1).Value
            If val1 <> "" Then
                Dim nit As Double = Double.Parse(val1, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture)
                If nit <= 0.1 And tbContr.Value < tbContr.Maximum Then
                    tbContr.Value += 1
                    cambiato_con = True
                End If
            End If
            ' Brightness is nudged toward the 0.4 to 0.6 range, within the slider limits: below
            ' 0.4 one step up, above 0.6 one step down. Example: Luminosità 0.35 raises tbLum by
            ' 1, adding 5% brightness on the next pass.
            Dim val2 = System.Text.RegularExpressions.Regex.Match(t, "Luminosit.*?:\s(\d+\.\d+)").Groups.Item(1).Value
            If val2 <> "" Then
                Dim lum As Double = Double.Parse(val2, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture)
                If lum < 0.4 And tbLum.Value < tbLum.Maximum Then
                    tbLum.Value += 1
                    cambiato_lum = True
                End If
                If lum > 0.6 And tbLum.Value > tbLum.Minimum Then
                    tbLum.Value -= 1
                    cambiato_lum = True
                End If
            End If
        Next

        ' When no slider could move, the reported problems are shown and the loop ends, since
        ' resending would give the same result.
        If Not cambiato_lum And Not cambiato_con Then
            msg = ""
            For Each el As HtmlElement In list
                msg = msg & "- " & el.InnerText & vbCrLf
            Next
            EnableDisable(True)
            MessageBox.Show(msg, "ERRORE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The notice names what was changed on this pass.
        MsgW.Text = MsgW.Tag.ToString
        If cambiato_lum Or cambiato_con Then MsgW.Text += vbCrLf & "Modifica "
        If cambiato_lum Then MsgW.Text += "luminosità "
        If cambiato_con Then MsgW.Text += "nitidezza/contrasto"
        MsgW.Refresh()
        Application.DoEvents()


        ' Rebuilds bmpLC from the new slider values and clears the overlay, then redraws the frame
        ' and recuts the crop before the next pass.
        LuminositaContrasto()
        CancellaRettangolo()

        track_MouseUp(Nothing, Nothing)
        GoTo nuova_verifica


    End Sub

    ''' <summary>
    ''' Shows the browser over the whole form; the name WebBrowser is what EnableDisable skips.
    ''' </summary>
    Private Sub Mostrami()
        wb.Name = "WebBrowser"
        Me.Controls.Add(wb)
        wb.Visible = True
        wb.Dock = DockStyle.Fill
        Me.wb.BringToFront()

    End Sub

End Class
