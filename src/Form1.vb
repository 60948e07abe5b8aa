''' <summary>
''' Updates Portscanner.exe in this program's folder: on load it reads that file's version, fetches
''' the current version text from a server and compares the two strings. If they match, it starts
''' the existing executable. If they differ, it downloads the new build to a .upd file, renames the
''' old executable to .bak, moves the download into its place and starts it. Every path through the
''' load handler, including a missing executable or any caught error, ends by closing the form.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Set by GetVersion from the local file and compared to new_version by exact string equality.
    ''' </summary>
    Dim old_version As String
    Dim new_version As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tCurrent As String = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Portscanner.exe"

        If System.IO.File.Exists(tCurrent) = True Then
            GetVersion(tCurrent)
            Label3.Text = old_version

        Else
            Label3.Text = "Portscanner.exe not found!"
            MsgBox("Portscanner.exe not found!")
            Me.Close()
            Exit Sub
        End If

        Try


            Dim hwrequest2 As System.Net.HttpWebRequest
            Dim hwresponse As System.Net.HttpWebResponse
            Dim mysr2 As IO.StreamReader


            hwrequest2 = System.Net.HttpWebRequest.Create("http://www.updates.example/download/Current_portscanner.txt")
            hwresponse = hwrequest2.GetResponse()
            mysr2 = New IO.StreamReader(hwresponse.GetResponseStream())
            new_version = mysr2.ReadToEnd()
            Label4.Text = new_version
            If hwresponse Is Nothing = False Then hwresponse.Close()

            new_version = new_version.Trim()

            If old_version = new_version Then
                MsgBox("No new version found!")
                Process.Start(tCurrent)
                Me.Close()
            Else
                MsgBox("New version will be downloaded!")

                ' Empty user name and password, progress dialog shown, 500 ms timeout, and any
                ' existing .upd is overwritten.
                My.Computer.Network.DownloadFile( _
                "http://www.updates.example/download/Portscanner.exe", _
                IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Portscanner.upd", "", "", True, 500, True)

                Dim tBackup As String = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Portscanner.bak"
                Dim tUpdate As String = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Portscanner.upd"

                ' File.Move throws if the destination exists, so an old backup is deleted before
                ' the current executable becomes the new backup.
                If System.IO.File.Exists(tBackup) = True Then
                    System.IO.File.Delete(tBackup)
                    System.IO.File.Move(tCurrent, tBackup)
                    System.IO.File.Move(tUpdate, tCurrent)

                Else
                    System.IO.File.Move(tCurrent, tBackup)
                    System.IO.File.Move(tUpdate, tCurrent)
                End If

                Process.Start(tCurrent)
                Me.Close()

            End If
        Catch
            ' Reached on any exception in the Try block, including download or rename failures,
            ' not only connection errors.
            Label4.Text = "Error connect to server!"
            MsgBox("Error connect to server!")
            Me.Close()

        End Try
    End Sub

    Private Sub GetVersion(ByVal sFilePath As String)
        Dim fvInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(sFilePath)
        old_version = fvInfo.FileVersion.ToString
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
