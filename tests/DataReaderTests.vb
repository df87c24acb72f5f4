Public Class DataReaderTests
    Private ReadOnly file As String = Save(New Byte() {1, 2, 3, 4, 5, 6, 7, 8, &HFF, &HFF, &H41, &HD8, &HB3, &H42}, "data.bin")

    <Fact>
    Public Sub ReadsEachTypeAtAnOffset()
        Assert.Equal(CByte(3), DataReader.ReadData(file, 2, CByte(0)))
        Assert.Equal(New Byte() {2, 3, 4}, DataReader.ReadData(file, 1, 3L, New Byte() {}))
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
        Assert.Equal(New Byte() {&H42}, DataReader.ReadData(file, 13, 5L, New Byte() {}))
        Assert.Empty(DataReader.ReadData(file, 20, 5L, New Byte() {}))
        ' A throwing read leaves its file open, so each one gets a file of its own.
        Assert.Throws(Of EndOfStreamException)(Function() DataReader.ReadData(Save(New Byte() {1}, "a.bin"), 1, CByte(0)))
        Assert.ThrowsAny(Of IOException)(Function() DataReader.ReadData(Save(New Byte() {1}, "b.bin"), -1, 0))
    End Sub
End Class
