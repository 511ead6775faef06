' Shared globals for the program: file-name constants, network settings for the UDP and TCP
' servers, and a helper that tags a file name with a version number.
Imports System.Net.Sockets

Module Module1

    Public Const POS_FILE As Integer = 1
    Public Const POS_MD5 As Integer = 2
    Public Const POS_BUFFSIZE As Integer = 3
    Public Const POS_LUNG As Integer = 4

    ' UDP
    Public udpServer As clsUDPserver
    Public tcpServer As clsTcpserver
    Public Const UDP_SERVER_PORT As Integer = 12777
    Public Const UDP_MESSAGE_ASK As String = "it.cyvofen.appload.ASK"
    Public Const UDP_MESSAGE_ASKOUT As String = "it.cyvofen.appload.ASKOUT"
    Public Const TCP_BUFFER_SIZE As Integer = 32768

    Public Const NOMEDIR As String = "AppLoadWin"
    Public directoryLan As String
    Public xdirsettings As String = ""
    Public fileReti As String = "retiok.dat"
    Public fileSettings As String = "settings.dat"
    Public fileStoria As String = "storia.dat"
    Public myname As String
    Public retiOk() As String

    ''' <summary>
    ''' Inserts "(version)" before the last dot, so "a.b.txt" with version 3 gives "a.b(3).txt"; a
    ''' name with no dot gets it appended, as "readme(3)".
    ''' </summary>
    Public Function getFileWithVersion(nome As String, version As Integer) As String


        Dim pos As Integer = nome.LastIndexOf(".")
        If pos < 0 Then
            Return nome & "(" & version.ToString("0") & ")"
        Else
            ' A name whose only dot is its first character, such as ".cfg", becomes "(3).cfg".
            If pos = 0 Then
                Return "(" & version.ToString("0") & ")" & nome
            Else
                Return nome.Substring(0, pos) & "(" & version.ToString("0") & ")" & nome.Substring(pos)
            End If
        End If
    End Function

End Module
