''' <summary>
''' Tests drive texture blocks end to end: each test opens a binary through Main, then imports,
''' reads back, exports or saves blocks and checks pixels, header fields, palette swatches and
''' preview state. Main and Tools.binary hold shared state, so every test first opens a fresh file,
''' through OpenTextures or Reset followed by openFile, before touching any block.
''' </summary>
Public Class TextureTests
    ''' <summary>
    ''' Builds the raw bytes of a WE00 texture record with id 7, which a later test expects to
    ''' survive an import.
    ''' </summary>
    Private Shared Function Block(ByVal file As String) As Byte()
        Return Tools.binary.WE00.write(New Tools.binary.WE00._texture With {.id = 7, .file = file}).ToArray()
    End Function

    ''' <summary>Opens a binary holding a 32-bit texture and a packed (WESYS) one, as the main window does.</summary>
    Private Shared Sub OpenTextures()
        Reset()
        ' Block 0 is stored as is, while block 1 holds the same bytes compressed by
        ' Tools.zlib.pack, so tests cover both the plain and packed paths.
        Main.openFile(Save(Wesys({Block(Png32(4, 3)), Tools.zlib.pack(New MemoryStream(Block(Png32(4, 3)))).ToArray()}), "textures.bin"))
        Assert.Equal({"WE00", "WESYS"}, Tools.binary._subtypes)
    End Sub

    Private Shared Function ReadBack(ByVal index As Integer) As Bitmap
        Return Tools.binary.WE00.read(Main.textureBlock(index))
    End Function

    Private Shared Sub AssertCorners(ByVal img As Bitmap)
        Assert.Equal(Color.FromArgb(255, 255, 0, 0).ToArgb(), img.GetPixel(0, 0).ToArgb())
        Assert.Equal(Color.FromArgb(128, 0, 0, 255).ToArgb(), img.GetPixel(img.Width - 1, img.Height - 1).ToArgb())
        Assert.Equal(Color.FromArgb(200, 10, 0, 7).ToArgb(), img.GetPixel(1, 0).ToArgb())
    End Sub

    <Fact>
    Public Sub A32BitPngImportsAndReadsBackTheRightWayUp()
        OpenTextures()
        Main.importTexture(0, Png32(5, 4))
        Dim img As Bitmap = ReadBack(0)
        Assert.Equal({"PNG", "5", "4", "32"}, Tools.binary.WE00._info.Take(4).ToArray())
        ' The id 7 written by Block must still be there after import, as a 16-bit value at byte
        ' offset 4 of the subfile.
        Assert.Equal(7S, BitConverter.ToInt16(Tools.binary._subfiles(0).ToArray(), 4))
        AssertCorners(img)
        ' Importing also refreshes the preview picture, so it shows the new 5-pixel width.
        Assert.Equal(5, CType(Main.picture.Image, Bitmap).Width)
    End Sub

    <Fact>
    Public Sub An8BitPngImportsWithItsPaletteAndAlpha()
        OpenTextures()
        Main.importTexture(0, Png8(4, 2, 256))
        Dim img As Bitmap = ReadBack(0)
        Assert.True(Tools.binary.WE00._hasPalette)
        ' Mod binds tighter than +, so the alpha is 3 + (30 Mod 256) = 33, giving the expected
        ' entry (33, 6, 249, 42).
        Assert.Equal(Color.FromArgb(3 + 5 * 6 Mod 256, 6, 249, 42).ToArgb(), Tools.binary.WE00._palette(6).ToArgb())
        ' In this 4-pixel-wide image, the index p.X + p.Y * 4 gives 5 for (1,1), so each sampled
        ' pixel must carry the palette colour with its own index.
        For Each p As Point In {New Point(0, 0), New Point(3, 0), New Point(1, 1)}
            Assert.Equal(Tools.binary.WE00._palette(p.X + p.Y * 4).ToArgb(), img.GetPixel(p.X, p.Y).ToArgb())
        Next
        ' One swatch control is expected per palette entry.
        Assert.Equal(256, Main.palettePanel.Controls.Count)
    End Sub

    <Fact>
    Public Sub ADdsImportsAndReadsBackTheRightWayUp()
        OpenTextures()
        Dim source As String = Fixture.Dds(3, 2)
        Main.importTexture(0, source)
        Dim img As Bitmap = ReadBack(0)
        Assert.Equal({"DDS", "3", "2"}, Tools.binary.WE00._info.Take(3).ToArray())
        Assert.Equal(Color.FromArgb(255, 0, 0, 5).ToArgb(), img.GetPixel(0, 0).ToArgb())
        Assert.Equal(Color.FromArgb(255, 60, 40, 5).ToArgb(), img.GetPixel(2, 1).ToArgb())
        Dim exported As String = Path.Combine(NewFolder(), "out.dds")
        Tools.binary.WE00.export.dds(Main.textureBlock(0), exported)
        ' Exporting a block that was imported from a DDS must reproduce the source file byte for
        ' byte.
        Assert.Equal(File.ReadAllBytes(source), File.ReadAllBytes(exported))
    End Sub

    <Fact>
    Public Sub PngExportsReloadWithTheirPixelsAndBitDepth()
        OpenTextures()
        Dim img As Bitmap = ReadBack(0)
        Dim folder As String = NewFolder()
        Tools.binary.WE00.export.png32(img, folder & "/32.png")
        Tools.binary.WE00.export.png24(img, folder & "/24.png")
        Tools.binary.WE00.export.png8(img, folder & "/8.png")
        AssertCorners(New Bitmap(folder & "/32.png"))
        ' The 24-bit export drops alpha, so the half-transparent blue corner at (3,2) comes back
        ' opaque.
        Assert.Equal(Color.FromArgb(255, 0, 0, 255).ToArgb(), New Bitmap(folder & "/24.png").GetPixel(3, 2).ToArgb())
        For Each bits As Integer In {32, 24, 8}
            ' Each reloaded file must report the bit depth that its file name states.
            Assert.Equal(CUInt(bits), FreeImageAPI.FreeImage.GetBPP(FreeImageAPI.FreeImage.LoadEx(folder & "/" & bits & ".png")))
        Next
    End Sub

    <Fact>
    Public Sub APackedTextureBlockImportedIsSavedAndReopens()
        OpenTextures()
        Main.importTexture(1, Png32(6, 2))
        Assert.Equal(1, Tools.binary._subfiles(1).ToArray()(2))
        Dim target As String = Path.Combine(NewFolder(), "saved.bin")
        ' After a save and reopen, block 1 must still be packed and keep its new 6-pixel width,
        ' while block 0 keeps its original width of 4.
        Main.saveFile(target)
        Main.openFile(target)
        Assert.Equal("WESYS", Tools.binary._subtypes(1))
        Assert.Equal(6, ReadBack(1).Width)
        Assert.Equal(4, ReadBack(0).Width)
    End Sub

    <Fact>
    Public Sub An8BitPngWithAShortTransparencyTableIsRefused()
        OpenTextures()
        ' A snapshot of block 0 lets the test show that the refused import leaves the block
        ' untouched.
        Dim before As Byte() = Tools.binary._subfiles(0).ToArray()
        Assert.Equal({"ERROR : Invalid Transparent Table"}, Answer(Sub() Main.importTexture(0, Png8(4, 2, 16))))
        Assert.Equal(before, Tools.binary._subfiles(0).ToArray())
    End Sub

    <Fact>
    Public Sub OpeningABlockShowsItsPictureInfoPaletteAndZoom()
        Reset()
        ' Both blocks are plain here: a 4x3 texture and a 40x20 8-bit one.
        Main.openFile(Save(Wesys({Block(Png32(4, 3)), Block(Png8(40, 20, 256))}), "textures.bin"))
        Main.Datalist.Items(1).Selected = True
        Main.openBlock()
        Assert.Equal(40, Main.picture.Image.Width)
        Assert.Contains("Bits : 8", Main.lblInfo.Text)
        Assert.Equal(256, Main.palettePanel.Controls.Count)
        Main.zoom.Value = 5
        ' At zoom value 5 the 40x20 image is expected at 60x30, which is 1.5 times its size.
        Assert.Equal(New Size(60, 30), Main.picture.Image.Size)
        Main.Datalist.Items(0).Selected = True
        Main.openBlock()
        ' Switching to the other block shows it at its own 4x3 size, and because it has no palette
        ' the swatches are cleared.
        Assert.Equal(New Size(4, 3), Main.picture.Image.Size)
        Assert.Empty(Main.palettePanel.Controls)
    End Sub

    <Fact>
    Public Sub ABlockOpensInTheHexEditorOrTellsWhyNot()
        OpenTextures()
        Dim folder As String = NewFolder()
        Dim editor As String = Path.Combine(folder, "hexedit.sh")
        ' A shell script acting as the editor copies the file it receives to the folder's opened
        ' file, which needs a Unix shell and chmod.
        File.WriteAllText(editor, "#!/bin/sh" & vbLf & "cp ""$1"" " & folder & "/opened" & vbLf)
        Process.Start("chmod", "+x " & editor).WaitForExit()
        config.writevalue("HexEditor", "Path", editor)
        Main.Datalist.Items(0).Selected = True
        Main.btnHexEditor.PerformClick()
        Dim opened As String = Path.Combine(folder, "opened")
        ' The editor runs as a separate process, so the test polls up to 50 times at 100 ms, about
        ' five seconds, for the copy to appear.
        For i As Integer = 1 To 50
            If File.Exists(opened) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The editor must be handed exactly the raw bytes of the selected subfile.
        Assert.Equal(Tools.binary._subfiles(0).ToArray(), File.ReadAllBytes(opened))

        ' With no usable editor path, the button must report a single error message and nothing
        ' else.
        config.writevalue("HexEditor", "Path", "none")
        Dim messages As List(Of String) = Answer(Sub() Main.btnHexEditor.PerformClick())
        Assert.Single(messages)
        Assert.StartsWith("ERROR : ", messages(0))
    End Sub
End Class
