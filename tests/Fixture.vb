' Test helpers: a fresh Appdata, the program's main window, answers to message boxes, and the
' files (AFS archives, WESYS binaries, textures, string tables) that the tests open.

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every test class uses these members; parallel runs are switched off because all of them drive
''' the same main window, config.ini and temporary folder.
''' </summary>
Public Module Fixture
    Public ReadOnly Property Appdata As String
        Get
            ' Appdata sits beside the running executable, so config.ini and Temp are shared by
            ' every test in the run.
            Return Path.Combine(Application.StartupPath, "Appdata")
        End Get
    End Property

    Public ReadOnly Property Temp As String
        Get
            Return Path.Combine(Appdata, "Temp")
        End Get
    End Property

    ''' <summary>The program's own main window, the default instance that app.vb and Tools.vb use.</summary>
    Public ReadOnly Property Main As mainForm
        Get
            Dim form As mainForm = Global.Data_Explore_Studio.My.MyProject.Forms.mainForm
            ' Shown only on the first call; later calls return the same form, so state from
            ' earlier tests stays on it.
            If Not form.Visible Then
                ' No tray icon in tests, and no finalizer for it: at the runner's exit that would reach
                ' for a display already gone.
                form.Notify.Visible = False
                GC.SuppressFinalize(form.Notify)
                form.Show()
            End If
            Return form
        End Get
    End Property

    ''' <summary>Writes a fresh config.ini and runs the program's start (App.Gen).</summary>
    Public Sub Reset(Optional ByVal clickModes As String = "False")
        ' Temp is created before WriteConfig names it, and App.Gen then starts from that config;
        ' clickModes sets both ClickModes values.
        Directory.CreateDirectory(Temp)
        WriteConfig(Temp, clickModes)
        App.Gen()
    End Sub

    Public Sub WriteConfig(ByVal temporaryFolder As String, Optional ByVal clickModes As String = "False", Optional ByVal more As String = "")
        ' The whole file is rewritten each time; more is inserted after Count, so extra keys such
        ' as num0 fall in [RecentFiles]. Update checks are off and the hex editor path is none.
        File.WriteAllText(Path.Combine(Appdata, "config.ini"),
            "[TemporaryFolder]" & vbLf & "Path=" & temporaryFolder & vbLf & "[RecentFiles]" & vbLf & "Count=3" & vbLf & more &
            "[Update]" & vbLf & "CheckforUpdate=False" & vbLf & "[HexEditor]" & vbLf & "Path=none" & vbLf &
            "[ClickModes]" & vbLf & "OpenFile=" & clickModes & vbLf & "OpenBlock=" & clickModes & vbLf)
    End Sub

    Public Function NewFolder() As String
        ' A new GUID per call gives a folder that no other call returns.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "des-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Runs action, closing each message box it shows; returns their texts.</summary>
    Public Function Answer(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        ' The timer ticks on the UI thread while action runs, including inside the modal loop a
        ' message box starts, so it can find and close the box; otherwise action would wait on the
        ' box.
        Dim timer As New Timer With {.Interval = 20}
        AddHandler timer.Tick, Sub()
                                   ' ToList copies the open forms first, since closing one changes
                                   ' Application.OpenForms during the loop.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           ' Boxes are recognised by type name and their text is
                                           ' read from the private field msgbox_text through
                                           ' reflection.
                                           texts.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            ' Stopped in Finally so no tick runs after action returns, even when it throws.
            timer.Stop()
            timer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>An AFS archive: "AFS\0", count, a table of (offset, size), the entries.</summary>
    Public Function Afs(ParamArray entries As Byte()()) As Byte()
        Dim m As New MemoryStream
        Dim w As New BinaryWriter(m)
        w.Write(Encoding.ASCII.GetBytes("AFS" & vbNullChar))
        w.Write(entries.Length)
        ' Data starts after the 8-byte head and 8 bytes per table row: entries of 3, 200 and 1
        ' bytes get offsets 32, 35 and 235.
        Dim offset As Integer = 8 + entries.Length * 8
        For Each e As Byte() In entries
            w.Write(offset)
            w.Write(e.Length)
            offset += e.Length
        Next
        For Each e As Byte() In entries
            w.Write(e)
        Next
        Return m.ToArray()
    End Function

    ''' <summary>A WESYS body: count, table offset 8, (position, length, name offset) entries, data and names.</summary>
    Public Function Body(ByVal subfiles As Byte()(), Optional ByVal names As String() = Nothing) As Byte()
        Dim m As New MemoryStream
        Dim w As New BinaryWriter(m)
        w.Write(subfiles.Length)
        w.Write(8)
        ' Each table row is 12 bytes after an 8-byte head, so with two subfiles data starts at 8 +
        ' 2 × 12 = 32.
        Dim position As Integer = 8 + subfiles.Length * 12
        For i As Integer = 0 To subfiles.Length - 1
            ' Writing jumps between the row and the data; the name offset is written as 0 and
            ' replaced only when a name follows.
            m.Seek(8 + i * 12, SeekOrigin.Begin)
            w.Write(position)
            w.Write(subfiles(i).Length)
            w.Write(0)
            m.Seek(position, SeekOrigin.Begin)
            w.Write(subfiles(i))
            position += subfiles(i).Length
            ' A name goes right after its data as null-terminated UTF-8, its offset fills the
            ' third field of the row (16 + i × 12), and position moves to the stream's end past
            ' it.
            If names IsNot Nothing AndAlso names(i) IsNot Nothing Then
                m.Seek(16 + i * 12, SeekOrigin.Begin)
                w.Write(position)
                m.Seek(position, SeekOrigin.Begin)
                w.Write(Encoding.UTF8.GetBytes(names(i) & vbNullChar))
                position = CInt(m.Length)
            End If
        Next
        Return m.ToArray()
    End Function

    ''' <summary>A WESYS binary: the 16-byte header (00 01 00 WESYS, body length, 0) and the body.</summary>
    Public Function Wesys(ByVal subfiles As Byte()(), Optional ByVal names As String() = Nothing) As Byte()
        Return Plain(Body(subfiles, names))
    End Function

    ''' <summary>The 16-byte header of an unpacked WESYS, then body.</summary>
    Public Function Plain(ByVal body As Byte()) As Byte()
        Dim m As New MemoryStream
        Dim w As New BinaryWriter(m)
        ' Byte 2 is 0 here; the file tests compare it with Tools.binary._unzlibed. Body length at
        ' offset 8 and a zero word complete the 16 bytes.
        w.Write(New Byte() {0, 1, 0})
        w.Write(Encoding.ASCII.GetBytes("WESYS"))
        w.Write(body.Length)
        w.Write(0)
        w.Write(body)
        Return m.ToArray()
    End Function

    ''' <summary>A zlib-packed WESYS binary, as the program packs one.</summary>
    Public Function Packed(ByVal subfiles As Byte()(), Optional ByVal names As String() = Nothing) As Byte()
        Return Tools.zlib.pack(New MemoryStream(Body(subfiles, names))).ToArray()
    End Function

    ''' <summary>A string table: count, id, (number, size+1, size, position) entries, UTF-8 strings.</summary>
    Public Function StringTable(ByVal id As Integer, ParamArray strings As String()) As Byte()
        Dim m As New MemoryStream
        Dim w As New BinaryWriter(m)
        w.Write(strings.Length)
        w.Write(id)
        ' Each row holds number i + 1, the size with and without the terminator as 16-bit values,
        ' and the position; for "one", "two" data starts at 32, the rows give sizes 4 and 3, and
        ' the positions are 32 and 36.
        Dim position As Integer = 8 + strings.Length * 12
        For i As Integer = 0 To strings.Length - 1
            Dim text As Byte() = Encoding.UTF8.GetBytes(strings(i))
            m.Seek(8 + i * 12, SeekOrigin.Begin)
            w.Write(i + 1)
            w.Write(CShort(text.Length + 1))
            w.Write(CShort(text.Length))
            w.Write(position)
            m.Seek(position, SeekOrigin.Begin)
            w.Write(text)
            w.Write(CByte(0))
            ' Taken from m.Length because each string was just written at the end of the stream.
            position = CInt(m.Length)
        Next
        Return m.ToArray()
    End Function

    Public Function Save(ByVal data As Byte(), ByVal name As String) As String
        Dim file As String = Path.Combine(NewFolder(), name)
        IO.File.WriteAllBytes(file, data)
        Return file
    End Function

    ''' <summary>A 32-bit PNG with a distinct colour in each corner (top left red, bottom right blue).</summary>
    Public Function Png32(ByVal width As Integer, ByVal height As Integer) As String
        Dim bmp As New Bitmap(width, height, Imaging.PixelFormat.Format32bppArgb)
        For y As Integer = 0 To height - 1
            For x As Integer = 0 To width - 1
                ' Red and green rise by 10 per step, so 10 × x stays within 255 only up to width
                ' 26; larger sizes make FromArgb throw.
                bmp.SetPixel(x, y, Color.FromArgb(200, 10 * x, 10 * y, 7))
            Next
        Next
        ' Two corners are then overwritten with distinct colours and alphas.
        bmp.SetPixel(0, 0, Color.FromArgb(255, 255, 0, 0))
        bmp.SetPixel(width - 1, height - 1, Color.FromArgb(128, 0, 0, 255))
        Dim file As String = Path.Combine(NewFolder(), "t32.png")
        bmp.Save(file, Imaging.ImageFormat.Png)
        Return file
    End Function

    ''' <summary>An 8-bit palette PNG, pixel (x, y) = index x + y * width, with a tRNS chunk of alphas entries.</summary>
    Public Function Png8(ByVal width As Integer, ByVal height As Integer, ByVal alphas As Integer) As String
        Dim m As New MemoryStream
        m.Write(New Byte() {137, 80, 78, 71, 13, 10, 26, 10}, 0, 8)
        Dim header As New MemoryStream
        header.Write(BigEndian(width), 0, 4)
        header.Write(BigEndian(height), 0, 4)
        header.Write(New Byte() {8, 3, 0, 0, 0}, 0, 5)
        Chunk(m, "IHDR", header.ToArray())
        ' alphas of 0 gives an empty alpha array and so an empty tRNS chunk.
        Dim palette(767) As Byte, alpha(alphas - 1) As Byte
        For i As Integer = 0 To 255
            palette(i * 3) = CByte(i) : palette(i * 3 + 1) = CByte(255 - i) : palette(i * 3 + 2) = CByte((i * 7) Mod 256)
        Next
        For i As Integer = 0 To alphas - 1
            alpha(i) = CByte((i * 5 + 3) Mod 256)
        Next
        Chunk(m, "PLTE", palette)
        Chunk(m, "tRNS", alpha)
        Dim raw As New MemoryStream
        For y As Integer = 0 To height - 1
            ' Each row starts with filter byte 0, then one palette index per pixel, wrapping past
            ' 255.
            raw.WriteByte(0)
            For x As Integer = 0 To width - 1
                raw.WriteByte(CByte((x + y * width) Mod 256))
            Next
        Next
        Dim data As Byte() = raw.ToArray()
        Dim z As New MemoryStream
        ' A zlib header and one final stored block whose 16-bit length and complement are
        ' little-endian, so the raw data must stay under 65536 bytes; Png8(4, 3) stores 3 × (4 +
        ' 1) = 15.
        z.Write(New Byte() {&H78, 1, 1, CByte(data.Length And 255), CByte(data.Length >> 8), CByte(Not data.Length And 255), CByte((Not data.Length >> 8) And 255)}, 0, 7)
        z.Write(data, 0, data.Length)
        ' Adler-32 over the raw bytes, appended big-endian as zlib requires.
        Dim a As UInteger = 1, b As UInteger = 0
        For Each d As Byte In data
            a = (a + d) Mod 65521UI : b = (b + a) Mod 65521UI
        Next
        z.Write(BigEndian((b << 16) Or a), 0, 4)
        Chunk(m, "IDAT", z.ToArray())
        Chunk(m, "IEND", New Byte() {})
        Return Save(m.ToArray(), "t8.png")
    End Function

    ''' <summary>An uncompressed 32-bit DDS (A8R8G8B8), pixel (x, y) = (alpha 255, red 30x, green 40y, blue 5).</summary>
    Public Function Dds(ByVal width As Integer, ByVal height As Integer) As String
        Dim m As New MemoryStream
        Dim w As New BinaryWriter(m)
        w.Write(Encoding.ASCII.GetBytes("DDS "))
        For Each v As Integer In {124, &H100F, height, width, width * 4, 0, 0}
            w.Write(v)
        Next
        w.Write(New Byte(43) {})
        For Each v As Integer In {32, &H41, 0, 32, &HFF0000, &HFF00, &HFF, &HFF000000, &H1000, 0, 0, 0, 0}
            w.Write(v)
        Next
        For y As Integer = 0 To height - 1
            For x As Integer = 0 To width - 1
                ' Bytes go blue, green, red, alpha; CByte throws once 30 × x or 40 × y passes 255,
                ' so width is at most 9 and height at most 7.
                w.Write(New Byte() {5, CByte(40 * y), CByte(30 * x), 255})
            Next
        Next
        Return Save(m.ToArray(), "t.dds")
    End Function

    ''' <summary>
    ''' Reverses BitConverter's little-endian bytes into the big-endian order PNG uses; an Integer
    ''' argument is widened to UInteger, so a negative one throws.
    ''' </summary>
    Private Function BigEndian(ByVal v As UInteger) As Byte()
        Dim b As Byte() = BitConverter.GetBytes(v)
        Array.Reverse(b)
        Return b
    End Function

    Private Sub Chunk(ByVal m As Stream, ByVal type As String, ByVal data As Byte())
        ' A chunk is length, type, data, then a CRC-32 over type and data but not the length,
        ' computed bit by bit with the reflected polynomial.
        m.Write(BigEndian(data.Length), 0, 4)
        Dim body As Byte() = Encoding.ASCII.GetBytes(type).Concat(data).ToArray()
        m.Write(body, 0, body.Length)
        Dim crc As UInteger = &HFFFFFFFFUI
        For Each d As Byte In body
            crc = crc Xor d
            For k As Integer = 0 To 7
                crc = If((crc And 1UI) <> 0, (crc >> 1) Xor &HEDB88320UI, crc >> 1)
            Next
        Next
        m.Write(BigEndian(crc Xor &HFFFFFFFFUI), 0, 4)
    End Sub
End Module
