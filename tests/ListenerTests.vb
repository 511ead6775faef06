Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Drives the UDP and TCP listeners over loopback with AppLoadSender, using a form opened with
''' settings.dat already written.
''' </summary>
Public Class ListenerTests

    Private Function openSavedForm() As frmMain
        freshFolders()
        File.WriteAllLines(Path.Combine(dirSettings, "settings.dat"), {dirLan, "PC1"})
        Return openForm()
    End Function

    Private Function storiaLines() As String()
        ' OpenOrCreate lets this run before the first line exists, and FileShare.ReadWrite lets it
        ' read while the listener appends.
        Using objReader As New StreamReader(New FileStream(Path.Combine(dirSettings, "storia.dat"), FileMode.OpenOrCreate, FileAccess.Read, FileShare.ReadWrite))
            ' RemoveEmptyEntries drops the empty piece after the last vbCrLf, so Length counts
            ' received files.
            Return objReader.ReadToEnd().Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    <Fact>
    Public Sub DiscoveryAnswersWithTheSavedName()
        Using f As frmMain = openSavedForm()
            ' The answer is the name from the second line of settings.dat.
            Assert.Equal("PC1", AppLoadSender.ask("127.0.0.1"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReceivedFilesAreSavedShownAndKept()
        ' 100000 bytes is more than the 32768-byte piece size, so the content arrives over several
        ' reads and progress updates.
        Dim a() As Byte = Enumerable.Range(0, 100000).Select(Function(i) CByte(i Mod 251)).ToArray()
        Dim b() As Byte = Encoding.UTF8.GetBytes("hello")
        Using f As frmMain = openSavedForm()
            For Each x As Tuple(Of String, Byte()) In {Tuple.Create("a.bin", a), Tuple.Create("b.txt", b), Tuple.Create("a.bin", a)}
                ' pump keeps the window's messages flowing while send runs off the window's
                ' thread, because the listener Invokes the form before the reply can end.
                Assert.Equal("OK", pump(Function() AppLoadSender.send("127.0.0.1", x.Item1, x.Item2, AppLoadSender.md5Hex(x.Item2))))
            Next
            ' The reply is written before the history line is appended, so the test waits for all
            ' three lines.
            waitFor(Function() storiaLines().Length = 3)
            ' The grid shows the newest file first, while storia.dat keeps arrival order.
            Assert.Equal({"a(1).bin|OK", "b.txt|OK", "a.bin|OK"}, statusRows(f))
            Assert.NotEmpty(CStr(f.mfgMain.Rows(0).Cells(2).Value))
            Assert.Equal("a(1).bin", f.txtFile.Text)
            Assert.Equal(a.Length, f.ProgressBar1.Value)
            f.Close()
        End Using
        Assert.Equal(a, File.ReadAllBytes(Path.Combine(dirLan, "a.bin")))
        Assert.Equal(a, File.ReadAllBytes(Path.Combine(dirLan, "a(1).bin")))
        Assert.Equal(b, File.ReadAllBytes(Path.Combine(dirLan, "b.txt")))
        Assert.Equal({"a.bin" & vbTab & "OK", "b.txt" & vbTab & "OK", "a(1).bin" & vbTab & "OK"}, storiaLines())

        ' close() has freed both ports.
        Dim xudp As New UdpClient(UDP_SERVER_PORT)
        xudp.Close()
        ' TCP and UDP use the same port number, so both are checked on UDP_SERVER_PORT.
        Dim xtcp As New TcpListener(IPAddress.Any, UDP_SERVER_PORT)
        xtcp.Start()
        xtcp.Stop()
    End Sub

    <Fact>
    Public Sub WrongOrShortContentGivesKO()
        Using f As frmMain = openSavedForm()
            ' "00" can never equal a 32-digit MD5 hex string, so full content still gives KO.
            Assert.Equal("KO", pump(Function() AppLoadSender.send("127.0.0.1", "c.txt", {1, 2, 3}, "00")))
            ' A sender that announces 10 bytes and stops after 3.
            Using xclient As New TcpClient("127.0.0.1", UDP_SERVER_PORT)
                Dim xdata() As Byte = Encoding.UTF8.GetBytes("dev" & vbTab & "d.txt" & vbTab & AppLoadSender.md5Hex({1, 2, 3}) & vbTab & "10" & vbTab & "10" & vbLf)
                xclient.GetStream().Write(xdata, 0, xdata.Length)
                xclient.GetStream().Write({1, 2, 3}, 0, 3)
            End Using
            waitFor(Function() storiaLines().Length = 2)
            Assert.Equal({"d.txt|KO", "c.txt|KO"}, statusRows(f))
            f.Close()
        End Using
    End Sub
End Class
