Imports FotoFirmaMCTC.My

Public Class ConfigTests
    <Fact>
    Sub ConfigurationSavesWhatIsEnteredAndRechecksTheKey()
        ' Key 0 leaves the program in demo mode, and firmaDPI 600 must show up in the dialog as
        ' the 600 option checked.
        MySettings.Default.Key = 0
        MySettings.Default.firmaDPI = "600"
        Dim main = OpenMain()
        Try
            Dim letterRefused As Boolean
            WithDialogs(Sub() main.CfgP.PerformClick(),
                        Sub(f)
                            Dim cfg = CType(f, FormCFG)
                            Assert.Equal(Serial, cfg.SerialT.Text)
                            Assert.Equal("", cfg.KeyT.Text)
                            Assert.True(cfg.firmaDPI600.Checked)
                            cfg.ScannerP.PerformClick()
                            Dim letter As New KeyPressEventArgs("a"c)
                            ' A letter typed in the key field is refused, which shows as Handled
                            ' set on the event arguments.
                            Raise(cfg.KeyT, "OnKeyPress", letter)
                            letterRefused = letter.Handled
                            cfg.KeyT.Text = "12345"
                            ' The spaces are there for the checks below: tablet and username are
                            ' stored trimmed, while the password is stored exactly as typed.
                            cfg.TabletT.Text = " T9 "
                            cfg.UsernameT.Text = " utente "
                            cfg.Passwordt.Text = " segreta "
                            cfg.firmaDPI200.Checked = True
                            cfg.OkP.PerformClick()
                        End Sub)
            Assert.True(letterRefused)
            Assert.Equal(12345, MySettings.Default.Key)
            Assert.Equal("T9", MySettings.Default.Tablet)
            Assert.Equal("utente", MySettings.Default.Username)
            Assert.Equal(" segreta ", MySettings.Default.Password)
            Assert.Equal("200", MySettings.Default.firmaDPI)
            ' 12345 does not match this PC's id, so after saving the key is checked again and the
            ' program stays in demo mode, with " (demo)" added to the title only once.
            Assert.True(Demo)
            Assert.EndsWith(" (demo)", main.Text)
            Assert.False(main.Text.EndsWith(" (demo) (demo)"))
        Finally
            main.Dispose()
        End Try
    End Sub
End Class
