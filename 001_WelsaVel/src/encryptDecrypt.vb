' Provides text encoding helpers and an error dialog. aNew hashes strings with SHA-1 and sizes the
' result to set a TripleDES key and IV on a module-wide provider. EncryptData and DecryptData
' convert text to Base64 of its UTF-8 bytes and back, without using that provider.
' ErrorDiplay_Board fills ErrorInfoForm's labels and shows it modally.
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Data.OleDb

Module EncryptDecrypt
    Private TripleDes As New TripleDESCryptoServiceProvider
    Sub aNew(ByVal key As String)

        ' Initialize the crypto provider.
        TripleDes.Key = TruncateHash(key,
        TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("",
        TripleDes.BlockSize \ 8)

    End Sub

    ''' <summary>
    ''' SHA-1 yields 20 bytes, and ReDim Preserve cuts or zero-pads them to length, so the default
    ''' 24-byte TripleDES key gets four zero bytes appended and the 8-byte IV keeps the first 8.
    ''' </summary>
    Private Function TruncateHash(
    ByVal key As String,
    ByVal length As Integer) As Byte()

        Dim sha1 As New SHA1CryptoServiceProvider

        ' Hash the key.
        Dim keyBytes() As Byte =
            System.Text.Encoding.Unicode.GetBytes(key)
        Dim hash() As Byte = sha1.ComputeHash(keyBytes)

        ' Truncate or pad the hash.
        ReDim Preserve hash(length - 1)
        Return hash
    End Function







    Public Function EncryptData(ByVal plaintext As String) As String
        ' Nothing is treated as empty text instead of raising an exception.
        If plaintext = Nothing Then plaintext = String.Empty

        ' base64 encode

        Dim s As String = String.Empty
        Try
            Dim plaintextBytes(plaintext.Length - 1) As Byte
            s = System.Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(plaintext))

            Return s
        Catch ex As Exception
            MsgBox("Error in base64Encode" + ex.Message)
            Return s
        End Try

    End Function 'Encrypt


    Public Function DecryptData(
    ByVal encryptedtext As String) As String

        Dim s As String = String.Empty
        ' Any decode failure, such as input that is not valid Base64, is swallowed, and the empty
        ' string is returned.
        Try

            Dim enc As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()
            Dim codec = enc.GetDecoder()
            Dim toDecodeByte = Convert.FromBase64String(encryptedtext)
            Dim charCount = codec.GetCharCount(toDecodeByte, 0, toDecodeByte.Length)
            Dim decodedChar(charCount - 1) As Char
            codec.GetChars(toDecodeByte, 0, toDecodeByte.Length, decodedChar, 0)
            Dim result = New [String](decodedChar)
            Return result


        Catch ex As Exception

        End Try
        Return s

    End Function 'Decrypt


    Sub ErrorDiplay_Board(LineNo As String, onPage As String, Detail As String)
        ErrorInfoForm.lblLineNo.Text = LineNo
        ErrorInfoForm.lblOnPage.Text = onPage
        ErrorInfoForm.lblDetail.Text = Detail
        ErrorInfoForm.ShowDialog()
    End Sub

End Module
