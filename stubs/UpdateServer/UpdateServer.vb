' Stand-in for the update server http://www.updates.example/download/. It serves the files of a
' folder for requests to /download/NAME, with 404 for a missing file. check reaches it through
' http_proxy=http://127.0.0.1:PORT, so the requests come in proxy form, for any host.
' Start: dotnet UpdateServer.dll FOLDER PORT
Imports System.Net

Public Module UpdateServer
    Public Function Start(ByVal folder As String, ByVal port As Integer) As HttpListener
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://+:" & port & "/")
        listener.Start()
        Task.Run(Sub() Serve(listener, folder))
        Return listener
    End Function

    Private Sub Serve(ByVal listener As HttpListener, ByVal folder As String)
        Do
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception When Not listener.IsListening
                Return
            End Try
            Dim name As String = IO.Path.GetFileName(context.Request.Url.AbsolutePath)
            Dim file As String = IO.Path.Combine(folder, name)
            If context.Request.Url.AbsolutePath = "/download/" & name AndAlso IO.File.Exists(file) Then
                Dim data As Byte() = IO.File.ReadAllBytes(file)
                context.Response.ContentLength64 = data.Length
                context.Response.OutputStream.Write(data, 0, data.Length)
            Else
                context.Response.StatusCode = 404
            End If
            context.Response.Close()
        Loop
    End Sub

    Sub Main(ByVal args As String())
        Start(args(0), CInt(args(1)))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
