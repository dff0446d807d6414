
' The credential rules that every server call rests on: the token YY is Cls_RSA.RSAEncrypt of the
' user's "ID,password" with the client's public key, read back by the server with the private key.
Public Class CredentialTests

    <Fact>
    Public Sub EncryptThenDecryptGivesTheTextBackAcrossTheSwap()
        Dim keys = Cls_RSA.Create_pub_pri_key()
        Dim token = Cls_RSA.RSAEncrypt(keys.Public_key, "000,Admin@2024")
        Assert.NotEqual("", token)
        Assert.Equal("000,Admin@2024", Cls_RSA.RSADecrypt(keys.Private_key, token))
    End Sub

    <Fact>
    Public Sub Md5GivesUpperCaseHexOf32Or16()
        Assert.Equal("E10ADC3949BA59ABBE56E057F20F883E", Cls_RSA.GetMd5("123456"))
        Assert.Equal("49BA59ABBE56E057", Cls_RSA.GetMd5("123456", 16))
    End Sub
End Class
