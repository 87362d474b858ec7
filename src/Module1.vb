Module Module1
    ' Set by the licence check in FotoFirma_Shown: True while the key does not match the PC id.
    Public Demo As Boolean = True
    ' The PC id shown in the configuration, read by the licence check.
    Public Serial As String = ""
End Module
