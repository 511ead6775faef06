Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Discovery: answers UDP_MESSAGE_ASK with myname, the name shown on remote devices, and ends
''' its loop on UDP_MESSAGE_ASKOUT.
''' </summary>
Public Class clsUDPserver
    ' Where this listener is reached from this machine: sendAskOut sends ASKOUT here.
    Public xaddr As IPAddress = IPAddress.Loopback
    Public xporta As Integer = UDP_SERVER_PORT
    Private xsocket As UdpClient
    Private xthread As Thread

    Public Sub New(ByVal pfrm As frmMain)
        xsocket = New UdpClient(New IPEndPoint(IPAddress.Any, UDP_SERVER_PORT))
        xthread = New Thread(AddressOf ascolta)
        xthread.IsBackground = True
        xthread.Start()
    End Sub

    Private Sub ascolta()
        Dim xremote As New IPEndPoint(IPAddress.Any, 0)
        Dim xmessage As String
        Try
            Do
                xmessage = Encoding.UTF8.GetString(xsocket.Receive(xremote))
                If xmessage = UDP_MESSAGE_ASKOUT Then
                    Exit Do
                ElseIf xmessage = UDP_MESSAGE_ASK Then
                    Dim xrisposta() As Byte = Encoding.UTF8.GetBytes("" & myname)
                    xsocket.Send(xrisposta, xrisposta.Length, xremote)
                End If
            Loop
        Catch ex As Exception
        Finally
            xsocket.Close()
        End Try
    End Sub

    Public Sub close()
        ' frmMain.sendAskOut has sent ASKOUT; the loop closes the socket on its way out, so the port is
        ' free once it has ended.
        xthread.Join()
    End Sub
End Class
