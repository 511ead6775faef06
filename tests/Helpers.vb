Imports System.Threading

''' <summary>
''' The program keeps its files in the AppLoadWin folder of the home folder; the tests run with
''' HOME pointing at an empty folder of their own.
''' </summary>
Module Helpers
    Public ReadOnly dirSettings As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "AppLoadWin")
    Public ReadOnly dirLan As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "received")

    ''' <summary>Empty settings and received folders, as on a first run, and no window left open.</summary>
    Public Sub freshFolders()
        For Each xform As Form In Application.OpenForms.Cast(Of Form).ToArray()
            xform.Close()
        Next
        For Each xdir As String In {dirSettings, dirLan}
            If Directory.Exists(xdir) Then Directory.Delete(xdir, True)
            Directory.CreateDirectory(xdir)
        Next
    End Sub

    ''' <summary>Shows a new main window, which runs its Load as the program does.</summary>
    Public Function openForm() As frmMain
        Dim f As New frmMain
        f.Show()
        Return f
    End Function

    ''' <summary>Keeps the window's messages flowing, as its listeners Invoke it, until done.</summary>
    Public Sub waitFor(ByVal done As Func(Of Boolean))
        Dim limit As Date = Now.AddSeconds(20)
        While Not done() AndAlso Now < limit
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Runs a sender's call off the window's thread and returns its answer.</summary>
    Public Function pump(Of T)(ByVal work As Func(Of T)) As T
        Dim job As Task(Of T) = Task.Run(work)
        waitFor(Function() job.IsCompleted)
        Return job.Result
    End Function

    Public Function statusRows(ByVal f As frmMain) As String()
        Return f.mfgMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value) & "|" & CStr(r.Cells(1).Value)).ToArray()
    End Function
End Module
