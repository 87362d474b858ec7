Imports FotoFirmaMCTC.My

Public Class PortalTests
    <Fact>
    Sub PortalButtonsAskForMissingCredentials()
        ' A missing username is checked and reported separately from the password.
        MySettings.Default.Username = ""
        MySettings.Default.Password = "segreta"
        Dim main = OpenMain()
        Try
            Dim dialogs = Edit(main, main.FotoP, PictureFile(300, 400),
                               Sub(f)
                                   Dim foto = CType(f, FotoGest)
                                   foto.TestP.PerformClick()
                                   MySettings.Default.Username = "utente"
                                   ' A password of one space is taken as missing, as the second
                                   ' message shows.
                                   MySettings.Default.Password = " "
                                   foto.bAutomatico.PerformClick()
                                   foto.EsciP.PerformClick()
                               End Sub,
                               CloseIt, CloseIt)
            ' The first dialog is the editor, so the messages start at index 1; TestP and
            ' bAutomatico each bring one, in that order.
            Assert.Equal({"Username del portale non configurato", "Password del portale non configurato"},
                         dialogs.Skip(1).Select(AddressOf MessageText))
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
                                   ' With credentials set, the photo check tries to reach the
                                   ' portal, and with no portal there it ends in a communication
                                   ' error.
                                   foto.TestP.PerformClick()
                                   ' Read before leaving the editor: after the error the buttons
                                   ' are enabled again and the wait message is hidden.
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
