Imports System.IO
Imports System.Runtime.InteropServices
Imports FreeImageAPI

''' <summary>
''' Tools groups the archive readers and writers under one class whose shared fields hold the form's
''' list views. Constructing one instance binds those controls for afs, binary and str, whose shared
''' members read these fields rather than taking the controls as parameters.
''' </summary>
Public Class Tools
    ''' <summary>
    ''' mainlist shows AFS entries, or the single loaded file. datalist shows the sub-files of a
    ''' WESYS container. stringlist is read and written by str but is not assigned in this
    ''' constructor.
    ''' </summary>
    Public Shared mainlist, datalist, stringlist As ListView
    Public Shared imagelist As ImageList
    ''' <summary>
    ''' Row array rebuilt by both afs.split and str.read; each call replaces the previous contents,
    ''' so it reflects whichever of the two ran last.
    ''' </summary>
    Public Shared lvitems() As ListViewItem

    ''' <summary>
    ''' Binds the shared list fields and clears the mode flags, so a new load starts with no AFS,
    ''' WESYS, zlib or palette state from an earlier file. It must run before runFile because split
    ''' and merge read these shared controls.
    ''' </summary>
    Public Sub New(ByVal list_main As ListView, ByVal list_data As ListView, ByVal list_image As ImageList)
        mainlist = list_main
        datalist = list_data
        imagelist = list_image

        ' These flags decide which branch finlizeFile takes, so a stale True left from an earlier
        ' load would make a later save rebuild the wrong format.
        afs._afs = False
        binary._wesys = False
        binary._unzlibed = False
        binary.WE00._hasPalette = False
        binary.WE00.import._hasPalette = False
    End Sub

    ''' <summary>
    ''' Loads a file by its signature. An AFS archive fills mainlist with one row per entry. A WESYS
    ''' file is unwrapped, and inflated when its header flags compression, before its container is
    ''' split into datalist. Exceptions are shown in a message box, not rethrown.
    ''' </summary>
    Public Sub runFile(ByVal filepath As String)
        Try
            ' Empty files are ignored silently; FileLen throws for a missing path, which the Catch
            ' turns into a message.
            If FileLen(filepath) <= 0 Then Exit Sub
            ' fileType can also return "AIXF" or "AINF". Neither has a case here, so such files
            ' only reach the list-refresh code below.
            Select Case DESFile.fileType(filepath)
                Case "AFS"
                    If afs.split(filepath) Then
                        afs._afs = True
                    End If
                Case "WESYS"
                    Dim memory_ As New MemoryStream
                    ' Byte 2 of the WESYS header is the compression flag (see zlib.isCompressed).
                    ' _unzlibed records it so finlizeFile packs the container the same way on
                    ' save.
                    If zlib.isCompressed(DESFile.getMemory(filepath)) Then
                        memory_ = zlib.unpack(DESFile.getMemory(filepath))
                        binary._unzlibed = True
                    Else
                        ' Uncompressed WESYS files carry a 16-byte header (signature and two
                        ' length fields) before the container, so only the bytes after offset 16
                        ' are copied into memory_.
                        Dim mem As BinaryReader = New BinaryReader(DESFile.getMemory(filepath))
                        mem.BaseStream.Seek(16, SeekOrigin.Begin)
                        Dim buffer As Byte() = New Byte(FileLen(filepath) - 16) {}
                        mem.Read(buffer, 0, buffer.Length)
                        mem.Close()
                        memory_.Write(buffer, 0, buffer.Length)
                    End If
                    ' Both branches leave memory_ positioned at its end (zlib.unpack does not
                    ' rewind), so rewinding is needed before binary.split reads the count at
                    ' offset 0.
                    memory_.Seek(0, SeekOrigin.Begin)
                    binary.split(memory_)

                Case "UNKNOWN"
                    ' End terminates the whole application after the message, so nothing below
                    ' runs for an unrecognised file.
                    MsgBox("ERROR : Invalid pes file", vbCritical)
                    End
            End Select
            ' For AFS, the list was already filled by afs.split. Otherwise the loaded file becomes
            ' the only row, with its formatted size as the second column.
            If afs._afs Then
                mainlist.CheckBoxes = True
            Else
                mainlist.CheckBoxes = False
                mainlist.Items.Clear()
                mainlist.Items.Add(Path.GetFileNameWithoutExtension(filepath))
                mainlist.Items(0).SubItems.Add(DESFile.formatSize(FileLen(filepath)))
            End If

            ' The status labels change only when a list has rows, so an empty list leaves the
            ' previous count text in place.
            If mainlist.Items.Count >= 1 Then mainForm.lblAFScount.Text = mainlist.Items.Count & " items loaded"
            If datalist.Items.Count >= 1 Then mainForm.lblDataBlockcount.Text = datalist.Items.Count & " items loaded"
        Catch ex As Exception
            MsgBox("ERROR : " & ex.Message, vbCritical)
        End Try
    End Sub

    ''' <summary>
    ''' Saves edits in the mode recorded by the last load. In AFS mode, binary.merge rebuilds the
    ''' container, which is wrapped in a WESYS header and written to a temporary file. afs.merge
    ''' then splices that file into the archive in place of the selected entry, and the result is
    ''' copied to savefile. In WESYS mode the wrapped container goes straight to savefile. There is
    ''' no Try here, so exceptions reach the caller.
    ''' </summary>
    Public Sub finlizeFile(ByVal mainfile As String, ByVal savefile As String)
        If afs._afs Then
            ' Temporary file holding the single rebuilt entry; afs.merge receives its bytes, and
            ' it is deleted at the end.
            Dim savepath As String = App.config.readvalue("TemporaryFolder", "Path") & "\_data.tmp"
            Dim memory_ As MemoryStream = binary.merge()
            ' binary.merge returns Nothing after showing its own error, so the save stops before
            ' any archive work.
            If IsNothing(memory_) Then Exit Sub
            ' When the data was inflated on load, zlib.pack builds the whole 16-byte header itself
            ' (flag byte 1, compressed and original lengths), so its output is written unchanged.
            If binary._unzlibed Then
                Dim zstream As MemoryStream = zlib.pack(memory_, False)
                zstream.Seek(0, SeekOrigin.Begin)
                Dim buffer As Byte() = New Byte(zstream.Length - 1) {}
                zstream.Read(buffer, 0, buffer.Length)
                zstream.Close()
                File.WriteAllBytes(savepath, buffer)
            Else
                memory_.Seek(0, SeekOrigin.Begin)
                ' The hand-written header mirrors what runFile skips. Bytes 0..2 end with byte 2 =
                ' 0, meaning not compressed; the signature fills bytes 3..7; the body length sits
                ' at 8 and zero at 12. The body therefore starts at offset 16.
                Dim len As Integer = memory_.Length
                Dim writer As New BinaryWriter(File.Open(savepath, FileMode.Create))
                writer.Write(Convert.ToByte(&H0))
                writer.Write(Convert.ToByte(&H1))
                writer.Write(Convert.ToByte(&H0))
                writer.Write(Convert.ToByte(&H57)) 'W
                writer.Write(Convert.ToByte(&H45)) 'E
                writer.Write(Convert.ToByte(&H53)) 'S
                writer.Write(Convert.ToByte(&H59)) 'Y
                writer.Write(Convert.ToByte(&H53)) 'S
                writer.Write(Convert.ToInt32(len))
                writer.Write(Convert.ToInt32(&H0))
                Dim buffer As Byte() = New Byte(memory_.Length - 1) {}
                memory_.Read(buffer, 0, buffer.Length)
                memory_.Close()
                writer.Write(buffer, 0, buffer.Length)
                writer.Close()
            End If
            ' Needs at least one selected row in mainlist, because SelectedIndices.Item(0) is the
            ' entry being replaced. Every other entry is copied from the file named in
            ' lblFilename. A Nothing result from afs.merge stops the save before savefile is
            ' deleted.
            If IsNothing(afs.merge(mainForm.lblFilename.Text, File.ReadAllBytes(savepath), mainlist.Items.Count, mainlist.SelectedIndices.Item(0))) Then Exit Sub
            If System.IO.File.Exists(savefile) Then
                ' The existing file is removed first because File.Copy with two arguments throws
                ' when the destination already exists.
                Kill(savefile)
            End If

            ' afs.merge writes its result to _afs.tmp in the configured temporary folder, so this
            ' copies the finished archive to the chosen name.
            File.Copy(App.config.readvalue("TemporaryFolder", "Path") & "\_afs.tmp", savefile)
            If File.Exists(savefile) And FileLen(savefile) >= 0 Then
                App.notify("File Successfully Saved", 5000, ToolTipIcon.Info)
            Else
                App.notify("An Error while saving the file", 5000, ToolTipIcon.Error)
            End If

            ' Both temporary files are removed only after the copy. If an earlier step throws they
            ' remain, and the next afs.merge deletes _afs.tmp before writing.
            Kill(savepath)
            Kill(App.config.readvalue("TemporaryFolder", "Path") & "\_afs.tmp")

        ElseIf binary._wesys Then
            ' WESYS-only mode uses the same wrapping as the AFS branch, but writes the result
            ' directly to savefile with no archive step.
            Dim memory_ As MemoryStream = binary.merge()
            If IsNothing(memory_) Then Exit Sub
            If binary._unzlibed Then
                Dim zstream As MemoryStream = zlib.pack(memory_, False)
                zstream.Seek(0, SeekOrigin.Begin)
                Dim buffer As Byte() = New Byte(zstream.Length - 1) {}
                zstream.Read(buffer, 0, buffer.Length)
                zstream.Close()
                File.WriteAllBytes(savefile, buffer)
            Else
                memory_.Seek(0, SeekOrigin.Begin)
                Dim len As Integer = memory_.Length
                Dim writer As New BinaryWriter(File.Open(savefile, FileMode.Create))
                writer.Write(Convert.ToByte(&H0))
                writer.Write(Convert.ToByte(&H1))
                writer.Write(Convert.ToByte(&H0))
                writer.Write(Convert.ToByte(&H57)) 'W
                writer.Write(Convert.ToByte(&H45)) 'E
                writer.Write(Convert.ToByte(&H53)) 'S
                writer.Write(Convert.ToByte(&H59)) 'Y
                writer.Write(Convert.ToByte(&H53)) 'S
                writer.Write(Convert.ToInt32(len))
                writer.Write(Convert.ToInt32(&H0))
                Dim buffer As Byte() = New Byte(memory_.Length - 1) {}
                memory_.Read(buffer, 0, buffer.Length)
                memory_.Close()
                writer.Write(buffer, 0, buffer.Length)
                writer.Close()
            End If
            If File.Exists(savefile) And FileLen(savefile) >= 0 Then
                App.notify("File Successfully Saved", 5000, ToolTipIcon.Info)
            Else
                App.notify("An Error while saving the file", 5000, ToolTipIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' AFS archive support. The layout read and written here is a 4-byte signature, then an Int32
    ''' entry count at offset 4. From offset 8 comes one 8-byte record per entry: the Int32 data
    ''' offset followed by the Int32 size. _afs marks that the current file is such an archive.
    ''' </summary>
    Public Class afs
        Public Shared _afs As Boolean = False
        ''' <summary>
        ''' Lists the archive's entries in mainlist as "unnamed_&lt;index&gt;" with their formatted
        ''' sizes. It reads only the table, never the entry data, and sets _afs itself once the
        ''' listing completes.
        ''' </summary>
        Public Shared Function split(ByVal filepath As String)
            Dim reader As FileStream = Nothing
            Try
                ' An empty path returns without opening anything.
                If filepath.Length <= 0 Then Exit Function
                reader = New FileStream(filepath, FileMode.Open, FileAccess.Read)
                reader.Seek(0, SeekOrigin.Begin)
                Dim mem As BinaryReader = New BinaryReader(reader)

                Dim count, size As Integer
                reader.Seek(4, SeekOrigin.Begin)
                count = mem.ReadInt32
                ' Guards the table size in Long arithmetic so a huge count cannot overflow: count
                ' entries need 12 + count*8 bytes, so 3 entries need a file of at least 36 bytes.
                If count < 0 OrElse 12L + count * 8L > reader.Length Then
                    Throw New InvalidDataException("Invalid archive entry count")
                End If

                ' A count of 0 gives lvitems(-1), which is an empty array, and leaves mainlist
                ' empty.
                ReDim lvitems(count - 1)
                mainlist.Items.Clear()
                For i = 0 To count - 1
                    ' The size is the second field of record i, at 8 + i*8 + 4; for entry 2 that
                    ' is offset 28.
                    reader.Seek(12 + (i * 8), SeekOrigin.Begin)
                    size = mem.ReadInt32

                    lvitems(i) = mainlist.Items.Add("unnamed_" & i)
                    lvitems(i).SubItems.Add(DESFile.formatSize(size))
                Next
                reader.Close()
                _afs = True
            Catch ex As Exception
                ' reader is Nothing when the FileStream constructor itself failed, so it is closed
                ' only when it exists.
                If reader IsNot Nothing Then reader.Close()
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds the archive into _afs.tmp, with entry _index replaced by _buffer and every
        ''' other entry copied from _mainFile. The table is zero-filled first; then each entry's
        ''' offset is the current end of output. Entries are written back to back with no alignment,
        ''' so with 3 entries the first data starts at 8 + 3*8 = 32. Returns True on success, or
        ''' Nothing after an error.
        ''' </summary>
        Public Shared Function merge(ByVal _mainFile As String, ByVal _buffer As Byte(), ByVal _count As Integer, ByVal _index As Integer)
            Try
                Dim saveFile As String = App.config.readvalue("TemporaryFolder", "Path") & "\_afs.tmp"
                If File.Exists(saveFile) Then
                    Kill(saveFile)
                End If
                Dim mainFile As New BinaryReader(File.OpenRead(_mainFile))
                ' Any old temporary file was deleted just above, so OpenOrCreate starts from an
                ' empty file.
                Dim outStream As New BinaryWriter(File.Open(saveFile, FileMode.OpenOrCreate))
                Dim size, position, table As Integer

                outStream.Write(Convert.ToByte(&H41))
                outStream.Write(Convert.ToByte(&H46))
                outStream.Write(Convert.ToByte(&H53))
                outStream.Write(Convert.ToByte(&H0))
                outStream.Write(Convert.ToInt32(_count))

                ' table tracks the next record to fill, starting right after the 8-byte header.
                table = outStream.BaseStream.Position

                For i = 0 To _count - 1
                    outStream.Write(Convert.ToInt32(&H0))
                    outStream.Write(Convert.ToInt32(&H0))
                Next

                For i = 0 To _count - 1
                    ' After the previous entry's data was written the stream sits at its end, so
                    ' Position is where this entry's data will go.
                    position = outStream.BaseStream.Position

                    If (i = _index) Then
                        size = _buffer.Length
                    Else
                        ' An unchanged entry keeps its original size, read from the second field
                        ' of its record in the source table.
                        mainFile.BaseStream.Seek(12 + (i * 8), SeekOrigin.Begin)
                        size = mainFile.ReadInt32
                    End If

                    ' The record is filled only once position and size are known; the writer then
                    ' returns to the data position to write the bytes.
                    outStream.BaseStream.Seek(table, SeekOrigin.Begin)
                    outStream.Write(Convert.ToInt32(position))
                    outStream.Write(Convert.ToInt32(size))

                    table += &H8
                    If (i = _index) Then

                        outStream.BaseStream.Seek(position, SeekOrigin.Begin)
                        outStream.Write(_buffer, 0, size)
                    Else
                        outStream.BaseStream.Seek(position, SeekOrigin.Begin)

                        ' The source data offset is the first field of record i, at 8 + i*8.
                        mainFile.BaseStream.Seek(8 + (i * 8), SeekOrigin.Begin)
                        Dim _pos As Integer = mainFile.ReadInt32
                        mainFile.BaseStream.Seek(_pos, SeekOrigin.Begin)


                        outStream.Write(mainFile.ReadBytes(size), 0, size)
                    End If
                Next


                ' Returning True only here lets finlizeFile tell success from the Nothing returned
                ' through the Catch.
                mainFile.Close()
                outStream.Close()
                Return True
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' Builds a new archive in _afs.tmp from _count inputs. These are either the first _count
        ''' *.bin files of _folder in natural order, or, when _defaultFile is True, _count copies of
        ''' the _default resource. It uses the same header and back-to-back layout as the other
        ''' merge, so the folder must hold at least _count files.
        ''' </summary>
        Public Shared Function merge(ByVal _count As Integer, ByVal _folder As String, Optional ByVal _defaultFile As Boolean = False)
            Try
                Dim saveFile As String = App.config.readvalue("TemporaryFolder", "Path") & "\_afs.tmp"
                If File.Exists(saveFile) Then
                    Kill(saveFile)
                End If
                Dim outStream As New BinaryWriter(File.Open(saveFile, FileMode.Create))
                Dim list() As String
                If Not _defaultFile Then
                    ReDim list(Tools.DESFile.getFiles(_folder).Length)
                    list = Tools.DESFile.getFiles(_folder)
                End If
                Dim fileBytes() As Byte
                Dim size, position, table As Integer

                outStream.Write(Convert.ToByte(&H41))
                outStream.Write(Convert.ToByte(&H46))
                outStream.Write(Convert.ToByte(&H53))
                outStream.Write(Convert.ToByte(&H0))
                outStream.Write(Convert.ToInt32(_count))

                table = outStream.BaseStream.Position

                For i = 0 To _count - 1
                    outStream.Write(Convert.ToInt32(&H0))
                    outStream.Write(Convert.ToInt32(&H0))
                Next

                For i = 0 To _count - 1
                    If Not _defaultFile Then
                        fileBytes = File.ReadAllBytes(list(i))
                    Else
                        If _defaultFile = True Then
                            fileBytes = My.Resources._default
                        End If
                    End If
                    size = fileBytes.Length
                    position = outStream.BaseStream.Position

                    ' Seek on the BinaryWriter moves its underlying stream, so this is equivalent
                    ' to the BaseStream seeks used elsewhere.
                    outStream.Seek(table, SeekOrigin.Begin)
                    outStream.Write(Convert.ToInt32(position))
                    outStream.Write(Convert.ToInt32(size))
                    table += &H8
                    outStream.BaseStream.Seek(position, SeekOrigin.Begin)
                    outStream.Write(fileBytes, 0, fileBytes.Length)
                Next

                outStream.Close()
                Return True
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' Copies one entry of an AFS file to savepath, using its offset at 8 + index*8 and size at
        ''' 12 + index*8; for index 1 these are offsets 16 and 20. Returns True on success, and
        ''' Nothing for an empty source or after an error.
        ''' </summary>
        Public Shared Function exportbin(ByVal filepath As String, ByVal index As Integer, ByVal savepath As String)
            Try
                If FileLen(filepath) <= 0 Then Exit Function
                Dim Reader As New BinaryReader(File.OpenRead(filepath))
                Reader.BaseStream.Seek(8 + (index * 8), SeekOrigin.Begin)
                Dim Position, Length As Integer
                Dim buffer() As Byte
                Position = Reader.ReadInt32

                Reader.BaseStream.Seek(12 + (index * 8), SeekOrigin.Begin)
                Length = Reader.ReadInt32

                Reader.BaseStream.Seek(Position, SeekOrigin.Begin)
                buffer = Reader.ReadBytes(Length)
                Reader.Close()

                If Length < 0 Then Exit Function
                File.WriteAllBytes(savepath, buffer)
                Return True
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function


    End Class


    ''' <summary>
    ''' WESYS container support. The container holds an Int32 count, an Int32 table offset and
    ''' 12-byte records (data offset, data length, name offset), followed by sub-file data and
    ''' zero-terminated names. split copies each sub-file into _subfiles and fills datalist and
    ''' imagelist; merge rebuilds a container from _subfiles and the datalist names. The two must
    ''' therefore stay index-aligned.
    ''' </summary>
    Public Class binary
        ''' <summary>
        ''' Set once split succeeds; it selects the WESYS branch of finlizeFile when no AFS archive
        ''' is loaded.
        ''' </summary>
        Public Shared _wesys As Boolean = False
        ''' <summary>
        ''' One independent MemoryStream per sub-file; merge writes whatever stream each slot holds
        ''' at save time.
        ''' </summary>
        Public Shared _subfiles() As MemoryStream
        ''' <summary>
        ''' The type string from subfileType for each slot; it stays Nothing for a zero-length
        ''' sub-file, which matches no case.
        ''' </summary>
        Public Shared _subtypes() As String
        Public Shared _unzlibed As Boolean = False
        ''' <summary>
        ''' Returns the _subfiles array on success, or Nothing after an error. The lists and image
        ''' list are cleared first, so a failure partway through leaves only the entries read so
        ''' far.
        ''' </summary>
        Public Shared Function [split](ByVal input As MemoryStream)
            Try
                If input.Length <= 0 Then Exit Function
                input.Seek(0, SeekOrigin.Begin)
                Dim reader As New BinaryReader(input)

                Dim name As String
                Dim buffer() As Byte
                Dim hasname As Boolean = False
                Dim count, Position, Length, nameoff, table As Integer

                count = reader.ReadInt32
                table = reader.ReadInt32
                ' Checks that the whole table fits in the input, using Long arithmetic. For
                ' example, 4 entries with the table at offset 8 need at least 8 + 48 = 56 bytes.
                If count < 0 OrElse table < 0 OrElse table + count * 12L > input.Length Then
                    Throw New InvalidDataException("Invalid sub-file table")
                End If

                ReDim _subfiles(count - 1)
                ReDim _subtypes(count - 1)
                datalist.Items.Clear()
                imagelist.Images.Clear()
                For j = 0 To count - 1
                    input.Seek(table + (j * &HC), SeekOrigin.Begin)
                    Position = reader.ReadInt32
                    Length = reader.ReadInt32
                    nameoff = reader.ReadInt32
                    ' Each record's data must lie inside the input. A zero Length passes and
                    ' yields an empty sub-file.
                    If Position < 0 OrElse Length < 0 OrElse Position + CLng(Length) > input.Length Then
                        Throw New InvalidDataException("Invalid sub-file entry")
                    End If
                    ' Default name for entries whose name offset is 0 or negative. merge relies on
                    ' the "unnamed_" prefix to write no name for them again.
                    name = "unnamed_" & j & ".dat"
                    hasname = False

                    input.Seek(Position, SeekOrigin.Begin)
                    ReDim buffer(Length - 1)
                    input.Read(buffer, 0, buffer.Length)

                    ' The copy is rewound so readers such as subfileType and WE00.read start at
                    ' offset 0.
                    _subfiles(j) = New MemoryStream
                    _subfiles(j).Write(buffer, 0, buffer.Length)
                    _subfiles(j).Seek(0, SeekOrigin.Begin)

                    ' Names are zero-terminated UTF-8 strings read by getName. merge stores -16
                    ' for nameless entries, which this test skips.
                    If nameoff > 0 Then
                        input.Seek(nameoff, SeekOrigin.Begin)
                        name = DESFile.getName(input)
                        hasname = True
                    End If

                    datalist.Items.Add(name)
                    ' Every typed sub-file gets an image keyed by its name: a decoded texture for
                    ' WE00 data, or a stock resource icon for the other types.
                    Dim filetype As String = subfileType(_subfiles(j))
                    Select Case filetype
                        Case "WESYS"
                            _subtypes(j) = filetype
                            ' A nested WESYS sub-file is unwrapped and given a thumbnail only when
                            ' its body is a WE00 texture; other nested bodies get no image.
                            Dim memory_ As MemoryStream = unpack(_subfiles(j))
                            If subfileType(memory_) = "WE00" Then
                                imagelist.Images.Add(name, WE00.read(memory_))
                                datalist.Items(j).ImageKey = name
                            End If
                        Case "WE00"
                            _subtypes(j) = filetype
                            imagelist.Images.Add(name, WE00.read(_subfiles(j)))
                            datalist.Items(j).ImageKey = name
                        Case "KTMDL"
                            _subtypes(j) = filetype
                            imagelist.Images.Add(name, My.Resources.ResourceManager.GetObject("ktmdl"))
                            datalist.Items(j).ImageKey = name
                        Case "WFNT"
                            _subtypes(j) = filetype
                            imagelist.Images.Add(name, My.Resources.ResourceManager.GetObject("font"))
                            datalist.Items(j).ImageKey = name
                        Case "DPOW"
                            _subtypes(j) = filetype
                            imagelist.Images.Add(name, My.Resources.ResourceManager.GetObject("dpow"))
                            datalist.Items(j).ImageKey = name
                        Case "STR"
                            ' subfileType reports any unrecognised data as "STR", so only named
                            ' entries are treated as string tables, and nameless ones are typed
                            ' "UNKNOWN".
                            If hasname Then
                                _subtypes(j) = filetype
                                imagelist.Images.Add(name, My.Resources.ResourceManager.GetObject("str"))
                                datalist.Items(j).ImageKey = name
                            Else
                                _subtypes(j) = "UNKNOWN"
                                imagelist.Images.Add(name, My.Resources.ResourceManager.GetObject("unknown"))
                                datalist.Items(j).ImageKey = name
                            End If
                    End Select
                Next
                _wesys = True
                Return _subfiles
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' The body of a WESYS sub-file, unpacked when zlib-packed; the sub-file itself stays open.
        ''' </summary>
        Public Shared Function unpack(ByVal subfile As MemoryStream) As MemoryStream
            ' Either path leaves the returned stream positioned at its end; the plain path copies
            ' everything after the 16-byte header.
            If zlib.isCompressed(subfile) Then Return zlib.unpack(subfile)
            Dim memory_ As New MemoryStream
            memory_.Write(subfile.ToArray(), 16, subfile.Length - 16)
            Return memory_
        End Function

        ''' <summary>
        ''' Identifies a sub-file by signature. "WESYS" in bytes 3..7 wins; otherwise the first four
        ''' bytes are matched, and anything else becomes "STR". Returns Nothing for an empty stream
        ''' and leaves the position after the bytes it read.
        ''' </summary>
        Public Shared Function subfileType(ByVal subfile As MemoryStream)
            If subfile.Length > 0 Then
                subfile.Seek(3, SeekOrigin.Begin)
                Dim tmp As Byte()
                ReDim tmp(4)
                subfile.Read(tmp, 0, tmp.Length)
                Dim data As String = New String(System.Text.Encoding.UTF8.GetChars(tmp))
                If (data = "WESYS") Then
                    Return "WESYS"
                End If
                subfile.Seek(0, SeekOrigin.Begin)
                ReDim tmp(3)
                subfile.Read(tmp, 0, tmp.Length)
                data = New String(System.Text.Encoding.UTF8.GetChars(tmp))
                Select Case data
                    Case "KTMD"
                        Return "KTMDL"
                    Case "WE00"
                        Return "WE00"
                    Case "DPOW"
                        Return "DPOW"
                    Case "WFNT"
                        Return "WFNT"
                    Case Else
                        Return "STR"
                End Select
            End If
        End Function


        ''' <summary>
        ''' Serialises _subfiles and the datalist names into a new container in memory. It writes
        ''' the count, a table offset of 8 and placeholder records whose name field is -16. Each
        ''' sub-file then goes at the next 16-byte boundary with its record filled, and the names
        ''' are appended last. Returns the stream rewound to 0, or Nothing after an error.
        ''' </summary>
        Public Shared Function merge()
            Try
                Dim memory_ As New MemoryStream
                Dim count, nametable, position2 As Integer
                Dim data() As Byte
                count = datalist.Items.Count
                Dim writer As New BinaryWriter(memory_)
                writer.Write(Convert.ToInt32(count))
                writer.Write(Convert.ToInt32(&H8))
                ' nametable points at the next record to fill, starting at 8 right after the two
                ' header fields.
                nametable = memory_.Position
                For j = 0 To count - 1
                    writer.Write(Convert.ToInt32(&H0))
                    writer.Write(Convert.ToInt32(&H0))
                    writer.Write(Convert.ToInt32(-&H10))
                Next
                For i = 0 To count - 1
                    ' Starts are aligned to 16, and MemoryStream zero-fills the gap when writing
                    ' past its end. With 2 records the table ends at 8 + 24 = 32, already aligned;
                    ' a 37-byte sub-file then ends at 69, so the next one starts at 80.
                    position2 = DESFile.get16range(memory_.Position)
                    memory_.Seek(nametable, SeekOrigin.Begin)
                    writer.Write(Convert.ToInt32(position2))
                    writer.Write(Convert.ToInt32(_subfiles(i).Length))
                    nametable += &HC

                    If Not IsNothing(_subfiles(i)) Then
                        _subfiles(i).Seek(0, SeekOrigin.Begin)
                        ReDim data(_subfiles(i).Length - 1)
                        _subfiles(i).Read(data, 0, data.Length)
                        memory_.Seek(position2, SeekOrigin.Begin)
                        memory_.Write(data, 0, data.Length)
                    End If
                Next

                ' Offset 16 is the name field of record 0 (8 + 4 + 4); stepping by 12 visits each
                ' record's name field in turn.
                memory_.Seek(16, SeekOrigin.Begin)
                nametable = 16
                For j As Integer = 0 To count - 1
                    ' Entries whose text contains "unnamed_" keep the -16 placeholder, so split
                    ' later gives them a generated name again.
                    If Not datalist.Items(j).Text.Contains("unnamed_") Then
                        ' Each name goes at the current end rounded up to 16, and that offset is
                        ' written into the record first. For example, an end of 85 puts the name
                        ' at 96. The chars use the writer's UTF-8 encoding plus a zero byte, which
                        ' matches what getName reads.
                        writer.Write(Convert.ToInt32(DESFile.get16range(memory_.Length)))
                        writer.Seek(DESFile.get16range(memory_.Length), SeekOrigin.Begin)
                        writer.Write(datalist.Items(j).Text.ToCharArray)
                        writer.Write(Convert.ToByte(&H0))
                    End If
                    nametable += &HC
                    memory_.Seek(nametable, SeekOrigin.Begin)
                Next
                memory_.Seek(0, SeekOrigin.Begin)
                Return memory_
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' Same layout as merge(), but reads the supplied array instead of _subfiles. The count
        ''' still comes from datalist, so the array needs at least that many entries in list order.
        ''' </summary>
        Public Shared Function merge(ByVal subfiles() As MemoryStream)
            Try
                Dim memory_ As New MemoryStream
                Dim count, nametable, position2 As Integer
                Dim data() As Byte
                count = datalist.Items.Count
                Dim writer As New BinaryWriter(memory_)
                writer.Write(Convert.ToInt32(count))
                writer.Write(Convert.ToInt32(&H8))
                nametable = memory_.Position
                For j = 0 To count - 1
                    writer.Write(Convert.ToInt32(&H0))
                    writer.Write(Convert.ToInt32(&H0))
                    writer.Write(Convert.ToInt32(-&H10))
                Next
                For i = 0 To count - 1
                    position2 = DESFile.get16range(memory_.Position)
                    memory_.Seek(nametable, SeekOrigin.Begin)
                    writer.Write(Convert.ToInt32(position2))
                    writer.Write(Convert.ToInt32(subfiles(i).Length))
                    nametable += &HC

                    If Not IsNothing(subfiles(i)) Then
                        subfiles(i).Seek(0, SeekOrigin.Begin)
                        ReDim data(subfiles(i).Length - 1)
                        subfiles(i).Read(data, 0, data.Length)
                        memory_.Seek(position2, SeekOrigin.Begin)
                        memory_.Write(data, 0, data.Length)
                    End If
                Next

                memory_.Seek(16, SeekOrigin.Begin)
                nametable = 16
                For j As Integer = 0 To count - 1
                    If Not datalist.Items(j).Text.Contains("unnamed_") Then
                        writer.Write(Convert.ToInt32(DESFile.get16range(memory_.Length)))
                        writer.Seek(DESFile.get16range(memory_.Length), SeekOrigin.Begin)
                        writer.Write(datalist.Items(j).Text.ToCharArray)
                        writer.Write(Convert.ToByte(&H0))
                    End If
                    nametable += &HC
                    memory_.Seek(nametable, SeekOrigin.Begin)
                Next
                memory_.Seek(0, SeekOrigin.Begin)
                Return memory_
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function


        ''' <summary>
        ''' WE00 textures start with a 16-byte header: 4-byte signature, Int16 id, format byte at 6,
        ''' bits byte at 7, UInt16 width and height, Int16 palette offset at 12 and Int16 pixel
        ''' offset at 14. A DDS file follows for format 0, or raw pixel data for format 3. read
        ''' decodes one to a Bitmap; write builds one from a DDS or PNG file. _info, _hasPalette and
        ''' _palette describe the last texture read.
        ''' </summary>
        Public Class WE00
            ''' <summary>
            ''' Carries the id written at offset 4 and the path of the DDS or PNG file that write
            ''' embeds or converts.
            ''' </summary>
            Public Structure _texture
                Public id As Short
                Public file As String
            End Structure
            ''' <summary>
            ''' Kind ("DDS" or "PNG"), width, height and bit depth, stored as strings in slots 0..3.
            ''' </summary>
            Public Shared _info(4) As String
            Public Shared _hasPalette As Boolean = False
            Public Shared _palette() As Color

            ''' <summary>
            ''' Returns a Bitmap for decodable data. It returns False for format 0 with a palette
            ''' offset, or for format 3 whose pixel data starts with "DDS". Other formats or bit
            ''' depths, and errors, give Nothing.
            ''' </summary>
            Public Shared Function read(ByVal input As MemoryStream)
                Try
                    If input.Length <= 0 Then Exit Function
                    input.Seek(0, SeekOrigin.Begin)
                    Dim reader As New BinaryReader(input)

                    Dim Width, Bits, Format, start, Height, paletteStart As Integer
                    input.Seek(6, SeekOrigin.Begin)
                    Format = reader.ReadByte
                    Bits = reader.ReadByte
                    Width = reader.ReadUInt16
                    Height = reader.ReadUInt16
                    paletteStart = reader.ReadInt16
                    start = reader.ReadInt16
                    If Format = 0 Then

                        ' Bits is clamped for format 0 because write stores 0xFF there for DDS
                        ' textures, so such a texture reports 32 bits.
                        If Bits > 32 Then Bits = 32
                        If paletteStart > 0 Then Return False

                        ' After the header the stream sits at offset 16, where the embedded DDS
                        ' begins, so FreeImageBitmap decodes from there. _info takes the size from
                        ' the decoded image because write stores the DDS byte length in the width
                        ' and height fields.
                        Dim img As Bitmap = New FreeImageBitmap(input)
                        _hasPalette = False
                        ReDim _info(4)
                        _info(0) = "DDS"
                        _info(1) = img.Width
                        _info(2) = img.Height
                        _info(3) = Bits
                        Return img

                    ElseIf Format = 3 Then
                        input.Seek(start, SeekOrigin.Begin)
                        ' Reads 3 bytes at the pixel offset so that DDS data marked as format 3 is
                        ' rejected.
                        If System.Text.Encoding.UTF8.GetString(reader.ReadBytes(3)) = "DDS" Then Return False

                        ReDim _info(4)
                        _info(0) = "PNG"
                        _info(1) = Width
                        _info(2) = Height
                        _info(3) = Bits

                        ' 8-bit data holds 256 palette entries of 4 bytes (R, G, B, A) at
                        ' paletteStart, then one index byte per pixel from start. write places
                        ' these at 16 and 1040 (16 + 256*4).
                        If Bits = 8 Then
                            _hasPalette = True
                            Dim bmp As New Bitmap(Width, Height)
                            ReDim _palette(255)
                            input.Seek(paletteStart, SeekOrigin.Begin)
                            Dim tmp As Byte() = New Byte(3) {}
                            For i As Integer = 0 To 255
                                input.Read(tmp, 0, 4)
                                _palette(i) = Color.FromArgb(tmp(3), tmp(0), tmp(1), tmp(2))
                            Next
                            input.Seek(start, SeekOrigin.Begin)
                            For i As Integer = 0 To Height - 1
                                For j As Integer = 0 To Width - 1
                                    ' Data row i is drawn at Height-1-i and the bitmap is then
                                    ' flipped vertically, so it ends at row i. With Height 4, the
                                    ' first row lands at y 3 and returns to y 0 after the flip.
                                    bmp.SetPixel(j, Height - i - 1, _palette(input.ReadByte))
                                Next
                            Next
                            bmp.RotateFlip(RotateFlipType.RotateNoneFlipY)
                            Return bmp
                        End If

                        ' Both 24 and 32 bits are read as four bytes per pixel in R, G, B, A
                        ' order, the layout write produces for either depth.
                        If Bits = 32 Or Bits = 24 Then
                            _hasPalette = False
                            Dim bmp As New Bitmap(Width, Height)
                            Dim tmp As Byte() = New Byte(3) {}
                            input.Seek(start, SeekOrigin.Begin)
                            For i As Integer = 0 To Height - 1
                                For j As Integer = 0 To Width - 1
                                    input.Read(tmp, 0, 4)
                                    bmp.SetPixel(j, Height - i - 1, Color.FromArgb(tmp(3), tmp(0), tmp(1), tmp(2)))
                                Next
                            Next
                            bmp.RotateFlip(RotateFlipType.RotateNoneFlipY)
                            Return bmp
                        End If


                    End If
                Catch ex As Exception
                    MsgBox("ERROR : " & ex.Message, vbCritical)
                End Try
            End Function


            ''' <summary>
            ''' Builds a WE00 stream from the file in _texture. A DDS file is embedded whole after
            ''' the header; a PNG becomes palette plus index data, or four-byte pixels, according to
            ''' its bit depth. Returns the stream rewound to 0. An error, or an 8-bit PNG whose
            ''' transparency table lacks 256 entries, gives Nothing.
            ''' </summary>
            Public Shared Function write(ByVal _texture As _texture)
                Try
                    Dim memory_ As New MemoryStream
                    Dim writer As New BinaryWriter(memory_)
                    memory_.WriteByte(&H57)
                    memory_.WriteByte(&H45)
                    memory_.WriteByte(&H30)
                    memory_.WriteByte(&H30)
                    writer.Write(_texture.id)
                    Select Case FreeImage.GetFileTypeFromStream(DESFile.getMemory(_texture.file))

                        Case FREE_IMAGE_FORMAT.FIF_DDS
                            ' Format 0 with bits 0xFF. The Int32 file length fills the width and
                            ' height fields, and the pixel offset 16 points just past the header
                            ' where the DDS bytes follow.
                            writer.Write(Convert.ToByte(&H0))
                            writer.Write(Convert.ToByte(&HFF))
                            writer.Write(Convert.ToInt32(File.ReadAllBytes(_texture.file).Length))
                            writer.Write(Convert.ToInt16(0))
                            writer.Write(Convert.ToInt16(16))
                            writer.Write(File.ReadAllBytes(_texture.file), 0, File.ReadAllBytes(_texture.file).Length)

                        Case FREE_IMAGE_FORMAT.FIF_PNG
                            Dim imgP As New FreeImageBitmap(_texture.file)
                            Dim image As FIBITMAP = FreeImage.LoadEx(_texture.file)
                            Dim pixelIndex As Byte

                            writer.Write(Convert.ToByte(3))
                            writer.Write(Convert.ToByte(FreeImage.GetBPP(image)))
                            writer.Write(Convert.ToInt16(imgP.Width))
                            writer.Write(Convert.ToInt16(imgP.Height))

                            Select Case FreeImage.GetBPP(image)

                                Case 8
                                    ' Each palette entry's alpha comes from TransparencyTable, so
                                    ' an 8-bit PNG must carry a full 256-entry table.
                                    If imgP.TransparencyTable.Length <> 256 Then
                                        MsgBox("ERROR : Invalid Transparent Table", vbCritical)
                                        Exit Function
                                    End If

                                    ' The palette sits at 16, right after the header, and the
                                    ' pixel indices at 1040 = 16 + 256 entries * 4 bytes.
                                    writer.Write(Convert.ToInt16(16))
                                    writer.Write(Convert.ToInt16(1040))
                                    For i As Integer = 0 To 255
                                        writer.Write(Convert.ToByte(imgP.Palette(i).rgbRed))
                                        writer.Write(Convert.ToByte(imgP.Palette(i).rgbGreen))
                                        writer.Write(Convert.ToByte(imgP.Palette(i).rgbBlue))
                                        writer.Write(Convert.ToByte(imgP.TransparencyTable(i)))
                                    Next
                                    ' The palette loop already ends at 1040, so this seek places
                                    ' the indices directly after it.
                                    memory_.Seek(1040, SeekOrigin.Begin)
                                    For y As Integer = 0 To imgP.Height - 1
                                        For x As Integer = 0 To imgP.Width - 1
                                            FreeImage.GetPixelIndex(image, x, imgP.Height - y - 1, pixelIndex)
                                            writer.Write(pixelIndex)
                                        Next
                                    Next

                                Case 24
                                    ' 24- and 32-bit images are written alike: palette offset 0,
                                    ' pixels from 16, and four bytes per pixel taken through
                                    ' GetPixel, so the 24-bit case also stores an alpha byte.
                                    writer.Write(Convert.ToInt16(0))
                                    writer.Write(Convert.ToInt16(16))
                                    For y As Integer = 0 To imgP.Height - 1
                                        For x As Integer = 0 To imgP.Width - 1
                                            memory_.WriteByte(imgP.GetPixel(x, imgP.Height - y - 1).R)
                                            memory_.WriteByte(imgP.GetPixel(x, imgP.Height - y - 1).G)
                                            memory_.WriteByte(imgP.GetPixel(x, imgP.Height - y - 1).B)
                                            memory_.WriteByte(imgP.GetPixel(x, imgP.Height - y - 1).A)
                                        Next
                                    Next

                                Case 32
                                    writer.Write(Convert.ToInt16(0))
                                    writer.Write(Convert.ToInt16(16))
                                    For y As Integer = 0 To imgP.Height - 1
                                        For x As Integer = 0 To imgP.Width - 1
                                            memory_.WriteByte(imgP.GetPixel(x, imgP.Height - y - 1).R)
                                            memory_.WriteByte(imgP.GetPixel(x, imgP.Height - y - 1).G)
                                            memory_.WriteByte(imgP.GetPixel(x, imgP.Height - y - 1).B)
                                            memory_.WriteByte(imgP.GetPixel(x, imgP.Height - y - 1).A)
                                        Next
                                    Next
                            End Select
                            FreeImage.Unload(image)
                            imgP.Dispose()
                    End Select

                    memory_.Seek(0, SeekOrigin.Begin)
                    Return memory_
                Catch ex As Exception
                    MsgBox("ERROR : " & ex.Message, vbCritical)
                End Try
            End Function

            ''' <summary>
            ''' Fills panel with one 7x7 swatch per colour, after removing its existing children. x
            ''' grows by 7 and wraps to a new row when it is a multiple of 16; this first happens at
            ''' 112 = 16*7, giving 16 swatches per row. A 256-colour palette therefore fills a
            ''' 112x112 grid.
            ''' </summary>
            Public Shared Function palette(ByVal panel As Panel, ByVal _palette() As Color)
                Try

                    Dim tmp As Panel
                    Dim x, y As Integer
                    x = 0
                    y = 0
                    panel.Controls.Clear()
                    For i As Integer = 0 To _palette.Count - 1
                        tmp = New Panel
                        tmp.Size = New System.Drawing.Size(7, 7)
                        tmp.Location = New Point(x, y)
                        tmp.BackColor = Color.FromArgb(_palette(i).A, _palette(i).R, _palette(i).G, _palette(i).B)
                        panel.Controls.Add(tmp)
                        x += 7
                        If x Mod (16) = 0 Then
                            y += 7
                            x = 0
                        End If
                    Next
                Catch ex As Exception
                    MsgBox("ERROR : " & ex.Message, vbCritical)
                End Try
            End Function

            ''' <summary>
            ''' Saves a GDI+ image as PNG at a chosen bit depth. The image is encoded to PNG in
            ''' memory, loaded into FreeImage, converted and saved to the path. Each method returns
            ''' True on success, or Nothing after an error.
            ''' </summary>
            Public Class export
                Public Shared Function png32(ByVal input As Image, ByVal _savepath As String)
                    Dim memoryS As New MemoryStream
                    Try
                        input.Save(memoryS, System.Drawing.Imaging.ImageFormat.Png)
                        memoryS.Seek(0, SeekOrigin.Begin)
                        Dim source As FIBITMAP = FreeImage.LoadFromStream(memoryS, FREE_IMAGE_LOAD_FLAGS.DEFAULT)
                        Dim x As FIBITMAP = FreeImage.ConvertTo32Bits(source)
                        FreeImage.Unload(source)
                        FreeImage.Save(FREE_IMAGE_FORMAT.FIF_PNG, x, _savepath, FREE_IMAGE_SAVE_FLAGS.DEFAULT)
                        FreeImage.Unload(x)
                        Return True
                    Catch ex As Exception
                        MsgBox("ERROR : " & vbNewLine & ex.Message, vbCritical)
                    End Try
                    memoryS.Close()
                End Function

                Public Shared Function png24(ByVal input As Image, ByVal _savepath As String)
                    Dim memoryS As New MemoryStream
                    Try
                        input.Save(memoryS, System.Drawing.Imaging.ImageFormat.Png)
                        memoryS.Seek(0, SeekOrigin.Begin)
                        Dim source As FIBITMAP = FreeImage.LoadFromStream(memoryS, FREE_IMAGE_LOAD_FLAGS.DEFAULT)
                        Dim x As FIBITMAP = FreeImage.ConvertTo24Bits(source)
                        FreeImage.Unload(source)
                        FreeImage.Save(FREE_IMAGE_FORMAT.FIF_PNG, x, _savepath, FREE_IMAGE_SAVE_FLAGS.DEFAULT)
                        FreeImage.Unload(x)
                        Return True
                    Catch ex As Exception
                        MsgBox("ERROR : " & vbNewLine & ex.Message, vbCritical)
                    End Try
                    memoryS.Close()
                End Function

                Public Shared Function png8(ByVal input As Image, ByVal _savepath As String)
                    Dim memoryS As New MemoryStream
                    Try
                        input.Save(memoryS, System.Drawing.Imaging.ImageFormat.Png)
                        memoryS.Seek(0, SeekOrigin.Begin)
                        Dim source As FIBITMAP = FreeImage.LoadFromStream(memoryS, FREE_IMAGE_LOAD_FLAGS.DEFAULT)
                        Dim x As FIBITMAP = FreeImage.ConvertTo8Bits(source)
                        FreeImage.Unload(source)
                        FreeImage.Save(FREE_IMAGE_FORMAT.FIF_PNG, x, _savepath, FREE_IMAGE_SAVE_FLAGS.DEFAULT)
                        FreeImage.Unload(x)
                        Return True
                    Catch ex As Exception
                        MsgBox("ERROR : " & vbNewLine & ex.Message, vbCritical)
                    End Try
                    memoryS.Close()
                End Function

                ''' <summary>
                ''' Writes the embedded DDS of a WE00 stream by dropping its 16-byte header. The
                ''' buffer is input.Length - 16 bytes long, so a 1056-byte texture yields 1040
                ''' bytes.
                ''' </summary>
                Public Shared Function dds(ByVal input As MemoryStream, _savepath As String)
                    Try
                        input.Seek(16, SeekOrigin.Begin)
                        Dim buffer As Byte() = New Byte(input.Length - 17) {}
                        input.Read(buffer, 0, buffer.Length)
                        File.WriteAllBytes(_savepath, buffer)
                        Return True
                    Catch ex As Exception
                        MsgBox("ERROR : " & vbNewLine & ex.Message, vbCritical)
                    End Try
                End Function
            End Class

            ''' <summary>
            ''' Describes a candidate replacement image read from disk: its kind, size and depth,
            ''' plus the palette for paletted 8-bit PNGs. These fields are separate from WE00's own,
            ''' so the description of the loaded texture is not overwritten.
            ''' </summary>
            Public Class import
                Public Shared _info(4) As String
                Public Shared _hasPalette As Boolean = False
                Public Shared _palette() As Color

                ''' <summary>
                ''' Returns a displayable Image for a DDS or a PNG; other file types give Nothing. A
                ''' DDS is always recorded as 32 bits here, whatever its actual depth.
                ''' </summary>
                Public Shared Function getData(ByVal path As String)
                    Dim fiImage As FIBITMAP = FreeImage.LoadEx(path)
                    Select Case FreeImage.GetFileTypeFromStream(DESFile.getMemory(path))

                        Case FREE_IMAGE_FORMAT.FIF_DDS
                            _hasPalette = False
                            ReDim _info(4)
                            _info(0) = "DDS"
                            _info(1) = FreeImage.GetWidth(fiImage)
                            _info(2) = FreeImage.GetHeight(fiImage)
                            _info(3) = 32
                            Dim memory As New MemoryStream
                            ' The DDS is re-encoded as BMP in memory so that Image.FromStream can
                            ' build an Image from it.
                            FreeImage.SaveToStream(fiImage, memory, FREE_IMAGE_FORMAT.FIF_BMP)
                            FreeImage.Unload(fiImage)
                            Return Image.FromStream(memory)

                        Case FREE_IMAGE_FORMAT.FIF_PNG
                            ReDim _info(4)
                            _info(0) = "PNG"
                            _info(1) = FreeImage.GetWidth(fiImage)
                            _info(2) = FreeImage.GetHeight(fiImage)
                            _info(3) = FreeImage.GetBPP(fiImage)
                            Dim img As New FreeImageBitmap(path)
                            ' _info(3) holds the depth as a string; VB converts it for the Case 8
                            ' comparison.
                            Select Case _info(3)
                                Case 8
                                    _hasPalette = img.HasPalette
                                    If _hasPalette Then
                                        ReDim _palette(255)
                                        ' With a transparency table, each entry's alpha comes from
                                        ' that table; otherwise it comes from the palette's
                                        ' reserved byte.
                                        If img.IsTransparent Then
                                            For i As Integer = 0 To 255
                                                _palette(i) = Color.FromArgb(img.TransparencyTable(i), img.Palette(i).rgbRed, img.Palette(i).rgbGreen, img.Palette(i).rgbBlue)
                                            Next
                                        Else
                                            For i As Integer = 0 To 255
                                                _palette(i) = Color.FromArgb(img.Palette(i).rgbReserved, img.Palette(i).rgbRed, img.Palette(i).rgbGreen, img.Palette(i).rgbBlue)
                                            Next
                                        End If
                                    End If
                            End Select
                            img.Dispose()
                            FreeImage.Unload(fiImage)
                            Dim bmp As New Bitmap(path)
                            Return bmp
                    End Select
                End Function
            End Class
        End Class

        ''' <summary>
        ''' String tables: an Int32 count and an Int32 id, then 12-byte records. Each record holds
        ''' an Int32 number, an Int16 length including the terminator, an Int16 length without it,
        ''' and an Int32 text offset. The zero-terminated UTF-8 texts follow. read fills stringlist;
        ''' write serialises it back.
        ''' </summary>
        Public Class str
            Public Structure _string
                Public id As Integer
            End Structure
            ''' <summary>
            ''' Adds one row per record to stringlist (number, then text) without clearing it first.
            ''' Returns True, or Nothing after an error. Record i's number is at 8 + i*12 and its
            ''' text offset at 16 + i*12, so record 1 uses offsets 20 and 28.
            ''' </summary>
            Public Shared Function read(ByVal input As MemoryStream)
                Try
                    If input.Length <= 0 Then Exit Function
                    input.Seek(0, SeekOrigin.Begin)
                    Dim reader As New BinaryReader(input)
                    Dim Count, Number, Position As Integer
                    Dim Name As String

                    Count = reader.ReadInt32
                    ' The table must fit: 8 header bytes plus 12 per record, computed in Long.
                    If Count < 0 OrElse 8L + Count * 12L > input.Length Then
                        Throw New InvalidDataException("Invalid string table")
                    End If

                    ReDim lvitems(Count - 1)
                    For i = 0 To Count - 1
                        input.Seek(8 + (i * 12), SeekOrigin.Begin)
                        Number = reader.ReadInt32
                        input.Seek(16 + (i * 12), SeekOrigin.Begin)
                        Position = reader.ReadInt32
                        input.Seek(Position, SeekOrigin.Begin)
                        Name = DESFile.getName(input)

                        lvitems(i) = stringlist.Items.Add(Number)
                        lvitems(i).SubItems.Add(Name)
                    Next
                    Return True
                Catch ex As Exception
                    MsgBox("ERROR : " & ex.Message, vbCritical)
                End Try
            End Function

            ''' <summary>
            ''' Builds a string table from stringlist, with _string.id as the header id. After the
            ''' zero-filled records, each text is written at the current end and its record filled
            ''' in; with 2 rows the first text starts at 8 + 24 = 32. Returns the stream rewound to
            ''' 0, or Nothing after an error.
            ''' </summary>
            Public Shared Function write(ByVal _string As _string)
                Try
                    Dim memory_ As New MemoryStream
                    Dim writer As New BinaryWriter(memory_)
                    Dim pos, position2, number As Integer
                    writer.Write(Convert.ToInt32(stringlist.Items.Count))
                    writer.Write(Convert.ToInt32(_string.id))
                    pos = memory_.Position
                    For j = 0 To stringlist.Items.Count - 1
                        writer.Write(Convert.ToInt32(&H0))
                        writer.Write(Convert.ToInt16(&H0))
                        writer.Write(Convert.ToInt16(&H0))
                        writer.Write(Convert.ToInt32(&H0))
                    Next
                    For i As Integer = 0 To stringlist.Items.Count - 1
                        position2 = memory_.Position
                        memory_.Seek(pos, SeekOrigin.Begin)
                        ' The first column is converted implicitly to Integer; non-numeric text
                        ' throws and ends in the Catch.
                        number = stringlist.Items(i).SubItems(0).Text
                        writer.Write(Convert.ToInt32(number))
                        Dim size As Integer = System.Text.Encoding.UTF8.GetBytes(stringlist.Items(i).SubItems(1).Text).Length
                        ' Lengths are UTF-8 byte counts, so "é" counts 2. The first field includes
                        ' the terminator: "abc" gives 4, then 3.
                        writer.Write(Convert.ToInt16(size + 1))
                        writer.Write(Convert.ToInt16(size))
                        writer.Write(Convert.ToInt32(position2))
                        memory_.Seek(position2, SeekOrigin.Begin)
                        writer.Write(System.Text.Encoding.UTF8.GetBytes(stringlist.Items(i).SubItems(1).Text), 0, System.Text.Encoding.UTF8.GetBytes(stringlist.Items(i).SubItems(1).Text).Length)
                        writer.Write(Convert.ToByte(0))
                        pos += &HC
                    Next
                    memory_.Seek(0, SeekOrigin.Begin)
                    Return memory_
                Catch ex As Exception
                    MsgBox("ERROR : " & ex.Message, vbCritical)
                End Try

            End Function

        End Class

    End Class

    ''' <summary>
    ''' File helpers: signature detection, size formatting, reading whole files into memory, 16-byte
    ''' alignment, sorted .bin listing, zero-terminated name reading and thumbnail scaling.
    ''' </summary>
    Public Class DESFile
        ''' <summary>
        ''' Tests signatures in a fixed order and returns the first match: "AFS" in bytes 0..2,
        ''' "WESYS" in 3..7, "AIXF" in 0..3, "AINF" in 36..39, otherwise "UNKNOWN". An error such as
        ''' a missing file gives Nothing. A file too short for a range leaves zeros in tmp, so it
        ''' just fails that test.
        ''' </summary>
        Public Shared Function fileType(ByVal filepath As String) As String
            Try
                Dim tmp As Byte()
                Dim reader As New BinaryReader(File.OpenRead(filepath))
                reader.BaseStream.Seek(0, SeekOrigin.Begin)
                ReDim tmp(2)
                reader.Read(tmp, 0, tmp.Length)
                Dim data As String = System.Text.Encoding.UTF8.GetString(tmp)
                If data = "AFS" Then
                    reader.Close()
                    Return data
                Else
                    reader.BaseStream.Seek(3, SeekOrigin.Begin)
                    ReDim tmp(4)
                    reader.Read(tmp, 0, tmp.Length)
                    data = System.Text.Encoding.UTF8.GetString(tmp)
                    If data = "WESYS" Then
                        reader.Close()
                        Return data
                    Else
                        reader.BaseStream.Seek(0, SeekOrigin.Begin)
                        ReDim tmp(3)
                        reader.Read(tmp, 0, tmp.Length)
                        data = System.Text.Encoding.UTF8.GetString(tmp)
                        If data = "AIXF" Then
                            reader.Close()
                            Return data
                        Else
                            reader.BaseStream.Seek(36, SeekOrigin.Begin)
                            ReDim tmp(3)
                            reader.Read(tmp, 0, tmp.Length)
                            data = System.Text.Encoding.UTF8.GetString(tmp)
                            If data = "AINF" Then
                                reader.Close()
                                Return data
                            Else
                                data = "UNKNOWN"
                                reader.Close()
                                Return data
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' Divides by 1024 while the value exceeds 1024, rounding to 2 decimals each step, and
        ''' stops at "Gb". So 1536 gives "1.5 Kb" (with the current culture's separator), while 1024
        ''' stays "1024 b" because the test is strict.
        ''' </summary>
        Public Shared Function formatSize(ByVal FileSizeBytes As Long) As String
            Try
                Dim size As String() = New String(3) {"b", "Kb", "Mb", "Gb"}
                Dim f As Decimal = FileSizeBytes
                Dim i As Integer = 0
                While (f > 1024)
                    f = Decimal.Round((f / 1024), 2)
                    i += 1
                    If (i >= (size.Length - 1)) Then
                        Exit While
                    End If
                End While
                Dim s As String = (f.ToString & " " & size(i))
                Return s
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' Copies the whole file into a MemoryStream positioned at 0, so callers can seek freely
        ''' without the file staying open. Returns Nothing after an error message.
        ''' </summary>
        Public Shared Function getMemory(ByVal filepath As String) As MemoryStream
            Try
                Dim fileBytes As Byte() = File.ReadAllBytes(filepath)
                Dim stream As New MemoryStream(fileBytes)
                stream.Seek(0, SeekOrigin.Begin)
                Return stream
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' Rounds up to the next multiple of 16: 37 becomes 48 and 32 stays 32. Values whose
        ''' remainder is not positive, negatives included, are returned unchanged.
        ''' </summary>
        Public Shared Function get16range(ByVal _num As Integer)
            Try
                If _num Mod 16 > 0 Then
                    _num = (_num - (_num Mod 16) + 16)
                End If
                Return _num
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' Lists only top-level *.bin files, sorted in natural order so "2.bin" comes before
        ''' "10.bin". An empty folder shows a message and returns Nothing.
        ''' </summary>
        Public Shared Function getFiles(ByVal _path As String) As String()
            Try
                Dim _files As Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(_path, FileIO.SearchOption.SearchTopLevelOnly, "*.bin")
                If _files Is Nothing Or _files.Count < 1 Then
                    MsgBox("ERROR : Path is empty , no valid PES Archive found", vbExclamation)
                    Exit Function
                End If
                Dim _list(_files.Count - 1) As String
                Dim count As Integer = -1
                For Each _file As String In _files
                    count += 1
                    _list(count) = _file
                Next
                Array.Sort(_list, New NaturalComparer())
                Return _list
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

        Public Class NaturalComparer
            Implements IComparer(Of String)

            ''' <summary>
            ''' StrCmpLogicalW from shlwapi compares runs of digits by their numeric value, the
            ''' order Windows Explorer uses for file names.
            ''' </summary>
            Public Declare Unicode Function StrCmpLogicalW Lib "shlwapi.dll" (ByVal s1 As String, ByVal s2 As String) As Integer

            Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements System.Collections.Generic.IComparer(Of String).Compare
                Return StrCmpLogicalW(x, y)
            End Function
        End Class

        ''' <summary>
        ''' Reads a zero-terminated UTF-8 string from the current position by counting the bytes
        ''' before the zero, rewinding, then decoding them. It requires a zero byte before the end
        ''' of the stream, and leaves the position just before that terminator.
        ''' </summary>
        Public Shared Function getName(ByVal input As MemoryStream)
            Try
                Dim name As String
                Dim position, buffer As Integer
                position = input.Position
                While input.ReadByte <> &H0
                    buffer += 1
                End While
                Dim reader As New BinaryReader(input)
                input.Seek(position, SeekOrigin.Begin)
                name = System.Text.Encoding.UTF8.GetString(reader.ReadBytes(buffer))
                Return name
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' Returns a new width x height bitmap (90x90 by default) with the whole source stretched
        ''' to fill it, so the aspect ratio is not kept.
        ''' </summary>
        Public Shared Function scale(ByVal _pic As Image, Optional ByVal width As Integer = 90, Optional ByVal height As Integer = 90) As Image
            Dim bm As Bitmap = New Bitmap(_pic)
            Dim bms As Bitmap = New Bitmap(width, height)
            Dim g As Graphics = Graphics.FromImage(bms)
            g.DrawImage(bm, 0, 0, bms.Width, bms.Height)
            g.Dispose()
            bm.Dispose()
            Return bms
        End Function

    End Class

    ''' <summary>
    ''' Wraps the native zlib library's compress, uncompress and compressBound around the 16-byte
    ''' WESYS header. In that header, byte 2 is the compression flag, the Int32 at 8 the compressed
    ''' length and the Int32 at 12 the uncompressed length; data starts at 16.
    ''' </summary>
    Public Class zlib
        ''' <summary>
        ''' destLen is passed by reference because zlib reads it as the buffer capacity and writes
        ''' back the number of bytes produced.
        ''' </summary>
        <Runtime.InteropServices.DllImport("zlib.dll", EntryPoint:="compress", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function CompressByteArray(ByVal dest As Byte(), ByRef destLen As Integer, ByVal src As Byte(), ByVal srcLen As Integer) As Integer
        End Function

        <Runtime.InteropServices.DllImport("zlib.dll", EntryPoint:="uncompress", CallingConvention:=CallingConvention.Cdecl)> _
        Friend Shared Function UncompressByteArray(ByVal dest As Byte(), ByRef destLen As Integer, ByVal src As Byte(), ByVal srcLen As Integer) As Integer
        End Function

        <Runtime.InteropServices.DllImport("zlib.dll", EntryPoint:="compressBound", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> _
        Friend Shared Function compressBound(ByVal srcLen As Integer) As Integer
        End Function

        ''' <summary>
        ''' Inflates a packed WESYS stream. The source length comes from offset 8 and the data from
        ''' offset 16, and the output buffer is sized from the length at 12. The result is left
        ''' positioned at its end, so callers rewind it. Returns Nothing after an error.
        ''' </summary>
        Public Shared Function unpack(ByVal input As MemoryStream, Optional xboxfile As Boolean = False) As MemoryStream
            Try
                Dim reader As New BinaryReader(input)
                Dim destInfo(), sourceInfo() As Byte
                Dim destlen, sourcelen As Integer

                reader.BaseStream.Seek(8, SeekOrigin.Begin)
                sourcelen = reader.ReadInt32
                reader.BaseStream.Seek(16, SeekOrigin.Begin)
                sourceInfo = reader.ReadBytes(sourcelen)
                reader.BaseStream.Seek(12, SeekOrigin.Begin)
                destlen = reader.ReadInt32
                ' A zero output length would give an empty buffer, so it is rejected along with a
                ' negative source length.
                If sourcelen < 0 OrElse destlen <= 0 Then
                    Throw New InvalidDataException("Invalid compressed block header")
                End If

                ReDim destInfo(destlen - 1)
                UncompressByteArray(destInfo, destlen, sourceInfo, sourceInfo.Length)

                Dim outStream As New MemoryStream(destInfo.Length)
                outStream.Seek(0, SeekOrigin.Begin)
                outStream.Write(destInfo, 0, destInfo.Length)
                Return outStream
            Catch ex As Exception
                MsgBox(ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' Deflates the whole input and prepends the 16-byte header with byte 2 set to 1, so
        ''' isCompressed reports it as packed and unpack can size its buffer from the length at 12.
        ''' Returns the stream rewound to 0, or Nothing for empty input or after an error.
        ''' </summary>
        Public Shared Function pack(ByVal input As MemoryStream, Optional xboxfile As Boolean = False)
            Try
                Dim memory_ As New MemoryStream
                If input.Length <= 0 Then Exit Function
                input.Seek(0, SeekOrigin.Begin)
                Dim Info() As Byte
                ReDim Info(input.Length - 1)
                input.Read(Info, 0, Info.Length)

                ' compressBound gives the worst-case capacity. compress then lowers destLen to the
                ' real size, and ReDim Preserve trims the array to match.
                Dim destLen As Integer = compressBound(Info.Length)
                Dim destInfo(destLen - 1) As Byte
                CompressByteArray(destInfo, destLen, Info, Info.Length)

                ReDim Preserve destInfo(destLen - 1)
                Dim outStream As BinaryWriter
                If xboxfile Then
                    outStream = New BinaryWriter(memory_)
                Else
                    outStream = New BinaryWriter(memory_)
                End If
                memory_.Seek(0, SeekOrigin.Begin)

                outStream.Write(Convert.ToByte(&H0))
                outStream.Write(Convert.ToByte(&H1))
                outStream.Write(Convert.ToByte(&H1))
                outStream.Write(Convert.ToByte(&H57)) 'W
                outStream.Write(Convert.ToByte(&H45)) 'E
                outStream.Write(Convert.ToByte(&H53)) 'S
                outStream.Write(Convert.ToByte(&H59)) 'Y
                outStream.Write(Convert.ToByte(&H53)) 'S
                outStream.Write(Convert.ToInt32(destLen))
                outStream.Write(Convert.ToInt32(Info.Length))

                memory_.Seek(&H10, SeekOrigin.Begin)
                outStream.Write(destInfo, 0, destInfo.Length)

                memory_.Seek(0, SeekOrigin.Begin)

                Return memory_
            Catch ex As Exception
                MsgBox(ex.Message, vbCritical)
            End Try
        End Function

        ''' <summary>
        ''' True when byte 2 is non-zero. ReadByte returns -1 past the end, which also converts to
        ''' True, so a stream shorter than 3 bytes counts as compressed.
        ''' </summary>
        Public Shared Function isCompressed(ByVal input As MemoryStream)
            Try
                input.Seek(2, SeekOrigin.Begin)
                Dim compressed As Boolean = Convert.ToBoolean(input.ReadByte)
                Return compressed
            Catch ex As Exception
                MsgBox("ERROR : " & ex.Message, vbCritical)
            End Try
        End Function

    End Class
End Class
