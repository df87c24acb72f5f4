' Stand-in for the FreeImage .NET wrapper: the members Tools.vb calls, handed on to Debian's libfreeimage3.
'
' Files are read and written with managed IO (so MONO_IOMAP applies) and decoded/encoded in memory by
' libfreeimage.so.3. Row order is FreeImage's own: row 0 is the bottom row of the picture.

Namespace FreeImageAPI

    ''' <summary>Values as in FreeImage.h.</summary>
    Public Enum FREE_IMAGE_FORMAT
        ''' <summary>
        ''' Only four formats are defined, unlike FreeImage, whose enum also names JPEG, TARGA, TIFF
        ''' and many others.
        ''' </summary>
        FIF_UNKNOWN = -1
        FIF_BMP = 0
        FIF_PNG = 13
        FIF_DDS = 24
    End Enum

    Public Enum FREE_IMAGE_LOAD_FLAGS
        ''' <summary>
        ''' Only DEFAULT exists, unlike the FreeImage wrapper, which also defines format-specific
        ''' load flags.
        ''' </summary>
        [DEFAULT] = 0
    End Enum

    Public Enum FREE_IMAGE_SAVE_FLAGS
        ''' <summary>
        ''' Only DEFAULT exists, unlike the FreeImage wrapper, which also defines format-specific
        ''' save flags.
        ''' </summary>
        [DEFAULT] = 0
    End Enum

    ''' <summary>A native FIBITMAP pointer; null when loading failed.</summary>
    Public Structure FIBITMAP
        Friend Ptr As IntPtr

        Friend Sub New(ptr As IntPtr)
            Me.Ptr = ptr
        End Sub

        Public ReadOnly Property IsNull As Boolean
            Get
                Return Ptr = IntPtr.Zero
            End Get
        End Property
    End Structure

    ''' <summary>Palette entry, in memory order B, G, R, reserved (FreeImage on little-endian).</summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RGBQUAD
        Public rgbBlue As Byte
        Public rgbGreen As Byte
        Public rgbRed As Byte
        Public rgbReserved As Byte
    End Structure

    Friend NotInheritable Class Native
        Private Const Lib_ As String = "libfreeimage.so.3"

        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_OpenMemory(data As IntPtr, size As UInteger) As IntPtr
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Sub FreeImage_CloseMemory(mem As IntPtr)
        End Sub
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_AcquireMemory(mem As IntPtr, ByRef data As IntPtr, ByRef size As UInteger) As Integer
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_GetFileTypeFromMemory(mem As IntPtr, size As Integer) As FREE_IMAGE_FORMAT
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl, CharSet:=CharSet.Ansi, BestFitMapping:=False)>
        Friend Shared Function FreeImage_GetFIFFromFilename(filename As String) As FREE_IMAGE_FORMAT
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_LoadFromMemory(fif As FREE_IMAGE_FORMAT, mem As IntPtr, flags As Integer) As IntPtr
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_SaveToMemory(fif As FREE_IMAGE_FORMAT, dib As IntPtr, mem As IntPtr, flags As Integer) As Integer
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Sub FreeImage_Unload(dib As IntPtr)
        End Sub
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_GetBPP(dib As IntPtr) As UInteger
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_GetWidth(dib As IntPtr) As UInteger
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_GetHeight(dib As IntPtr) As UInteger
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_GetPixelIndex(dib As IntPtr, x As UInteger, y As UInteger, ByRef value As Byte) As Integer
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_GetPixelColor(dib As IntPtr, x As UInteger, y As UInteger, ByRef value As RGBQUAD) As Integer
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_GetScanLine(dib As IntPtr, line As Integer) As IntPtr
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_ConvertTo8Bits(dib As IntPtr) As IntPtr
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_ConvertTo24Bits(dib As IntPtr) As IntPtr
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_ConvertTo32Bits(dib As IntPtr) As IntPtr
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_GetPalette(dib As IntPtr) As IntPtr
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_GetColorsUsed(dib As IntPtr) As UInteger
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_GetTransparencyTable(dib As IntPtr) As IntPtr
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_GetTransparencyCount(dib As IntPtr) As UInteger
        End Function
        <DllImport(Lib_, CallingConvention:=CallingConvention.Cdecl)>
        Friend Shared Function FreeImage_IsTransparent(dib As IntPtr) As Integer
        End Function

        ''' <summary>Bytes from the stream's current position to its end.</summary>
        Friend Shared Function ReadRest(stream As Stream) As Byte()
            Dim buffer As New MemoryStream()
            stream.CopyTo(buffer)
            Return buffer.ToArray()
        End Function

        ''' <summary>Runs action on a read-only FIMEMORY wrapping data (pinned while it runs).</summary>
        Friend Shared Function WithMemory(Of T)(data As Byte(), action As Func(Of IntPtr, T)) As T
            Dim pin As GCHandle = GCHandle.Alloc(data, GCHandleType.Pinned)
            Dim mem As IntPtr = FreeImage_OpenMemory(pin.AddrOfPinnedObject(), CUInt(data.Length))
            Try
                Return action(mem)
            Finally
                FreeImage_CloseMemory(mem)
                pin.Free()
            End Try
        End Function

        ''' <summary>Decodes an encoded image; fallbackName's extension is used when the bytes do not tell.</summary>
        Friend Shared Function Decode(data As Byte(), fallbackName As String, flags As Integer) As IntPtr
            If data.Length = 0 Then Return IntPtr.Zero
            Return WithMemory(data,
                Function(mem)
                    Dim fif = FreeImage_GetFileTypeFromMemory(mem, 0)
                    If fif = FREE_IMAGE_FORMAT.FIF_UNKNOWN AndAlso fallbackName IsNot Nothing Then
                        fif = FreeImage_GetFIFFromFilename(fallbackName)
                    End If
                    If fif = FREE_IMAGE_FORMAT.FIF_UNKNOWN Then Return IntPtr.Zero
                    Return FreeImage_LoadFromMemory(fif, mem, flags)
                End Function)
        End Function

        ''' <summary>Encodes dib in the given format; Nothing on failure.</summary>
        Friend Shared Function Encode(format As FREE_IMAGE_FORMAT, dib As IntPtr, flags As Integer) As Byte()
            If dib = IntPtr.Zero Then Return Nothing
            Dim mem As IntPtr = FreeImage_OpenMemory(IntPtr.Zero, 0)
            Try
                If FreeImage_SaveToMemory(format, dib, mem, flags) = 0 Then Return Nothing
                Dim data As IntPtr, size As UInteger
                If FreeImage_AcquireMemory(mem, data, size) = 0 Then Return Nothing
                Dim result(CInt(size) - 1) As Byte
                Marshal.Copy(data, result, 0, CInt(size))
                Return result
            Finally
                FreeImage_CloseMemory(mem)
            End Try
        End Function
    End Class

    Public NotInheritable Class FreeImage

        Private Sub New()
        End Sub

        ''' <summary>Format of the image whose bytes run from the stream's position to its end; the position is kept.</summary>
        Public Shared Function GetFileTypeFromStream(stream As Stream) As FREE_IMAGE_FORMAT
            Dim start As Long = If(stream.CanSeek, stream.Position, 0)
            Dim data = Native.ReadRest(stream)
            If stream.CanSeek Then stream.Position = start
            If data.Length = 0 Then Return FREE_IMAGE_FORMAT.FIF_UNKNOWN
            Return Native.WithMemory(data, Function(mem) Native.FreeImage_GetFileTypeFromMemory(mem, 0))
        End Function

        ''' <summary>Loads a file, its type taken from its content (or else its extension). Null if not decodable.</summary>
        Public Shared Function LoadEx(filename As String) As FIBITMAP
            Return New FIBITMAP(Native.Decode(File.ReadAllBytes(filename), filename, 0))
        End Function

        ''' <summary>Loads the image from the stream's position to its end. Null if not decodable.</summary>
        Public Shared Function LoadFromStream(stream As Stream, flags As FREE_IMAGE_LOAD_FLAGS) As FIBITMAP
            Return New FIBITMAP(Native.Decode(Native.ReadRest(stream), Nothing, flags))
        End Function

        Public Shared Function GetBPP(dib As FIBITMAP) As UInteger
            Return Native.FreeImage_GetBPP(dib.Ptr)
        End Function

        Public Shared Function GetWidth(dib As FIBITMAP) As UInteger
            Return Native.FreeImage_GetWidth(dib.Ptr)
        End Function

        Public Shared Function GetHeight(dib As FIBITMAP) As UInteger
            Return Native.FreeImage_GetHeight(dib.Ptr)
        End Function

        ''' <summary>Palette index at (x, y), y = 0 being the bottom row.</summary>
        Public Shared Function GetPixelIndex(dib As FIBITMAP, x As UInteger, y As UInteger, ByRef value As Byte) As Boolean
            Return Native.FreeImage_GetPixelIndex(dib.Ptr, x, y, value) <> 0
        End Function

        ''' <summary>New bitmap; dib itself is left loaded.</summary>
        Public Shared Function ConvertTo32Bits(dib As FIBITMAP) As FIBITMAP
            Return New FIBITMAP(Native.FreeImage_ConvertTo32Bits(dib.Ptr))
        End Function

        ''' <summary>New bitmap; dib itself is left loaded.</summary>
        Public Shared Function ConvertTo24Bits(dib As FIBITMAP) As FIBITMAP
            Return New FIBITMAP(Native.FreeImage_ConvertTo24Bits(dib.Ptr))
        End Function

        ''' <summary>New bitmap; dib itself is left loaded.</summary>
        Public Shared Function ConvertTo8Bits(dib As FIBITMAP) As FIBITMAP
            Return New FIBITMAP(Native.FreeImage_ConvertTo8Bits(dib.Ptr))
        End Function

        ''' <summary>Encodes dib and writes the file; False if it could not be encoded.</summary>
        Public Shared Function Save(format As FREE_IMAGE_FORMAT, dib As FIBITMAP, filename As String, flags As FREE_IMAGE_SAVE_FLAGS) As Boolean
            Dim data = Native.Encode(format, dib.Ptr, flags)
            If data Is Nothing Then Return False
            File.WriteAllBytes(filename, data)
            Return True
        End Function

        ''' <summary>Writes the encoded image into the stream, then seeks back to where it starts (0 for a new stream).</summary>
        Public Shared Function SaveToStream(dib As FIBITMAP, stream As Stream, format As FREE_IMAGE_FORMAT) As Boolean
            Dim data = Native.Encode(format, dib.Ptr, 0)
            If data Is Nothing Then Return False
            Dim start As Long = If(stream.CanSeek, stream.Position, 0)
            stream.Write(data, 0, data.Length)
            If stream.CanSeek Then stream.Position = start
            Return True
        End Function

        Public Shared Sub Unload(dib As FIBITMAP)
            If Not dib.IsNull Then Native.FreeImage_Unload(dib.Ptr)
        End Sub
    End Class

    ''' <summary>A loaded image with the pixel and palette access Tools.vb uses.</summary>
    Public Class FreeImageBitmap
        Implements IDisposable

        Private dib As IntPtr
        Private cachedPalette As RGBQUAD()

        ''' <summary>Reads the image from the stream's current position to its end.</summary>
        Public Sub New(stream As Stream)
            Me.New(Native.ReadRest(stream), Nothing)
        End Sub

        Public Sub New(filename As String)
            Me.New(File.ReadAllBytes(filename), filename)
        End Sub

        Private Sub New(data As Byte(), name As String)
            dib = Native.Decode(data, name, 0)
            If dib = IntPtr.Zero Then Throw New ArgumentException("Unsupported or damaged image" & If(name Is Nothing, ".", ": " & name))
        End Sub

        Public ReadOnly Property Width As Integer
            Get
                Return CInt(Native.FreeImage_GetWidth(Handle))
            End Get
        End Property

        Public ReadOnly Property Height As Integer
            Get
                Return CInt(Native.FreeImage_GetHeight(Handle))
            End Get
        End Property

        Public ReadOnly Property HasPalette As Boolean
            Get
                Return Native.FreeImage_GetPalette(Handle) <> IntPtr.Zero
            End Get
        End Property

        ''' <summary>The palette's entries (empty when there is none).</summary>
        Public ReadOnly Property Palette As RGBQUAD()
            Get
                If cachedPalette Is Nothing Then
                    Dim p = Native.FreeImage_GetPalette(Handle)
                    Dim n = If(p = IntPtr.Zero, 0, CInt(Native.FreeImage_GetColorsUsed(Handle)))
                    Dim entries(n - 1) As RGBQUAD
                    Dim size = Marshal.SizeOf(GetType(RGBQUAD))
                    For i = 0 To n - 1
                        entries(i) = CType(Marshal.PtrToStructure(p + i * size, GetType(RGBQUAD)), RGBQUAD)
                    Next
                    cachedPalette = entries
                End If
                Return cachedPalette
            End Get
        End Property

        ''' <summary>Alpha of each palette entry, as many as the image defines (empty when none).</summary>
        Public ReadOnly Property TransparencyTable As Byte()
            Get
                Dim n = CInt(Native.FreeImage_GetTransparencyCount(Handle))
                Dim table(n - 1) As Byte
                If n > 0 Then Marshal.Copy(Native.FreeImage_GetTransparencyTable(Handle), table, 0, n)
                Return table
            End Get
        End Property

        Public ReadOnly Property IsTransparent As Boolean
            Get
                Return Native.FreeImage_IsTransparent(Handle) <> 0
            End Get
        End Property

        ''' <summary>Colour at (x, y), y = 0 being the bottom row (FreeImage's order).</summary>
        Public Function GetPixel(x As Integer, y As Integer) As Color
            If x < 0 OrElse y < 0 OrElse x >= Width OrElse y >= Height Then Throw New ArgumentOutOfRangeException("x, y")
            Dim bpp = Native.FreeImage_GetBPP(Handle)
            If bpp <= 8 AndAlso HasPalette Then
                Dim index As Byte
                If Native.FreeImage_GetPixelIndex(Handle, CUInt(x), CUInt(y), index) = 0 Then Throw New InvalidOperationException("Pixel not readable.")
                Dim entry = Palette(index)
                Dim alphas = TransparencyTable
                Dim a As Integer = If(index < alphas.Length, alphas(index), 255)
                Return Color.FromArgb(a, entry.rgbRed, entry.rgbGreen, entry.rgbBlue)
            End If
            Dim q As RGBQUAD
            If Native.FreeImage_GetPixelColor(Handle, CUInt(x), CUInt(y), q) = 0 Then Throw New InvalidOperationException("Pixel not readable.")
            Return Color.FromArgb(If(bpp = 32, q.rgbReserved, CByte(255)), q.rgbRed, q.rgbGreen, q.rgbBlue)
        End Function

        ''' <summary>A 32bpp ARGB copy, top row first as GDI+ expects.</summary>
        Public Shared Widening Operator CType(image As FreeImageBitmap) As Bitmap
            Dim dib32 = Native.FreeImage_ConvertTo32Bits(image.Handle)
            If dib32 = IntPtr.Zero Then Throw New InvalidOperationException("Cannot convert the image to 32 bits.")
            Try
                Dim w = image.Width, h = image.Height
                Dim result As New Bitmap(w, h, PixelFormat.Format32bppArgb)
                Dim bits = result.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
                Try
                    Dim row(w * 4 - 1) As Byte
                    For y = 0 To h - 1
                        Marshal.Copy(Native.FreeImage_GetScanLine(dib32, h - 1 - y), row, 0, row.Length)
                        Marshal.Copy(row, 0, bits.Scan0 + y * bits.Stride, row.Length)
                    Next
                Finally
                    result.UnlockBits(bits)
                End Try
                Return result
            Finally
                Native.FreeImage_Unload(dib32)
            End Try
        End Operator

        Private ReadOnly Property Handle As IntPtr
            Get
                If dib = IntPtr.Zero Then Throw New ObjectDisposedException(NameOf(FreeImageBitmap))
                Return dib
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            Release()
            GC.SuppressFinalize(Me)
        End Sub

        Protected Overrides Sub Finalize()
            Release()
        End Sub

        Private Sub Release()
            If dib <> IntPtr.Zero Then
                Native.FreeImage_Unload(dib)
                dib = IntPtr.Zero
            End If
        End Sub
    End Class

End Namespace
