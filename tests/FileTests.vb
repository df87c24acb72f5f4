''' <summary>
''' Opens, saves and reopens AFS archives and WESYS binaries through the main window, checking the
''' lists it fills and the blocks and types held in Tools.binary. Subfiles supplies four blocks (a
''' texture, a model, a named string table and a WESYS wrapping a texture), carried in both plain
''' and zlib-packed form. Listed and Blocks read back the names in Datalist and the bytes in
''' _subfiles for comparison. Every test begins with Reset, so config and the temporary folder start
''' fresh.
''' </summary>
Public Class FileTests
    ' A texture block, as WE00.write makes one from a PNG, with id 7.
    Private Shared Function Texture() As Byte()
        Return Tools.binary.WE00.write(New Tools.binary.WE00._texture With {.id = 7, .file = Png32(4, 3)}).ToArray()
    End Function

    ''' <summary>
    ''' Expected to be typed KTMDL; its bytes begin with that text.
    ''' </summary>
    Private ReadOnly model As Byte() = System.Text.Encoding.ASCII.GetBytes("KTMDL-model-data")
    Private ReadOnly table As Byte() = StringTable(5, "one", "two")

    Private Function Subfiles() As Byte()()
        ' Built anew on each call so every comparison gets fresh arrays; the last block is a WESYS
        ' header around a texture and is typed WESYS.
        Return {Texture(), model, table, Plain(Texture())}
    End Function

    Private Shared Function Listed() As String()
        Return Main.Datalist.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    Private Shared Function Blocks() As Byte()()
        Return Tools.binary._subfiles.Select(Function(s) s.ToArray()).ToArray()
    End Function

    <Fact>
    Public Sub OpensAnAfsArchiveWithItsEntriesAndSizes()
        Reset()
        ' 100, 2048 and 10 bytes: 2048 must show as "2 Kb", the others in bytes.
        Dim file As String = Save(Afs(New Byte(99) {}, New Byte(2047) {}, New Byte(9) {}), "three.afs")
        Main.openFile(file)
        Assert.Equal({"unnamed_0", "unnamed_1", "unnamed_2"}, Main.MainList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        Assert.Equal({"100 b", "2 Kb", "10 b"}, Main.MainList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray())
        Assert.Equal("3 items loaded", Main.lblAFScount.Text)
        Assert.Equal(file, Main.lblFilename.Text)
        ' The opened path goes to the top of the recent files menu.
        Assert.Equal(file, Main.RecentFiles.DropDownItems(0).Text)
    End Sub

    <Fact>
    Public Sub OpensPlainAndPackedBinariesWithTheirSubFilesAndTypes()
        ' Each set of blocks is tried plain and packed, with only the third block named.
        For Each data As Byte() In {Wesys(Subfiles(), {Nothing, Nothing, "names", Nothing}), Packed(Subfiles(), {Nothing, Nothing, "names", Nothing})}
            Reset()
            Main.openFile(Save(data, "file.bin"))
            ' Unnamed blocks are listed as unnamed_<index>.dat; the named one keeps its name with
            ' no extension.
            Assert.Equal({"unnamed_0.dat", "unnamed_1.dat", "names", "unnamed_3.dat"}, Listed())
            Assert.Equal({"WE00", "KTMDL", "STR", "WESYS"}, Tools.binary._subtypes)
            Assert.Equal(Subfiles(), Blocks())
            Assert.Equal(4, Main.imageList.Images.Count)
            ' Each block has an image in imageList keyed by its listed name.
            Assert.Equal("names", Main.Datalist.Items(2).ImageKey)
            Assert.Equal("4 items loaded", Main.lblDataBlockcount.Text)
            ' Plain puts 0 at byte 2, so the plain file must report not unpacked, while the packed
            ' file's byte 2 decides the other case.
            Assert.Equal(data(2) = 1, Tools.binary._unzlibed)
        Next
    End Sub

    <Fact>
    Public Sub SavedBinariesOpenAgainToTheSameSubFilesPackedAsBefore()
        For Each data As Byte() In {Wesys(Subfiles(), {Nothing, Nothing, "names", Nothing}), Packed(Subfiles(), {Nothing, Nothing, "names", Nothing})}
            Reset()
            Main.openFile(Save(data, "file.bin"))
            Dim target As String = Path.Combine(NewFolder(), "saved.bin")
            Main.saveFile(target)
            ' Saving keeps the form of the source: byte 2 of the saved file equals byte 2 of the
            ' original.
            Assert.Equal(data(2), File.ReadAllBytes(target)(2))
            Main.openFile(target)
            Assert.Equal({"unnamed_0.dat", "unnamed_1.dat", "names", "unnamed_3.dat"}, Listed())
            Assert.Equal(Subfiles(), Blocks())
        Next
    End Sub

    <Fact>
    Public Sub APackedSubFileOfNoiseWithAZeroRunSavesWhole()
        ' Noise is stored as it is, so the packed bytes hold the zeros too.
        Dim noise(599) As Byte
        ' A fixed seed keeps the noise identical on every run; the cleared 16-byte run at offset
        ' 100 must survive the save and reopen.
        Call New Random(1).NextBytes(noise)
        Array.Clear(noise, 100, 16)
        Reset()
        Main.openFile(Save(Packed({noise}), "noise.bin"))
        Dim target As String = Path.Combine(NewFolder(), "saved.bin")
        Main.saveFile(target)
        Main.openFile(target)
        Assert.Equal({noise}, Blocks())
    End Sub

    <Fact>
    Public Sub AnAfsEntryOpensAndSavesBackWithTheOtherEntriesUnchanged()
        Reset()
        Dim first As Byte() = {1, 2, 3}, last As Byte() = {9, 8, 7, 6}
        ' The middle entry is a packed binary; the first and last are small raw entries with
        ' distinct bytes.
        Dim archive As String = Save(Afs(first, Packed(Subfiles(), {Nothing, Nothing, "names", Nothing}), last), "a.afs")
        Main.openFile(archive)
        Main.MainList.Items(1).Selected = True
        Assert.Equal(1, Main.MainList.SelectedIndices.Count)
        ' openEntry loads the selected entry as a binary while the archive stays listed under its
        ' own file name.
        Main.openEntry()
        Assert.Equal({"unnamed_0.dat", "unnamed_1.dat", "names", "unnamed_3.dat"}, Listed())
        Assert.Equal(3, Main.MainList.Items.Count)
        Assert.Equal(archive, Main.lblFilename.Text)

        Dim target As String = Path.Combine(NewFolder(), "saved.afs")
        Main.saveFile(target)
        Main.openFile(target)
        Assert.Equal(3, Main.MainList.Items.Count)
        Dim exported As String = Path.Combine(NewFolder(), "entry.bin")
        ' After the save, entries 0 and 2 must export byte for byte as they were written.
        Tools.afs.exportbin(target, 0, exported)
        Assert.Equal(first, File.ReadAllBytes(exported))
        Tools.afs.exportbin(target, 2, exported)
        Assert.Equal(last, File.ReadAllBytes(exported))
        Main.MainList.Items(1).Selected = True
        Main.openEntry()
        Assert.Equal(Subfiles(), Blocks())
        ' The entry was packed, and reopening it after the save reports it packed again.
        Assert.True(Tools.binary._unzlibed)
    End Sub

    <Fact>
    Public Sub ExportsAnEntryToAFile()
        Reset()
        Dim entry As Byte() = Wesys({model})
        Main.openFile(Save(Afs(New Byte() {1}, entry), "a.afs"))
        Dim target As String = Path.Combine(NewFolder(), "entry.bin")
        ' exportbin takes the archive path, a zero-based entry index and a target; index 1 is the
        ' WESYS entry.
        Assert.True(Tools.afs.exportbin(Main.lblFilename.Text, 1, target))
        Assert.Equal(entry, File.ReadAllBytes(target))
    End Sub

    <Fact>
    Public Sub AnAfsWhoseEntryCountRunsPastItsEndShowsAnErrorAndNoEntries()
        Reset()
        Dim data As Byte() = Afs(New Byte(9) {})
        ' Byte 4 is the low byte of the count: 200 entries need a table ending at 8 + 200 × 8 =
        ' 1608, far beyond this 26-byte archive.
        data(4) = 200
        Dim messages As List(Of String) = Answer(Sub() Main.openFile(Save(data, "bad.afs")))
        Assert.Equal({"ERROR : Invalid archive entry count"}, messages)
        ' After the refusal the AFS flag stays off and no unnamed_ rows appear.
        Assert.False(Tools.afs._afs)
        Assert.DoesNotContain(Main.MainList.Items.Cast(Of ListViewItem), Function(i) i.Text.StartsWith("unnamed_"))
    End Sub
End Class
