Imports FotoFirmaMCTC.My

Public Class PortalTests
    <Fact>
    Sub PortalButtonsAskForMissingCredentials()
        MySettings.Default.Username = ""
        MySettings.Default.Password = "segreta"
        Dim main = OpenMain()
        Try
            Dim messages As New List(Of String)
            Edit(main, main.FotoP, PictureFile(300, 400),
                 Sub(f)
                     Dim foto = CType(f, FotoGest)
                     messages.Add(MessageText(WithDialogs(Sub() foto.TestP.PerformClick(), CloseIt).Single()))
                     MySettings.Default.Username = "utente"
                     MySettings.Default.Password = " "
                     messages.Add(MessageText(WithDialogs(Sub() foto.bAutomatico.PerformClick(), CloseIt).Single()))
                     foto.EsciP.PerformClick()
                 End Sub)
            Assert.Equal({"Username del portale non configurato", "Password del portale non configurato"}, messages)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Sub PhotoCheckEndsInCommunicationErrorWithoutThePortal()
        MySettings.Default.Username = "utente"
        MySettings.Default.Password = "segreta"
        Dim main = OpenMain()
        Try
            Dim enabledAfter As Boolean
            Dim dialogs = Edit(main, main.FotoP, PictureFile(300, 400),
                               Sub(f)
                                   Dim foto = CType(f, FotoGest)
                                   foto.TestP.PerformClick()
                                   enabledAfter = foto.SalvaP.Enabled AndAlso foto.TestP.Enabled AndAlso Not foto.MsgW.Visible
                                   foto.EsciP.PerformClick()
                               End Sub,
                               CloseIt)
            Assert.Equal("Errore di comunicazione con il portale", MessageText(dialogs(1)))
            Assert.True(enabledAfter)
        Finally
            main.Dispose()
        End Try
    End Sub
End Class
