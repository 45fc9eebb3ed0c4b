Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Utility
''' <summary>
''' トリプル暗号化サービス
''' </summary>
Public Class TripleDes

    ''' <summary>
    ''' データを暗号化
    ''' </summary>
    ''' <param name="inName">入力データ</param>
    ''' <param name="outName">出力データ</param>
    ''' <param name="tdesKey">キー</param>
    ''' <param name="tdesIV">初期化ベクトル</param>
    Public Shared Sub EncryptData(inName As String, outName As String, tdesKey As Byte(), tdesIV As Byte())

        '暗号化するファイルのファイルストリームを作成
        Dim fsIn As New FileStream(inName, FileMode.Open, FileAccess.Read)

        '作成する暗号化ファイルのファイルストリームを作成
        Dim fsOut As New FileStream(outName, FileMode.OpenOrCreate, FileAccess.Write)
        ' OpenOrCreate keeps an existing file's bytes, so truncating to zero stops a longer old
        ' file from leaving trailing bytes after the new output.
        fsOut.SetLength(0)

        '暗号化するファイルのデータを読み込むバッファを作成
        Dim data As Byte() = New Byte(100) {}
        '暗号化するファイルのバイト数のカウント
        Dim readPos As Long = 0
        '暗号化するファイルのバイト数
        Dim fsInLen As Long = fsIn.Length
        '読み込んだデータのバイト数
        Dim readSize As Integer

        'TripleDESCryptoServiceProviderオブジェクトの作成
        Dim tdes As New TripleDESCryptoServiceProvider()

        '暗号化オブジェクト(CryptoStream)、書き込み用に暗号化するオブジェクトの作成
        'encryptorは、CryptoTransform
        Dim cs As New CryptoStream(fsOut, tdes.CreateEncryptor(tdesKey, tdesIV), CryptoStreamMode.Write)

        '暗号化するファイルから読み込み、書き込む
        Console.WriteLine("Encrypting...")
        ' Copies the input in 100-byte reads into the encrypting stream until the count reaches
        ' the length taken at the start. The buffer has 101 slots because a VB bound is the upper
        ' index; only 100 are used. The provider keeps its default CBC mode and PKCS7 padding, and
        ' expects a 16- or 24-byte key and an 8-byte IV.
        While readPos < fsInLen
            '暗号化するファイルから100バイト読み込む
            readSize = fsIn.Read(data, 0, 100)
            '読み込んだデータを書き込む
            cs.Write(data, 0, readSize)

            readPos += readSize
            Console.WriteLine("{0} bytes processed", readPos)
        End While

        '閉じる
        cs.Close()
        ' Closing cs has already written the final padded block and closed fsOut, so the
        ' ciphertext length is a multiple of 8 bytes and these calls only release what remains.
        fsIn.Close()
        fsOut.Close()

    End Sub

    ''' <summary>
    ''' データを解読
    ''' </summary>
    ''' <param name="inName">入力データ</param>
    ''' <param name="outName">出力データ</param>
    ''' <param name="tdesKey">キー</param>
    ''' <param name="tdesIV">初期ベクトル</param>
    Public Shared Sub DecryptData(inName As String, outName As String, tdesKey As Byte(), tdesIV As Byte())

        '復号するファイルのファイルストリームを作成
        Dim fsIn As New FileStream(inName, FileMode.Open, FileAccess.Read)

        '作成する復号ファイルのファイルストリームを作成
        Dim fsOut As New FileStream(outName, FileMode.OpenOrCreate, FileAccess.Write)
        ' Uses the same truncation as EncryptData, so leftover bytes from an older output file
        ' cannot follow the plaintext.
        fsOut.SetLength(0)

        '復号するファイルのデータを読み込むバッファを作成
        Dim data As Byte() = New Byte(100) {}
        '復号するファイルのバイト数のカウント
        Dim readPos As Long = 0
        '復号するファイルのバイト数
        Dim fsInLen As Long = fsIn.Length
        '読み込んだデータのバイト数
        Dim readSize As Integer

        'TripleDESCryptoServiceProviderオブジェクトの作成
        Dim tdes As New TripleDESCryptoServiceProvider()

        '復号オブジェクト(CryptoStream)、書き込み用に復号するオブジェクトの作成
        'decryptorは、CryptoTransform
        Dim cs As New CryptoStream(fsOut, tdes.CreateDecryptor(tdesKey, tdesIV), CryptoStreamMode.Write)

        '復号するファイルから読み込み、書き込む
        Console.WriteLine("Decrypting...")
        ' Mirrors EncryptData with a decryptor. The input must be ciphertext made with the same
        ' key and IV, so its length is a multiple of 8 bytes.
        While readPos < fsInLen

            '復号するファイルから100バイト読み込む
            readSize = fsIn.Read(data, 0, 100)
            '読み込んだデータを書き込む(自動的に暗号が解除される)
            cs.Write(data, 0, readSize)

            readPos += readSize
            Console.WriteLine("{0} bytes processed", readPos)
        End While

        '閉じる
        cs.Close()
        ' By now cs.Close has stripped the PKCS7 padding from the last block. With a wrong key
        ' that padding check usually fails, and Close throws a CryptographicException.
        fsIn.Close()
        fsOut.Close()

    End Sub

    ''' <summary>
    ''' キー取得
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetTDesKey() As Byte()
        ' Returns a fixed 24-byte key, matching the 192-bit KeySize set in EncryptString and
        ' DecryptString (24 × 8 = 192). Callers that omit a key get this one.
        Return {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}
    End Function

    ''' <summary>
    ''' 初期ベクトル取得
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetTDesIV() As Byte()
        ' Returns a fixed 8-byte IV, the size of one 64-bit TripleDES block.
        Return {1, 2, 3, 4, 5, 6, 7, 8}
    End Function

    ''' <summary>
    ''' キーファイル取得
    ''' </summary>
    ''' <param name="inName"></param>
    ''' <returns></returns>
    Public Shared Function GetKeyByFile(inName As String) As Byte()

        Using fsIn As New FileStream(inName, FileMode.Open, FileAccess.Read)
            ' Sizes the array to the file length, so an empty file gives a zero-length array. The
            ' whole file is read with one Read call. A length beyond Integer range makes CInt
            ' throw an OverflowException.
            Dim data As Byte() = New Byte(0 To CInt(fsIn.Length - 1)) {}
            fsIn.Read(data, 0, data.Length)
            fsIn.Close()
            Return data
        End Using

    End Function

    ''' <summary>
    ''' 暗号化
    ''' </summary>
    ''' <param name="inValue"></param>
    ''' <param name="tdesKey"></param>
    ''' <param name="tdesIV"></param>
    ''' <returns></returns>
    Public Shared Function EncryptString(inValue As String, Optional tdesKey As Byte() = Nothing, Optional tdesIV As Byte() = Nothing) As String

        Dim retValue As String = ""
        ' Only Nothing selects the built-in key and IV. Any other array, including an empty one,
        ' goes to CreateEncryptor as given.
        If tdesKey Is Nothing Then tdesKey = GetTDesKey()
        If tdesIV Is Nothing Then tdesIV = GetTDesIV()

        Dim utf8Arr = Encoding.UTF8.GetBytes(inValue)

        Using tdes As New TripleDESCryptoServiceProvider

            ' 値設定
            tdes.Mode = CipherMode.CBC
            ' Sets CBC, PKCS7, a 64-bit block and a 192-bit key explicitly. FeedbackSize affects
            ' only feedback modes, not CBC.
            tdes.Padding = PaddingMode.PKCS7
            tdes.BlockSize = 64
            tdes.FeedbackSize = 8
            tdes.KeySize = 192

            Using msEncrypt As New MemoryStream()

                Using csEncrypt As New CryptoStream(msEncrypt, tdes.CreateEncryptor(tdesKey, tdesIV), CryptoStreamMode.Write)

                    ' 暗号化
                    csEncrypt.Write(utf8Arr, 0, utf8Arr.Length)

                    ' Closing the CryptoStream flushes the final padded block into msEncrypt and
                    ' closes it. MemoryStream.ToArray still works after close, so the next line
                    ' reads the full ciphertext.
                    csEncrypt.Close()
                End Using

                retValue = BitConverter.ToString(msEncrypt.ToArray)

                msEncrypt.Close()

            End Using
        End Using

        ' BitConverter gives dash-separated uppercase hex such as "0A-FF", and removing the dashes
        ' gives "0AFF". Padding always adds 1 to 8 bytes, so 5 UTF-8 bytes give 16 hex characters
        ' and 8 bytes give 32.
        Return retValue.Replace("-", "")

    End Function

    ''' <summary>
    ''' 復号
    ''' </summary>
    ''' <param name="inValue"></param>
    ''' <param name="tdesKey"></param>
    ''' <param name="tdesIV"></param>
    ''' <returns></returns>
    Public Shared Function DecryptString(inValue As String, Optional tdesKey As Byte() = Nothing, Optional tdesIV As Byte() = Nothing) As String

        Dim retValue As String = ""
        If tdesKey Is Nothing Then tdesKey = GetTDesKey()
        If tdesIV Is Nothing Then tdesIV = GetTDesIV()

        ' Two hex characters make one byte, so 32 characters give 16 bytes. The input is the
        ' dashless hex from EncryptString, in either letter case, because Convert.ToByte with base
        ' 16 accepts both.
        Dim byteCount As Integer = CInt(inValue.Length / 2)
        Dim bytes = New Byte(byteCount - 1) {}

        For i = 0 To byteCount - 1

            Dim h = inValue.Substring(i * 2, 2)
            bytes(i) = System.Convert.ToByte(h, 16)
        Next

        Using tdes As New TripleDESCryptoServiceProvider

            ' 値設定
            tdes.Mode = CipherMode.CBC
            tdes.Padding = PaddingMode.PKCS7
            tdes.BlockSize = 64
            tdes.FeedbackSize = 8
            tdes.KeySize = 192

            Using msDecrypt As New MemoryStream

                Using csDecrypt As New CryptoStream(msDecrypt, tdes.CreateDecryptor(tdesKey, tdesIV), CryptoStreamMode.Write)

                    ' 復号
                    csDecrypt.Write(bytes, 0, bytes.Length)

                    ' Closing the decrypting stream removes the PKCS7 padding before the bytes are
                    ' read back and decoded as UTF-8. With the same key and IV this reverses
                    ' EncryptString.
                    csDecrypt.Close()
                End Using

                retValue = Encoding.UTF8.GetString(msDecrypt.ToArray)

                msDecrypt.Close()
            End Using
        End Using

        Return retValue

    End Function

End Class
End Namespace
