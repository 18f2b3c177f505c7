Imports System.Security.Cryptography
Imports xCore.Ifields.SingleUseToken

''' <summary>3DES / AES / RSA round trips, hashing and single-use tokens.</summary>
Public Class CryptoTests
    Private Const Text As String = "héllo wörld € ✓"

    <Theory>
    <InlineData(CipherMode.ECB)>
    <InlineData(CipherMode.CBC)>
    Public Sub TripleDes_RoundTrip(Mode As CipherMode)
        Dim Encrypted As String = xCore.modEncryption.Encrypt(Text, "secret", Mode)
        Assert.NotEqual(Text, Encrypted)
        Assert.Equal(Text, xCore.modEncryption.Decrypt(Encrypted, "secret", Mode))
    End Sub

    <Fact>
    Public Sub Aes256_RoundTrip_KeepsNonAsciiText()
        Dim Encrypted As String = xCore.modEncryption.Encrypt_AES256(Text, "secret")
        Assert.Equal(Text, xCore.modEncryption.Decrypt_AES256(Encrypted, "secret"))
        Dim WrongKey As String = Nothing
        Try
            WrongKey = xCore.modEncryption.Decrypt_AES256(Encrypted, "other")
        Catch ex As CryptographicException
        End Try
        Assert.NotEqual(Text, WrongKey)
    End Sub

    <Fact>
    Public Sub Rsa_RoundTrip_KeepsNonAsciiText()
        Using Key As New RSACryptoServiceProvider(1024)
            Dim Encrypted As String = xCore.modEncryption.Encrypt_RSA(Text, Key.ToXmlString(False))
            Assert.Equal(Text, xCore.modEncryption.Decrypt_RSA(Encrypted, Key.ToXmlString(True)))
        End Using
    End Sub

    <Fact>
    Public Sub RsaV2_TransactionData_IsRecognised()
        Dim Key As New xCore.modEncryption.RSAv2PublicKey With {.XML = xCore.modEncryption.PublicKey_Test, .Version = 3}
        Dim Encrypted As String = xCore.modEncryption.RSAv2_EncryptTransactionData(Key, "xCardNum=4111111111111111")

        Assert.StartsWith(";enc_1_3_", Encrypted)
        Assert.True(xCore.modEncryption.RSA_IsEncryptedV2CardData(Encrypted))
        Assert.False(xCore.modEncryption.RequiresRSAv2Encryption(Encrypted))
    End Sub

    <Fact>
    Public Sub SingleUseToken_ParsesAndRebuilds()
        Const Token As String = "4111xxxxxxxx1111;sut_01_cc_a_b_01_20200101T000000Z_900_hf-rnfg-1_g_s"

        Dim Sut As SingleUseToken = SingleUseToken.Parse(Token)

        Assert.True(SingleUseToken.IsSingleUseToken(Token))
        Assert.Equal(TokenDataType.CreditCard, Sut.TokenDataType)
        Assert.True(Sut.IsExpired())
        Assert.Equal(Token, Sut.ToString())
    End Sub

    <Fact>
    Public Sub SingleUseToken_SignatureChecksSecret()
        Const Unsigned As String = "4111xxxxxxxx1111;sut_02_7_cc_a_b_01_20200101T000000Z_900_hf-rnfg-1_g"
        Dim Signature As String = xCore.solvodexCore.SHA256(System.Text.Encoding.UTF8.GetBytes(Unsigned & "secret")).ToLower()

        Dim Sut As SingleUseToken = SingleUseToken.Parse(Unsigned & "_" & Signature)

        Assert.True(Sut.IsValid("secret"))
        Assert.False(Sut.IsValid("other"))
    End Sub

    <Theory>
    <InlineData("x;sut_01_cc_a_01_20200101T000000Z_900_r_g_s")>
    <InlineData("x;sut_01_zz_a_b_01_20200101T000000Z_900_r_g_s")>
    <InlineData("x;sut_03_cc_a_b_01_20200101T000000Z_900_r_g_s")>
    <InlineData("x;tok_01")>
    Public Sub SingleUseToken_BadFormat_Throws(Token As String)
        Assert.Throws(Of FormatException)(Function() SingleUseToken.Parse(Token))
    End Sub
End Class
