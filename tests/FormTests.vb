''' <summary>
''' Checks the main window's settings round trip, history loading, grid clearing and versioned file
''' names. Each Fact first calls freshFolders, so no settings or history file exists. It then sets
''' the form's controls, clicks buttons with PerformClick, and compares what lands in the settings
''' folder, or in a second window's controls, with what was entered. The Theory calls
''' getFileWithVersion directly, with no window.
''' </summary>
Public Class FormTests

    <Fact>
    Public Sub SavedSettingsAreReadBackByTheNextStart()
        freshFolders()
        Using f As frmMain = openForm()
            ' No settings.dat yet: the Settings tab stays selected.
            Assert.Equal(0, f.TabControl1.SelectedIndex)
            ' The spaces around the path check that saving trims it: settings.dat must hold dirLan
            ' exactly.
            f.txtLanDir.Text = " " & dirLan & " "
            f.txtName.Text = "PC1"
            f.mfgNets.Rows.Add("lan0(10.1.2.3-255.255.255.0)", True)
            f.btnSave.PerformClick()
            f.Close()
        End Using
        Assert.Equal({dirLan, "PC1"}, File.ReadAllLines(Path.Combine(dirSettings, "settings.dat")))
        ' retiok.dat holds only the network text of the row, not its check box, yet the row reads
        ' back checked.
        Assert.Equal({"lan0(10.1.2.3-255.255.255.0)"}, File.ReadAllLines(Path.Combine(dirSettings, "retiok.dat")))

        Using f As frmMain = openForm()
            Assert.Equal(dirLan, f.txtLanDir.Text)
            Assert.Equal("PC1", f.txtName.Text)
            Assert.Equal("lan0(10.1.2.3-255.255.255.0)", f.mfgNets.Rows(0).Cells(0).Value)
            Assert.True(CBool(f.mfgNets.Rows(0).Cells(1).Value))
            ' With settings.dat present, Load opens on the second tab instead of Settings.
            Assert.Equal(1, f.TabControl1.SelectedIndex)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub HistoryComesBackAsStatusRows()
        freshFolders()
        ' History lines are name, TAB, outcome, as the TCP listener appends them, and come back as
        ' rows in file order.
        File.WriteAllLines(Path.Combine(dirSettings, "storia.dat"), {"a.txt" & vbTab & "OK", "b(1).txt" & vbTab & "KO"})
        Using f As frmMain = openForm()
            Assert.Equal({"a.txt|OK", "b(1).txt|KO"}, statusRows(f))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheStatusGrid()
        freshFolders()
        Using f As frmMain = openForm()
            f.TabControl1.SelectedIndex = 1
            f.mfgMain.Rows.Add("a.txt", "OK")
            f.btnDel.PerformClick()
            Assert.Equal(0, f.mfgMain.RowCount)
            f.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The number goes before the last dot, e.g. "a.tar.gz" with 3 gives "a.tar(3).gz". A name with
    ''' no dot gets it at the end, and ".config" gets it before the dot.
    ''' </summary>
    <Theory>
    <InlineData("a.tar.gz", "a.tar(3).gz")>
    <InlineData("readme", "readme(3)")>
    <InlineData(".config", "(3).config")>
    Public Sub VersionGoesBeforeTheLastExtension(nome As String, expected As String)
        Assert.Equal(expected, getFileWithVersion(nome, 3))
    End Sub
End Class
