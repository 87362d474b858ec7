Imports FotoFirmaMCTC.My

''' <summary>
''' Runs the tablet server stand-in on this machine, serving the signatures of a new folder.
''' </summary>
Public Class TabletServerFixture
    Implements IDisposable

    ''' <summary>
    ''' The signature folder is the one that PictureFile writes into, so each test can drop pictures
    ''' there for the server.
    ''' </summary>
    Public ReadOnly Folder As String = IO.Path.GetDirectoryName(PictureFile(1, 1))
    Private ReadOnly server As Process

    Public Sub New()
        ' Port 0 lets the system pick a free port, which is released again so that the server can
        ' listen on it.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        server = Process.Start(New ProcessStartInfo("mono", $"TabletServer.exe {port} ""{Folder}""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The server prints its first line once it is listening, so waiting for that line keeps
        ' the tests from calling it too early.
        server.StandardOutput.ReadLine()
        ' The program's TabletServer setting now points at this server.
        MySettings.Default.TabletServer = $"http://127.0.0.1:{port}/firme/"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
    End Sub
End Class

Public Class TabletTests
    Implements IClassFixture(Of TabletServerFixture)

    Private ReadOnly server As TabletServerFixture

    Public Sub New(server As TabletServerFixture)
        Me.server = server
    End Sub

    Private Function Signature(code As String, width As Integer, height As Integer) As String
        ' The copy is named <code>.png; the server matches a code with any extension.
        IO.File.Copy(PictureFile(width, height), IO.Path.Combine(server.Folder, code & ".png"))
        Return code
    End Function

    <Fact>
    Sub TabletShowsTheSignatureOrSaysWhatIsWrong()
        Dim main = OpenMain()
        Try
            MySettings.Default.Tablet = ""
            ' An empty tablet code brings a message and then the configuration form; each is
            ' closed with CloseIt.
            Dim dialogs = WithDialogs(Sub() main.ScannerP3.PerformClick(), CloseIt, CloseIt)
            Assert.StartsWith("Tablet non attivato.", MessageText(dialogs(0)))
            Assert.IsType(Of FormCFG)(dialogs(1))

            ' A code with no file answers 404, which the program reports as a connection error.
            MySettings.Default.Tablet = "sconosciuto"
            dialogs = WithDialogs(Sub() main.ScannerP3.PerformClick(), CloseIt)
            Assert.StartsWith("Errore connessione al server", MessageText(dialogs(0)))
            Assert.Null(main.Img.Image)

            MySettings.Default.Tablet = "T0"
            ' T0.txt has the right name but is not a picture, so the format error appears and
            ' ScannerP3 is enabled again with the wait message hidden.
            IO.File.WriteAllText(IO.Path.Combine(server.Folder, "T0.txt"), "non è un'immagine")
            dialogs = WithDialogs(Sub() main.ScannerP3.PerformClick(), CloseIt)
            Assert.Equal("Formato immagine non riconosciuto", MessageText(dialogs(0)))
            Assert.True(main.ScannerP3.Enabled AndAlso Not main.msgW.Visible)

            MySettings.Default.Tablet = Signature("T1", 400, 100)
            dialogs = WithDialogs(Sub() main.ScannerP3.PerformClick())
            Assert.Empty(dialogs)
            Assert.Equal(New Size(400, 100), main.Img.Image.Size)
            Assert.True(main.FotoP.Enabled AndAlso main.FirmaP.Enabled)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Sub WideSignatureArrivesThousandWide()
        MySettings.Default.Tablet = Signature("T2", 2400, 1000)
        Dim main = OpenMain()
        Try
            WithDialogs(Sub() main.ScannerP3.PerformClick())
            ' A wide signature comes in 1000 wide with its proportions kept: 2400x1000 gives a
            ' height of 1000 * 1000 / 2400 = 416.7, that is 417.
            Assert.Equal(New Size(1000, 417), main.Img.Image.Size)
        Finally
            main.Dispose()
        End Try
    End Sub
End Class
