''' <summary>
''' Each overload is picked by the type of its last argument; that argument's value is never read,
''' and only the return value, boxed as Object, carries the result.
''' </summary>
Public Class DataReader
    ''' <summary>
    ''' read bytes from the file with offset and position
    ''' </summary>
    Public Shared Function ReadData(ByVal Filepath As String, ByVal Offset As Int64, ByVal byte_dat As Byte)
        ' The file must already exist, and each call opens and closes it again.
        Using myReader As New System.IO.BinaryReader(System.IO.File.Open(Filepath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            ' Offset counts from the start of the file; a negative offset throws here, while an offset
            ' past the end only fails at the read.
            myReader.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)

            ' At the end of the file this throws rather than returning a value.
            byte_dat = myReader.ReadByte()
        End Using
        Return byte_dat

    End Function
    ''' <summary>
    ''' read bytes from the file with offset and position
    ''' </summary>
    Public Shared Function ReadData(ByVal Filepath As String, ByVal Offset As Int64, ByVal Lenght As Long, ByVal byte_dat() As Byte)
        Using myReader As New System.IO.BinaryReader(System.IO.File.Open(Filepath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            myReader.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
            ' Near the end of the file this returns fewer bytes than Lenght, and an empty array when
            ' none remain.
            byte_dat = myReader.ReadBytes(Lenght)
        End Using
        Return byte_dat


    End Function
    ''' <summary>
    ''' read bytes from the file with offset and position
    ''' </summary>
    Public Shared Function ReadData(ByVal Filepath As String, ByVal Offset As Int64, ByVal int16_dat As Int16)
        Using myReader As New System.IO.BinaryReader(System.IO.File.Open(Filepath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            myReader.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
            ' Bytes are read little-endian, so the bytes 01 02 give 513.
            int16_dat = myReader.ReadInt16()
        End Using
        Return int16_dat

    End Function
    ''' <summary>
    ''' read bytes from the file with offset and position
    ''' </summary>
    Public Shared Function ReadData(ByVal Filepath As String, ByVal Offset As Int64, ByVal uint16_dat As UInt16)
        Using myReader As New System.IO.BinaryReader(System.IO.File.Open(Filepath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            myReader.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
            uint16_dat = myReader.ReadUInt16
        End Using
        Return uint16_dat

    End Function
    ''' <summary>
    ''' read bytes from the file with offset and position
    ''' </summary>
    Public Shared Function ReadData(ByVal Filepath As String, ByVal Offset As Int64, ByVal int32_dat As Int32)
        Using myReader As New System.IO.BinaryReader(System.IO.File.Open(Filepath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            myReader.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
            int32_dat = myReader.ReadInt32
        End Using
        Return int32_dat

    End Function
    ''' <summary>
    ''' read bytes from the file with offset and position
    ''' </summary>
    Public Shared Function ReadData(ByVal Filepath As String, ByVal Offset As Int64, ByVal uint32_dat As UInt32)
        Using myReader As New System.IO.BinaryReader(System.IO.File.Open(Filepath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            myReader.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
            uint32_dat = myReader.ReadUInt32
        End Using
        Return uint32_dat

    End Function
    ''' <summary>
    ''' read bytes from the file with offset and position
    ''' </summary>
    Public Shared Function ReadData(ByVal Filepath As String, ByVal Offset As Int64, ByVal int64_dat As Int64)
        Using myReader As New System.IO.BinaryReader(System.IO.File.Open(Filepath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            myReader.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
            int64_dat = myReader.ReadInt64
        End Using
        Return int64_dat

    End Function
    ''' <summary>
    ''' read bytes from the file with offset and position
    ''' </summary>
    Public Shared Function ReadData(ByVal Filepath As String, ByVal Offset As Int64, ByVal Lenght As Long, ByVal char_dat As String)
        Using myReader As New System.IO.BinaryReader(System.IO.File.Open(Filepath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            myReader.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
            ' Lenght counts characters decoded as UTF-8, not bytes, so a multi-byte character moves
            ' the stream forward by more than one byte.
            char_dat = New String((myReader.ReadChars(Lenght)))
        End Using
        Return char_dat

    End Function
End Class
