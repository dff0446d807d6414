Imports System.Security.Cryptography
''' <summary>
''' Shared helpers for random letter case, an MD5 hex digest, and RSA key generation, encryption,
''' decryption, signing and verification. Every RSA key passed in or out is a Base64 string of the
''' key's XML text.
''' </summary>
Public Class Cls_RSA
    ''' <summary>
    ''' Each letter is upper- or lower-cased independently at random, and other characters are
    ''' copied unchanged. So the same input can give a different result on each call, e.g. "abc1"
    ''' may give "aBc1" or "ABc1".
    ''' </summary>
    Public Shared Function RandomCase(ByVal str As String) As String
        Dim ran As New Random()
        Dim sb As New System.Text.StringBuilder

        For Each ch As Char In str
            If Char.IsLetter(ch) Then
                ' Next(2) returns 0 or 1, so each letter has about even odds of either case.
                If ran.Next(2) = 0 Then
                    ch = Char.ToUpper(ch)
                Else
                    ch = Char.ToLower(ch)
                End If
            End If
            sb.Append(ch)
        Next
        Return sb.ToString
    End Function
    ''' <summary>
    ''' Hashes the ASCII bytes of strSource with MD5 and returns hex text. Code 16 keeps only the
    ''' middle 8 digest bytes (16 hex characters); 32 or any other value keeps all 16 bytes (32 hex
    ''' characters).
    ''' </summary>
    Public Shared Function GetMd5(ByVal strSource As String, Optional ByVal Code As Short = 32) As String
        ' ASCIIEncoding turns every non-ASCII character into "?". Two strings of equal length that
        ' differ only in such characters therefore hash alike.
        Dim CodingDefault As Text.Encoding = New System.Text.ASCIIEncoding
        Dim HashDefault As HashAlgorithm = CType(System.Security.Cryptography.CryptoConfig.CreateFromName("MD5"),
             HashAlgorithm)
        Dim OrigDefault() As Byte = CodingDefault.GetBytes(strSource)
        Dim HashValue() As Byte = HashDefault.ComputeHash(OrigDefault)
        Dim tmpResult As String = ""
        Select Case Code
            ' Bytes 4 through 11 are the middle of the 16-byte digest, so the text is 8 bytes × 2
            ' hex digits = 16 characters.
            Case 16 '16位Md5加密
                Dim C04, C05, C06, C07, C08, C09, C10, C11 As Byte
                C04 = HashValue(4)
                C05 = HashValue(5)
                C06 = HashValue(6)
                C07 = HashValue(7)
                C08 = HashValue(8)
                C09 = HashValue(9)
                C10 = HashValue(10)
                C11 = HashValue(11)
                ' Hex(10) gives "A", and PadLeft turns it into "0A", so every byte contributes
                ' exactly two characters and positions stay aligned.
                tmpResult += Hex(C04).PadLeft(2, "0"c).ToLower & Hex(C05).PadLeft(2, "0"c).ToLower &
                                     Hex(C06).PadLeft(2, "0"c).ToLower & Hex(C07).PadLeft(2, "0"c).ToLower &
                                     Hex(C08).PadLeft(2, "0"c).ToLower & Hex(C09).PadLeft(2, "0"c).ToLower &
                                     Hex(C10).PadLeft(2, "0"c).ToLower & Hex(C11).PadLeft(2, "0"c).ToLower
            Case 32 '32位Md5加密
                Dim C00, C01, C02, C03, C04, C05, C06, C07, C08, C09, C10, C11, C12, C13, C14, C15 As Byte
                C00 = HashValue(0)
                C01 = HashValue(1)
                C02 = HashValue(2)
                C03 = HashValue(3)
                C04 = HashValue(4)
                C05 = HashValue(5)
                C06 = HashValue(6)
                C07 = HashValue(7)
                C08 = HashValue(8)
                C09 = HashValue(9)
                C10 = HashValue(10)
                C11 = HashValue(11)
                C12 = HashValue(12)
                C13 = HashValue(13)
                C14 = HashValue(14)
                C15 = HashValue(15)
                tmpResult += Hex(C00).PadLeft(2, "0"c).ToLower & Hex(C01).PadLeft(2, "0"c).ToLower &
                                     Hex(C02).PadLeft(2, "0"c).ToLower & Hex(C03).PadLeft(2, "0"c).ToLower &
                                     Hex(C04).PadLeft(2, "0"c).ToLower & Hex(C05).PadLeft(2, "0"c).ToLower &
                                     Hex(C06).PadLeft(2, "0"c).ToLower & Hex(C07).PadLeft(2, "0"c).ToLower &
                                     Hex(C08).PadLeft(2, "0"c).ToLower & Hex(C09).PadLeft(2, "0"c).ToLower &
                                     Hex(C10).PadLeft(2, "0"c).ToLower & Hex(C11).PadLeft(2, "0"c).ToLower &
                                     Hex(C12).PadLeft(2, "0"c).ToLower & Hex(C13).PadLeft(2, "0"c).ToLower &
                                     Hex(C14).PadLeft(2, "0"c).ToLower & Hex(C15).PadLeft(2, "0"c).ToLower
            ' Any Code other than 16, e.g. 0 or 64, produces the same 32-character result as Case
            ' 32.
            Case Else
                Dim C00, C01, C02, C03, C04, C05, C06, C07, C08, C09, C10, C11, C12, C13, C14, C15 As Byte
                C00 = HashValue(0)
                C01 = HashValue(1)
                C02 = HashValue(2)
                C03 = HashValue(3)
                C04 = HashValue(4)
                C05 = HashValue(5)
                C06 = HashValue(6)
                C07 = HashValue(7)
                C08 = HashValue(8)
                C09 = HashValue(9)
                C10 = HashValue(10)
                C11 = HashValue(11)
                C12 = HashValue(12)
                C13 = HashValue(13)
                C14 = HashValue(14)
                C15 = HashValue(15)
                tmpResult += Hex(C00).PadLeft(2, "0"c).ToLower & Hex(C01).PadLeft(2, "0"c).ToLower &
                                     Hex(C02).PadLeft(2, "0"c).ToLower & Hex(C03).PadLeft(2, "0"c).ToLower &
                                     Hex(C04).PadLeft(2, "0"c).ToLower & Hex(C05).PadLeft(2, "0"c).ToLower &
                                     Hex(C06).PadLeft(2, "0"c).ToLower & Hex(C07).PadLeft(2, "0"c).ToLower &
                                     Hex(C08).PadLeft(2, "0"c).ToLower & Hex(C09).PadLeft(2, "0"c).ToLower &
                                     Hex(C10).PadLeft(2, "0"c).ToLower & Hex(C11).PadLeft(2, "0"c).ToLower &
                                     Hex(C12).PadLeft(2, "0"c).ToLower & Hex(C13).PadLeft(2, "0"c).ToLower &
                                     Hex(C14).PadLeft(2, "0"c).ToLower & Hex(C15).PadLeft(2, "0"c).ToLower
        End Select
        ' The whole result is upper-cased here, so the per-byte ToLower calls above do not affect
        ' the returned text.
        GetMd5 = tmpResult.ToUpper
        Return GetMd5
    End Function
    ''' <summary>
    ''' 生成公私钥
    ''' </summary>
    ''' <param name="size"></param>
    ''' <returns></returns>
    Public Shared Function Create_pub_pri_key(Optional ByVal size As Integer = 1024) As Create_key_type
        ' Makes a new key pair of size bits. ToXmlString(True) includes the public parameters as
        ' well, so Private_key alone is enough for RSADecrypt and RSA_Sign. Each XML text goes
        ' through Encoding.Default and then Base64, which the other methods reverse before
        ' FromXmlString.
        Dim m_pub_pri_key As New Create_key_type
        ' The provider is disposed on leaving the block; the key pair survives only as the two
        ' strings.
        Using rsa As New RSACryptoServiceProvider(size)

            '生成私钥        
            m_pub_pri_key.Private_key = Convert.ToBase64String(System.Text.Encoding.Default.GetBytes(rsa.ToXmlString(True)))

            '生成公钥        
            m_pub_pri_key.Public_key = Convert.ToBase64String(System.Text.Encoding.Default.GetBytes(rsa.ToXmlString(False)))

        End Using

        Return m_pub_pri_key
    End Function

    ''' <summary>
    ''' 公钥加密
    ''' </summary>
    ''' <param name="PubKey"></param>
    ''' <param name="cont">需要加密的内容</param>
    ''' <returns></returns>
    Public Shared Function RSAEncrypt(ByVal PubKey As String, ByVal cont As String) As String
        ' Stays empty when key import or encryption throws, so callers get "" rather than an
        ' exception.
        Dim Result As String = String.Empty
        Try
            Dim tmpA, tmpB, tmpC, tmpD As String
            Using rsa As New RSACryptoServiceProvider()

                '导入密钥        
                rsa.FromXmlString(System.Text.Encoding.Default.GetString(Convert.FromBase64String(PubKey)))

                ' False selects PKCS#1 v1.5 padding, which limits the input to the key length
                ' minus 11 bytes. For example, a 1024-bit key takes at most 117 bytes of cont,
                ' counted in the system default encoding; longer input throws and is caught below.
                Dim c As Byte() =
                    rsa.Encrypt(System.Text.Encoding.Default.GetBytes(cont), False)
                ' A 1024-bit key gives 128 bytes of ciphertext, which is 172 Base64 characters.
                Result = Convert.ToBase64String(c)

            End Using

            ' Swaps the second and third characters, e.g. "QkZ..." becomes "QZk...". The swap is
            ' its own inverse, and RSADecrypt applies it first. Base64 of any RSA output is far
            ' longer than 3 characters, so the substrings are always in range.
            tmpA = Result.Substring(0, 1)
            tmpB = Result.Substring(1, 1)
            tmpC = Result.Substring(2, 1)
            tmpD = Result.Substring(3, Result.Length - 3)
            Result = tmpA & tmpC & tmpB & tmpD
        Catch ex As Exception
            ' Errors are only shown in a message box; the function still returns Result, which is
            ' empty if the failure came before Base64 encoding.
            MsgBox(ex.Message)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' 私钥解密
    ''' </summary>
    ''' <param name="PriKey">私钥</param>
    ''' <param name="cont">加密的内容</param>
    ''' <returns></returns>
    Public Shared Function RSADecrypt(ByVal PriKey As String, ByVal cont As String) As String
        ' Undoes RSAEncrypt's swap of the second and third characters before Base64 decoding.
        ' Unlike RSAEncrypt, this method has no Try, so text shorter than 3 characters, bad
        ' Base64, or a wrong key throws to the caller.
        Dim tmpA As String = cont.Substring(0, 1)
        Dim tmpB As String = cont.Substring(1, 1)
        Dim tmpC As String = cont.Substring(2, 1)
        Dim tmpD As String = cont.Substring(3, cont.Length - 3)
        cont = tmpA & tmpC & tmpB & tmpD


        Dim Result As String = String.Empty

        Using rsa As New RSACryptoServiceProvider()

            '导入密钥        
            rsa.FromXmlString(System.Text.Encoding.Default.GetString(Convert.FromBase64String(PriKey)))

            ' False must match the PKCS#1 v1.5 padding used in RSAEncrypt. A mismatched private
            ' key or altered text raises a CryptographicException here.
            Dim paddedPlainText As Byte() =
                rsa.Decrypt(Convert.FromBase64String(cont), False)

            ' GetEncoding(0) is the system default code page, the same encoding RSAEncrypt used to
            ' turn cont into bytes, so the text round-trips on the same machine settings.
            Result = Text.Encoding.GetEncoding(0).GetString(paddedPlainText)
        End Using

        Return Result
    End Function

    ''' <summary>
    ''' 私钥签名RSA_Sign
    ''' </summary>
    ''' <param name="prikey">私钥</param>
    ''' <param name="KEY">待签名的密钥</param>
    ''' <returns>返回已签名的密钥</returns>
    Public Shared Function RSA_Sign(ByVal prikey As String, ByVal KEY As String) As String

        '将待签名的密钥字符串转为字节数组        
        Dim DataToSign As Byte() = System.Text.Encoding.UTF8.GetBytes(KEY)

        '定义RSACryptoServiceProvider        
        Using rsa As New System.Security.Cryptography.RSACryptoServiceProvider()

            '导入私钥        
            rsa.FromXmlString(System.Text.Encoding.Default.GetString(Convert.FromBase64String(prikey)))

            '对字符串KEY进行Hash运算        
            Dim SignData As Byte() = rsa.SignData(DataToSign, "SHA1")

            '对签名值进行Base64编码        
            Return System.Convert.ToBase64String(SignData)
        End Using
    End Function

    ''' <summary>
    ''' 公钥验签RSA_Verify
    ''' </summary>
    Public Shared Function RSA_Verify(ByVal pubkey As String, ByVal KEY As String, ByVal sign As String) As Boolean
        ' KEY must be encoded as UTF-8 here, exactly as in RSA_Sign, or the hashes will not match.
        Dim DataToVerify As Byte() = System.Text.Encoding.UTF8.GetBytes(KEY)
        Using rsa As New RSACryptoServiceProvider()
            rsa.FromXmlString(System.Text.Encoding.Default.GetString(Convert.FromBase64String(pubkey)))
            Dim SignData As Byte() = Convert.FromBase64String(sign)
            ' Returns True only when sign was made by RSA_Sign with the matching private key over
            ' the same KEY text using SHA1. An altered text or signature gives False, while a sign
            ' that is not valid Base64 already threw at the line above.
            Return rsa.VerifyData(DataToVerify, "SHA1", SignData)
        End Using
    End Function

    ''' <summary>
    ''' Holder returned by Create_pub_pri_key; both properties carry Base64 of the RSA XML key text,
    ''' in the form the methods above expect.
    ''' </summary>
    Public Class Create_key_type
        ''' <summary> 公钥 </summary>
        Public Property Public_key As String

        ''' <summary> 私钥 </summary>
        Public Property Private_key As String
    End Class

End Class
