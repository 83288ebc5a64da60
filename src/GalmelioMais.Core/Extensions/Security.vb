Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography
Imports System.Text

Namespace Extensions

    Public Module Security

        ''' <summary>
        ''' The text encrypted with key (AES, key and IV derived from key), as Base64. The same text
        ''' and key always give the same result, so a stored value can be searched for.
        ''' </summary>
        <Extension()>
        Public Function Encrypt(text As String, key As String) As String
            Using derive As New Rfc2898DeriveBytes(key, Encoding.UTF8.GetBytes(key.PadRight(8, "#"c)), 1000)
                Using aes As Aes = Aes.Create()
                    aes.Key = derive.GetBytes(32)
                    aes.IV = derive.GetBytes(16)
                    Using encryptor = aes.CreateEncryptor()
                        Dim plain As Byte() = Encoding.UTF8.GetBytes(If(text, ""))
                        Return Convert.ToBase64String(encryptor.TransformFinalBlock(plain, 0, plain.Length))
                    End Using
                End Using
            End Using
        End Function

    End Module

End Namespace
