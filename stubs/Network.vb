' Stand-in for one member of Visual Basic's runtime, compiled into check (src/check.vbproj).
' On Mono's runtime, My.Computer.Network.DownloadFile with showUI True throws in the constructor of
' its progress dialog, so this overload hands on to the runtime's own DownloadFile with showUI False.
Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly downloadNetwork As New NetworkWithoutDialog

        Public Shadows ReadOnly Property Network() As NetworkWithoutDialog
            Get
                Return downloadNetwork
            End Get
        End Property
    End Class

    Friend Class NetworkWithoutDialog
        Inherits Microsoft.VisualBasic.Devices.Network

        Public Overloads Sub DownloadFile(ByVal address As String, ByVal destinationFileName As String, ByVal userName As String, ByVal password As String, ByVal showUI As Boolean, ByVal connectionTimeout As Integer, ByVal overwrite As Boolean)
            MyBase.DownloadFile(address, destinationFileName, userName, password, False, connectionTimeout, overwrite)
        End Sub
    End Class
End Namespace
