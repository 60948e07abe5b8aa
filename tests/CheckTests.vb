Imports System.IO
Imports System.Net
Imports Xunit

' Runs the built check.exe as users do: copied with the installed Portscanner stand-in into a
' temporary folder, `mono check.exe` there under the DISPLAY that xvfb-run gives, with http_proxy
' at the update-server stand-in, which serves the newer stand-in from another folder.
Public Class CheckTests
    Implements IDisposable

    Private Shared ReadOnly Built As String = AppContext.BaseDirectory
    Private ReadOnly app As String = Directory.CreateTempSubdirectory("check").FullName
    Private ReadOnly served As String = Directory.CreateTempSubdirectory("served").FullName
    Private server As HttpListener

    Public Sub New()
        For Each builtFile As String In Directory.GetFiles(Path.Combine(Built, "app"))
            File.Copy(builtFile, Path.Combine(app, Path.GetFileName(builtFile)))
        Next
        File.Copy(Path.Combine(Built, "served", "Portscanner.exe"), Path.Combine(served, "Portscanner.exe"))
    End Sub

    ' servedVersion Nothing: no server listens on the port that http_proxy names.
    Private Sub RunCheck(ByVal servedVersion As String)
        Dim free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        If servedVersion IsNot Nothing Then
            File.WriteAllText(Path.Combine(served, "Current_portscanner.txt"), servedVersion)
            server = UpdateServer.Start(served, port)
        End If
        Dim start As New ProcessStartInfo("mono", "check.exe") With {.WorkingDirectory = app}
        start.Environment("MONO_IOMAP") = "all"
        start.Environment("http_proxy") = "http://127.0.0.1:" & port
        Using check As Process = Process.Start(start)
            For waited As Integer = 1 To 120
                If check.WaitForExit(500) Then Return
                ' A user closes each message box (titled "check") with Return.
                Process.Start("xdotool", "search --name ^check$ windowfocus key Return").WaitForExit()
            Next
            check.Kill()
            Assert.Fail("check did not end")
        End Using
    End Sub

    ' What the Portscanner stand-in logged, once it had time to run after check ended.
    Private Function PortscannerLog() As String
        Dim log As String = Path.Combine(app, "Portscanner.log")
        For tries As Integer = 1 To 20
            If File.Exists(log) AndAlso New FileInfo(log).Length > 0 Then Return File.ReadAllText(log).Trim()
            Threading.Thread.Sleep(250)
        Next
        Return ""
    End Function

    Private Function FolderContents() As String()
        Return Directory.GetFiles(app).Select(Function(f) f & Convert.ToBase64String(File.ReadAllBytes(f))).ToArray()
    End Function

    Private Function Beside(ByVal name As String) As String
        Return Path.Combine(app, name)
    End Function

    <Fact>
    Public Sub WithoutPortscannerCheckEndsAndFetchesNothing()
        File.Delete(Beside("Portscanner.exe"))
        RunCheck("1.0.0.10")
        Assert.False(File.Exists(Beside("Portscanner.exe")))
        Assert.Equal("", PortscannerLog())
    End Sub

    <Fact>
    Public Sub SameVersionStartsTheInstalledPortscanner()
        RunCheck("1.0.0.1" & vbLf)
        Assert.Equal("Portscanner 1.0.0.1 ran", PortscannerLog())
        Assert.False(File.Exists(Beside("Portscanner.upd")))
        Assert.False(File.Exists(Beside("Portscanner.bak")))
    End Sub

    <Fact>
    Public Sub NewVersionIsDownloadedBackedUpAndStarted()
        Dim installed As Byte() = File.ReadAllBytes(Beside("Portscanner.exe"))
        File.WriteAllText(Beside("Portscanner.bak"), "an older backup")
        ' 1.0.0.10 begins with the installed 1.0.0.1 and is still a new version.
        RunCheck("1.0.0.10")
        Assert.Equal("Portscanner 1.0.0.10 ran", PortscannerLog())
        Assert.Equal(File.ReadAllBytes(Path.Combine(served, "Portscanner.exe")), File.ReadAllBytes(Beside("Portscanner.exe")))
        Assert.Equal(installed, File.ReadAllBytes(Beside("Portscanner.bak")))
        Assert.False(File.Exists(Beside("Portscanner.upd")))
    End Sub

    <Fact>
    Public Sub UnreachableServerStartsNothingAndLeavesTheFolder()
        Dim before As String() = FolderContents()
        RunCheck(Nothing)
        Assert.Equal("", PortscannerLog())
        Assert.Equal(before, FolderContents())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server?.Stop()
        Directory.Delete(app, True)
        Directory.Delete(served, True)
    End Sub
End Class
