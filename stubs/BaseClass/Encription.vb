' Replacement for the maker's library BaseClass, written from its callers: Encription turns the
' connection values kept in FMSCONN.ini and PJBILLFORMAT into text and back with a text key.
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' AES-256 (CBC, PKCS7) with the key and the IV both derived from the key text by SHA-256, output as
''' Base64. The IV is fixed per key so that a value of up to 31 bytes stays 44 characters and fits
''' PJBILLFORMAT.DBNAME, a varchar(50).
''' </summary>
Public Class Encription
    Public Shared Function AES_Encrypt(ByVal input As String, ByVal pass As String) As String
        Dim data As Byte() = Encoding.UTF8.GetBytes(If(input, ""))
        Using a As Aes = MakeAes(pass), t As ICryptoTransform = a.CreateEncryptor()
            Return Convert.ToBase64String(t.TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

    ''' <summary>
    ''' Text that AES_Encrypt did not make with this key ("0", "", DBNull, anything else) gives "".
    ''' </summary>
    Public Shared Function AES_Decrypt(ByVal input As Object, ByVal pass As String) As String
        Try
            If input Is Nothing OrElse IsDBNull(input) Then Return ""
            Dim data As Byte() = Convert.FromBase64String(CStr(input))
            If data.Length = 0 OrElse data.Length Mod 16 <> 0 Then Return ""
            Using a As Aes = MakeAes(pass), t As ICryptoTransform = a.CreateDecryptor()
                Return New UTF8Encoding(False, True).GetString(t.TransformFinalBlock(data, 0, data.Length))
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Shared Function MakeAes(ByVal pass As String) As Aes
        Dim a As Aes = Aes.Create()
        Using sha As SHA256 = SHA256.Create()
            a.Key = sha.ComputeHash(Encoding.UTF8.GetBytes(If(pass, "")))
            Dim iv(15) As Byte
            Array.Copy(sha.ComputeHash(a.Key), iv, 16)
            a.IV = iv
        End Using
        a.Mode = CipherMode.CBC
        a.Padding = PaddingMode.PKCS7
        Return a
    End Function
End Class
