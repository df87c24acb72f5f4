''' <summary>
''' Checks start-up and the recent files list. App.Gen must create the temporary folder, store a
''' default for a blank temporary path and empty any leftovers, while config.recentFiles keeps the
''' newest path first, moves a repeated one to the top and honours the Count limit.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub GenMakesAndEmptiesTheTemporaryFolderAndListsRecentFiles()
        If Directory.Exists(Temp) Then Directory.Delete(Temp, True)
        ' A blank temporary path with one stored recent file; Count 3 still gives three menu
        ' items.
        WriteConfig("", more:="num0=a.afs" & vbLf)
        App.Gen()
        Assert.True(Directory.Exists(Temp))
        Assert.Equal(Application.StartupPath & "\Appdata\Temp", config.readvalue("TemporaryFolder", "Path"))
        Assert.Equal(3, Main.RecentFiles.DropDownItems.Count)
        Assert.Equal("a.afs", Main.RecentFiles.DropDownItems(0).Text)

        File.WriteAllText(Path.Combine(Temp, "old.tmp"), "x")
        Directory.CreateDirectory(Path.Combine(Temp, "sub"))
        App.Gen()
        Assert.Empty(Directory.GetFileSystemEntries(Temp))
    End Sub

    <Fact>
    Public Sub RecentFilesPutsTheNewestFirstAndMovesAKnownPathToTheTop()
        Reset()
        For Each p As String In {"a", "b", "c", "b"}
            config.recentFiles(p)
        Next
        ' Adding b again moves it to the top instead of repeating it.
        Assert.Equal({"b", "c", "a"}, Main.RecentFiles.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
        config.recentFiles("d")
        ' With Count 3, d pushes out a, the oldest.
        Assert.Equal({"d", "b", "c"}, {0, 1, 2}.Select(Function(i) config.readvalue("RecentFiles", "num" & i)).ToArray())
    End Sub
End Class
