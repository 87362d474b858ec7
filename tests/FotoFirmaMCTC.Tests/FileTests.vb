''' <summary>
''' Loads a picture through the main form's ScannerP1 button and its open-file dialog: a readable
''' 300x400 file appears in Img at its own size after a single dialog and enables FotoP and FirmaP,
''' while a text file named .jpg brings a second dialog with the format error and leaves Img empty
''' and FotoP disabled.
''' </summary>
Public Class FileTests
    <Fact>
    Sub PictureFromFileIsShownAndEnablesFotoAndFirma()
        Dim file = PictureFile(300, 400)
        Dim main = OpenMain()
        Try
            Dim dialogs = WithDialogs(Sub() main.ScannerP1.PerformClick(), ChooseFile(main.OpenDlg, file))
            Assert.Single(dialogs)
            Assert.Equal(New Size(300, 400), main.Img.Image.Size)
            Assert.True(main.FotoP.Enabled AndAlso main.FirmaP.Enabled)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Sub UnreadableFileIsRefused()
        Dim file = IO.Path.ChangeExtension(PictureFile(1, 1), ".jpg")
        IO.File.WriteAllText(file, "not a picture")
        Dim main = OpenMain()
        Try
            Dim dialogs = WithDialogs(Sub() main.ScannerP1.PerformClick(), ChooseFile(main.OpenDlg, file), CloseIt)
            Assert.Equal("Formato immagine non riconosciuto", MessageText(dialogs(1)))
            Assert.Null(main.Img.Image)
            Assert.False(main.FotoP.Enabled)
        Finally
            main.Dispose()
        End Try
    End Sub
End Class
