Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
''' <summary>
''' Holds shared helpers built on System.Security.Cryptography: RSA PKCS#1 v1.5 signatures over
''' several hash algorithms, RSA key pairs and encryption, DES or Rijndael encryption of strings and
''' files keyed from a text key through ResizeBytesArray, lowercase hex digests of strings and
''' files, and signature files written beside a file by the kaizan methods. A create or encrypt call
''' only round-trips with the verify or decrypt partner that uses the same hash name, key material
''' and isAES flag.
''' </summary>
Public Class enc
    Private PassedKC As String
    ''' <summary>
    ''' 指定された秘密鍵を使用して、文字列のデジタル署名を作成する
    ''' </summary>
    ''' <param name="message">署名を作成する文字列</param>
    ''' <param name="privateKey">署名を作成する秘密鍵を表すXML文字列</param>
    ''' <returns>作成された署名</returns>
    Public Shared Function CreateDigitalSignaturei(ByVal message As Long, _
        ByVal privateKey As String) As String
        ' Defaults the hash to SHA1, so a signature made here only verifies through an overload
        ' that also ends up with "SHA1".
        Return CreateDigitalSignaturei(message, privateKey, "SHA1")
    End Function

    ''' <summary>
    ''' 指定された公開鍵を使用して、文字列のデジタル署名を検証する
    ''' </summary>
    ''' <param name="message">署名を検証する文字列</param>
    ''' <param name="signature">署名</param>
    ''' <param name="publicKey">署名を検証する公開鍵を表すXML文字列</param>
    ''' <returns>正しい署名ならばTrue</returns>
    Public Shared Function VerifyDigitalSignaturei(ByVal message As Long, _
        ByVal signature As String, ByVal publicKey As String) As Boolean
        ' Defaults to SHA1 to match the two-argument CreateDigitalSignaturei.
        Return VerifyDigitalSignaturei(message, signature, publicKey, "SHA1")
    End Function
    Public Shared Function CreateDigitalSignaturei(ByVal message As Long, _
    ByVal privateKey As String, ByVal HashAlgorithm As String) As String
        ' The Long is turned into its 8 bytes by BitConverter in machine byte order; for example 1
        ' becomes 01 00 00 00 00 00 00 00 on a little-endian machine. Those bytes are hashed with
        ' the named algorithm, and the hash is passed on as the already-hashed input
        ' CreateDigitalSignatureb expects. HashAlgorithm.Create returns Nothing for an unknown
        ' name, so such a name fails here.
        Return CreateDigitalSignatureb(Security.Cryptography.HashAlgorithm.Create(HashAlgorithm).ComputeHash(BitConverter.GetBytes(message)), privateKey, HashAlgorithm)
    End Function

    ''' <summary>
    ''' 指定された公開鍵を使用して、文字列のデジタル署名を検証する
    ''' </summary>
    ''' <param name="message">署名を検証する文字列</param>
    ''' <param name="signature">署名</param>
    ''' <param name="publicKey">署名を検証する公開鍵を表すXML文字列</param>
    ''' <returns>正しい署名ならばTrue</returns>
    Public Shared Function VerifyDigitalSignaturei(ByVal message As Long, _
        ByVal signature As String, ByVal publicKey As String, ByVal HashAlgorithm As String) As Boolean
        ' Rebuilds the same 8-byte hash as CreateDigitalSignaturei, so the number, byte order and
        ' algorithm name must match what was signed.
        Return VerifyDigitalSignatureb(Security.Cryptography.HashAlgorithm.Create(HashAlgorithm).ComputeHash(BitConverter.GetBytes(message)), signature, publicKey, HashAlgorithm)
    End Function
    ''' <summary>
    ''' 指定された秘密鍵を使用して、文字列のデジタル署名を作成する
    ''' </summary>
    ''' <param name="message">署名を作成する文字列</param>
    ''' <param name="privateKey">署名を作成する秘密鍵を表すXML文字列</param>
    ''' <returns>作成された署名</returns>
    Public Shared Function CreateDigitalSignatureb(ByVal message As Byte(), _
        ByVal privateKey As String) As String
        ' The bytes are treated as a finished SHA1 hash, not as raw data to be hashed, so callers
        ' pass a 20-byte SHA1 digest.
        Return CreateDigitalSignatureb(message, privateKey, "SHA1")
    End Function

    ''' <summary>
    ''' 指定された公開鍵を使用して、文字列のデジタル署名を検証する
    ''' </summary>
    ''' <param name="message">署名を検証する文字列</param>
    ''' <param name="signature">署名</param>
    ''' <param name="publicKey">署名を検証する公開鍵を表すXML文字列</param>
    ''' <returns>正しい署名ならばTrue</returns>
    Public Shared Function VerifyDigitalSignatureb(ByVal message As Byte(), _
        ByVal signature As String, ByVal publicKey As String) As Boolean
        ' As in the two-argument create overload, message must already be a SHA1 digest.
        Return VerifyDigitalSignatureb(message, signature, publicKey, "SHA1")
    End Function
    ''' <summary>
    ''' 指定された秘密鍵を使用して、文字列のデジタル署名を作成する
    ''' </summary>
    ''' <param name="message">署名を作成する文字列</param>
    ''' <param name="privateKey">署名を作成する秘密鍵を表すXML文字列</param>
    ''' <returns>作成された署名</returns>
    Public Shared Function CreateDigitalSignatureb(ByVal message As Byte(), _
        ByVal privateKey As String, ByVal HashAlgorithm As String) As String
        ' No hashing happens here: message goes straight to CreateSignature, so it must already be
        ' a digest of the length the named algorithm produces, such as 64 bytes for SHA512.
        Dim bytesData As Byte() = message
        '暗号化プロバイダの作成
        Dim rsaCSP As New RSACryptoServiceProvider()
        '暗号化プロバイダに秘密鍵の情報を設定する
        rsaCSP.FromXmlString(privateKey)

        '秘密鍵を持っていない時は例外をスロー
        If rsaCSP.PublicOnly Then
            ' Raised when the XML holds only modulus and exponent, as the publicKey from
            ' CreateKeys does; signing needs the private parameters.
            Dim ex As New ArgumentException("指定したXML内に秘密鍵がありませんでした。", _
                "privateKey")
            Throw ex
        End If

        'デジタル署名を作成する
        Dim rsaFormatter As New RSAPKCS1SignatureFormatter(rsaCSP)
        'ハッシュの作成アルゴリズムを設定
        rsaFormatter.SetHashAlgorithm(HashAlgorithm)
        ' The formatter tags the digest with the algorithm set above and pads it to the key's
        ' size. A 1024-bit key gives 128 bytes, which Base64 turns into 172 characters.
        Dim signature As Byte() = rsaFormatter.CreateSignature(bytesData)

        'base64でエンコードした文字列にして返す
        Return Convert.ToBase64String(signature)
    End Function

    ''' <summary>
    ''' 指定された公開鍵を使用して、文字列のデジタル署名を検証する
    ''' </summary>
    ''' <param name="message">署名を検証する文字列</param>
    ''' <param name="signature">署名</param>
    ''' <param name="publicKey">署名を検証する公開鍵を表すXML文字列</param>
    ''' <returns>正しい署名ならばTrue</returns>
    Public Shared Function VerifyDigitalSignatureb(ByVal message As Byte(), _
        ByVal signature As String, ByVal publicKey As String, ByVal HashAlgorithm As String) As Boolean
        ' Like the create side, message is a finished digest. Either the public XML or the full
        ' private XML can be loaded here, since both carry the public parameters.
        Dim bytesData As Byte() = message
        '暗号化プロバイダの作成
        Dim rsaCSP As New RSACryptoServiceProvider()
        '暗号化プロバイダに公開鍵の情報を設定する
        rsaCSP.FromXmlString(publicKey)

        'デジタル署名の検証
        Dim rsaDeformatter As New RSAPKCS1SignatureDeformatter(rsaCSP)
        'ハッシュの作成アルゴリズムを設定
        rsaDeformatter.SetHashAlgorithm(HashAlgorithm)
        ' Returns False on a mismatched digest, algorithm or key. A signature string that is not
        ' valid Base64 throws FormatException from FromBase64String instead of returning False.
        Return rsaDeformatter.VerifySignature(bytesData, _
            Convert.FromBase64String(signature))
    End Function
    ''' <summary>
    ''' 指定された秘密鍵を使用して、文字列のデジタル署名を作成する
    ''' </summary>
    ''' <param name="message">署名を作成する文字列</param>
    ''' <param name="privateKey">署名を作成する秘密鍵を表すXML文字列</param>
    ''' <returns>作成された署名</returns>
    Public Shared Function CreateDigitalSignature5(ByVal message As String, _
        ByVal privateKey As String) As String
        '文字列をバイト型配列に変換する
        Dim bytesData As Byte() = System.Text.Encoding.UTF8.GetBytes(message)
        'ハッシュオブジェクトを作成し、文字列のハッシュを計算する
        Dim hashedData As Byte() = _
            MD5.Create().ComputeHash(bytesData)
        '暗号化プロバイダの作成
        Dim rsaCSP As New RSACryptoServiceProvider()
        '暗号化プロバイダに秘密鍵の情報を設定する
        rsaCSP.FromXmlString(privateKey)

        '秘密鍵を持っていない時は例外をスロー
        If rsaCSP.PublicOnly Then
            Dim ex As New ArgumentException("指定したXML内に秘密鍵がありませんでした。", _
                "privateKey")
            Throw ex
        End If

        'デジタル署名を作成する
        Dim rsaFormatter As New RSAPKCS1SignatureFormatter(rsaCSP)
        'ハッシュの作成アルゴリズムをMD5に設定
        rsaFormatter.SetHashAlgorithm("MD5")
        ' The signature covers the MD5 of the message's UTF-8 bytes, so only
        ' VerifyDigitalSignature5 accepts it.
        Dim signature As Byte() = rsaFormatter.CreateSignature(hashedData)

        'base64でエンコードした文字列にして返す
        Return Convert.ToBase64String(signature)
    End Function

    ''' <summary>
    ''' 指定された公開鍵を使用して、文字列のデジタル署名を検証する
    ''' </summary>
    ''' <param name="message">署名を検証する文字列</param>
    ''' <param name="signature">署名</param>
    ''' <param name="publicKey">署名を検証する公開鍵を表すXML文字列</param>
    ''' <returns>正しい署名ならばTrue</returns>
    Public Shared Function VerifyDigitalSignature5(ByVal message As String, _
        ByVal signature As String, ByVal publicKey As String) As Boolean
        '文字列をバイト型配列に変換する
        Dim bytesData As Byte() = System.Text.Encoding.UTF8.GetBytes(message)
        'ハッシュオブジェクトを作成し、文字列のハッシュを計算する
        Dim hashedData As Byte() = _
            MD5.Create().ComputeHash(bytesData)
        '暗号化プロバイダの作成
        Dim rsaCSP As New RSACryptoServiceProvider()
        '暗号化プロバイダに公開鍵の情報を設定する
        rsaCSP.FromXmlString(publicKey)

        'デジタル署名の検証
        Dim rsaDeformatter As New RSAPKCS1SignatureDeformatter(rsaCSP)
        'ハッシュの作成アルゴリズムをMD5に設定
        rsaDeformatter.SetHashAlgorithm("MD5")
        ' Re-hashes the message with UTF-8 and MD5 so the digest matches the one
        ' CreateDigitalSignature5 signed.
        Return rsaDeformatter.VerifySignature(hashedData, _
            Convert.FromBase64String(signature))
    End Function
    Public Sub dum()

    End Sub
    ''' <summary>
    ''' 指定された秘密鍵を使用して、文字列のデジタル署名を作成する
    ''' </summary>
    ''' <param name="message">署名を作成する文字列</param>
    ''' <param name="privateKey">署名を作成する秘密鍵を表すXML文字列</param>
    ''' <returns>作成された署名</returns>
    Public Shared Function CreateDigitalSignature(ByVal message As String, _
        ByVal privateKey As String) As String
        '文字列をバイト型配列に変換する
        Dim bytesData As Byte() = System.Text.Encoding.UTF8.GetBytes(message)
        'ハッシュオブジェクトを作成し、文字列のハッシュを計算する
        Dim hashedData As Byte() = _
            SHA1.Create().ComputeHash(bytesData)
        '暗号化プロバイダの作成
        Dim rsaCSP As New RSACryptoServiceProvider()
        '暗号化プロバイダに秘密鍵の情報を設定する
        rsaCSP.FromXmlString(privateKey)

        '秘密鍵を持っていない時は例外をスロー
        If rsaCSP.PublicOnly Then
            Dim ex As New ArgumentException("指定したXML内に秘密鍵がありませんでした。", _
                "privateKey")
            Throw ex
        End If

        'デジタル署名を作成する
        Dim rsaFormatter As New RSAPKCS1SignatureFormatter(rsaCSP)
        'ハッシュの作成アルゴリズムをSHA1に設定
        rsaFormatter.SetHashAlgorithm("SHA1")
        ' Signs the SHA1 of the UTF-8 bytes. kaizanW passes the hex text of a file's SHA1 here, so
        ' that text is hashed once more before signing.
        Dim signature As Byte() = rsaFormatter.CreateSignature(hashedData)

        'base64でエンコードした文字列にして返す
        Return Convert.ToBase64String(signature)
    End Function

    ''' <summary>
    ''' 指定された公開鍵を使用して、文字列のデジタル署名を検証する
    ''' </summary>
    ''' <param name="message">署名を検証する文字列</param>
    ''' <param name="signature">署名</param>
    ''' <param name="publicKey">署名を検証する公開鍵を表すXML文字列</param>
    ''' <returns>正しい署名ならばTrue</returns>
    Public Shared Function VerifyDigitalSignature(ByVal message As String, _
        ByVal signature As String, ByVal publicKey As String) As Boolean
        '文字列をバイト型配列に変換する
        Dim bytesData As Byte() = System.Text.Encoding.UTF8.GetBytes(message)
        'ハッシュオブジェクトを作成し、文字列のハッシュを計算する
        Dim hashedData As Byte() = _
            SHA1.Create().ComputeHash(bytesData)
        '暗号化プロバイダの作成
        Dim rsaCSP As New RSACryptoServiceProvider()
        '暗号化プロバイダに公開鍵の情報を設定する
        rsaCSP.FromXmlString(publicKey)

        'デジタル署名の検証
        Dim rsaDeformatter As New RSAPKCS1SignatureDeformatter(rsaCSP)
        'ハッシュの作成アルゴリズムをSHA1に設定
        rsaDeformatter.SetHashAlgorithm("SHA1")
        ' kaizanC relies on this to check the hex-text digest that kaizanW signed.
        Return rsaDeformatter.VerifySignature(hashedData, _
            Convert.FromBase64String(signature))
    End Function
    ''' <summary>
    ''' 指定された秘密鍵を使用して、文字列のデジタル署名を作成する
    ''' </summary>
    ''' <param name="message">署名を作成する文字列</param>
    ''' <param name="privateKey">署名を作成する秘密鍵を表すXML文字列</param>
    ''' <returns>作成された署名</returns>
    Public Shared Function CreateDigitalSignature512(ByVal message As String, _
        ByVal privateKey As String) As String
        '文字列をバイト型配列に変換する
        Dim bytesData As Byte() = System.Text.Encoding.UTF8.GetBytes(message)
        'ハッシュオブジェクトを作成し、文字列のハッシュを計算する
        Dim hashedData As Byte() = _
            SHA512.Create().ComputeHash(bytesData)
        ' Hashing is done here, and the 64-byte digest is handed to CreateDigitalSignatureb, which
        ' signs it as is under the SHA512 identifier.
        Return CreateDigitalSignatureb(hashedData, privateKey, "SHA512")

    End Function

    ''' <summary>
    ''' 指定された公開鍵を使用して、文字列のデジタル署名を検証する
    ''' </summary>
    ''' <param name="message">署名を検証する文字列</param>
    ''' <param name="signature">署名</param>
    ''' <param name="publicKey">署名を検証する公開鍵を表すXML文字列</param>
    ''' <returns>正しい署名ならばTrue</returns>
    Public Shared Function VerifyDigitalSignature512(ByVal message As String, _
        ByVal signature As String, ByVal publicKey As String) As Boolean
        '文字列をバイト型配列に変換する
        Dim bytesData As Byte() = System.Text.Encoding.UTF8.GetBytes(message)
        'ハッシュオブジェクトを作成し、文字列のハッシュを計算する
        Dim hashedData As Byte() = _
            SHA512.Create().ComputeHash(bytesData)
        ' Mirrors CreateDigitalSignature512: UTF-8, SHA512, then verification of the finished
        ' digest.
        Return VerifyDigitalSignatureb(hashedData, signature, publicKey, "SHA512")
    End Function
    ''' <summary>
    ''' 指定された秘密鍵を使用して、文字列のデジタル署名を作成する
    ''' </summary>
    ''' <param name="message">署名を作成する文字列</param>
    ''' <param name="privateKey">署名を作成する秘密鍵を表すXML文字列</param>
    ''' <returns>作成された署名</returns>
    Public Shared Function CreateDigitalSignature256(ByVal message As String, _
        ByVal privateKey As String) As String
        '文字列をバイト型配列に変換する
        Dim bytesData As Byte() = System.Text.Encoding.UTF8.GetBytes(message)
        'ハッシュオブジェクトを作成し、文字列のハッシュを計算する
        Dim hashedData As Byte() = _
            SHA256.Create().ComputeHash(bytesData)
        ' Same pattern as the 512 variant with a 32-byte SHA256 digest.
        Return CreateDigitalSignatureb(hashedData, privateKey, "SHA256")

    End Function

    ''' <summary>
    ''' 指定された公開鍵を使用して、文字列のデジタル署名を検証する
    ''' </summary>
    ''' <param name="message">署名を検証する文字列</param>
    ''' <param name="signature">署名</param>
    ''' <param name="publicKey">署名を検証する公開鍵を表すXML文字列</param>
    ''' <returns>正しい署名ならばTrue</returns>
    Public Shared Function VerifyDigitalSignature256(ByVal message As String, _
        ByVal signature As String, ByVal publicKey As String) As Boolean
        '文字列をバイト型配列に変換する
        Dim bytesData As Byte() = System.Text.Encoding.UTF8.GetBytes(message)
        'ハッシュオブジェクトを作成し、文字列のハッシュを計算する
        Dim hashedData As Byte() = _
            SHA256.Create().ComputeHash(bytesData)
        ' Pairs only with CreateDigitalSignature256; a signature from the SHA512 or SHA1 variants
        ' fails here.
        Return VerifyDigitalSignatureb(hashedData, signature, publicKey, "SHA256")
    End Function


    ''' <summary>
    ''' 公開鍵と秘密鍵を作成する
    ''' </summary>
    ''' <param name="publicKey">作成された公開鍵を受け取るStringオブジェクト</param>
    ''' <param name="privateKey">作成された秘密鍵を受け取るStringオブジェクト</param>
    ''' <param name="KeySize">鍵のサイズビット単位、省略可能</param>
    Public Shared Sub CreateKeys(ByRef publicKey As String, _
        ByRef privateKey As String, Optional ByVal KeySize As Integer = 0)
        '暗号化プロバイダの作成
        Dim rsaCSP As RSACryptoServiceProvider
        ' Sizes below 384 bits, including the default 0, fall back to the provider's default key
        ' size; for example CreateKeys(pub, pri) takes the default, while CreateKeys(pub, pri,
        ' 2048) asks for 2048 bits.
        If KeySize < 384 Then
            rsaCSP = New RSACryptoServiceProvider()
        Else
            rsaCSP = New RSACryptoServiceProvider(KeySize)
        End If

        '公開鍵と秘密鍵を表すXMLを取得する
        publicKey = rsaCSP.ToXmlString(False)
        ' The private XML also contains modulus and exponent, so it can be used wherever a public
        ' key is expected, while the public XML fails the PublicOnly checks in the signing and
        ' Decrypt methods.
        privateKey = rsaCSP.ToXmlString(True)
    End Sub

    ''' <summary>
    ''' 指定した公開鍵で文字列を暗号化する
    ''' </summary>
    ''' <param name="str">暗号化する文字列</param>
    ''' <param name="publicKey">暗号化に使用する公開鍵を表すXML文字列</param>
    ''' <returns>暗号化された文字列</returns>
    Public Shared Function Encrypt(ByVal str As String, _
        ByVal publicKey As String) As String
        'CspParameters オブジェクトを作成する
        Dim cspParams As New CspParameters()
        '鍵をコンテナに保存する設定にする
        cspParams.Flags = CspProviderFlags.UseMachineKeyStore

        '暗号化プロバイダの作成
        Dim rsa As New RSACryptoServiceProvider(cspParams)
        '暗号化プロバイダに公開鍵の情報を設定する
        rsa.FromXmlString(publicKey)

        '文字列をバイト型配列に変換する
        Dim byteCrypto As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
        'バイト型配列を暗号化する
        Dim enc As Byte() = rsa.Encrypt(byteCrypto, False)
        'Base64で結果を文字列にする
        Return Convert.ToBase64String(enc)
    End Function

    ''' <summary>
    ''' 指定した秘密鍵で文字列を復号化する
    ''' </summary>
    ''' <param name="str">復号化する文字列</param>
    ''' <param name="privateKey">復号化に使用する秘密鍵を表すXML文字列</param>
    ''' <returns>復号化された文字列</returns>
    Public Shared Function Decrypt(ByVal str As String, _
        ByVal privateKey As String) As String
        'CspParameters オブジェクトを作成する
        Dim cspParams As New CspParameters()
        '鍵をコンテナに保存する設定にする
        cspParams.Flags = CspProviderFlags.UseMachineKeyStore

        '暗号化プロバイダの作成
        Dim rsa As New RSACryptoServiceProvider(cspParams)
        '暗号化プロバイダに秘密鍵の情報を設定する
        rsa.FromXmlString(privateKey)

        '秘密鍵を持っていない時は例外をスロー
        If rsa.PublicOnly Then
            ' Only the private half can undo Encrypt. Both methods pass False to the RSA call,
            ' selecting PKCS#1 v1.5 padding rather than OAEP, and that flag must stay the same on
            ' both sides.
            Dim ex As New ArgumentException("指定したXML内に秘密鍵がありませんでした。", _
                "privateKey")
            Throw ex
        End If

        'Base64で文字列をバイト型配列に変換する
        Dim byteCrypto As Byte() = Convert.FromBase64String(str)
        '復号化する
        Dim dec As Byte() = rsa.Decrypt(byteCrypto, False)
        '復号化されたバイト型配列を文字列に変換する
        Return System.Text.Encoding.UTF8.GetString(dec)
    End Function

    ''' <summary>
    ''' 文字列を暗号化する
    ''' </summary>
    ''' <param name="str">暗号化する文字列</param>
    ''' <param name="key">暗号化に使用するキー</param>
    ''' <returns>暗号化された文字列</returns>
    Public Shared Function EncryptString(ByVal str As String, ByVal key As String, Optional ByVal isAES As Boolean = False) As String
        '文字列をByte配列に変換
        Dim strBytes As Byte() = Encoding.UTF8.GetBytes(str)

        'DES暗号化オブジェクトを作成
        Dim des As New DESCryptoServiceProvider()
        ' Both providers are built on every call, but only the one chosen by isAES is keyed and
        ' used. RijndaelManaged defaults to a 32-byte key and 16-byte blocks, and DES to 8 bytes
        ' for both.
        Dim des2 As New RijndaelManaged()
        '暗号化するときに使うキーとIV
        Dim keyAndIVBytes As Byte() = Encoding.UTF8.GetBytes(key)
        'DESのキーとIVを設定する
        'RijndaelManaged.LegalKeySizesとLegalBlockSizesで有効なキーとIVを調べられる
        'DESの場合、LegalKeySize=64、LegalBlockSize=64固定
        If isAES Then
            ' The UTF-8 key bytes are fitted to 32 bytes; for example a 4-byte key fills the first
            ' four positions and the other 28 stay zero.
            des2.Key = ResizeBytesArray(keyAndIVBytes, des2.Key.Length)
            ' The IV comes from the same key bytes fitted to 16, so DecryptString rebuilds it from
            ' the key string alone and no IV is stored in the output.
            des2.IV = ResizeBytesArray(keyAndIVBytes, des2.IV.Length)
        Else
            ' DES takes 8 bytes. A 10-byte key such as "abcdefghij" folds its last two bytes onto
            ' the first two: 0x61 Xor 0x69 gives 0x08 and 0x62 Xor 0x6A gives 0x08, followed by c
            ' through h unchanged.
            des.Key = ResizeBytesArray(keyAndIVBytes, des.Key.Length)
            des.IV = ResizeBytesArray(keyAndIVBytes, des.IV.Length)
        End If

        '暗号化のためのストリームを構成する
        Dim ms As New MemoryStream()
        ' In Write mode, plaintext written to encStream passes through the encryptor and lands in
        ' ms as ciphertext.
        Dim encStream As CryptoStream
        If isAES Then
            encStream = New CryptoStream(ms, _
                des2.CreateEncryptor(), CryptoStreamMode.Write)
        Else
            encStream = New CryptoStream(ms, _
                des.CreateEncryptor(), CryptoStreamMode.Write)
        End If

        '文字列をバイナリデータに変換してストリームに書き込む
        encStream.Write(strBytes, 0, strBytes.Length)
        ' Writes the padded last block into ms; without it ToArray would miss the tail. With the
        ' default PKCS7 padding, 5 plaintext bytes become 8 with DES or 16 with AES, and 16 bytes
        ' under DES become 24 because a whole pad block is added.
        encStream.FlushFinalBlock()

        '暗号化されたデータを取得
        Dim encBytes() As Byte = ms.ToArray()

        'ストリームを閉じる
        encStream.Close()
        ' The ciphertext was already copied out by ToArray, so closing afterwards loses nothing.
        ms.Close()

        'Base64で文字列に変更して結果を返す
        Return Convert.ToBase64String(encBytes)
    End Function

    ''' <summary>
    ''' 文字列を復号化する
    ''' </summary>
    ''' <param name="str">暗号化された文字列</param>
    ''' <param name="key">暗号化に使用したキー</param>
    ''' <returns>元に戻った文字列</returns>
    Public Shared Function DecryptString(ByVal str As String, ByVal key As String, Optional ByVal isAES As Boolean = False) As String
        'DES暗号化オブジェクトを作成
        Dim des As New DESCryptoServiceProvider()
        ' Must rebuild exactly what EncryptString used: the same key string, the same isAES flag
        ' and the same ResizeBytesArray fitting. A different key usually makes the final padding
        ' check throw CryptographicException when reading.
        Dim des2 As New RijndaelManaged()
        '暗号化するときに使うキーとIV
        Dim keyAndIVBytes As Byte() = Encoding.UTF8.GetBytes(key)
        'DESのキーとIVを設定する
        If isAES Then
            des2.Key = ResizeBytesArray(keyAndIVBytes, des2.Key.Length)
            des2.IV = ResizeBytesArray(keyAndIVBytes, des2.IV.Length)
        Else
            des.Key = ResizeBytesArray(keyAndIVBytes, des.Key.Length)
            des.IV = ResizeBytesArray(keyAndIVBytes, des.IV.Length)
        End If

        'Base64で文字列をByte型配列に戻す
        Dim strBytes() As Byte = Convert.FromBase64String(str)

        '復号化のためのストリームを構成する
        Dim ms As New MemoryStream(strBytes)
        ' In Read mode, each read pulls ciphertext from ms and returns decrypted bytes.
        Dim encStream As CryptoStream
        If isAES Then
            encStream = New CryptoStream(ms, _
                des2.CreateDecryptor(), CryptoStreamMode.Read)
        Else
        encStream = New CryptoStream(ms, _
            des.CreateDecryptor(), CryptoStreamMode.Read)
        End If

        'ストリームから取り出し、文字列に直す
        Dim sr As New StreamReader(encStream, Encoding.UTF8)
        ' Reading to the end drains the decryptor, which strips the padding from the last block.
        ' Decoding as UTF-8 mirrors the UTF-8 GetBytes in EncryptString.
        Dim result As String = sr.ReadToEnd()

        'ストリームを閉じる
        sr.Close()
        ' Closing the reader already closes the streams under it; closing a stream a second time
        ' is allowed, so these calls do no harm.
        encStream.Close()
        ms.Close()

        Return result
    End Function

    ''' <summary>
    ''' 指定された長さのByte配列を返す
    ''' </summary>
    ''' <param name="bytes">もとになるByte配列</param>
    ''' <param name="newSize">新しい長さ</param>
    ''' <returns>指定された長さのByte配列</returns>
    Private Shared Function ResizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()
        ' New Byte(newSize - 1) makes exactly newSize elements, all zero to start, which the XOR
        ' fold below relies on.
        Dim newBytes As Byte() = New Byte(newSize - 1) {}
        Dim i, j As Integer

        ' An input of equal or smaller length is copied to the front, and any remaining positions
        ' stay zero.
        If bytes.Length <= newSize Then
            '新しい配列の方が大きい時
            For i = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next i
        Else
            '新しい配列に収まらないときは、XORをとっていく
            j = 0
            ' Longer input wraps around the target, folding byte i into position i Mod newSize.
            For i = 0 To bytes.Length - 1
                ' For input {1, 2, 3} and newSize 2: position 0 takes 1, then 1 Xor 3 = 2, and
                ' position 1 takes 2, giving {2, 2}.
                newBytes(j) = newBytes(j) Xor bytes(i)
                j += 1
                ' Wraps j back to the front once every target position has been used.
                If j >= newBytes.Length Then
                    j = 0
                End If
            Next i
        End If

        ' The result depends only on the key bytes and the target size, which is what lets
        ' encryption and decryption derive identical keys and IVs.
        Return newBytes
    End Function

    ''' <summary>
    ''' ファイルを暗号化する
    ''' </summary>
    ''' <param name="fileName">暗号化されるファイル</param>
    ''' <param name="outFileName">暗号化したデータを書き込むファイル名</param>
    ''' <param name="key">暗号化に使用するキー</param>
    Public Shared Sub EncryptFile(ByVal fileName As String, _
            ByVal outFileName As String, ByVal key As String, Optional ByVal isAES As Boolean = False)
        '暗号化されるファイルを開く
        Dim inFs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
        '暗号化されるファイルの長さ分、バッファを用意
        Dim bytes(CInt(inFs.Length - 1)) As Byte
        '入力ファイルをすべて読み込む
        inFs.Read(bytes, 0, bytes.Length)
        ' The whole file is held in memory; a length above Integer.MaxValue makes CInt throw
        ' OverflowException before anything is read.
        inFs.Close()

        'DES暗号化オブジェクトを作成
        Dim des As New DESCryptoServiceProvider()
        ' Key and IV are derived exactly as in EncryptString, so DecryptFile with the same key
        ' string and isAES reverses this, and DecryptsjisFile only when isAES was False.
        Dim des2 As New RijndaelManaged()
        '暗号化するときに使うキーとIV
        Dim keyAndIVBytes As Byte() = Encoding.UTF8.GetBytes(key)
        'DESのキーとIVを設定する
        If isAES Then
            des2.Key = ResizeBytesArray(keyAndIVBytes, des2.Key.Length)
            des2.IV = ResizeBytesArray(keyAndIVBytes, des2.IV.Length)
        Else
            des.Key = ResizeBytesArray(keyAndIVBytes, des.Key.Length)
            des.IV = ResizeBytesArray(keyAndIVBytes, des.IV.Length)
        End If

        '暗号化して書き込むファイルとストリームを開く
        Dim outFs As New FileStream(outFileName, FileMode.Create, FileAccess.Write)
        '暗号化のためのストリームを構成する
        Dim encStream As CryptoStream
        ' The output file is created, replacing any existing one, before the encryptor is chosen,
        ' so a later failure can leave a truncated file.
        If isAES Then
            encStream = New CryptoStream(outFs, des2.CreateEncryptor(), CryptoStreamMode.Write)
        Else
            encStream = New CryptoStream(outFs, des.CreateEncryptor(), CryptoStreamMode.Write)
        End If

        ' Closing encStream in Finally flushes the padded final block into outFs; outFs must close
        ' after it or the last block would be lost.
        Try
            '書き込む
            encStream.Write(bytes, 0, bytes.Length)
        Finally
            '閉じる
            encStream.Close()
            outFs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' ファイルを復号化する
    ''' </summary>
    ''' <param name="fileName">復号化されるファイル</param>
    ''' <param name="outFileName">復号化したデータを書き込むファイル名</param>
    ''' <param name="key">暗号化に使用するキー</param>
    Public Shared Sub DecryptsjisFile(ByVal fileName As String, _
            ByVal outFileName As String, ByVal key As String)

        'DES暗号化オブジェクトを作成
        Dim des As New DESCryptoServiceProvider()
        '暗号化するときに使うキーとIV
        Dim keyAndIVBytes As Byte() = Encoding.UTF8.GetBytes(key)
        'DESのキーとIVを設定する
        des.Key = ResizeBytesArray(keyAndIVBytes, des.Key.Length)
        des.IV = ResizeBytesArray(keyAndIVBytes, des.IV.Length)

        '暗号化されたファイルとストリームを開く
        Dim inFs As New FileStream(fileName, _
            FileMode.Open, FileAccess.Read)

        '復号化のためのストリームを構成する
        Dim encStream As New CryptoStream(inFs, _
            des.CreateDecryptor(), CryptoStreamMode.Read)

        '復号化して書き込むファイルとストリームを開く
        Dim outFs As New StreamWriter(outFileName, False, System.Text.Encoding.GetEncoding("sjis"))
        ' The decrypted bytes are read as Shift_JIS text and written back with the same encoding,
        ' so the input must be Shift_JIS text for the output to match the file that was encrypted;
        ' byte sequences that are not valid Shift_JIS get replaced.
        Dim reader As New StreamReader(encStream, System.Text.Encoding.GetEncoding("sjis"))

        Try
            '復号化されたデータを書き込む
            outFs.Write(reader.ReadToEnd())
            ' Flushing before the Finally block ensures the text reaches the file even though the
            ' writer is closed afterwards.
            outFs.Flush()
        Finally
            'ストリームを閉じる
            reader.Close()
            ' The reader closes first, which also closes encStream and inFs below it; the later
            ' Close calls on those are then harmless repeats.
            outFs.Close()
            encStream.Close()
            inFs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' ファイルを復号化する
    ''' </summary>
    ''' <param name="fileName">復号化されるファイル</param>
    ''' <param name="outFileName">復号化したデータを書き込むファイル名</param>
    ''' <param name="key">暗号化に使用するキー</param>
    Public Shared Sub DecryptFile(ByVal fileName As String, _
            ByVal outFileName As String, ByVal key As String, Optional ByVal isAES As Boolean = False)

        'DES暗号化オブジェクトを作成
        '暗号化するときに使うキーとIV
        Dim keyAndIVBytes As Byte() = Encoding.UTF8.GetBytes(key)

        '暗号化されたファイルとストリームを開く
        Dim inFs As New FileStream(fileName, _
            FileMode.Open, FileAccess.Read)
        ' Both providers exist, but only the one selected by isAES receives a key and IV, matching
        ' the choice made in EncryptFile.
        Dim des2 As New RijndaelManaged()
        Dim des As New DESCryptoServiceProvider()
        If isAES Then
            'DESのキーとIVを設定する
            des2.Key = ResizeBytesArray(keyAndIVBytes, des2.Key.Length)
            des2.IV = ResizeBytesArray(keyAndIVBytes, des2.IV.Length)
        Else
            'DESのキーとIVを設定する
            des.Key = ResizeBytesArray(keyAndIVBytes, des.Key.Length)
            des.IV = ResizeBytesArray(keyAndIVBytes, des.IV.Length)
        End If
        ' Each stream gets its own Try/Finally, so every stream opened before a failure is still
        ' closed, innermost first.
        Try
            '復号化のためのストリームを構成する
            Dim encStream As CryptoStream
            If isAES Then
                encStream = New CryptoStream(inFs, des2.CreateDecryptor(), CryptoStreamMode.Read)
            Else
                encStream = New CryptoStream(inFs, des.CreateDecryptor(), CryptoStreamMode.Read)
            End If
            Try
                '復号化して書き込むファイルとストリームを開く
                Dim outFs As New FileStream(outFileName, _
                    FileMode.Create, FileAccess.Write)
                ' The output file is created before any decrypted bytes are read, so a wrong key
                ' can leave a partly written file behind.
                Try
                    '復号化されたデータを書き込む
                    Dim bytes(255) As Byte
                    ' A 256-byte buffer streams the plaintext, so unlike EncryptFile the whole
                    ' file is not held in memory.
                    Dim len As Integer
                    Do
                        ' Read can return fewer bytes than asked for, and returns 0 only at the
                        ' end, once the padding has been removed from the last block.
                        len = encStream.Read(bytes, 0, bytes.Length)
                        If len > 0 Then
                            ' Only the len bytes actually read are written, so a short final chunk
                            ' does not carry stale bytes from the previous pass.
                            outFs.Write(bytes, 0, len)
                        End If
                    Loop While (len > 0)
                Finally
                    outFs.Close()
                End Try
            Finally
                ' Closing the decrypting stream after outFs is already closed is harmless here,
                ' since all plaintext has been written by then.
                encStream.Close()
            End Try
        Finally
            inFs.Close()
        End Try
    End Sub
    Public Shared Function GetMD5Hash(ByVal s As String) As String
        ' Produces 32 lowercase hex characters with no dashes, for example the form
        ' "d41d8cd98f00b204e9800998ecf8427e".
        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider

        ' ASCII encoding turns each non-ASCII character into "?", so any two strings that differ
        ' only in such characters produce the same digest.
        Dim scr() As Byte = System.Text.Encoding.ASCII.GetBytes(s)

        Dim dst() As Byte = md5.ComputeHash(scr)

        ' BitConverter gives "AB-CD-..."; lowering the case and removing the dashes turns this
        ' into "abcd...", two characters per byte.
        Return BitConverter.ToString(dst).ToLower().Replace("-", "")
    End Function

    ''' <summary>
    ''' Gives 40 hex characters; the string form here is what kaizanW and kaizanC sign and verify
    ''' through GetSHA1Hashf.
    ''' </summary>
    Public Shared Function GetSHA1Hash(ByVal s As String) As String
        Dim SHA1 As New System.Security.Cryptography.SHA1CryptoServiceProvider

        Dim scr() As Byte = System.Text.Encoding.ASCII.GetBytes(s)

        Dim dst() As Byte = SHA1.ComputeHash(scr)

        Return BitConverter.ToString(dst).ToLower().Replace("-", "")
    End Function

    ''' <summary>
    ''' Gives 64 hex characters; ASCII encoding applies as in GetMD5Hash.
    ''' </summary>
    Public Shared Function GetSHA256Hash(ByVal s As String) As String
        Dim SHA256 As New System.Security.Cryptography.SHA256Managed

        Dim scr() As Byte = System.Text.Encoding.ASCII.GetBytes(s)

        Dim dst() As Byte = SHA256.ComputeHash(scr)

        Return BitConverter.ToString(dst).ToLower().Replace("-", "")
    End Function

    ''' <summary>
    ''' Gives 96 hex characters.
    ''' </summary>
    Public Shared Function GetSHA384Hash(ByVal s As String) As String
        Dim SHA384 As New System.Security.Cryptography.SHA384Managed

        Dim scr() As Byte = System.Text.Encoding.ASCII.GetBytes(s)

        Dim dst() As Byte = SHA384.ComputeHash(scr)

        Return BitConverter.ToString(dst).ToLower().Replace("-", "")
    End Function

    ''' <summary>
    ''' Gives 128 hex characters.
    ''' </summary>
    Public Shared Function GetSHA512Hash(ByVal s As String) As String
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed

        Dim scr() As Byte = System.Text.Encoding.ASCII.GetBytes(s)

        Dim dst() As Byte = SHA512.ComputeHash(scr)

        Return BitConverter.ToString(dst).ToLower().Replace("-", "")
    End Function
    ''' <summary>
    ''' The file-based variants hash the file's raw bytes, loaded whole into memory, instead of
    ''' encoding a string; a missing file throws FileNotFoundException.
    ''' </summary>
    Public Shared Function GetMD5Hashf(ByVal s As String) As String
        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider

        Dim scr() As Byte = My.Computer.FileSystem.ReadAllBytes(s)

        Dim dst() As Byte = md5.ComputeHash(scr)

        Return BitConverter.ToString(dst).ToLower().Replace("-", "")
    End Function

    ''' <summary>
    ''' kaizanC and kaizanW take their signed text from this 40-character digest.
    ''' </summary>
    Public Shared Function GetSHA1Hashf(ByVal s As String) As String
        Dim SHA1 As New System.Security.Cryptography.SHA1CryptoServiceProvider

        Dim scr() As Byte = My.Computer.FileSystem.ReadAllBytes(s)

        Dim dst() As Byte = SHA1.ComputeHash(scr)

        Return BitConverter.ToString(dst).ToLower().Replace("-", "")
    End Function

    Public Shared Function GetSHA256Hashf(ByVal s As String) As String
        Dim SHA256 As New System.Security.Cryptography.SHA256Managed

        Dim scr() As Byte = My.Computer.FileSystem.ReadAllBytes(s)

        Dim dst() As Byte = SHA256.ComputeHash(scr)

        Return BitConverter.ToString(dst).ToLower().Replace("-", "")
    End Function

    Public Shared Function GetSHA384Hashf(ByVal s As String) As String
        Dim SHA384 As New System.Security.Cryptography.SHA384Managed

        Dim scr() As Byte = My.Computer.FileSystem.ReadAllBytes(s)

        Dim dst() As Byte = SHA384.ComputeHash(scr)

        Return BitConverter.ToString(dst).ToLower().Replace("-", "")
    End Function

    Public Shared Function GetSHA512Hashf(ByVal s As String) As String
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed

        Dim scr() As Byte = My.Computer.FileSystem.ReadAllBytes(s)

        Dim dst() As Byte = SHA512.ComputeHash(scr)

        Return BitConverter.ToString(dst).ToLower().Replace("-", "")
    End Function
    ''' <summary>
    ''' Returns the raw 64-byte digest rather than hex text, which is the finished-hash form
    ''' VerifyDigitalSignatureb and CreateDigitalSignatureb expect.
    ''' </summary>
    Public Shared Function GetSHA512Hashfb(ByVal s As String) As Byte()
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed

        Dim scr() As Byte = My.Computer.FileSystem.ReadAllBytes(s)

        Return SHA512.ComputeHash(scr)
    End Function
    ''' <summary>
    ''' Returns True only when file.dsd exists and holds a Base64 signature, made by kaizanW with
    ''' the matching private key, over the file's current contents.
    ''' </summary>
    Public Shared Function kaizanC(ByVal file As String, ByVal pubk As String) As Boolean
        Try
            ' The signature file is read first; if it or the target file is missing, the
            ' FileNotFoundException is caught below and the result is False.
            Dim s As String = My.Computer.FileSystem.ReadAllText(file & ".dsd")
            ' The hex SHA1 text of the file is the message, and VerifyDigitalSignature hashes that
            ' text again with SHA1, matching what kaizanW signed.
            If VerifyDigitalSignature(GetSHA1Hashf(file), s, pubk) = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As System.IO.FileNotFoundException
            ' Only a missing file is turned into False; a malformed signature still throws
            ' FormatException from the Base64 decoding.
            Return False
        End Try
    End Function
    Public Shared Sub kaizanW(ByVal file As String, ByVal prik As String)
        ' Requires private XML, or CreateDigitalSignature throws ArgumentException; the signed
        ' message is the file's SHA1 hex text.
        Dim s As String = CreateDigitalSignature(GetSHA1Hashf(file), prik)
        ' Overwrites any earlier file.dsd, so re-signing after the file changes replaces the old
        ' signature.
        My.Computer.FileSystem.WriteAllText(file & ".dsd", s, False)
    End Sub
    ''' <summary>
    ''' The SHA512 counterpart of kaizanC, reading file.dsd512 and verifying the raw 64-byte file
    ''' digest directly, without the hex step.
    ''' </summary>
    Public Shared Function kaizanC512(ByVal file As String, ByVal pubk As String) As Boolean
        Try
            Dim s As String = My.Computer.FileSystem.ReadAllText(file & ".dsd512")
            ' The digest goes straight in as the finished hash, so only signatures from kaizanW512
            ' or CreateDigitalSignatureb with "SHA512" pass.
            If VerifyDigitalSignatureb(GetSHA512Hashfb(file), s, pubk, "SHA512") = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As System.IO.FileNotFoundException
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes the signature beside the file as file.dsd512, leaving any file.dsd from kaizanW
    ''' untouched, so both kinds can coexist.
    ''' </summary>
    Public Shared Sub kaizanW512(ByVal file As String, ByVal prik As String)
        Dim s As String = CreateDigitalSignatureb(GetSHA512Hashfb(file), prik, "SHA512")
        My.Computer.FileSystem.WriteAllText(file & ".dsd512", s, False)
    End Sub
End Class
