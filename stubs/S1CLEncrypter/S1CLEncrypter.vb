' 送信ソフト（S1CLOfficeClient）のファイル暗号化ライブラリ S1CLEncrypter の代わり。
' Stand-in for the sending client's own file encrypter, which the main program (clsSend) and the
' sending client (stubs/SendingClient) share: AES-256-CBC with a key made for each instance. EncryptKey
' writes that key to the key file (Key.dat) that the caller hands to the client, DecryptKey reads it back;
' an encrypted file is the random IV followed by the ciphertext.
Imports System.IO
Imports System.Security.Cryptography

Public Class S1CLEncrypter
    Private ReadOnly aes As Aes = Aes.Create()

    Public Sub New()
        aes.KeySize = 256
        aes.GenerateKey()
    End Sub

    ''' <summary>共通鍵を鍵ファイルに書き出す。</summary>
    Public Sub EncryptKey(ByVal keyPath As String)
        File.WriteAllBytes(keyPath, aes.Key)
    End Sub

    ''' <summary>鍵ファイルの共通鍵を読み込む（送信ソフト側）。</summary>
    Public Sub DecryptKey(ByVal keyPath As String)
        aes.Key = File.ReadAllBytes(keyPath)
    End Sub

    Public Sub EncryptFile(ByVal inPath As String, ByVal outPath As String)
        aes.GenerateIV()
        Using output As FileStream = File.Create(outPath)
            output.Write(aes.IV, 0, aes.IV.Length)
            Using crypt As New CryptoStream(output, aes.CreateEncryptor(), CryptoStreamMode.Write), input As FileStream = File.OpenRead(inPath)
                input.CopyTo(crypt)
            End Using
        End Using
    End Sub

    Public Sub DecryptFile(ByVal inPath As String, ByVal outPath As String)
        Using input As FileStream = File.OpenRead(inPath)
            Dim iv(aes.IV.Length - 1) As Byte
            If input.Read(iv, 0, iv.Length) <> iv.Length Then Throw New CryptographicException("暗号化ファイルが短すぎます。")
            Using crypt As New CryptoStream(input, aes.CreateDecryptor(aes.Key, iv), CryptoStreamMode.Read), output As FileStream = File.Create(outPath)
                crypt.CopyTo(output)
            End Using
        End Using
    End Sub
End Class
