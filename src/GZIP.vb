' Gzip-compresses and decompresses byte arrays in memory, and wraps both for whole files. The
' output of CompressByte carries one extra trailing byte, and DecompressByte depends on that
' layout to find the stored size. The file helpers load the whole input, call the matching byte
' function and turn any exception into False.
Imports System.IO
Imports System.IO.Compression

Module GZIP

    Public Function CompressByte(ByVal byteSource() As Byte) As Byte()
        Dim MS As New MemoryStream
        Dim GZ As New System.IO.Compression.GZipStream(MS, CompressionMode.Compress, True)

        GZ.Write(byteSource, 0, byteSource.Length)
        ' Disposing the gzip stream writes its final block and footer, and the leaveOpen argument
        ' of True keeps MS readable afterwards.
        GZ.Dispose()

        MS.Position = 0
        ' Array bounds are upper indexes, so a 30-byte stream yields 31 bytes ending in a zero.
        Dim Bytes(CInt(MS.Length)) As Byte
        MS.Read(Bytes, 0, Bytes.Length)
        MS.Dispose()

        Return Bytes

    End Function

    Public Function DecompressByte(ByVal byteCompressed() As Byte) As Byte()

        Try
            Dim MS As New MemoryStream(byteCompressed)
            Dim GZ As New System.IO.Compression.GZipStream(MS, CompressionMode.Decompress)

            Dim Bytes(3) As Byte
            ' The gzip footer ends with the 4-byte uncompressed size. With the extra trailing byte
            ' it sits at Length - 5, which is positions 26 to 29 of a 31-byte input.
            MS.Position = MS.Length - 5
            MS.Read(Bytes, 0, 4)
            Dim iSize As Integer = BitConverter.ToInt32(Bytes, 0)
            MS.Position = 0

            Dim byteDecompressed(iSize - 1) As Byte
            Dim iRead As Integer = 0
            Do While iRead < iSize
                Dim iCount As Integer = GZ.Read(byteDecompressed, iRead, iSize - iRead)
                If iCount = 0 Then Exit Do
                iRead += iCount
            Loop
            GZ.Dispose()
            MS.Dispose()

            Return byteDecompressed

        Catch ex As Exception

            ' A Nothing result makes WriteAllBytes in DeCompressFile throw, so that function
            ' returns False.
            Return Nothing
        End Try

    End Function

    Public Function CompressFile(ByVal InputFile As String, ByVal OutFile As String) As Boolean
        Try
            Dim byteSource() As Byte = System.IO.File.ReadAllBytes(InputFile)
            Dim byteCompressed() As Byte = CompressByte(byteSource)
            System.IO.File.WriteAllBytes(OutFile, byteCompressed)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function DeCompressFile(ByVal InputFile As String, ByVal OutFile As String) As Boolean
        Try

            Dim byteCompressed() As Byte = System.IO.File.ReadAllBytes(InputFile)
            Dim byteDecompressed() As Byte = DecompressByte(byteCompressed)
            System.IO.File.WriteAllBytes(OutFile, byteDecompressed)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

End Module
