''' <summary>
''' Helpers for the WebBrowser that talks to the portal.
''' </summary>
Module WBextension

    ''' <summary>
    ''' Makes the WebBrowser render as Internet Explorer 11 for this program (the browser
    ''' emulation setting for the program's executable).
    ''' </summary>
    Public Sub InitIE11(wb As WebBrowser)
        Dim exe As String = IO.Path.GetFileName(Process.GetCurrentProcess().MainModule.FileName)
        Using key = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION")
            key.SetValue(exe, 11001, Microsoft.Win32.RegistryValueKind.DWord)
        End Using
    End Sub

    ''' <summary>
    ''' Pumps messages while the page loads, looking every ms milliseconds. True when loading has
    ''' finished, False when n seconds have passed.
    ''' </summary>
    Public Function Wait(wb As WebBrowser, n As Integer, ms As Integer) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(n)
        Do
            Application.DoEvents()
            If wb.ReadyState = WebBrowserReadyState.Complete AndAlso Not wb.IsBusy Then Return True
            If Date.Now >= limit Then Return False
            Threading.Thread.Sleep(ms)
        Loop
    End Function

    ''' <summary>
    ''' The first element below parent with that tag whose attribute has that value, else Nothing.
    ''' </summary>
    Public Function SelectElement(parent As HtmlElement, tag As String, attribute As String, value As String) As HtmlElement
        ' The class attribute is read as className by the browser.
        Dim name As String = If(attribute.ToLower() = "class", "className", attribute)
        For Each el As HtmlElement In parent.GetElementsByTagName(tag)
            If el.GetAttribute(name) = value Then Return el
        Next
        Return Nothing
    End Function

End Module
