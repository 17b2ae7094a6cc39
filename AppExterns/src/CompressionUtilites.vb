Imports System.IO
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Text

Public NotInheritable Class CompressionUtilites

    ''' <summary>
    ''' Only shared helpers here, so the private constructor stops instances.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Takes a string as an input and returns a Base64 string that represents a GZipStream Compressed input.
    ''' </summary>
    ''' <param name="data">The String to be compressed</param>
    ''' <returns>A compressed string of data</returns>
    Public Shared Function ZipCompress(data As String) As String
        ' The text's UTF-16 bytes are compressed, and ZipDeCompress(String) reads them back.
        Dim bytData() As Byte = Encoding.Unicode.GetBytes(data)
        Return Convert.ToBase64String(ZipCompress(bytData))
    End Function

    ''' <summary>
    ''' Takes a Base64 string of GZipStream Compressed input (as ZipCompress gives it) and returns the DeCompressed string
    ''' </summary>
    ''' <param name="data">The Base64 String to be decompressed</param>
    ''' <returns>A decompressed string of data</returns>
    Public Shared Function ZipDeCompress(data As String) As String
        Dim bytData() As Byte = System.Convert.FromBase64String(data)
        Return Encoding.Unicode.GetString(ZipDeCompress(bytData))
    End Function

    ''' <summary>
    ''' Takes a byte array as an input and returns a byte array that represents a GZipStream Compressed input.
    ''' </summary>
    ''' <param name="data">The Base64 String to be compressed</param>
    ''' <returns>A compressed byte array of data</returns>
    Public Shared Function ZipCompress(data() As Byte) As Byte()
        Dim destination = New MemoryStream()
        ' leaveOpen True keeps destination usable after the GZip stream is disposed, and disposal
        ' writes the last compressed block, so ToArray must come after End Using.
        Using zip As GZipStream = New GZipStream(destination, CompressionMode.Compress, True)
            zip.Write(data, 0, data.Length)
        End Using
        Return destination.ToArray()
    End Function

    ''' <summary>
    ''' Takes a byte array as an input and returns a byte array that represents a GZipStream DeCompressed input
    ''' </summary>
    ''' <param name="data">The Base64 String to be decompressed</param>
    ''' <returns>A decompressed byte array of data</returns>
    Public Shared Function ZipDeCompress(ByVal data() As Byte) As Byte()

        Using zipStream As GZipStream = New GZipStream(New MemoryStream(data), CompressionMode.Decompress, False)

            Return ReadAllBytes(zipStream)

        End Using

    End Function

    ''' <summary>
    ''' Takes a byte array as an input and returns a byte array that represents a GZipStream obsucated and Compressed input.
    ''' </summary>
    ''' <param name="input">The byte array input to be encrypted/compressed</param>
    ''' <param name="key">The RijndaelManaged Key used to obsuck the value with</param>
    ''' <param name="iv">The RijndaelManaged Initialization Vector used to encrypt with</param>
    ''' <returns>A compressed and encrypted byte array of data</returns>
    Public Shared Function ZipEncryptAndCompress(ByVal input() As Byte, ByRef key() As Byte, ByRef iv() As Byte) As Byte()

        If input Is Nothing Then
            Throw New ArgumentNullException("Input")
        End If

        Dim compressed As MemoryStream = New MemoryStream()

        ' Same reason as above: the compressed stream must stay open and fully flushed before it
        ' is encrypted.
        Using zip As GZipStream = New GZipStream(compressed, CompressionMode.Compress, True)

            zip.Write(input, 0, input.Length)

        End Using

        Dim rijndael As RijndaelManaged = New RijndaelManaged()

        ' key and iv are ByRef. When Nothing is passed, random ones are generated and handed back,
        ' and the caller must keep them to decrypt.
        If key Is Nothing Then
            rijndael.GenerateKey()
            key = rijndael.Key
        Else
            rijndael.Key = key
        End If

        If iv Is Nothing Then
            rijndael.GenerateIV()
            iv = rijndael.IV
        Else
            rijndael.IV = iv
        End If

        Dim encrypted As MemoryStream = New MemoryStream()

        Using encryptor As CryptoStream = New CryptoStream(encrypted, rijndael.CreateEncryptor(), CryptoStreamMode.Write)

            encryptor.Write(compressed.ToArray(), 0, CType(compressed.Length, Int32))

            ' Writes the padded last block; without it the output would be short and could not be
            ' decrypted.
            encryptor.FlushFinalBlock()

            Return encrypted.ToArray()

        End Using

    End Function

    ''' <summary>
    ''' Takes a byte array as an input and returns a byte array that represents a GZipStream deobsucation and deCompressed input.
    ''' </summary>
    ''' <param name="input">The byte array input to be deencrypted/deCompressed</param>
    ''' <param name="key">The RijndaelManaged Key used to obsuck the value with</param>
    ''' <param name="iv">The RijndaelManaged Initialization Vector used to encrypt with</param>
    ''' <returns>A decompressed and deencrypted byte array of data</returns>
    Public Shared Function ZipDecryptAndDecompress(ByVal input() As Byte, ByVal key() As Byte, ByVal iv() As Byte) As Byte()

        If input Is Nothing Then
            Throw New ArgumentNullException("input")
        End If

        ' Decryption needs exactly the key and iv used by ZipEncryptAndCompress.
        If key Is Nothing Then
            Throw New ArgumentNullException("key")
        End If

        If iv Is Nothing Then
            Throw New ArgumentNullException("iv")
        End If

        Dim rijndael As RijndaelManaged = New RijndaelManaged()

        ' The plaintext is never longer than the padded ciphertext, so a buffer of the input
        ' length is big enough.
        Dim compressed() As Byte = New Byte(input.Length - 1) {}

        Dim total As Int32 = 0

        Using decryptor As CryptoStream = New CryptoStream(New MemoryStream(input), rijndael.CreateDecryptor(key, iv), CryptoStreamMode.Read)

            ' A read may return fewer bytes than asked: read until the stream ends.
            Dim read As Int32
            Do
                read = decryptor.Read(compressed, total, compressed.Length - total)
                total = total + read
            Loop While read > 0

        End Using

        Using zip As GZipStream = New GZipStream(New MemoryStream(compressed, 0, total), CompressionMode.Decompress, False)

            Return ReadAllBytes(zip)

        End Using

    End Function

    ''' <summary>
    ''' Reads all the bytes of a GZipStream into a byte array.
    ''' </summary>
    ''' <param name="zip">The GzipStream to Read All of the bytes from the underlying stream</param>
    Private Shared Function ReadAllBytes(zip As GZipStream) As Byte()

        If zip Is Nothing Then
            Throw New ArgumentNullException("zip")
        End If

        Dim read As Int32

        ' Reads in chunks of up to 100 bytes. The buffer doubles when the next chunk would not fit, and
        ' reading stops at the first read that returns no bytes (a read may return fewer than asked).
        Dim size As Int32 = 100

        Dim buffer() As Byte = New Byte(size - 1) {}

        Dim total As Int32 = 0

        Do

            If buffer.Length < total + size Then

                Dim resize() As Byte = New Byte(buffer.Length * 2 - 1) {}

                Array.Copy(buffer, resize, buffer.Length)

                buffer = resize

            End If

            ' Each read goes on where the bytes read so far end.
            read = zip.Read(buffer, total, size)

            ' Example: a 250 byte stream reads 100, 100, 50 and 0 bytes. The buffer grows from 100 to
            ' 200 to 400, and 250 bytes are returned.
            total = total + read
        Loop While read > 0

        Dim result() As Byte = New Byte(total - 1) {}

        Array.Copy(buffer, result, total)

        Return result

    End Function

    ''' <summary>
    ''' Given a string convert an ASCII encoding of that string to a byte array optionally setting a length.
    ''' </summary>
    ''' <param name="value">The string value to convert to a byte array</param>
    ''' <param name="length">The optional length of the resulting array. The actual string must be below this length</param>
    ''' <returns>A byte array of length size or length of string length</returns>
    Public Shared Function StringAsciiToBytes(value As String, Optional ByVal length As Integer = -1) As Byte()
        Dim ascEncoding As ASCIIEncoding = New ASCIIEncoding()
        Dim bytes As Byte() = ascEncoding.GetBytes(value)
        If length > 0 Then
            ' ReDim takes an upper bound, so length - 1 gives length bytes, cut off or padded with
            ' zeros. For example, length 8 gives 8 bytes.
            ReDim Preserve bytes(length - 1)
        End If
        Return bytes
    End Function

    ''' <summary>
    ''' Output the Bytes of this MD5 Hash result
    ''' </summary>
    ''' <param name="value">The string value to convert to a Md5 Hash</param>
    ''' <returns>Hash bytes of MD5 hash of string value</returns>
    Public Shared Function MD5HashToByte(value As String) As Byte()
        ' Throws on Nothing. Otherwise returns the 16-byte MD5 hash of the UTF-8 bytes.
        If value Is Nothing Then Throw New ArgumentNullException("text", "Referencia nula no válida")
        Dim enc As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Return enc.ComputeHash(System.Text.Encoding.UTF8.GetBytes(value))
    End Function

End Class
