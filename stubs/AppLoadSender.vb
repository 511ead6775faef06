' Stand-in for the device-side sender (a device is not rebuilt here). It asks by UDP who is there
' and prints the name that comes back, then sends each file over TCP and prints the outcome line.
' Usage: mono AppLoadSender.exe HOST [FILE ...]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Text

Public Module AppLoadSender
    Public Const PORT As Integer = 12777
    Public Const BUFFSIZE As Integer = 32768

    Sub Main(ByVal args() As String)
        Console.WriteLine(ask(args(0)))
        For i As Integer = 1 To args.Length - 1
            Dim data() As Byte = File.ReadAllBytes(args(i))
            Console.WriteLine(send(args(0), Path.GetFileName(args(i)), data, md5Hex(data)))
        Next
    End Sub

    ''' <summary>Sends the discovery question and returns the name the PC answers with.</summary>
    Public Function ask(ByVal host As String) As String
        Using client As New UdpClient(host, PORT)
            client.Client.ReceiveTimeout = 5000
            Dim question() As Byte = Encoding.UTF8.GetBytes("it.cyvofen.appload.ASK")
            client.Send(question, question.Length)
            Dim remote As IPEndPoint = Nothing
            Return Encoding.UTF8.GetString(client.Receive(remote))
        End Using
    End Function

    ''' <summary>Sends the header line and the content in pieces, and returns the outcome line.</summary>
    Public Function send(ByVal host As String, ByVal name As String, ByVal data() As Byte, ByVal md5 As String) As String
        Using client As New TcpClient(host, PORT)
            Dim stream As NetworkStream = client.GetStream()
            Dim header() As Byte = Encoding.UTF8.GetBytes(String.Join(vbTab, Environment.MachineName, name, md5, BUFFSIZE, data.Length) & vbLf)
            stream.Write(header, 0, header.Length)
            For pos As Integer = 0 To data.Length - 1 Step BUFFSIZE
                stream.Write(data, pos, Math.Min(BUFFSIZE, data.Length - pos))
            Next
            Return New StreamReader(stream, Encoding.UTF8).ReadLine()
        End Using
    End Function

    Public Function md5Hex(ByVal data() As Byte) As String
        Using hash As MD5 = MD5.Create()
            Return BitConverter.ToString(hash.ComputeHash(data)).Replace("-", "")
        End Using
    End Function
End Module
