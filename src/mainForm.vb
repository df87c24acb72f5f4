''' <summary>
''' The main window: it opens a file through a fresh Tools instance, lists AFS entries in MainList
''' and the blocks of the loaded file in Datalist, and previews texture blocks with their palette.
''' blockIndex and texture are shared state: openBlock and importTexture set them, and the zoom,
''' export and import handlers read them, so those handlers do nothing until a texture block has
''' been shown. openFile and openEntry reset blockIndex because Datalist is about to be refilled.
''' Edits only replace blocks in Tools.binary._subfiles until saveFile runs.
''' </summary>
Public Class mainForm
    ''' <summary>
    ''' Replaced on load and on every openFile with a new Tools over the same three controls, so
    ''' nothing from the previous file's instance carries over.
    ''' </summary>
    Private _tools As Tools
    ''' <summary>
    ''' The data block shown in the block view and its texture.
    ''' </summary>
    Private blockIndex As Integer = -1
    ''' <summary>
    ''' The image last passed to showTexture; zoom and the PNG exports read this rather than
    ''' picture.Image.
    ''' </summary>
    Private texture As Image

    Private Sub mainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        App.Gen()
        _tools = New Tools(MainList, Datalist, imageList)
        ' AndAlso means config.Update.check() runs only when the CheckforUpdate setting is true.
        If CType(config.readvalue("Update", "CheckforUpdate"), Boolean) AndAlso config.Update.check() Then
            MsgBox("A new version is available : " & config.Update.ver & vbNewLine & config.Update.info & vbNewLine & config.Update.link, MsgBoxStyle.Information)
        End If
    End Sub

    Public Sub openFile(ByVal filepath As String)
        App.reGen()
        _tools = New Tools(MainList, Datalist, imageList)
        ' Cleared with the preview so the export and import buttons stay inactive until a block of
        ' the new file is opened.
        blockIndex = -1
        texture = Nothing
        picture.Image = Nothing
        lblInfo.Text = "-"
        palettePanel.Controls.Clear()
        ' Set before runFile because saveFile, openEntry and the entry export read the source path
        ' back from this label.
        lblFilename.Text = filepath
        _tools.runFile(filepath)
        config.recentFiles(filepath)
    End Sub

    Public Sub saveFile(ByVal savefile As String)
        ' For an AFS file nothing is saved unless an entry is selected; other files always go on
        ' to finlizeFile.
        If Tools.afs._afs AndAlso MainList.SelectedIndices.Count = 0 Then Exit Sub
        _tools.finlizeFile(lblFilename.Text, savefile)
    End Sub

    ''' <summary>
    ''' Writes the selected AFS entry into the temporary folder and lists its sub-files.
    ''' </summary>
    Public Sub openEntry()
        If Not Tools.afs._afs OrElse MainList.SelectedIndices.Count = 0 Then Exit Sub
        ' The entry's list text names the temporary copy, e.g. a folder setting of tmp and an
        ' entry 0001 give tmp\0001.bin.
        Dim entry As String = config.readvalue("TemporaryFolder", "Path") & "\" & MainList.SelectedItems(0).Text & ".bin"
        Tools.binary._unzlibed = False
        ' The old index would point into a Datalist that runFile is about to refill.
        blockIndex = -1
        ' runFile happens only if the export succeeded; lblFilename keeps the archive's path, so
        ' later saves target the archive, not the temporary copy.
        If Tools.afs.exportbin(lblFilename.Text, MainList.SelectedIndices(0), entry) Then _tools.runFile(entry)
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        If App.Filemanager.Open("OPEN FILE", "PES Files (*.bin,*.img,*.afs)|*.img;*.bin;*.afs" _
                                & "|Binary Archive (*.bin)|*.bin|IMG Archive (*.img)|*.img|AFS Archive (*.afs)|*.afs") Then openFile(App.Filemanager._openpath)
    End Sub

    Private Sub RecentFiles_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles RecentFiles.DropDownItemClicked
        ' Items with empty text are ignored.
        If e.ClickedItem.Text.Length > 0 Then openFile(e.ClickedItem.Text)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        saveFile(lblFilename.Text)
    End Sub

    Private Sub btnSaveas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveas.Click
        If App.Filemanager.Save("SAVE FILE", "PES Files (*.bin,*.img,*.afs)|*.img;*.bin;*.afs", IO.Path.GetFileName(lblFilename.Text), False) Then saveFile(App.Filemanager._savepath)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnAfsEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAfsEditor.Click
        Dim editor As New afsForm()
        editor.Show()
    End Sub

    Private Sub btnSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        Using settings As New configForm()
            settings.ShowDialog(Me)
        End Using
    End Sub

    Private Sub MainList_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MainList.MouseClick
        ' The OpenFile setting picks the gesture: true opens on a single left click, false on a
        ' double click, so exactly one of these two handlers acts.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso CType(config.readvalue("ClickModes", "OpenFile"), Boolean) Then openEntry()
    End Sub

    Private Sub MainList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainList.DoubleClick
        If Not CType(config.readvalue("ClickModes", "OpenFile"), Boolean) Then openEntry()
    End Sub

    Private Sub btnExportEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportEntry.Click
        If Not Tools.afs._afs OrElse MainList.SelectedIndices.Count = 0 Then Exit Sub
        ' The entry's list text plus .bin is offered as the default file name.
        If App.Filemanager.Save("EXPORT ENTRY", "PES Binary Archive (*.bin)|*.bin", MainList.SelectedItems(0).Text & ".bin", True) Then
            Tools.afs.exportbin(lblFilename.Text, MainList.SelectedIndices(0), App.Filemanager._savepath)
        End If
    End Sub

    Private Sub Datalist_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Datalist.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso CType(config.readvalue("ClickModes", "OpenBlock"), Boolean) Then openBlock()
    End Sub

    Private Sub Datalist_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Datalist.DoubleClick
        If Not CType(config.readvalue("ClickModes", "OpenBlock"), Boolean) Then openBlock()
    End Sub

    ''' <summary>
    ''' The WE00 texture of a block, unpacked when the block is a WESYS holding one; Nothing otherwise.
    ''' </summary>
    Public Function textureBlock(ByVal index As Integer) As IO.MemoryStream
        ' A WE00 block is returned as the stored stream itself; a WESYS is unpacked and returned
        ' only when its content is WE00; every other type, or a WESYS holding something else,
        ' gives Nothing.
        Select Case Tools.binary._subtypes(index)
            Case "WE00"
                Return Tools.binary._subfiles(index)
            Case "WESYS"
                Dim memory_ As IO.MemoryStream = Tools.binary.unpack(Tools.binary._subfiles(index))
                If Tools.binary.subfileType(memory_) = "WE00" Then Return memory_
        End Select
        Return Nothing
    End Function

    Public Sub openBlock()
        If Datalist.SelectedIndices.Count = 0 Then Exit Sub
        Dim index As Integer = Datalist.SelectedIndices(0)
        ' STR blocks open the string table dialog instead, which is shown only when binaryForm
        ' managed to read the table; the texture state is left unchanged.
        If Tools.binary._subtypes(index) = "STR" Then
            Using strings As New binaryForm(index)
                If strings.opened Then strings.ShowDialog(Me)
            End Using
            Exit Sub
        End If
        Dim block As IO.MemoryStream = textureBlock(index)
        If IsNothing(block) Then Exit Sub
        ' read returns Object; anything that is not an Image leaves blockIndex and the preview
        ' untouched.
        Dim img As Object = Tools.binary.WE00.read(block)
        If TypeOf img Is Image Then
            ' Set only after a successful read, so the export and import buttons act on the last
            ' shown texture, not on the current selection.
            blockIndex = index
            ' The format info and palette are WE00's shared fields from the read just done, so
            ' this call must follow read directly.
            showTexture(img, Tools.binary.WE00._info, Tools.binary.WE00._hasPalette, Tools.binary.WE00._palette)
        End If
    End Sub

    Private Sub showTexture(ByVal img As Image, ByVal info() As String, ByVal hasPalette As Boolean, ByVal colors() As Color)
        texture = img
        picture.Image = img
        ' texture is set first because changing zoom raises zoom_ValueChanged, which redraws from
        ' texture.
        zoom.Value = 0
        ' info must hold at least four entries: format, width, height and bits per pixel.
        lblInfo.Text = "Format : " & info(0) & vbNewLine & "Width : " & info(1) & vbNewLine & "Height : " & info(2) & vbNewLine & "Bits : " & info(3)
        If hasPalette Then
            Tools.binary.WE00.palette(palettePanel, colors)
        Else
            palettePanel.Controls.Clear()
        End If
    End Sub

    Private Sub zoom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoom.ValueChanged
        ' Width and height come from the WE00 info of the last read, not from the image itself.
        If Not IsNothing(texture) Then App.zoomimage(picture, texture, zoom.Value, Tools.binary.WE00._info(1), Tools.binary.WE00._info(2))
    End Sub

    Private Sub btnExportPng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPng32.Click, btnExportPng24.Click, btnExportPng8.Click
        If blockIndex < 0 OrElse Not App.Filemanager.Save("EXPORT PNG", "PNG Image (*.png)|*.png", Datalist.Items(blockIndex).Text & ".png", False) Then Exit Sub
        ' One handler serves three buttons; any sender other than the 32 or 24 button exports
        ' 8-bit.
        If sender Is btnExportPng32 Then
            Tools.binary.WE00.export.png32(texture, App.Filemanager._savepath)
        ElseIf sender Is btnExportPng24 Then
            Tools.binary.WE00.export.png24(texture, App.Filemanager._savepath)
        Else
            Tools.binary.WE00.export.png8(texture, App.Filemanager._savepath)
        End If
    End Sub

    Private Sub btnExportDds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportDds.Click
        ' DDS export needs the last shown texture to be DDS; it writes the raw WE00 block
        ' (unpacked for WESYS), not the decoded image.
        If blockIndex < 0 OrElse Tools.binary.WE00._info(0) <> "DDS" Then Exit Sub
        If App.Filemanager.Save("EXPORT DDS", "DDS Image (*.dds)|*.dds", Datalist.Items(blockIndex).Text & ".dds", False) Then
            Tools.binary.WE00.export.dds(textureBlock(blockIndex), App.Filemanager._savepath)
        End If
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        If blockIndex < 0 Then Exit Sub
        Dim path As String = App.Filemanager.Open("IMPORT TEXTURE", "Texture (*.png,*.dds)|*.png;*.dds", True)
        If Not IsNothing(path) Then importTexture(blockIndex, path)
    End Sub

    ''' <summary>
    ''' Replaces a texture block with a PNG or DDS file, packed again when the block was a WESYS, and
    ''' previews the file.
    ''' </summary>
    Public Sub importTexture(ByVal index As Integer, ByVal path As String)
        ' The block's id is kept: the Int16 at byte offset 4 of the current texture block, e.g.
        ' bytes 2A 00 give 42 on a little-endian machine; textureBlock must not return Nothing
        ' here, which holds for any index openBlock stored.
        Dim block As IO.MemoryStream = Tools.binary.WE00.write(New Tools.binary.WE00._texture With {.id = BitConverter.ToInt16(textureBlock(index).ToArray(), 4), .file = path})
        If IsNothing(block) Then Exit Sub
        ' A WESYS stores its WE00 packed, so the new block is packed again and textureBlock can
        ' still unpack it.
        If Tools.binary._subtypes(index) = "WESYS" Then block = Tools.zlib.pack(block)
        ' Changes only the in-memory block; nothing reaches disk until saveFile.
        Tools.binary._subfiles(index) = block
        Dim key As String = Datalist.Items(index).Text
        ' The old thumbnail is removed first so the key is not added twice, then the item is
        ' pointed at the new image.
        imageList.Images.RemoveByKey(key)
        imageList.Images.Add(key, Tools.binary.WE00.read(textureBlock(index)))
        Datalist.Items(index).ImageKey = key
        blockIndex = index
        ' The preview and its info come from the imported file, not from reading the new block
        ' back.
        showTexture(Tools.binary.WE00.import.getData(path), Tools.binary.WE00.import._info, Tools.binary.WE00.import._hasPalette, Tools.binary.WE00.import._palette)
    End Sub

    Private Sub btnHexEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHexEditor.Click
        If Datalist.SelectedIndices.Count = 0 Then Exit Sub
        Try
            Dim index As Integer = Datalist.SelectedIndices(0)
            ' The file is named after the block's list text, and backslashes become the platform's
            ' separator.
            Dim blockfile As String = (config.readvalue("TemporaryFolder", "Path") & "\" & Datalist.Items(index).Text).Replace("\", IO.Path.DirectorySeparatorChar)
            ' The stored block is written as it is, packed or not; changes made in the hex editor
            ' are not read back.
            IO.File.WriteAllBytes(blockfile, Tools.binary._subfiles(index).ToArray())
            ' Quotes keep a path with spaces as one argument.
            Process.Start(config.readvalue("HexEditor", "Path"), """" & blockfile & """")
        Catch ex As Exception
            ' Any failure, from writing the file to starting the editor, ends here as a message.
            MsgBox("ERROR : " & ex.Message, vbCritical)
        End Try
    End Sub
End Class
