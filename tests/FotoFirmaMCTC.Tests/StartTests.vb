Imports FotoFirmaMCTC.My

Public Class StartTests
    <Fact>
    Sub MainFormShowsVersionAndDemoWithoutKey()
        ' Key 0 gives demo mode, so the title shows version 1.0 followed by " (demo)".
        MySettings.Default.Key = 0
        Dim main = OpenMain()
        Try
            Assert.Equal("Foto e Firma per MCTC versione 1.0 (demo)", main.Text)
            Assert.True(Demo)
        Finally
            main.Dispose()
        End Try
    End Sub
End Class

Public Class ExitTests
    <Fact>
    Sub EsciClosesTheMainForm()
        Dim main = OpenMain()
        main.EsciP.PerformClick()
        ' EsciP disposes the main form itself, so this test needs no Finally block.
        Assert.True(main.IsDisposed)
    End Sub
End Class
