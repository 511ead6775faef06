' Keeps the main window of a LAN tool: a folder path and a name saved to a settings file, a list
' of checked networks saved to a second file, and a tab-separated history shown in the mfgMain
' grid. On load it reads these files, rebuilds the network list from the saved file plus the
' machine's interfaces, then creates the UDP and TCP server objects. On close it sends a UDP
' message and closes both servers. Other threads reach the grid and progress bar only through the
' two cross-thread methods, which marshal their work onto the UI thread.
Imports System.IO
Imports System.IO.File
Imports System.Net.Dns
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.NetworkInformation
Imports System.DirectoryServices
Imports System.Text

Public Class frmMain
    ''' <summary>
    ''' Delegate shapes that let the cross-thread methods re-invoke themselves on the form's UI
    ''' thread with the same arguments.
    ''' </summary>
    Public Delegate Sub SetNewFileCallback(ByRef control As Control, ByVal pfile() As String)
    Public Delegate Sub SetProgressCallback(ByRef control As Control, ByVal pfile As String, ByVal totbytes As Long, ByVal rxbytes As Long)
    Dim displayProcess As System.Diagnostics.Process


    ''' <summary>
    ''' When called off the UI thread, this packs its arguments, and Invoke blocks until the same
    ''' method runs again on the UI thread, where the else branch does the work. Each element of
    ''' pfile becomes one cell of a new row at index 0, so the newest entry is on top and is the
    ''' only one selected.
    ''' </summary>
    Public Sub setNewFileCrossthread(ByRef pcontrol As Control, ByVal pfile() As String)
        If pcontrol.InvokeRequired Then
            Dim d As New SetNewFileCallback(AddressOf setNewFileCrossthread)
            Invoke(d, New Object() {pcontrol, pfile})
        Else
            mfgMain.Rows.Insert(0, pfile)
            mfgMain.ClearSelection()
            mfgMain.Rows(0).Selected = True
            mfgMain.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same self-reinvoking pattern as setNewFileCrossthread. Maximum is set before Value,
    ''' because ProgressBar rejects a Value above its current Maximum. For example, totbytes 1000
    ''' with rxbytes 250 shows a quarter-full bar.
    ''' </summary>
    Public Sub setProgressCrossthread(ByRef pcontrol As Control, ByVal pfile As String, ByVal totbytes As Long, ByVal rxbytes As Long)
        If pcontrol.InvokeRequired Then
            Dim d As New SetProgressCallback(AddressOf setProgressCrossthread)
            Invoke(d, New Object() {pcontrol, pfile, totbytes, rxbytes})
        Else
            ProgressBar1.Maximum = totbytes
            ProgressBar1.Value = rxbytes
            txtFile.Text = pfile
        End If
    End Sub
    Private Sub btnGetLanDir_Click(sender As Object, e As EventArgs) Handles btnGetLanDir.Click
        ' The dialog opens at the folder already typed, and only an OK result replaces the text
        ' box.
        Dim xdialogfolder As New FolderBrowserDialog
        xdialogfolder.SelectedPath = txtLanDir.Text
        If xdialogfolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtLanDir.Text = xdialogfolder.SelectedPath
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        directoryLan = txtLanDir.Text.Trim
        myname = txtName.Text.Trim

        ' File.Create empties any earlier settings, so the two lines written next replace the old
        ' content instead of overwriting only its start.
        File.Create(xdirsettings & "\" & fileSettings).Close()
        Dim objStream As Stream
        Dim objWriter As StreamWriter
        Try
            objStream = File.Open(xdirsettings & "\" & fileSettings, FileMode.Open, FileAccess.Write, FileShare.Write)
            objWriter = New StreamWriter(objStream, System.Text.Encoding.ASCII)
            objWriter.WriteLine(directoryLan)
            objWriter.WriteLine(myname)
            objWriter.Close()
            objStream.Close()
        Catch exSave As Exception
            MsgBox("Error While Saving Settings : " & exSave.Message)
            ' Each close sits in its own empty Try, because either object may not have been
            ' created when the failure happened.
            Try
                objWriter.Close()
            Catch ex As Exception
            End Try
            Try
                objStream.Close()
            Catch ex As Exception
            End Try
        End Try


        ' The first pass only counts checked rows, so retiOk can be sized exactly before the
        ' second pass fills it in grid order.
        Dim numSelected As Integer = 0
        For i As Integer = 0 To mfgNets.RowCount - 1
            If CBool(mfgNets.Rows(i).Cells(1).Value) Then
                numSelected += 1
            End If
        Next

        If File.Exists(xdirsettings & "\" & fileReti) Then
            File.Delete(xdirsettings & "\" & fileReti)
        End If
        ' The networks file is always left in place; when no row is checked it stays empty, so the
        ' next load adds no saved entries.
        File.Create(xdirsettings & "\" & fileReti).Close()

        If numSelected > 0 Then
            retiOk = New String(numSelected - 1) {}
            Dim x As Integer = 0
            For i As Integer = 0 To mfgNets.RowCount - 1

                If CBool(mfgNets.Rows(i).Cells(1).Value) Then
                    retiOk(x) = mfgNets.Rows(i).Cells(0).Value
                    x += 1
                End If
            Next

            Try
                objStream = File.Open(xdirsettings & "\" & fileReti, FileMode.Open, FileAccess.Write, FileShare.Write)
                objWriter = New StreamWriter(objStream, System.Text.Encoding.ASCII)
                For Each xaddr As String In retiOk
                    objWriter.WriteLine(xaddr)
                Next
                objWriter.Close()
                objStream.Close()
            Catch exSave As Exception
                MsgBox("Error While Saving Networks : " & exSave.Message)
                Try
                    objWriter.Close()
                Catch ex As Exception
                End Try
                Try
                    objStream.Close()
                Catch ex As Exception
                End Try
            End Try

        End If
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        stopserver()
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim IsFirstrun As Boolean = True

        ' help.rtf is looked up relative to the current working directory.
        RichTextBox1.LoadFile("help.rtf", RichTextBoxStreamType.RichText)

        'INIZIALIZZAZIONE PER LA PRIMA VOLTA
        xdirsettings = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" & NOMEDIR
        If My.Computer.FileSystem.DirectoryExists(xdirsettings) = False Then
            My.Computer.FileSystem.CreateDirectory(xdirsettings)
        End If


        'RECUPERO I DATI DAI FILE
        Dim objStream As Stream
        Dim strLine As String
        Dim aLine() As String
        Dim objReader As StreamReader
        'SETTINGS
        Try
            ' If the settings file is missing or unreadable, the Catch leaves IsFirstrun True, so
            ' the first tab stays selected at the end of load.
            objStream = File.Open(xdirsettings & "\" & fileSettings, FileMode.Open, FileAccess.Read, FileShare.None)
            objReader = New StreamReader(objStream, System.Text.Encoding.ASCII)
            txtLanDir.Text = objReader.ReadLine
            directoryLan = txtLanDir.Text
            txtName.Text = objReader.ReadLine
            myname = txtName.Text

            objReader.Close()
            objStream.Close()
            IsFirstrun = False
        Catch
            Try
                objReader.Close()
            Catch ex As Exception
            End Try
            Try
                objStream.Close()
            Catch ex As Exception
            End Try
        End Try

        'FILE STORIA
        mfgMain.Rows.Clear()
        Try
            objStream = File.Open(xdirsettings & "\" & fileStoria, FileMode.Open, FileAccess.Read, FileShare.None)
            objReader = New StreamReader(objStream, System.Text.Encoding.ASCII)

            ' Each history line needs at least one tab; a line without one makes aLine(1) throw,
            ' which stops loading, and rows added before it stay in the grid.
            While objReader.Peek() <> -1
                strLine = objReader.ReadLine
                aLine = strLine.Split(Chr(9))

                mfgMain.Rows.Add(aLine(0), aLine(1))
            End While

            objReader.Close()
            objStream.Close()
        Catch
            Try
                objReader.Close()
            Catch ex As Exception
            End Try
            Try
                objStream.Close()
            Catch ex As Exception
            End Try
        End Try

        'RICREO LA LISTA DELLE RETI LOCALI
        riempiReti()

        'STARTO I SERVER DI ASCOLTO
        startServer()

        If IsFirstrun = False Then
            TabControl1.SelectedIndex = 1
        End If

    End Sub

    ''' <summary>
    ''' Fills mfgNets in two stages: first the saved networks from the file, marked checked, then
    ''' one unchecked row for each local interface that has a hardware address. A saved entry can
    ''' therefore appear twice, once checked and once unchecked.
    ''' </summary>
    Private Sub riempiReti()
        mfgNets.Rows.Clear()

        'RICREO LE MIE RETI LOCALI
        Dim xinterfaces() As NetworkInterface

        Dim objStream As Stream
        Dim strLine As String
        Dim objReader As StreamReader
        'LISTA RETI AMMESSE
        Try
            objStream = File.Open(xdirsettings & "\" & fileReti, FileMode.Open, FileAccess.Read, FileShare.None)
            objReader = New StreamReader(objStream, System.Text.Encoding.ASCII)

            While objReader.Peek() <> -1
                strLine = objReader.ReadLine
                mfgNets.Rows.Add(strLine.Trim, True)
            End While

            objReader.Close()
            objStream.Close()
        Catch
            Try
                objReader.Close()
            Catch ex As Exception
            End Try
            Try
                objStream.Close()
            Catch ex As Exception
            End Try
        End Try

        xinterfaces = NetworkInterface.GetAllNetworkInterfaces()

        If xinterfaces IsNot Nothing AndAlso xinterfaces.Length > 0 Then
            For Each xinterface As NetworkInterface In xinterfaces

                Dim xipprops As IPInterfaceProperties
                xipprops = xinterface.GetIPProperties()

                Dim name As String
                name = xinterface.Name

                Dim ipaddress = ""
                Dim pfxipmask As String = ""
                Dim xphysaddr = xinterface.GetPhysicalAddress()
                Dim arraddr() As Byte
                arraddr = xphysaddr.GetAddressBytes()
                Dim xmacstring As String = ""
                ' Builds the MAC text with a leading dash on every byte and then strips the first
                ' character; for example, bytes 0A and FF give "-0A-FF" and then "0A-FF".
                ' Interfaces with no hardware address produce an empty string and get no row.
                For i As Integer = 0 To arraddr.Length - 1
                    xmacstring &= "-" & arraddr(i).ToString("X2")
                Next

                If xmacstring <> "" Then
                    xmacstring = xmacstring.Substring(1)

                    ' The entry at index 1 of UnicastAddresses is used. When the list is shorter,
                    ' the exception is swallowed and the address or mask stays empty, giving a
                    ' label such as "name(-)".
                    Try
                        ipaddress = xipprops.UnicastAddresses(1).Address.ToString
                    Catch ex As Exception
                    End Try
                    Try
                        pfxipmask = xipprops.UnicastAddresses(1).IPv4Mask.ToString
                    Catch ex As Exception
                    End Try

                    mfgNets.Rows.Add(name & "(" & ipaddress & "-" & pfxipmask & ")", False)

                End If
            Next
        End If

        Dim strhostname As String
        strhostname = Net.Dns.GetHostName()

        Dim xaddresses As IPAddress() = Dns.GetHostEntry(strhostname).AddressList

        For Each ip As IPAddress In xaddresses
            If ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then

            End If
        Next

    End Sub

    ''' <summary>
    ''' Lists every computer under every domain or workgroup that the WinNT directory provider
    ''' enumerates. It replaces the grid contents with one row per computer name, leaving the second
    ''' column empty.
    ''' </summary>
    Public Sub FindComputers()
        mfgMain.Rows.Clear()

        Dim xroot, xdomain, xcomputer As DirectoryEntry

        xroot = New DirectoryEntry

        Try
            xroot.Path = "WinNT:"
            For Each xdomain In xroot.Children
                Select Case xdomain.SchemaClassName
                    Case "Domain"
                        Dim contenitore As New System.DirectoryServices.DirectoryEntry
                        contenitore.Path = "WinNT://" + xdomain.Name
                        For Each xcomputer In contenitore.Children
                            Select Case xcomputer.SchemaClassName
                                Case "Computer"
                                    mfgMain.Rows.Add(xcomputer.Name, "")

                            End Select
                            ' Every child entry is disposed right after use, whether or not it
                            ' matched, so handles do not pile up over long enumerations.
                            xcomputer.Dispose()
                        Next
                        contenitore.Dispose()
                End Select
                xdomain.Dispose()
            Next
        Catch ex As Exception
            MsgBox("Error While Reading Directories : " & ex.Message)
        Finally
            xroot.Dispose()
            xroot = Nothing
        End Try
    End Sub

    'MGMT SERVER DI ASCOLTO
    Private Sub startServer()
        ' Both server objects receive the form, which lets them call back into the cross-thread
        ' methods.
        udpServer = New clsUDPserver(Me)
        tcpServer = New clsTcpserver(Me)
    End Sub
    Private Sub stopserver()
        ' The UDP message is sent before the servers are closed, because it is addressed using
        ' udpServer's own xaddr and xporta.
        sendAskOut()
        udpServer.close()
        tcpServer.close()
    End Sub

    Private Sub send1()
        ' Sends one 1500-byte datagram of zero bytes to a fixed address on UDP_SERVER_PORT; errors
        ' are only written to the console.
        Dim senddata(1499) As Byte

        Dim xclient As UdpClient
        xclient = New UdpClient
        Try
            Dim ip As IPAddress
            ip = IPAddress.Parse("192.168.1.196")
            xclient.Connect(ip, UDP_SERVER_PORT)
            xclient.Send(senddata, senddata.Length)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

        Try
            xclient.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub sendAskOut()
        ' The UDP_MESSAGE_ASKOUT text is sent as UTF-8 bytes in a single datagram.
        Dim senddata() As Byte = System.Text.Encoding.UTF8.GetBytes(UDP_MESSAGE_ASKOUT)

        Dim xclient As UdpClient
        xclient = New UdpClient


        xclient.Connect(udpServer.xaddr, udpServer.xporta)
        xclient.Send(senddata, senddata.Length)

        xclient.Close()

    End Sub


    Private Sub frmMain_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick


    End Sub

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        mfgMain.Rows.Clear()
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        Try

            ' If the file named in txtFile exists in the LAN folder, Explorer opens with it
            ' highlighted; otherwise Explorer opens the folder itself. Launch errors are ignored.
            If System.IO.File.Exists(directoryLan & "\" & txtFile.Text) Then
                displayProcess = System.Diagnostics.Process.Start("explorer.exe", "/select,""" & directoryLan & "\" & txtFile.Text & """")
            Else 'cartella
                displayProcess = System.Diagnostics.Process.Start("explorer.exe", directoryLan)
            End If

        Catch ex As System.Exception

        End Try
    End Sub


    Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        ' The AppStarting cursor shows only while Process.Start hands the link text to the shell's
        ' default handler, and it is reset even when that call fails.
        Me.Cursor = Cursors.AppStarting
        Try
            Process.Start(e.LinkText)
        Catch ex As System.Exception
        End Try
        Me.Cursor = Cursors.Default
    End Sub

End Class
