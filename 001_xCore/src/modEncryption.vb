Option Compare Text

Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports xCore.solvodexCore
Imports xCore.Common
Imports xCore.modLogger


Public Module modEncryption
    ''' <summary>
    ''' RSA public key in the XML form that RSACryptoServiceProvider.FromXmlString reads, so it can
    ''' be passed as the PublicKey argument of Encrypt_RSA.
    ''' </summary>
    Public Const PublicKey_Test As String = "<RSAKeyValue><Modulus>usOBli9xCG6gLI/ZMbSFE7q6aXUWnQ7du8IXI4rJuF7wdqZxtkceGyiL0uyK5Ta8LzUJPXi6e32d+J8q9xNK+YtGfIr9e85tDL7estId0CDWJcfA7YnWuAvEQa6ofRSBTohF0cmd32nj5dcC1FOMzx8hoFzDw/Z2gW76T1DsYKZ89g34Kam8kQO4Lz+z8GO6cCitoUT5TeMD71LID/sVGGTHgh2bDxprUNAEdln6xLPNZm+V9Ajd0QwpLpKtzXAL2H1CV7BiaOHOnVYNzKz6y2t158gDZqKnH9F8BaFCSxWTxRnOgnWVH2+cYcL9h775VHng1gbtIIeCut42LxIiJw==</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"

    ''' <summary>
    ''' Builds a TripleDES key from the MD5 hash of the UTF-8 key text, which gives 16 bytes, so the
    ''' same Key string always yields the same cipher key. PKCS7 padding rounds the data up to whole
    ''' 8-byte blocks: 5 bytes of text become 8 bytes of ciphertext, and outside ECB the 8-byte IV
    ''' makes 16 bytes, which is 24 Base64 characters.
    ''' </summary>
    Public Function Encrypt(ByVal Text As String, ByVal Key As String, ByVal CipherMode As CipherMode) As String
        Try
            ' In Visual Basic a Nothing string compares equal to "", so a null input also returns
            ' "".
            If Text = "" Then Return ""

            Dim UTF8Encoding = New UTF8Encoding()

            Dim Hash_MD5 = New MD5CryptoServiceProvider
            Dim Hash_TDES = New TripleDESCryptoServiceProvider() With {
                .Key = Hash_MD5.ComputeHash(UTF8Encoding.GetBytes(Key)),
                .Mode = CipherMode,
                .Padding = PaddingMode.PKCS7
            }

            Dim bytes = UTF8Encoding.GetBytes(Text)
            Dim result = Hash_TDES.CreateEncryptor().TransformFinalBlock(bytes, 0, bytes.Length)
            ' Outside ECB the random IV goes in front of the data, where Decrypt reads it back.
            If CipherMode <> CipherMode.ECB Then result = Hash_TDES.IV.Concat(result).ToArray()

            ' Clear releases the key material held by both providers before the result is
            ' returned.
            Hash_TDES.Clear()
            Hash_MD5.Clear()

            Return Convert.ToBase64String(result)
        Catch ex As Exception
            ' Any failure is rethrown as the exception that LogException_LogOnly returns.
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Reverses Encrypt and needs the same Key and CipherMode. Outside ECB the first 8 bytes are
    ''' the IV, which is the TripleDES block size, and the rest is the ciphertext.
    ''' </summary>
    Public Function Decrypt(ByVal Text As String, ByVal Key As String, ByVal CipherMode As CipherMode) As String
        Try
            If Text = "" Then Return ""

            Dim UTF8Encoding = New UTF8Encoding()
            Dim Hash_MD5 = New MD5CryptoServiceProvider
            Dim Hash_TDES = New TripleDESCryptoServiceProvider() With {
                .Key = Hash_MD5.ComputeHash(UTF8Encoding.GetBytes(Key)),
                .Mode = CipherMode,
                .Padding = PaddingMode.PKCS7
            }

            Dim bytes = Convert.FromBase64String(Text)
            If CipherMode <> CipherMode.ECB Then
                ' The IV must be set before CreateDecryptor, because the decryptor captures it
                ' when it is created.
                Hash_TDES.IV = bytes.Take(8).ToArray()
                bytes = bytes.Skip(8).ToArray()
            End If
            Dim result = Hash_TDES.CreateDecryptor().TransformFinalBlock(bytes, 0, bytes.Length)

            Hash_TDES.Clear()
            Hash_MD5.Clear()

            Return UTF8Encoding.GetString(result)
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Raw-byte TripleDES with a key, IV, mode and padding all chosen by the caller. There is no
    ''' Try block here, so the CryptographicException from an invalid key or IV length reaches the
    ''' caller directly.
    ''' </summary>
    Public Function Decrypt_TDES(ByVal Data As Byte(), ByVal Key As Byte(), ByVal CipherMode As CipherMode, ByVal PaddingMode As PaddingMode, ByVal IV As Byte()) As Byte()
        Using algorithm = SymmetricAlgorithm.Create("TripleDES")
            algorithm.Key = Key
            algorithm.IV = IV
            algorithm.Mode = CipherMode
            algorithm.Padding = PaddingMode
            Using decryptor = algorithm.CreateDecryptor()
                Return decryptor.TransformFinalBlock(Data, 0, Data.Length)
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Mirror of Decrypt_TDES, and both take the same arguments. Using disposes the algorithm and
    ''' the transform even when TransformFinalBlock throws.
    ''' </summary>
    Public Function Encrypt_TDES(ByVal Data As Byte(), ByVal Key As Byte(), ByVal CipherMode As CipherMode, ByVal PaddingMode As PaddingMode, ByVal IV As Byte()) As Byte()
        Using algorithm = SymmetricAlgorithm.Create("TripleDES")
            algorithm.Key = Key
            algorithm.IV = IV
            algorithm.Mode = CipherMode
            algorithm.Padding = PaddingMode
            Using encryptor = algorithm.CreateEncryptor()
                Return encryptor.TransformFinalBlock(Data, 0, Data.Length)
            End Using
        End Using
    End Function


    ''' <summary>
    ''' Text front end: the input is UTF-8 encoded, RSA-encrypted and returned as Base64. The output
    ''' does not repeat from one call to the next, because PKCS#1 v1.5 padding is randomized.
    ''' </summary>
    Public Function Encrypt_RSA(Data As String, PublicKey As String) As String
        Try
            If Data = "" Then Return ""
            Return Encrypt_RSA(Data.ToBytes_UTF8(), PublicKey).ToBase64String()
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Expects Base64 produced by the string Encrypt_RSA and a key XML that includes the private
    ''' parts.
    ''' </summary>
    Public Function Decrypt_RSA(Data As String, PrivateKey As String) As String
        Try
            If Data = "" Then Return ""
            Return Decrypt_RSA(Data.Base64ToBytes(), PrivateKey).GetString(Encoding.UTF8)
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Loads the XML key and exports only its public parameters, then encrypts with PKCS#1 v1.5
    ''' padding because DoOAEPPadding is False.
    ''' </summary>
    Public Function Encrypt_RSA(Data As Byte(), Publickey As String) As Byte()
        Try
            If Data.Length = 0 Then Return New Byte() {}
            Dim RSACSP As New RSACryptoServiceProvider
            RSACSP.FromXmlString(Publickey)
            Return Encrypt_RSA(Data, RSACSP.ExportParameters(False), False)

        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' ExportParameters(True) throws unless the XML holds the private key. Padding is False to
    ''' match Encrypt_RSA, so data encrypted with OAEP elsewhere will not decrypt here.
    ''' </summary>
    Public Function Decrypt_RSA(Data As Byte(), Privatekey As String) As Byte()
        Try
            If Data.Length = 0 Then Return New Byte() {}
            Dim RSACSP = New RSACryptoServiceProvider
            RSACSP.FromXmlString(Privatekey)
            Return Decrypt_RSA(Data, RSACSP.ExportParameters(True), False)
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function


    Private Function Encrypt_RSA(
            DataToEncrypt As Byte(),
            RSAKeyInfo As RSAParameters,
            ByVal DoOAEPPadding As Boolean
        ) As Byte()

        Try
            'Create a new instance of RSACryptoServiceProvider.
            Using RSAalg As New RSACryptoServiceProvider()
                'Import the RSA Key information.
                RSAalg.ImportParameters(RSAKeyInfo)
                'Encrypt the passed byte array, with or without OAEP padding.
                Return RSAalg.Encrypt(DataToEncrypt, DoOAEPPadding)
            End Using
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function
    Private Function Decrypt_RSA(
            DataToDecrypt() As Byte,
            RSAKeyInfo As RSAParameters,
            ByVal DoOAEPPadding As Boolean
        ) As Byte()
        Try
            'Create a new instance of RSACryptoServiceProvider.
            Using RSAalg As New RSACryptoServiceProvider()
                'Import the RSA Key information. This needs
                '   to include the private key information.
                RSAalg.ImportParameters(RSAKeyInfo)
                'Decrypt the passed byte array, with or without OAEP padding.

                Return RSAalg.Decrypt(DataToDecrypt, DoOAEPPadding)
            End Using
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Set once after SHA256Cng fails on this platform, and never reset, so later calls skip the
    ''' attempt and its log line.
    ''' </summary>
    Private __SHA256Cng_NotSupported As Boolean
    ''' <summary>
    ''' Returns a new hash object on each call. Only PlatformNotSupportedException leads to the
    ''' fallback; any other error propagates.
    ''' </summary>
    Private Function Cryptography_SHA256() As System.Security.Cryptography.SHA256
        If Not __SHA256Cng_NotSupported Then
            Try
                Return New SHA256Cng
            Catch ex As PlatformNotSupportedException
                Logger.Log(ex.Message & " (Using Alternate)")
                __SHA256Cng_NotSupported = True
            End Try
        End If

        Return System.Security.Cryptography.SHA256.Create
    End Function

    ''' <summary>
    ''' AES-256 in CBC mode with the default PKCS7 padding and a fresh random 16-byte IV on each
    ''' call. The key is the SHA-256 of the ASCII bytes of Key, which is 32 bytes. ASCII encoding
    ''' turns each non-ASCII character into '?', so such keys collapse together. Output is IV
    ''' followed by ciphertext: 10 bytes of data pad to 16, plus the IV gives 32 bytes, which is 44
    ''' Base64 characters.
    ''' </summary>
    Public Function Encrypt_AES256(Data As String, Key As String) As String
        Try
            Dim RijndaelKey = New RijndaelManaged
            RijndaelKey.GenerateIV()

            RijndaelKey.Key = Cryptography_SHA256.ComputeHash(System.Text.Encoding.ASCII.GetBytes(Key))
            RijndaelKey.Mode = CipherMode.CBC

            Dim Encryptor = RijndaelKey.CreateEncryptor()
            Dim DataToEnc = System.Text.Encoding.UTF8.GetBytes(Data)
            Dim IV = RijndaelKey.IV
            Dim EncryptedData = Encryptor.TransformFinalBlock(DataToEnc, 0, DataToEnc.Length)
            ' Visual Basic array bounds are upper indexes, hence the -1; the array holds exactly
            ' IV plus ciphertext.
            Dim FinalEncryptedData(RijndaelKey.IV.Length + EncryptedData.Length - 1) As Byte

            IV.CopyTo(FinalEncryptedData, 0)
            EncryptedData.CopyTo(FinalEncryptedData, IV.Length)
            Return Convert.ToBase64String(FinalEncryptedData)
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Splits the decoded input into the 16-byte IV prefix and the ciphertext that Encrypt_AES256
    ''' wrote, then derives the same SHA-256 key from Key. Input shorter than 16 bytes fails in the
    ''' copy loop and is rethrown.
    ''' </summary>
    Public Function Decrypt_AES256(Data As String, Key As String) As String
        Try
            Dim RijdnaelKey = New RijndaelManaged
            Dim FinalEncryptedData() As Byte = Convert.FromBase64String(Data)
            Dim IV(15) As Byte

            For i As Integer = 0 To 15
                IV(i) = FinalEncryptedData(i)
            Next

            ' Upper bound Length-17 gives Length-16 elements; for example, 32 decoded bytes leave
            ' 16 bytes of ciphertext.
            Dim EncryptedData(FinalEncryptedData.Length - 17) As Byte

            For i As Integer = 16 To FinalEncryptedData.Length - 1
                EncryptedData(i - 16) = FinalEncryptedData(i)
            Next

            RijdnaelKey.Key = Cryptography_SHA256.ComputeHash(System.Text.Encoding.ASCII.GetBytes(Key))
            RijdnaelKey.IV = IV
            RijdnaelKey.Mode = CipherMode.CBC
            Dim Decryptor = RijdnaelKey.CreateDecryptor()
            Dim DataToDecrypt = Decryptor.TransformFinalBlock(EncryptedData, 0, EncryptedData.Length)
            Return System.Text.Encoding.UTF8.GetString(DataToDecrypt)
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Of these fields, only XML (the key for Encrypt_RSA) and Version (written into the output)
    ''' are read in this module.
    ''' </summary>
    Public Class RSAv2PublicKey
        Public XML As String
        Public PEM As String
        Public Version As Int32
    End Class
    ''' <summary>
    ''' The request is turned into text through ToDictionary, ToCopy(True) and ToString, then
    ''' encrypted by the string overload.
    ''' </summary>
    Public Function RSAv2_EncryptTransactionData(RSAKeyData As RSAv2PublicKey, Data As xGateway.Transaction.Request) As String
        Return RSAv2_EncryptTransactionData(RSAKeyData, Data.ToDictionary.ToCopy(True).ToString)
    End Function
    ''' <summary>
    ''' Hybrid scheme: a new random 256-bit AES key is made on each call, and its Base64 text is the
    ''' key string given to Encrypt_AES256, which hashes it again. The same Base64 text is
    ''' RSA-encrypted under RSAKeyData.XML. The template lays the parts out in the enc_ form that
    ''' RSA_IsEncryptedV2CardData's pattern looks for.
    ''' </summary>
    Public Function RSAv2_EncryptTransactionData(RSAKeyData As RSAv2PublicKey, Data As String) As String
        Dim EncryptionType = 1
        Dim AES256_Key = GenerateAesKey.ToBase64String
        Return F(";enc_{0}_{1}_{2}_{3}?", EncryptionType, RSAKeyData.Version,
                      Encrypt_AES256(Data, AES256_Key),
                      Encrypt_RSA(AES256_Key, RSAKeyData.XML)
               )
    End Function

    Public Function RequiresRSAv2Encryption(CardData As String) As Boolean
        Try
            Logger.Log("Enter")

            ' True only when TryConfigureTls12 returns False and the card data is in none of the
            ' recognised encrypted forms. AndAlso stops at the first False, so the card checks run
            ' only after the TLS call fails.
            Dim Result As Boolean =
                Not xWeb.TryConfigureTls12() AndAlso
                Not IsBDKEncrypted(CardData) AndAlso
                Not RSA_IsEncryptedCardData(CardData) AndAlso
                Not RSA_IsEncryptedV2CardData(CardData)

            Logger.Log("Requires RSAv2 Encryption: " & Result.ToString())

            Return Result
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            ' Finally logs Exit on every path, including the rethrow.
            Logger.Log("Exit")
        End Try
    End Function

    Public Function RequiresRSAv2Encryption(Request As xGateway.Transaction.Request) As Boolean
        ' The card text tested is whatever the nested Nz calls yield from xMagstripe, xCardNum and
        ' xTag57.
        Return RequiresRSAv2Encryption(Nz(Nz(Request.xMagstripe, Request.xCardNum), Request.xTag57))
    End Function

    ''' <summary>
    ''' KeySize 256 makes GenerateKey produce 32 random bytes.
    ''' </summary>
    Public Function GenerateAesKey() As Byte()
        Dim _AES = System.Security.Cryptography.Aes.Create()
        _AES.KeySize = 256
        _AES.BlockSize = 128
        _AES.GenerateKey()
        Return _AES.Key
    End Function

    ''' <summary>
    ''' XORs the UTF-8 bytes of the two strings' characters position by position; the hex text is
    ''' not decoded first. The length comes from Part1, so a shorter Part2 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Function CombineKey_3DES(Part1_Hex As String, Part2_Hex As String) As String
        Dim result(Part1_Hex.ToBytes_UTF8.Length - 1) As Byte
        For i As Integer = 0 To result.Length - 1
            result(i) = Part1_Hex.ToBytes_UTF8(i) Xor Part2_Hex.ToBytes_UTF8(i)
        Next
        Return result.ToHex
    End Function

    ''' <summary>
    ''' OrElse stops at the first recognised form, so the Magtek test, which is the cheapest, runs
    ''' first.
    ''' </summary>
    Public Function IsBDKEncrypted(Data As String) As Boolean
        Return BDK_IsEncryptedMagtekSwipeData(Data) OrElse
               BDK_IsEncryptedSwipeData(Data) OrElse
               BDK_IsEncryptedTLVData(Data)

    End Function

    ''' <summary>Encrypted swipe data: a '*' followed by hex.</summary>
    Public Function BDK_IsEncryptedSwipeData(Data As String) As Boolean
        Return IsEncryptedSwipe(Data)
    End Function

    ''' <summary>
    ''' The cheap text checks run before the EMV parse, so ParseTags runs only on decodable hex that
    ''' contains the DFEE26 tag id. ToUpper lets lowercase hex match.
    ''' </summary>
    Public Function BDK_IsEncryptedTLVData(Data As String) As Boolean
        If Data = "" Then Return False
        If Not IsHex(Data) Then Return False
        Dim _Data As Byte() = Nothing
        If Not Data.TryHexToBytes(_Data) Then Return False

        If Not Data.ToUpper.Contains("DFEE26") Then Return False

        Try
            Dim Tags = solvodexParse.EMV.ParseTags(_Data, 0, "")

            ' Both tags must be present and DFEE12 must be non-empty; a Nothing value also equals
            ' "" here.
            If Not Tags.ContainsKey("DFEE26") Then Return False
            If Not Tags.ContainsKey("DFEE12") Then Return False
            If Tags("DFEE12") = "" Then Return False

            Return True
        Catch ex As Exception
            ' Parse errors are logged and treated as not encrypted instead of being thrown.
            Logger.LogException_LogOnly(ex, "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Any text with at least 13 pipe-separated fields counts, which means at least 12 pipes,
    ''' unless it contains "Ingenico|". That Contains is case-sensitive.
    ''' </summary>
    Public Function BDK_IsEncryptedMagtekSwipeData(Data As String) As Boolean
        If Data = "" Then Return False
        If Data.Contains("Ingenico|") Then Return False

        Dim s = Data.Split({"|"}, StringSplitOptions.None)
        If s.Count < 13 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Requires at least 344 characters, no "***", and at least three semicolon fields; the xMid(1,
    ''' 8) slice of the third field must pass IsNumeric.
    ''' </summary>
    Public Function RSA_IsEncryptedCardData(Data As String) As Boolean
        If Data = "" Then Return False
        If Data.Contains("***") Then Return False
        If Data.Length < 344 Then Return False
        Dim s = Data.Split(New Char() {";"c})
        If s.Count < 3 Then Return False
        If Not IsNumeric(s(2).xMid(1, 8)) Then Return False
        Return True
    End Function
    ''' <summary>
    ''' The pattern is tested only on the last semicolon field, or on the whole text when there is
    ''' no semicolon. IsMatch is unanchored, so the enc_ token may sit anywhere in that field. The
    ''' AES part may be empty, and the RSA part must be exactly 344 Base64 characters, which encode
    ''' 256 bytes, followed by '?'.
    ''' </summary>
    Public Function RSA_IsEncryptedV2CardData(Data As String) As Boolean
        If Data = "" Then Return False
        If Data.Contains("***") Then Return False
        If Data.Length < 344 Then Return False
        Dim s = Data.Split(New Char() {";"c})
        Dim Pattern = "enc_[0-9]+_[0-9]+_[a-zA-Z0-9\/+=]*_[a-zA-Z0-9\/=+]{344}[?]{1}"
        Return Regex.IsMatch(s(s.Length - 1), Pattern)
    End Function

    ''' <summary>
    ''' Returns False when the text has both "Ingenico|" and "FF21"; otherwise it needs at least
    ''' four colon-separated fields.
    ''' </summary>
    Public Function ING_IsEncryptedSwipeData(Data As String) As Boolean
        If Data = "" Then Return False
        If Data.Contains("Ingenico|") AndAlso Data.Contains("FF21") Then Return False
        Dim s = Data.Split(New Char() {":"c})
        If s IsNot Nothing AndAlso s.Count < 4 Then Return False
        Return True
    End Function

    Public Function ING_IsEncryptedEMVData(Data As String) As Boolean
        If Data = "" Then Return False
        ' Rejects the text only when all three tests fail; the field count below still needs at
        ' least 20 pipe-separated parts.
        If Not Data.StartsWith("Ingenico|") AndAlso Not Data.Contains("|") AndAlso Not Data.Contains("FF21") Then Return False
        Dim s = Data.Split(New Char() {"|"c})
        If s.Count < 20 Then Return False
        Return True
    End Function

    Private Function IsHex(value As String) As Boolean
        ' \A and \Z anchor the whole string, and + rejects an empty string; \Z also allows one
        ' trailing newline.
        Return Regex.IsMatch(value, "\A\b[0-9a-fA-F]+\b\Z")
    End Function

    ''' <summary>
    ''' True when the text starts with '*' and the xMid(2) portion passes IsHex.
    ''' </summary>
    Private Function IsEncryptedSwipe(x As String) As Boolean
        If x = "" Then Return False
        Return x.StartsWith("*") AndAlso IsHex(x.xMid(2))
    End Function

End Module
