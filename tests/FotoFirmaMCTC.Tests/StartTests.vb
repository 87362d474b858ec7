Imports FotoFirmaMCTC.My

Public Class StartTests
    <Fact>
    Sub MainFormShowsVersionAndDemoWithoutKey()
        MySettings.Default.Key = 0
        Dim main = MyProject.Forms.FotoFirma
        main.Show()
        Assert.True(PumpUntil(Function() main.Text.EndsWith("(demo)")))
        Assert.Equal("Foto e Firma per MCTC versione 1.0 (demo)", main.Text)
        Assert.True(Demo)
        main.Dispose()
    End Sub
End Class
