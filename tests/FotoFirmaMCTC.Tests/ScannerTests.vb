''' <summary>
''' Acquires from the scanner with the main form's ScannerP0 button, with the picture chosen by the
''' FOTOFIRMA_SCANNER environment variable. With no picture a single "Immagine non acquisita"
''' message appears and Img stays empty; with a 120x90 picture no dialog appears, Img shows it at
''' that size, FILE.BMP is written to the program folder and FotoP and FirmaP are enabled.
''' </summary>
Public Class ScannerTests
    <Fact>
    Sub ScannerShowsTheDocumentOrSaysItWasNotAcquired()
        Dim main = OpenMain()
        Try
            Environment.SetEnvironmentVariable("FOTOFIRMA_SCANNER", Nothing)
            Dim dialogs = WithDialogs(Sub() main.ScannerP0.PerformClick(), CloseIt)
            Assert.Equal("Immagine non acquisita", MessageText(dialogs(0)))
            Assert.Null(main.Img.Image)
            Assert.False(main.FotoP.Enabled)

            Environment.SetEnvironmentVariable("FOTOFIRMA_SCANNER", PictureFile(120, 90))
            dialogs = WithDialogs(Sub() main.ScannerP0.PerformClick())
            Assert.Empty(dialogs)
            Assert.Equal(New Size(120, 90), main.Img.Image.Size)
            Assert.True(IO.File.Exists(FotoFirmaMCTC.Velvanor.App.Path & "FILE.BMP"))
            Assert.True(main.FotoP.Enabled AndAlso main.FirmaP.Enabled)
        Finally
            Environment.SetEnvironmentVariable("FOTOFIRMA_SCANNER", Nothing)
            main.Dispose()
        End Try
    End Sub
End Class
