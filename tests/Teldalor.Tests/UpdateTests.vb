Imports System.Net.Sockets
Imports My_AutoUpdate_TEST

''' <summary>
''' The update check of the about box, through Teldalor_AutoUpdate against the update server
''' stand-in (python3 http.server on a loopback port). The check runs from another working folder
''' and downloads, reads and starts in Application.StartupPath, as when the program is started from
''' a shortcut.
''' </summary>
Public Class UpdateTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own server root; served is the Teldalor_Update folder under it, the
    ''' name passed to AutoUpdate.
    ''' </summary>
    Private ReadOnly site As String = Path.Combine(Path.GetTempPath(), "TeldalorUpdate" & Guid.NewGuid().ToString("N"))
    Private ReadOnly served As String = Path.Combine(site, "Teldalor_Update")
    ''' <summary>
    ''' The updater, its log and the downloaded XML all land in Application.StartupPath, which
    ''' outlives the test, so Dispose deletes them.
    ''' </summary>
    Private ReadOnly updater As String = Path.Combine(Application.StartupPath, "Teldalor_AutoUpdate_EXE.exe")
    Private ReadOnly updaterLog As String = Path.Combine(Application.StartupPath, "Teldalor_AutoUpdate.log")
    Private dialogs As New List(Of String)
    Private address As String

    Private Sub Serve(ByVal version As String, ByVal withUpdater As Boolean)
        Directory.CreateDirectory(served)
        ' A null version writes a root without a Version element, for which the check returns 0.
        File.WriteAllText(Path.Combine(served, "Teldalor_Update.xml"), If(version Is Nothing, "<Teldalor_Update/>", "<Teldalor_Update><Version>" & version & "</Version></Teldalor_Update>"))
        ' Deleting first makes withUpdater False serve no updater; File.Delete does nothing when
        ' the file is absent.
        File.Delete(Path.Combine(served, "Teldalor_AutoUpdate_EXE.exe"))
        If withUpdater Then
            Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
            ' Walks up from the test binaries to the first folder that holds stubs.
            Do Until Directory.Exists(Path.Combine(dir, "stubs"))
                dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
            Loop
            File.Copy(Path.Combine(dir, "stubs", "update", "Teldalor_Update", "Teldalor_AutoUpdate_EXE.exe"), Path.Combine(served, "Teldalor_AutoUpdate_EXE.exe"))
        End If
    End Sub

    ' Runs the check from the server's folder, keeping what its message boxes said.
    Private Function Check(ByVal remotePath As String) As Integer
        ' The working folder is set to site and restored in Finally, so the check passes only if
        ' it reads and writes in Application.StartupPath.
        Dim folder As String = Environment.CurrentDirectory
        Dim result As Integer
        Environment.CurrentDirectory = site
        Try
            dialogs.AddRange(CloseDialogs(Sub() result = New Teldalor_AutoUpdate().AutoUpdate(remotePath, "Teldalor_Update")))
        Finally
            Environment.CurrentDirectory = folder
        End Try
        Return result
    End Function

    Private Function StartServer() As Process
        ' Port 0 lets the system pick a free loopback port, which is released so the server
        ' process can bind it.
        Dim probe As New TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim server As Process = Process.Start(New ProcessStartInfo("python3", "-m http.server --bind 127.0.0.1 " & port & " --directory " & site) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' Polls up to 50 times at 100 ms, about five seconds, until a connection succeeds.
        For i As Integer = 1 To 50
            Try
                Using c As New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        address = "127.0.0.1:" & port
        Return server
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As String In {updater, updaterLog, Path.Combine(Application.StartupPath, "Teldalor_Update.xml")}
            File.Delete(f)
        Next
        If Directory.Exists(site) Then Directory.Delete(site, True)
    End Sub

    <Fact>
    Public Sub CheckSaysUpToDateStartsUpdaterOrFailsWithoutServer()
        Dim server As Process = StartServer()
        Dim remote As String = "http://" & address & "/"
        Try
            Serve(Application.ProductVersion, True)
            ' The same version returns 1 and downloads no updater.
            Assert.Equal(1, Check(remote))
            Assert.False(File.Exists(updater))

            Serve("9.9.9.9", True)
            ' A newer version returns 2 and starts the downloaded updater, a separate process, so
            ' its log is awaited for up to ten seconds.
            Assert.Equal(2, Check(remote))
            Assert.True(File.Exists(updater))
            For i As Integer = 1 To 100
                If File.Exists(updaterLog) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Contains("version 9.9.9.9", File.ReadAllText(updaterLog))
            Assert.Empty(dialogs)
        Finally
            ' The server is gone before the last check, which returns -2 with one message naming
            ' the XML file.
            server.Kill()
            server.WaitForExit()
        End Try
        Assert.Equal(-2, Check(remote))
        Assert.Contains("Teldalor_Update.xml", Assert.Single(dialogs))
    End Sub

    <Fact>
    Public Sub EmptyFileNeedsNoUpdateAndFailedUpdaterDownloadKeepsTheOldOne()
        Dim server As Process = StartServer()
        Dim remote As String = address
        Try
            Serve(Nothing, True)
            Assert.Equal(0, Check(remote))

            ' With no updater served, the download fails with -3, the existing file is kept and
            ' one message mentions AutoUpdate.
            File.WriteAllText(updater, "old updater")
            Serve("9.9.9.9", False)
            Assert.Equal(-3, Check(remote))
            Assert.Equal("old updater", File.ReadAllText(updater))
            Assert.Contains("AutoUpdate", Assert.Single(dialogs))
        Finally
            server.Kill()
            server.WaitForExit()
        End Try
    End Sub

End Class
