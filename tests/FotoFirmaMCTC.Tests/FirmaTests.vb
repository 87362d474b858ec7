Imports FotoFirmaMCTC.My

Public Class FirmaTests
    <Fact>
    Sub SignatureEditorAdjustsBrightnessAndContrast()
        Dim main = OpenMain()
        Try
            Edit(main, main.FirmaP, PictureFile(500, 200),
                 Sub(f)
                     Dim firma = CType(f, FirmaGest)
                     Dim before = Mean(firma.Imgd.Image)
                     ' Six steps down on the brightness bar must lower the mean of the preview by
                     ' more than 0.05.
                     Slide(firma.tbLum, -6)
                     Dim darker = Mean(firma.Imgd.Image)
                     Assert.True(darker < before - 0.05, $"{before} -> {darker}")
                     Slide(firma.tbContr, 8)
                     Dim adjusted = Mean(firma.Imgd.Image)
                     Assert.NotEqual(darker, adjusted)
                     ' The Right arrow key on the brightness bar must also change the preview,
                     ' just as sliding does.
                     Raise(firma.tbLum, "OnKeyDown", New KeyEventArgs(Keys.Right))
                     Assert.NotEqual(adjusted, Mean(firma.Imgd.Image))
                     Dim shown = firma.Pbi.Image
                     Drag(firma.Pbi)
                     ' After the drag the earlier image of Pbi has been disposed, so reading its
                     ' Width throws ArgumentException.
                     Assert.Throws(Of ArgumentException)(Function() shown.Width)
                     firma.EsciP.PerformClick()
                 End Sub)
            ' Leaving with EsciP puts nothing in FirmaI.
            Assert.Null(main.FirmaI.Image)
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The saved size follows the configured dpi: 200 gives 236x47, about a third of the 710x142
    ''' that 600 gives, as 200 is a third of 600.
    ''' </summary>
    <Theory>
    <InlineData("600", 710, 142)>
    <InlineData("200", 236, 47)>
    Sub SignatureIsSavedAtTheConfiguredDpi(dpi As String, width As Integer, height As Integer)
        MySettings.Default.firmaDPI = dpi
        Dim target = IO.Path.ChangeExtension(PictureFile(1, 1), ".jpg")
        Dim main = OpenMain()
        Try
            Edit(main, main.FirmaP, PictureFile(900, 300),
                 Sub(f) CType(f, FirmaGest).SalvaP.PerformClick(),
                 ChooseFile(MyProject.Forms.FirmaGest.SaveDlg, target))
            Using saved = Image.FromFile(target)
                Assert.Equal(Imaging.ImageFormat.Jpeg.Guid, saved.RawFormat.Guid)
                Assert.Equal(New Size(width, height), saved.Size)
            End Using
            Assert.Equal(New Size(width, height), main.FirmaI.Image.Size)
            ' The saved signature also carries the dpi as its horizontal resolution.
            Assert.Equal(CSng(dpi), main.FirmaI.Image.HorizontalResolution)
        Finally
            main.Dispose()
        End Try
    End Sub
End Class
