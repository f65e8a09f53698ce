Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

Friend Class EncryptUtil
    '参考 Visual Basic .NET 暗号化 サンプルコード 文字列の暗号化

    ''' <summary>
    ''' 文字列を暗号化する。
    ''' </summary>
    ''' <param name="str">暗号化する文字列</param>
    ''' <param name="key">暗号化に使用するパスワード</param>
    ''' <returns>暗号化された文字列</returns>
    Friend Shared Function EncryptString(ByVal str As String, ByVal key As String) As String

        ' Encrypts the UTF-8 bytes of str with DES and returns the result as Base64. Key and IV
        ' both come from the same key bytes, so equal strings under the same key always give equal
        ' output.
        Dim strBytes As Byte() = Encoding.UTF8.GetBytes(str)

        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New DESCryptoServiceProvider()
        Dim keyBytes As Byte() = Encoding.UTF8.GetBytes(key)
        ' Both Key and IV are 8 bytes long for DES, so they receive the same folded array.
        des.Key = ResizeBytesArray(keyBytes, des.Key.Length)
        des.IV = ResizeBytesArray(keyBytes, des.IV.Length)

        Dim encryptedBytes As Byte()
        Using msEncrypt As New MemoryStream()
            Using encryptor As ICryptoTransform = des.CreateEncryptor()
                ' The result is read only after FlushFinalBlock pads and writes the last block.
                ' Reading before that would miss the tail.
                Using csEncrypt As New System.Security.Cryptography.CryptoStream(msEncrypt, _
                    encryptor, System.Security.Cryptography.CryptoStreamMode.Write)

                    '書き込む
                    csEncrypt.Write(strBytes, 0, strBytes.Length)
                    '最後にゴミを入れる
                    csEncrypt.FlushFinalBlock()
                    'バイト型配列を取得
                    encryptedBytes = msEncrypt.ToArray()
                    '後始末
                    csEncrypt.Close()
                End Using
            End Using
            msEncrypt.Close()
        End Using

        'Base64で文字列に変更して結果を返す
        Return Convert.ToBase64String(encryptedBytes)
    End Function

    ''' <summary>
    ''' 文字列を復号化する
    ''' </summary>
    ''' <param name="str">復号化する文字列</param>
    ''' <param name="key">暗号化に使用したパスワード</param>
    ''' <returns>復号化された文字列</returns>
    Friend Shared Function DecryptString(ByVal str As String, ByVal key As String) As String
        ' Reverses EncryptString using the same key derivation. Any failure, such as invalid
        ' Base64 or a padding error from a wrong key, returns the text "False" from CStr(False)
        ' instead of throwing.
        Try
            Dim encryptedBytes As Byte()
            Dim des As New DESCryptoServiceProvider()
            Dim keyBytes As Byte() = Encoding.UTF8.GetBytes(key)
            des.Key = ResizeBytesArray(keyBytes, des.Key.Length)
            des.IV = ResizeBytesArray(keyBytes, des.IV.Length)

            'Base64で文字列をバイト型配列に変更
            encryptedBytes = Convert.FromBase64String(str)

            Using msDecrypt As New MemoryStream(encryptedBytes)
                Using decryptor As ICryptoTransform = des.CreateDecryptor()
                    Using csEncrypt As New System.Security.Cryptography.CryptoStream(msDecrypt, _
                        decryptor, System.Security.Cryptography.CryptoStreamMode.Read)

                        '読み込む
                        Dim sr As New StreamReader(csEncrypt, Encoding.UTF8)
                        Dim plainStr As String = sr.ReadToEnd()
                        '後始末
                        sr.Close()
                        csEncrypt.Close()

                        Return plainStr
                    End Using
                End Using
            End Using

        Catch ex As Exception
            '復号化に失敗
            Return CStr(False)
        End Try
    End Function

    ''' <summary>
    ''' newSizeのBytes配列を作成して返す。
    ''' </summary>
    ''' <param name="bytes">コピー元のBytes配列</param>
    ''' <param name="newSize">作成するBytes配列の長さ</param>
    ''' <returns>作成したBytes配列</returns>
    Private Shared Function ResizeBytesArray(ByVal bytes() As Byte, ByVal newSize As Integer) As Byte()
        'コピー先のBytes配列を作成する
        Dim newBytes(newSize - 1) As Byte
        ' Input up to newSize bytes is copied and zero-padded. Longer input wraps around and is
        ' XORed in, so 10 bytes into 8 put bytes 8 and 9 XORed onto positions 0 and 1.
        If bytes.Length <= newSize Then
            'コピー先のBytes配列の方が大きい時はそのままコピー
            For i As Integer = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next
        Else
            'コピー先のBytes配列の方が小さい時は
            '繰り返して排他的論理和をとりながらコピー
            Dim j As Integer = 0
            For i As Integer = 0 To bytes.Length - 1
                newBytes(j) = CByte(newBytes(j) Xor bytes(i))
                j += 1
                If j >= newBytes.Length Then
                    j = 0
                End If
            Next
        End If
        Return newBytes
    End Function

End Class
