''' <summary>
''' Checks DataReader.ReadData, whose overload is chosen by the type of the last argument, against
''' one 14-byte file. It covers little-endian integers of each width, byte arrays and strings read
''' with a Long length, and the different outcomes at and beyond the end of a file.
''' </summary>
Public Class DataReaderTests
    ''' <summary>
    ''' Bytes 0 to 7 count up from 1, so every integer width shows its byte order; offset 8 holds FF
    ''' FF for the unsigned 16-bit maximum.
    ''' </summary>
    Private ReadOnly file As String = Save(New Byte() {1, 2, 3, 4, 5, 6, 7, 8, &HFF, &HFF, &H41, &HD8, &HB3, &H42}, "data.bin")

    <Fact>
    Public Sub ReadsEachTypeAtAnOffset()
        Assert.Equal(CByte(3), DataReader.ReadData(file, 2, CByte(0)))
        ' A Long length selects the array overload: offset 1, length 3 gives bytes 2, 3, 4.
        Assert.Equal(New Byte() {2, 3, 4}, DataReader.ReadData(file, 1, 3L, New Byte() {}))
        ' 513 is &H0201: byte 0 (value 1) is the low byte and byte 1 (value 2) the high one.
        Assert.Equal(CShort(513), DataReader.ReadData(file, 0, CShort(0)))
        Assert.Equal(CUShort(65535), DataReader.ReadData(file, 8, CUShort(0)))
        Assert.Equal(&H4030201, DataReader.ReadData(file, 0, 0))
        Assert.Equal(CUInt(&H8070605UI), DataReader.ReadData(file, 4, 0UI))
        Assert.Equal(&H807060504030201L, DataReader.ReadData(file, 0, 0L))
        ' Three characters, four bytes: the Arabic letter takes two.
        Assert.Equal("A" & ChrW(&H633) & "B", DataReader.ReadData(file, 10, 3L, ""))
    End Sub

    <Fact>
    Public Sub EndOfFileAndNegativeOffsets()
        ' Array reads are cut short instead of failing: 5 bytes from offset 13 of 14 give one
        ' byte, and from offset 20 none.
        Assert.Equal(New Byte() {&H42}, DataReader.ReadData(file, 13, 5L, New Byte() {}))
        Assert.Empty(DataReader.ReadData(file, 20, 5L, New Byte() {}))
        Dim one As String = Save(New Byte() {1, 2, 3}, "a.bin")
        ' Fixed-size reads throw instead: a Short at offset 2 of a 3-byte file has only one byte
        ' left.
        Assert.Throws(Of EndOfStreamException)(Function() DataReader.ReadData(one, 3, CByte(0)))
        Assert.Throws(Of EndOfStreamException)(Function() DataReader.ReadData(one, 2, CShort(0)))
        Assert.Throws(Of EndOfStreamException)(Function() DataReader.ReadData(one, 0, 0))
        Assert.Throws(Of EndOfStreamException)(Function() DataReader.ReadData(one, 0, 0L))
        ' A negative offset fails with an IOException or a subclass of it.
        Assert.ThrowsAny(Of IOException)(Function() DataReader.ReadData(one, -1, 0))
        ' A throwing read leaves no handle behind: the file opens for writing with no sharing.
        IO.File.Open(one, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
    End Sub

    <Fact>
    Public Sub ReadsAFileThatAnotherWriterHoldsOpen()
        ' The writer allows ReadWrite sharing, so this read succeeds only if ReadData opens the
        ' file with sharing that admits an open writer.
        Using writer As New FileStream(file, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
            Assert.Equal(CByte(3), DataReader.ReadData(file, 2, CByte(0)))
        End Using
    End Sub
End Class
