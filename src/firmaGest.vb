' Lets the user cut a region out of the bitmap in Dib, change its brightness and contrast, and
' save it as a small fixed-size signature image, also kept in DibResult. Dib is copied to bmpZR
' and adjusted into bmpLC. A fresh clone of bmpLC is shown in Pbi inside the scrolling panel Pbe,
' and the red outline of Rect is painted onto that clone. Rect holds coordinates of the visible
' part of Pbe, so its image coordinates are Rect minus Pbe.AutoScrollPosition. Mouse handlers
' choose Azione on press and reshape Rect while dragging, and the crop shown in Imgd is rebuilt on
' release; saving scales that crop onto a white canvas.
Imports System.Drawing.Drawing2D

''' <summary>
''' Dib must be set before the form loads, because Load builds every working bitmap from it;
''' DibResult is filled only when saving succeeds, which also sets DialogResult to OK.
''' </summary>
Public Class FirmaGest
    Public Dib As Bitmap
    Public DibResult As Bitmap

    ''' <summary>
    ''' Share of the visible area the first rectangle takes before its 5:1 shape is imposed.
    ''' </summary>
    Const percentuale As Single = 0.9

    Dim bmpZ As Bitmap     'Bitmap zoomato
    Dim ZoomSet As Integer
    Dim bmpZR As Bitmap     'Bitmap zoomato e ruotato
    Dim Rotazione As Integer
    Dim bmpLC As Bitmap  'Bitmap zoomato e ruotato e luminosita contrasto
    ''' <summary>
    ''' Selection in coordinates of the visible part of Pbe; adding the scroll amount gives its
    ''' place on the image.
    ''' </summary>
    Dim Rect As Rectangle
    ''' <summary>
    ''' mW and mH bound the visible area, so moving and resizing keep Rect on screen.
    ''' </summary>
    Dim mW As Integer
    Dim mH As Integer
    ''' <summary>
    ''' Scroll position saved by DisegnaRettangolo and read by the crop in Pbi_MouseUp, so the
    ''' outline must be drawn before cropping.
    ''' </summary>
    Dim oXY As Point
    ''' <summary>
    ''' Dx and Dy are the grab offset from the press point to Rect's corner, so a dragged rectangle
    ''' does not jump to the cursor.
    ''' </summary>
    Dim Dx As Integer
    Dim Dy As Integer
    '0 = non spostare il rettangolo
    '1 = sposto tutto il rettangolo
    '2 = ridimensiono modificando l'angolo destro inferiore
    '3 = ridimensiono modificando l'angolo sinistro superiore
    Dim Azione As Integer
    Dim tolLum As New ToolTip()
    Dim tolCon As New ToolTip()

    Private Sub FirmaGest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        help.Text = "Utilizzare la barra di scorrimento verticale ed orizzontale per centrare " & _
          "l'immagine in modo approssimativo, poi spostare " & _
          "e/o ridimensionare il rettangolo per ritagliare esattamente la porzione di immagine " & _
          "voluta (senza badare alla proporzione), fino al risultato corretto."
        'Luminosità e contrato ToolTip
        tolCon.SetToolTip(tbContr, "Nitidezza/Contrasto")
        tolCon.SetToolTip(btnCont0, "Nitidezza/Contrasto")
        tolLum.SetToolTip(tbLum, "Luminosità")
        tolLum.SetToolTip(btnLum0, "Luminosità")
        ' Builds the working bitmaps, places the first rectangle and fills Imgd with the first
        ' crop.
        Zoomare(100)

    End Sub
    ''' <summary>
    ''' Rebuilds every working bitmap from Dib and resets the selection.
    ''' </summary>
    Private Sub Zoomare(ByVal zoom As Integer)
        'Zoom pari al 100%
        If bmpZ IsNot Nothing Then bmpZ.Dispose()
        If bmpZR IsNot Nothing Then bmpZR.Dispose()
        If bmpLC IsNot Nothing Then bmpLC.Dispose()

        ' LuminositaContrasto has to run before CancellaRettangolo, since the displayed image is
        ' cloned from bmpLC.
        bmpZR = New Bitmap(Dib)
        LuminositaContrasto()

        CancellaRettangolo()
        ' Each limit is the smaller of the image size and the panel's client size.
        mW = Pbi.Width
        mH = Pbi.Height
        If Pbi.Width > Pbe.ClientRectangle.Width Then mW = Pbe.ClientRectangle.Width
        If Pbi.Height > Pbe.ClientRectangle.Height Then mH = Pbe.ClientRectangle.Height
        'se il rettangolo è maggiore allo schermo lo ridimensiono
        Rect.Width = mW * percentuale
        Rect.Height = mH * percentuale
        Dim Proporzione As Single = CSng(Rect.Width / Rect.Height)

        ' Example: with an 800x600 visible area, Rect starts at 720x540, ratio 1.33, so its height
        ' becomes 144; centred, it sits at X 40, Y 228. A ratio of exactly 5 leaves both sides
        ' unchanged.
        If Proporzione > 5.0F Then
            'se è piutttosto allargato lo stringo un pò
            Rect.Width = Rect.Height * 5
        ElseIf Proporzione < 5.0F Then
            'se è piutttosto allungato lo allargo un pò
            Rect.Height = Rect.Width / 5
        End If
        'centro il rettangolo
        Rect.X = (mW - Rect.Width) / 2
        Rect.Y = (mH - Rect.Height) / 2
        Azione = 1
        Dim SP As Point = Pbe.AutoScrollPosition
        ' Fixed scroll offsets apply only to images larger than these sizes; scrolling happens
        ' before the outline is drawn, so oXY picks up the new position.
        If Pbi.Width > 2100 Then SP.X = 244
        If Pbi.Height > 2700 Then SP.Y = 874
        Pbe.AutoScrollPosition = SP
        DisegnaRettangolo()
        ' Azione is 1 here, so the call with empty arguments forces a new crop into Imgd.
        Pbi_MouseUp(Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' Always starts from bmpZR rather than the previous result, so repeated slider moves do not
    ''' stack.
    ''' </summary>
    Private Sub LuminositaContrasto()
        If bmpLC IsNot Nothing Then bmpLC.Dispose()
        If tbLum.Value = 0 And tbContr.Value = 0 Then
            'non faccio lavorare immagemagick per nulla e velocizzo
            bmpLC = CType(bmpZR.Clone, Bitmap)
            Exit Sub
        End If
        Dim magicImage As New ImageMagick.MagickImage(bmpZR)
        ' Each slider step is worth 5 percent: a brightness value of 4 becomes 20 percent.
        magicImage.BrightnessContrast(New ImageMagick.Percentage(tbLum.Value * 5), New ImageMagick.Percentage(tbContr.Value * 5))
        bmpLC = magicImage.ToBitmap
        magicImage.Dispose()
    End Sub
    ''' <summary>
    ''' Paints onto the image itself, not on screen, so CancellaRettangolo must restore a clean copy
    ''' before each redraw.
    ''' </summary>
    Private Sub DisegnaRettangolo()
        oXY = Pbe.AutoScrollPosition

        Dim g As Graphics = Graphics.FromImage(Pbi.Image)
        g.DrawRectangle(Pens.Red, Rect.X - oXY.X, Rect.Y - oXY.Y, Rect.Width, Rect.Height)
        ' Eight diagonal lines fill small triangles at the bottom-right and top-left corners,
        ' marking the 8-pixel grab zones tested on mouse press.
        For i As Integer = 1 To 8
            g.DrawLine(Pens.Red, Rect.X - oXY.X + Rect.Width - 1, _
                                 Rect.Y - oXY.Y + Rect.Height - i, _
                                 Rect.X - oXY.X + Rect.Width - 1 - i, _
                                 Rect.Y - oXY.Y + Rect.Height)
            g.DrawLine(Pens.Red, Rect.X + 1 - oXY.X, Rect.Y + i - oXY.Y, _
                                 Rect.X - oXY.X + 1 + i, Rect.Y - oXY.Y)
        Next
        g.Dispose()
        Pbi.Refresh()
    End Sub
    ''' <summary>
    ''' Erases the outline by replacing the displayed image with a fresh copy of bmpLC and disposing
    ''' the old one.
    ''' </summary>
    Private Sub CancellaRettangolo()
        Dim vecchia As Image = Pbi.Image
        Pbi.Image = CType(bmpLC.Clone, Bitmap)
        If vecchia IsNot Nothing Then vecchia.Dispose()
    End Sub
    ''' <summary>
    ''' Rect stays fixed on screen while scrolling, so the crop must be rebuilt over the newly
    ''' visible part of the image.
    ''' </summary>
    Private Sub Pbe_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Pbe.Scroll
        Azione = 1
        CancellaRettangolo()
        DisegnaRettangolo()
        Pbi_MouseUp(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Crops only when Azione is not zero; a press outside the rectangle leaves it at 0, so
    ''' releasing changes nothing.
    ''' </summary>
    Private Sub Pbi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pbi.MouseUp
        If Azione Then
            ' One pixel is added to each side so the crop includes the outline's right and bottom
            ' edges.
            Dim Ritaglio As New Bitmap(Rect.Width + 1, Rect.Height + 1)
            Dim g As Graphics = Graphics.FromImage(Ritaglio)
            ' The image is shifted by minus the rectangle's image position, so that point lands at
            ' 0,0 of the crop.
            g.DrawImageUnscaledAndClipped(bmpLC, _
                       New Rectangle(-Rect.X + oXY.X, -Rect.Y + oXY.Y, _
                       Ritaglio.Width + Rect.X - oXY.X, Ritaglio.Height + Rect.Y - oXY.Y))
            g.Dispose()

            Dim vecchia As Image = Imgd.Image
            Imgd.Image = Ritaglio
            If vecchia IsNot Nothing Then vecchia.Dispose()
            Imgd.Refresh()
            Azione = 0
        End If
    End Sub
    ''' <summary>
    ''' The hit tests compare the point with Rect plus the scroll amount, that is, with image
    ''' coordinates.
    ''' </summary>
    Private Sub Pbi_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pbi.MouseDown

        Azione = 0
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        Dx = e.X - Rect.X
        Dy = e.Y - Rect.Y
        If e.X >= Rect.X - Pbe.AutoScrollPosition.X And _
           e.X <= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width And _
           e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y And _
           e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height Then
            'Se sono dentro alla griglia allora posso spostare o allargare
            Azione = 1
            ' Corner zones are 8 by 8 pixels; the top-left test runs last, so it wins if both
            ' zones match.
            If e.X >= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width - 8 And _
                e.X <= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width And _
                e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height - 8 And _
                e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height Then
                'Ridimensionamento da angolo destro
                Azione = 2
            End If
            If e.X >= Rect.X - Pbe.AutoScrollPosition.X And _
                e.X <= Rect.X - Pbe.AutoScrollPosition.X + 8 And _
                e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y And _
                e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + 8 Then
                'Ridimensionamento da angolo sinistro
                Azione = 3
            End If
        End If

    End Sub
    Private Sub Pbi_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pbi.MouseMove
        'Qui gestisco lo spostamento o la modifica delle dimensioni
        'del rettangolo e le forme del cursore.
        Dim px, py As Integer
        Dim cur As Cursor
        Dim pr, pb As Integer

        ' Hovering with no button only picks the cursor and clears Azione, using the same zones as
        ' the mouse press.
        If e.Button = Windows.Forms.MouseButtons.None Then
            Azione = 0
            cur = Cursors.Default
            If e.X >= Rect.X - Pbe.AutoScrollPosition.X And _
               e.X <= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width And _
               e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y And _
               e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height Then
                cur = Cursors.SizeAll
                If e.X >= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width - 8 And _
                    e.X <= Rect.X - Pbe.AutoScrollPosition.X + Rect.Width And _
                    e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height - 8 And _
                    e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + Rect.Height Then
                    cur = Cursors.SizeNWSE
                End If
                If e.X >= Rect.X - Pbe.AutoScrollPosition.X And _
                    e.X <= Rect.X - Pbe.AutoScrollPosition.X + 8 And _
                    e.Y >= Rect.Y - Pbe.AutoScrollPosition.Y And _
                    e.Y <= Rect.Y - Pbe.AutoScrollPosition.Y + 8 Then
                    cur = Cursors.SizeNWSE
                End If
            End If
            Pbi.Cursor = cur
            Exit Sub
        End If

        If Azione = 1 Then
            CancellaRettangolo()
            px = e.X - Dx
            py = e.Y - Dy
            If px < 0 Then px = 0
            If py < 0 Then py = 0
            ' Example: mW 800 and width 720 limit px to 0 through 79.
            If px + Rect.Width >= mW Then px = mW - Rect.Width - 1
            If py + Rect.Height >= mH Then py = mH - Rect.Height - 1
            Rect.X = px
            Rect.Y = py
            Call DisegnaRettangolo()
        Else
            If Azione = 2 Then
                CancellaRettangolo()
                ' The new size is the cursor's image position minus the rectangle's image
                ' position.
                Rect.Width = e.X - (Rect.X - Pbe.AutoScrollPosition.X)
                Rect.Height = e.Y - (Rect.Y - Pbe.AutoScrollPosition.Y)
                If Rect.Width < 20 Then Rect.Width = 20
                If Rect.Height < 20 Then Rect.Height = 20
                cur = Cursors.SizeNWSE
                ' The edge limit runs after the 20-pixel minimum, so near the edge the size can
                ' fall below 20.
                If Rect.Width + Rect.X >= mW Then Rect.Width = mW - Rect.X - 1
                If Rect.Height + Rect.Y >= mH Then Rect.Height = mH - Rect.Y - 1
                Pbi.Cursor = cur

                Call DisegnaRettangolo()
            Else
                If Azione = 3 Then
                    CancellaRettangolo()
                    ' The right and bottom edges stay fixed while the top-left corner follows the
                    ' cursor. Example: right edge 100 and cursor at 90 give width 10, raised to
                    ' 20, so X becomes 80.
                    pr = Rect.X + Rect.Width
                    pb = Rect.Y + Rect.Height
                    Rect.X = e.X + Pbe.AutoScrollPosition.X
                    Rect.Y = e.Y + Pbe.AutoScrollPosition.Y
                    If Rect.X < 0 Then Rect.X = 0
                    If Rect.Y < 0 Then Rect.Y = 0
                    Rect.Width = pr - Rect.X
                    Rect.Height = pb - Rect.Y
                    If Rect.Width < 20 Then Rect.Width = 20
                    If Rect.Height < 20 Then Rect.Height = 20
                    cur = Cursors.SizeNWSE
                    ' When the 20-pixel minimum would push the left edge below 0, the width
                    ' shrinks to the right edge's position and X becomes 0.
                    If pr - Rect.Width < 0 Then
                        Rect.Width = pr
                    End If
                    If pb - Rect.Height < 0 Then
                        Rect.Height = pb
                    End If
                    Rect.X = pr - Rect.Width
                    Rect.Y = pb - Rect.Height
                    Pbi.Cursor = cur
                    Call DisegnaRettangolo()
                Else
                    ' A button was pressed outside the rectangle, so dragging does nothing.
                    Azione = 0
                End If
            End If
        End If
    End Sub

    Private Sub SalvaP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalvaP.Click

        ' Both branches fit the crop into a box while keeping its aspect ratio, enlarging small
        ' crops as well as shrinking large ones.
        If My.Settings.firmaDPI = "600" Then
            'Il contenitore ha le dimensioni di 1,18 x 0.24 pollici quindi 600 per 142 punti

            Dim hd As Double
            Dim ld As Double
            Dim lte As Integer
            Dim hte As Integer
            ' The larger ratio decides which side fills the box. Example: a 720x144 crop gives
            ' 1.043 against 1.020, so the height is 138 and the width is 690; the caps absorb
            ' rounding.
            hd = Rect.Height / 138
            ld = Rect.Width / 706
            lte = 706
            hte = 138
            If hd > ld Then
                lte = CInt(Rect.Width / hd)
                If lte > 706 Then lte = 706
            Else
                hte = CInt(Rect.Height / ld)
                If hte > 138 Then hte = 138
            End If
            Dim bmp As New Bitmap(lte, hte)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic ' High-Quality
                ' Bicubic scaling of the crop in Imgd, which is one pixel larger than Rect on each
                ' side.
                g.DrawImage(Imgd.Image, 0, 0, lte, hte)
            End Using
            DibResult = New Bitmap(710, 142)
            DibResult.SetResolution(600, 600)
            Using g As Graphics = Graphics.FromImage(DibResult)
                g.FillRectangle(Brushes.White, 0, 0, 710, 142)
                ' Left-aligned 2 pixels in and centred vertically: a height of 138 on 142 gives a
                ' top offset of 2.
                g.DrawImage(bmp, 2, CInt((142 - hte) / 2), lte, hte)
            End Using
        Else
            'Il contenitore ha le dimensioni di 1,175 x 0.23 pollici quindi 235 per 46 punti

            Dim hd As Double
            Dim ld As Double
            Dim lte As Integer
            Dim hte As Integer
            hd = Rect.Height / 45
            ld = Rect.Width / 234
            lte = 234
            hte = 45
            If hd > ld Then
                lte = CInt(Rect.Width / hd)
                If lte > 234 Then lte = 234
            Else
                hte = CInt(Rect.Height / ld)
                If hte > 45 Then hte = 45
            End If
            Dim bmp As New Bitmap(lte, hte)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic ' High-Quality
                g.DrawImage(Imgd.Image, 0, 0, lte, hte)
            End Using
            DibResult = New Bitmap(236, 47)
            DibResult.SetResolution(200, 200)
            Using g As Graphics = Graphics.FromImage(DibResult)
                g.FillRectangle(Brushes.White, 0, 0, 236, 47)
                g.DrawImage(bmp, 2, CInt((47 - hte) / 2), lte, hte)
            End Using
        End If
        SaveDlg.InitialDirectory = My.Settings.InitDirFirma
        ' The name is cleared so an empty name after the dialog means it was cancelled.
        SaveDlg.FileName = ""
        SaveDlg.AddExtension = True
        SaveDlg.DefaultExt = ".jpg"
        SaveDlg.Filter = "File immagine JPG|*.jpg|File immagine BMP|*.bmp|File immagine GIF|*.gif|Tutti i file|*.*"
        SaveDlg.CheckPathExists = True
        SaveDlg.OverwritePrompt = True
        SaveDlg.ShowDialog(Me)
        If SaveDlg.FileName = "" Then Exit Sub
        My.Settings.InitDirFirma = System.IO.Path.GetDirectoryName(SaveDlg.FileName)
        ' The file is encoded as JPEG in every case, and the folder is remembered for the next
        ' save.
        DibResult.Save(SaveDlg.FileName, Imaging.ImageFormat.Jpeg)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets the form paint before the library call, then hides MsgW when that call finishes.
    ''' </summary>
    Private Sub FirmaGest_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'Che sbornamagia
        Me.Refresh()
        Application.DoEvents()
        ' The adjusted image is thrown away at once, so the only effect is that the library runs
        ' once while MsgW is visible.
        Dim magicImage As New ImageMagick.MagickImage(bmpZR)
        magicImage.BrightnessContrast(New ImageMagick.Percentage(5), New ImageMagick.Percentage(5))
        magicImage.Dispose()
        MsgW.Visible = False
    End Sub

    ''' <summary>
    ''' The preview is already up to date here, so only the outline and the crop are redrawn.
    ''' </summary>
    Private Sub track_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbLum.MouseUp, tbContr.MouseUp
        Azione = 1
        DisegnaRettangolo()
        Pbi_MouseUp(Nothing, Nothing)
    End Sub

    Private Sub tbLum_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLum.Scroll
        ' Only the preview is rebuilt while dragging; outline and crop are redrawn in
        ' track_MouseUp, at once when a key or the wheel moves the slider.
        LuminositaContrasto()
        CancellaRettangolo()
        If Control.MouseButtons = Windows.Forms.MouseButtons.None Then track_MouseUp(Nothing, Nothing)
    End Sub

    Private Sub tbContr_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbContr.Scroll
        ' Works like the brightness handler; Control.MouseButtons reads the global button state.
        LuminositaContrasto()
        CancellaRettangolo()
        If Control.MouseButtons = Windows.Forms.MouseButtons.None Then track_MouseUp(Nothing, Nothing)
    End Sub

    Private Sub btnLum0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLum0.Click
        ' Setting Value in code does not raise Scroll, so the preview, outline and crop are
        ' rebuilt directly.
        tbLum.Value = 0
        LuminositaContrasto()
        CancellaRettangolo()
        track_MouseUp(Nothing, Nothing)
    End Sub

    Private Sub btnCont0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCont0.Click
        tbContr.Value = 0
        LuminositaContrasto()
        CancellaRettangolo()
        track_MouseUp(Nothing, Nothing)
    End Sub
End Class
