Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading

''' <summary>
''' Receives files, one sender at a time. A sender writes one header line (UTF-8, fields split by
''' TAB: sender, POS_FILE name, POS_MD5 hex digest, POS_BUFFSIZE piece size, POS_LUNG length),
''' then the content, and gets back "OK" or "KO" as one line.
''' </summary>
Public Class clsTcpserver
    Private frm As frmMain
    Private xlistener As TcpListener

    Public Sub New(ByVal pfrm As frmMain)
        frm = pfrm
        xlistener = New TcpListener(IPAddress.Any, UDP_SERVER_PORT)
        xlistener.Start()
        Dim xthread As New Thread(AddressOf ascolta)
        xthread.IsBackground = True
        xthread.Start()
    End Sub

    Private Sub ascolta()
        Dim xclient As TcpClient
        Do
            Try
                xclient = xlistener.AcceptTcpClient()
            Catch ex As Exception
                ' close stopped the listener.
                Exit Do
            End Try
            Try
                ricevi(xclient.GetStream())
            Catch ex As Exception
            End Try
            xclient.Close()
        Loop
    End Sub

    Private Sub ricevi(ByVal xstream As NetworkStream)
        Dim xheader As New List(Of Byte)
        Dim xbyte As Integer = xstream.ReadByte()
        While xbyte <> 10 AndAlso xbyte <> -1
            xheader.Add(CByte(xbyte))
            xbyte = xstream.ReadByte()
        End While
        Dim aLine() As String = Encoding.UTF8.GetString(xheader.ToArray()).Split(Chr(9))
        Dim xnome As String = aLine(POS_FILE)
        Dim xlung As Long = CLng(aLine(POS_LUNG))

        ' A name already taken gets the first free numbered copy: name(1), name(2), ...
        Dim xsalvato As String = xnome
        Dim xversion As Integer = 0
        While File.Exists(directoryLan & "\" & xsalvato)
            xversion += 1
            xsalvato = getFileWithVersion(xnome, xversion)
        End While

        Dim xbuffer(TCP_BUFFER_SIZE - 1) As Byte
        Dim xricevuti As Long = 0
        Dim xletti As Integer
        Using objStream As Stream = File.Create(directoryLan & "\" & xsalvato)
            Try
                While xricevuti < xlung
                    xletti = xstream.Read(xbuffer, 0, CInt(Math.Min(TCP_BUFFER_SIZE, xlung - xricevuti)))
                    If xletti = 0 Then Exit While
                    objStream.Write(xbuffer, 0, xletti)
                    xricevuti += xletti
                    frm.setProgressCrossthread(frm.ProgressBar1, xsalvato, xlung, xricevuti)
                End While
            Catch ex As IOException
                ' The sender stopped early: fewer bytes than xlung give KO.
            End Try
        End Using

        Dim xmd5 As String
        Using objStream As Stream = File.OpenRead(directoryLan & "\" & xsalvato), xhash As MD5 = MD5.Create()
            xmd5 = BitConverter.ToString(xhash.ComputeHash(objStream)).Replace("-", "")
        End Using
        Dim xesito As String = If(xricevuti = xlung AndAlso String.Equals(xmd5, aLine(POS_MD5), StringComparison.OrdinalIgnoreCase), "OK", "KO")

        Try
            Dim xrisposta() As Byte = Encoding.UTF8.GetBytes(xesito & vbLf)
            xstream.Write(xrisposta, 0, xrisposta.Length)
        Catch ex As IOException
        End Try
        frm.setNewFileCrossthread(frm.mfgMain, New String() {xsalvato, xesito, Now.ToString()})
        File.AppendAllText(xdirsettings & "\" & fileStoria, xsalvato & vbTab & xesito & vbCrLf, Encoding.ASCII)
    End Sub

    Public Sub close()
        xlistener.Stop()
    End Sub
End Class
