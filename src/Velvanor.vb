Imports System.Reflection
Imports System.Security.Cryptography

''' <summary>
''' The program's own folder, version and PC id, in the form the forms call them.
''' </summary>
Public NotInheritable Class Velvanor
    Public Const vbCrLf As String = ControlChars.CrLf

    Public NotInheritable Class App
        ''' <summary>
        ''' The program's folder, ending in a separator so that file names can be appended.
        ''' </summary>
        Public Shared Function Path() As String
            Return IO.Path.GetDirectoryName(GetType(App).Assembly.Location) & IO.Path.DirectorySeparatorChar
        End Function

        Public Shared Function Major() As Integer
            Return GetType(App).Assembly.GetName().Version.Major
        End Function

        Public Shared Function Minor() As Integer
            Return GetType(App).Assembly.GetName().Version.Minor
        End Function

        Public Shared Function Revision() As Integer
            Return GetType(App).Assembly.GetName().Version.Revision
        End Function

        ''' <summary>
        ''' A stable id of this PC: eight upper-case hex digits computed from the machine's name.
        ''' </summary>
        Public Shared Function GetPcID() As String
            Using md5 As MD5 = MD5.Create()
                Dim hash As Byte() = md5.ComputeHash(Text.Encoding.UTF8.GetBytes(Environment.MachineName.ToUpperInvariant()))
                Return BitConverter.ToString(hash, 0, 4).Replace("-", "")
            End Using
        End Function
    End Class
End Class
