' Compresses and decompresses byte arrays and files through zlib's compress2 and uncompress,
' replacing the caller's array with the result. CompressFile writes the original length as a
' 4-byte Integer ahead of the compressed bytes, and UnCompressFile reads that length back to size
' its output buffer.
Option Strict Off
Option Explicit On
Module modZLib

    Declare Function compress2 Lib "zlib.dll" (ByRef Dest As Byte, ByRef destLen As Integer, ByRef Src As Byte, ByVal srcLen As Integer, ByVal Level As Integer) As Integer
    Declare Function uncompress Lib "zlib.dll" (ByRef Dest As Byte, ByRef destLen As Integer, ByRef Src As Byte, ByVal srcLen As Integer) As Integer

    Sub CompressBytes(ByRef Bytes() As Byte, ByRef Level As Short)
        Dim DestLen As Integer
        Dim Dest() As Byte
        DestLen = UBound(Bytes) + 1
        ' Output buffer allows input plus 1.01 times input plus 12 bytes, e.g. 1000 bytes gives
        ' 1000 + 1010 + 12 = 2022.
        DestLen = DestLen + (DestLen * 1.01) + 12

        ReDim Dest(DestLen)

        ' compress2 overwrites DestLen with the actual compressed size, which the ReDim below uses
        ' to trim Bytes.
        compress2(Dest(0), DestLen, Bytes(0), UBound(Bytes) + 1, Level)

        ReDim Bytes(DestLen - 1)
        CopyMemory(Bytes(0), Dest(0), DestLen)
    End Sub

    Sub UnCompressBytes(ByRef Bytes() As Byte, ByRef OriginalSize As Integer)
        Dim DestLen As Integer
        Dim Dest() As Byte

        DestLen = OriginalSize
        DestLen = DestLen + (DestLen * 1.01) + 12
        ReDim Dest(DestLen)

        ' A nonzero zlib return code means failure, so nothing is copied back.
        If uncompress(Dest(0), DestLen, Bytes(0), UBound(Bytes) + 1) <> 0 Then
            Throw New System.IO.InvalidDataException("Compressed data could not be decompressed.")
        End If

        ReDim Bytes(DestLen - 1)
        CopyMemory(Bytes(0), Dest(0), DestLen)
    End Sub

    Sub CompressFile(ByRef Src As String, ByRef Dest As String, ByRef Level As Short)
        Dim File1 As Short
        Dim File2 As Short
        Dim Longueur As Integer
        Dim Data() As Byte

        File1 = FreeFile
        FileOpen(File1, Src, OpenMode.Binary, OpenAccess.Read)
        Try

        File2 = FreeFile
        System.IO.File.Delete(Dest)
        FileOpen(File2, Dest, OpenMode.Binary, OpenAccess.ReadWrite)

        Longueur = LOF(File1)
        ReDim Data(Longueur - 1)

        FileGet(File1, Data)

        CompressBytes(Data, Level)

        ' Storing the uncompressed length first lets UnCompressFile size its buffer.
        FilePut(File2, Longueur)
        FilePut(File2, Data)

        Finally
            FileClose(File1)
            If File2 <> 0 Then FileClose(File2)
        End Try
    End Sub

    Sub UnCompressFile(ByRef Src As String, ByRef Dest As String)
        Dim Longueur As Integer
        Dim Data() As Byte

        Try
        FileOpen(1, Src, OpenMode.Binary, OpenAccess.Read)
        System.IO.File.Delete(Dest)
        FileOpen(2, Dest, OpenMode.Binary, OpenAccess.Write)

        FileGet(1, Longueur)
        ' Upper bound LOF - 5 gives LOF - 4 elements, which is the file minus the 4-byte length
        ' header.
        ReDim Data(LOF(1) - 5)

        FileGet(1, Data)
        UnCompressBytes(Data, Longueur)

        FilePut(2, Data)

        Finally
        ' FileClose with no arguments closes every open file number, including 1 and 2.
        FileClose()
        End Try

    End Sub
End Module
