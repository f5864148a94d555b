Imports System.Security.Cryptography

''' <summary>TripleDES over a text key: key and IV are cut from the SHA-1 of the key, output in base64.</summary>
Public NotInheritable Class Simple3Des
    Private TripleDes As New TripleDESCryptoServiceProvider

    ''' <summary>
    ''' Hashes the text's UTF-16LE bytes with SHA-1 (20 bytes), then pads with zero bytes or cuts to
    ''' length.
    ''' </summary>
    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim hash() As Byte = New SHA1CryptoServiceProvider().ComputeHash(Text.Encoding.Unicode.GetBytes(key))
        ReDim Preserve hash(length - 1)
        Return hash
    End Function

    Sub New(ByVal key As String)
        ' The default 192-bit key size needs 24 bytes, so four zero bytes follow the hash; the
        ' 64-bit block takes the first 8 hash bytes as IV.
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    Public Function EncryptData(ByVal plaintext As String) As String
        Dim plain() As Byte = Text.Encoding.Unicode.GetBytes(plaintext)
        Using ms As New IO.MemoryStream, cs As New CryptoStream(ms, TripleDes.CreateEncryptor(), CryptoStreamMode.Write)
            cs.Write(plain, 0, plain.Length)
            ' FlushFinalBlock writes the padded last block into ms before its bytes are read.
            cs.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray)
        End Using
    End Function
End Class
