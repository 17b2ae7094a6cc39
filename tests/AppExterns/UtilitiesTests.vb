Imports System.Text
Imports AppExterns
Imports AppExterns.LordaNix.UtilitiesLayer
Imports Xunit

Public Class CompressionUtilitesTests
    ''' <summary>
    ''' The numbers 0 to 2999 joined by commas give 13,889 repetitive ASCII bytes, enough for
    ''' compression to shrink them clearly.
    ''' </summary>
    Private Shared ReadOnly Input As Byte() = Encoding.UTF8.GetBytes(String.Join(",", Enumerable.Range(0, 3000)))

    <Fact>
    Public Sub EncryptAndCompressRoundTripsWithGeneratedAndGivenKey()
        ' Both arrays start as Nothing and are passed by reference; the key comes back filled with
        ' 32 generated bytes.
        Dim key As Byte() = Nothing, iv As Byte() = Nothing
        Dim sealed = CompressionUtilites.ZipEncryptAndCompress(Input, key, iv)
        Assert.Equal(32, key.Length)
        Assert.Equal(Input, CompressionUtilites.ZipDecryptAndDecompress(sealed, key, iv))

        ' MD5 gives 16 bytes for each of the given strings.
        Dim givenKey = CompressionUtilites.MD5HashToByte("clau"), givenIv = CompressionUtilites.MD5HashToByte("iv")
        Dim k = givenKey, v = givenIv
        sealed = CompressionUtilites.ZipEncryptAndCompress(Input, k, v)
        ' A given key is kept: the variable still refers to the very array that was passed in.
        Assert.Same(givenKey, k)
        Assert.Equal(Input, CompressionUtilites.ZipDecryptAndDecompress(sealed, givenKey, givenIv))
        ' Decrypting with the earlier generated key and IV must throw rather than return the data.
        Assert.ThrowsAny(Of Exception)(Function() CompressionUtilites.ZipDecryptAndDecompress(sealed, key, iv))
    End Sub

    <Fact>
    Public Sub ZipCompressRoundTripsBytes()
        Dim zipped = CompressionUtilites.ZipCompress(Input)
        Assert.True(zipped.Length < Input.Length)
        Assert.Equal(Input, CompressionUtilites.ZipDeCompress(zipped))
        ' An empty input round-trips to an empty array.
        Assert.Empty(CompressionUtilites.ZipDeCompress(CompressionUtilites.ZipCompress(New Byte() {})))
    End Sub

    <Fact>
    Public Sub ZipCompressRoundTripsText()
        Dim text = "Factura 7: L'import és 1.234,56 €" & String.Join(",", Enumerable.Range(0, 300))
        Dim zipped = CompressionUtilites.ZipCompress(text)
        ' The text overload returns Base64, so its decoded length is compared with the UTF-16 byte
        ' count of the text.
        Assert.True(Convert.FromBase64String(zipped).Length < Encoding.Unicode.GetByteCount(text))
        Assert.Equal(text, CompressionUtilites.ZipDeCompress(zipped))
    End Sub

    <Fact>
    Public Sub StringAsciiToBytesPadsOrCutsToLength()
        ' Shorter text is padded with zero bytes up to the length and longer text is cut; without
        ' a length the whole string is converted.
        Assert.Equal(New Byte() {97, 98, 99, 0}, CompressionUtilites.StringAsciiToBytes("abc", 4))
        Assert.Equal(Encoding.ASCII.GetBytes("abcd"), CompressionUtilites.StringAsciiToBytes("abcdefgh", 4))
        Assert.Equal(Encoding.ASCII.GetBytes("abcdefgh"), CompressionUtilites.StringAsciiToBytes("abcdefgh"))
    End Sub

    <Fact>
    Public Sub MD5HashToByteRefusesNothing()
        ' The empty string still hashes to 16 bytes; only Nothing throws.
        Assert.Equal(16, CompressionUtilites.MD5HashToByte("").Length)
        Assert.Throws(Of ArgumentNullException)(Function() CompressionUtilites.MD5HashToByte(Nothing))
    End Sub
End Class

Public Class JSONUtilitiesTests
    <Fact>
    Public Sub SerializeThenDeserializeGivesAnEqualObject()
        Dim avis = New Reformes.Avis With {.Factura = 7, .Import = 1234.56, .NomPersona = "Núria Puig", .EmailEnvio = "n@x.cat",
            .TipusAvis = Reformes.EnumTipusAvis.Proveidor, .Venciment = New DateTime(2024, 3, 1, 0, 0, 0, DateTimeKind.Utc)}
        Dim json = JSONUtilities.Serialize(avis)
        ' Non-ASCII characters are written as they are, not as escapes.
        Assert.Contains("""NomPersona"":""Núria Puig""", json)
        Dim back = JSONUtilities.Deserialize(Of Reformes.Avis)(json)
        ' Comparing the two serialized forms checks every serialized property at once; the date is
        ' also compared on its own.
        Assert.Equal(JSONUtilities.Serialize(avis), JSONUtilities.Serialize(back))
        Assert.Equal(avis.Venciment, back.Venciment)
    End Sub
End Class
