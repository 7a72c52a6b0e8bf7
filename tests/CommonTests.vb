Imports System.Net

Public Class CommonTests
    <Fact>
    Sub IntelligentSizeTakesTheLargestUnitThatFits()
        Run(Sub()
                ' English's "byte" text begins with a space, so 1023 reads "1023 bytes".
                Assert.Equal("1023 bytes", IntelligentSize(1023))
                Assert.Equal("1.00 KB", IntelligentSize(1024))
                Assert.Equal("1.50 KB", IntelligentSize(1536))
                ' 1048575 bytes is 1023.999 KB, which is below 1024, so it stays in KB, and "0.00"
                ' rounds it up to 1024.00.
                Assert.Equal("1024.00 KB", IntelligentSize(1024L ^ 2 - 1))
                Assert.Equal("1.00 MB", IntelligentSize(1024L ^ 2))
                Assert.Equal("1.00 GB", IntelligentSize(1024L ^ 3))
                Assert.Equal("1.00 TB", IntelligentSize(1024L ^ 4))
                ' There is no unit above TB, so 2 × 1024^5 bytes stays at 2048 TB.
                Assert.Equal("2048.00 TB", IntelligentSize(2 * 1024L ^ 5))
            End Sub)
    End Sub

    <Fact>
    Sub GetFolderSizeCountsNestedFilesAndSkipsLinks()
        Dim root As String = Path.GetTempPath & "1tree-size"
        If Directory.Exists(root) Then Directory.Delete(root, True)
        MakeFiles(root & "/a/b", 300, 4000)
        MakeFiles(root, 5)
        ' Two symbolic links are made: one loops back to root and one points to f5.bin. Both are
        ' skipped, so the total is 300 + 4000 + 5 = 4305, with f5.bin counted once and no endless
        ' recursion.
        Process.Start("ln", "-s " & root & " " & root & "/a/up").WaitForExit()
        Process.Start("ln", "-s " & root & "/f5.bin " & root & "/a/f5-link").WaitForExit()
        Assert.Equal(4305L, GetFolderSize(root))
        ' A folder that is not there counts as 0, because the exception is caught.
        Assert.Equal(0L, GetFolderSize(root & "/none"))
    End Sub

    <Fact>
    Sub CheckLatestVersionOffersANewerOneOnly()
        ' Binding to port 0 lets the system pick a free port, which is then released for the HTTP
        ' listener.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim latest As String = ""
        Dim server As New HttpListener
        server.Prefixes.Add("http://127.0.0.1:" & port & "/")
        server.Start()
        ' Each request gets the current value of latest. Once server.Stop makes GetContext throw,
        ' the loop ends.
        Dim serve As New Threading.Thread(Sub()
                                              Try
                                                  Do
                                                      Dim c As HttpListenerContext = server.GetContext
                                                      Dim body As Byte() = Text.Encoding.ASCII.GetBytes(latest)
                                                      c.Response.OutputStream.Write(body, 0, body.Length)
                                                      c.Response.Close()
                                                  Loop
                                              Catch ex As Exception
                                              End Try
                                          End Sub) With {.IsBackground = True}
        serve.Start()
        Run(Sub()
                Dim check As ToolStripItem = MainForm.tsmiCheckVersion
                My.MySettings.Default.u_ver = "http://127.0.0.1:" & port & "/latestver.txt"
                My.MySettings.Default.u_package = "http://127.0.0.1:" & port & "/1tree.zip"
                ' 7.1.0 is newer, so the offer appears, and Yes opens u_package.
                latest = "7.1.0"
                Answer(Press(DialogResult.Yes))
                Click(check)
                Assert.Equal({ML("new_ver") & "7.1.0"}, Seen)
                Assert.Equal(My.MySettings.Default.u_package, Opened())
                ' 7.0.78 is not newer than this program, so only latest_ver is shown.
                latest = "7.0.78"
                Answer(Press(DialogResult.OK))
                Click(check)
                Assert.Equal({ML("latest_ver")}, Seen)
                ' With the server stopped, the download fails and check_failed is shown.
                server.Stop()
                Answer(Press(DialogResult.OK))
                Click(check)
                Assert.Equal({ML("check_failed")}, Seen)
            End Sub)
    End Sub
End Class
