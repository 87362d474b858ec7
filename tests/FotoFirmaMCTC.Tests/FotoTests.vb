Imports FotoFirmaMCTC.My

Public Class FotoTests
    <Fact>
    Sub PhotoEditorRotatesAndAdjustsBrightnessAndContrast()
        Dim main = OpenMain()
        Try
            Edit(main, main.FotoP, PictureFile(300, 400),
                 Sub(f)
                     Dim foto = CType(f, FotoGest)
                     ' A quarter turn swaps the sides: 300x400 becomes 400x300.
                     Raise(foto.btnRuota90, "OnClick", EventArgs.Empty)
                     Assert.Equal(New Size(400, 300), foto.Pbi.Image.Size)
                     Raise(foto.btnRuotaDx, "OnClick", EventArgs.Empty)
                     ' btnRuotaDx must leave the image larger than 400x300 in both directions.
                     Assert.True(foto.Pbi.Image.Width > 400 AndAlso foto.Pbi.Image.Height > 300)

                     Dim before = Mean(foto.Imgd.Image)
                     Slide(foto.tbLum, 6)
                     Dim brighter = Mean(foto.Imgd.Image)
                     ' Six steps up on the brightness bar must raise the mean of the preview by
                     ' more than 0.05.
                     Assert.True(brighter > before + 0.05, $"{before} -> {brighter}")
                     Slide(foto.tbContr, -8)
                     Dim adjusted = Mean(foto.Imgd.Image)
                     Assert.NotEqual(brighter, adjusted)
                     Raise(foto.tbLum, "OnKeyDown", New KeyEventArgs(Keys.Right))
                     Assert.NotEqual(adjusted, Mean(foto.Imgd.Image))
                     Dim shown = foto.Pbi.Image
                     Drag(foto.Pbi)
                     Assert.Throws(Of ArgumentException)(Function() shown.Width)
                     foto.EsciP.PerformClick()
                 End Sub)
            Assert.Null(main.FotoI.Image)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Sub PhotoIsSavedAsSmallJpegWithDemoLines()
        ' Key 0 keeps the program in demo mode, so saving first shows the demo warning and then
        ' marks the saved photo.
        MySettings.Default.Key = 0
        Dim target = IO.Path.ChangeExtension(PictureFile(1, 1), ".jpg")
        Dim main = OpenMain()
        Try
            Dim dialogs = Edit(main, main.FotoP, PictureFile(600, 800),
                               Sub(f) CType(f, FotoGest).SalvaP.PerformClick(),
                               CloseIt, ChooseFile(MyProject.Forms.FotoGest.SaveDlg, target))
            Assert.StartsWith("ATTENZIONE: il programma è in versione dimostrativa.", MessageText(dialogs(1)))
            ' The photo is saved as a JPEG under 35000 bytes at 265x320, whatever the 600x800
            ' source.
            Assert.True(New IO.FileInfo(target).Length < 35000)
            Using saved = Image.FromFile(target)
                Assert.Equal(Imaging.ImageFormat.Jpeg.Guid, saved.RawFormat.Guid)
                Assert.Equal(New Size(265, 320), saved.Size)
                ' The centre pixel, at 132,160 of 265x320, must be strongly red, which the demo
                ' marking gives.
                Dim centre = New Bitmap(saved).GetPixel(132, 160)
                Assert.True(centre.R > 200 AndAlso centre.G < 60 AndAlso centre.B < 60, centre.ToString())
            End Using
            Assert.True(main.FotoI.Visible)
            Assert.Equal(New Size(265, 320), main.FotoI.Image.Size)
        Finally
            main.Dispose()
        End Try
    End Sub
End Class
