Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

Public Class License
    Private Const salt As String = "LICENSE_PASSWORD_PLACEHOLDER"

    Public Enum State
        Demo = 1
        Unlicensed = 2
        Licensed = 3
        Abandoned = 4
    End Enum

    Public ReadOnly Property Version As Integer
    Public ReadOnly Property StateEndDate As Date
    Public Property LicenseState As State
    Public ReadOnly Property NIFEscola As String
    Public ReadOnly Property SchoolName As String

    Public Sub New(ByVal versao As Integer, ByVal data As Date, ByVal estado As State, ByVal NIF As String, ByVal nome As String)
        Me.Version = versao
        Me.StateEndDate = data
        Me.LicenseState = estado
        Me.NIFEscola = NIF
        Me.SchoolName = nome
    End Sub

    Public Sub New(ByVal encrypted As String)
        Dim decoded As String = DecryptString(encrypted, salt)
        Dim strings As String() = decoded.Split("|")

        Me.Version = CInt(strings(0))

        Dim dateArray As String() = strings(1).Split("-")
        Me.StateEndDate = New Date(CInt(dateArray(0)), CInt(dateArray(1)), CInt(dateArray(2)))

        Me.LicenseState = CInt(strings(2))

        Me.NIFEscola = strings(3)

        Me.SchoolName = strings(4)
    End Sub

    Public Function Encrypt() As String
        Dim toString As String = String.Format("{0}|{1}|{2}|{3}|{4}", _
            Version, Me.StateEndDate.Year & "-" & Me.StateEndDate.Month & "-" & Me.StateEndDate.Day, CInt(LicenseState), NIFEscola, SchoolName)
        Return EncryptString(toString, salt)
    End Function

    Public Shared Function EncryptString(ByVal InputText As String, ByVal Password As String) As String
        ' Create a new Rijndael Crypto provider object 
        ' to encrypt or decrypt the supplied string. 
        Dim rijndaelCipher As New RijndaelManaged()

        ' First we need to turn the input strings into a byte array. 
        Dim plainText As Byte() = _
                System.Text.Encoding.Unicode.GetBytes(InputText)

        Dim salt As Byte() = _
            ASCIIEncoding.ASCII.GetBytes(Password.GetHashCode().ToString())

        Dim secretKey As Rfc2898DeriveBytes = New Rfc2898DeriveBytes(Password, salt)

        ' Create an encryptor to perform the stream transform. 
        Using encryptor As ICryptoTransform = _
            rijndaelCipher.CreateEncryptor(secretKey.GetBytes(32), _
                      secretKey.GetBytes(16))
            ' Create the streams used for encryption. 
            Using memoryStream As New MemoryStream
                Using cryptoStream As New CryptoStream(memoryStream, _
                    encryptor, CryptoStreamMode.Write)
                    ' Write all data to the crypto stream and flush it.
                    cryptoStream.Write(plainText, 0, plainText.Length)
                    cryptoStream.FlushFinalBlock()

                    ' Get the encrypted array of bytes. 
                    Dim CipherBytes As Byte() = memoryStream.ToArray()

                    memoryStream.Close()
                    cryptoStream.Close()

                    ' Return the encrypted byte array
                    ' as a string. 
                    Dim CipherText As String = _
                    Convert.ToBase64String(CipherBytes)

                    Return CipherText
                End Using
            End Using
        End Using
    End Function

    Private Shared Function DecryptString(ByVal InputText As String, ByVal Password As String) As String
        ' Create a new Rijndael Crypto provider object 
        ' to encrypt or decrypt the supplied string. 
        Dim rijndaelCipher As New RijndaelManaged()

        ' First we need to turn the input strings into a byte array. 
        Dim encryptedData As Byte() = _
        Convert.FromBase64String(InputText)

        ' Then, we need to turn the password into Key and IV 
        ' We are using salt to make it harder to guess our key 
        ' using a dictionary attack. 
        Dim salt As Byte() = ASCIIEncoding.ASCII.GetBytes(Password.GetHashCode().ToString())

        Dim secretKey As Rfc2898DeriveBytes = _
                       New Rfc2898DeriveBytes(Password, salt)

        ' Create a decryptor to perform the stream transform. 
        Using decryptor As ICryptoTransform = _
            rijndaelCipher.CreateDecryptor(secretKey.GetBytes(32), _
                      secretKey.GetBytes(16))
            Using memoryStream As New MemoryStream(encryptedData)
                Using cryptoStream As New CryptoStream(memoryStream, _
                                    decryptor, CryptoStreamMode.Read)

                    ' Since at this point we don't know what the 
                    ' size of decrypted data 
                    ' will be, allocate the buffer long enough to 
                    ' hold EncryptedData; 
                    ' DecryptedData is never longer than encryptedData. 
                    Dim plainText As Byte() = _
                                      New Byte(encryptedData.Length) {}

                    ' Start decrypting. 
                    Dim decryptedCount As Integer = _
                               cryptoStream.Read(plainText, _
                                           0, _
                                           plainText.Length)

                    memoryStream.Close()
                    cryptoStream.Close()

                    ' Convert the buffer into a string 
                    ' and return it. 
                    Dim DecryptedData As String = _
                          System.Text.Encoding.Unicode.GetString( _
                                        plainText, 0, decryptedCount)

                    Return DecryptedData
                End Using
            End Using
        End Using
    End Function

End Class

Public Class LicenseWeb
    Private Const salt As String = "LICENSE_PASSWORD_PLACEHOLDER"

    Public Enum State
        Demo = 1
        Unlicensed = 2
        Licensed = 3
        Abandoned = 4
    End Enum

    Enum Application
        EnsinoProfissionalWeb = 1
        EnsinoBasicoWeb = 2
    End Enum

    Public ReadOnly Property Version As Integer
    Public ReadOnly Property StateEndDate As Date
    Public Property LicenseState As State
    Public ReadOnly Property NIFEscola As String
    Public ReadOnly Property SchoolName As String
    Public ReadOnly Property Aplicacao As Application

    Public Sub New(ByVal versao As Integer, ByVal data As Date, ByVal estado As State, ByVal NIF As String, ByVal nome As String, ByVal app As Application)
        Me.Version = versao
        Me.StateEndDate = data
        Me.LicenseState = estado
        Me.NIFEscola = NIF
        Me.SchoolName = nome
        Me.Aplicacao = app
    End Sub

    Public Sub New(ByVal encrypted As String)
        If encrypted Is Nothing Then Exit Sub
        If encrypted = "" Then Exit Sub
        Dim decoded As String = DecryptString(encrypted, salt)
        Dim strings As String() = decoded.Split("|")

        Me.Version = CInt(strings(0))

        Dim dateArray As String() = strings(1).Split("-")
        Me.StateEndDate = New Date(CInt(dateArray(0)), CInt(dateArray(1)), CInt(dateArray(2)))

        Me.LicenseState = CInt(strings(2))

        Me.NIFEscola = strings(3)

        Me.SchoolName = strings(4)

        Me.Aplicacao = CInt(strings(5))
    End Sub

    Public Function Encrypt() As String
        Dim toString As String = String.Format("{0}|{1}|{2}|{3}|{4}|{5}", _
            Version, Me.StateEndDate.Year & "-" & Me.StateEndDate.Month & "-" & Me.StateEndDate.Day, CInt(LicenseState), NIFEscola, SchoolName, CInt(Aplicacao))
        Return EncryptString(toString, salt)
    End Function
    Private Shared Function EncryptString(ByVal InputText As String, ByVal Password As String) As String
        ' Create a new Rijndael Crypto provider object 
        ' to encrypt or decrypt the supplied string. 
        Dim rijndaelCipher As New RijndaelManaged()

        ' First we need to turn the input strings into a byte array. 
        Dim plainText As Byte() = _
                System.Text.Encoding.Unicode.GetBytes(InputText)

        Dim salt As Byte() = _
            ASCIIEncoding.ASCII.GetBytes(Password.GetHashCode().ToString())

        Dim secretKey As Rfc2898DeriveBytes = New Rfc2898DeriveBytes(Password, salt)

        ' Create an encryptor to perform the stream transform. 
        Using encryptor As ICryptoTransform = _
            rijndaelCipher.CreateEncryptor(secretKey.GetBytes(32), _
                      secretKey.GetBytes(16))
            ' Create the streams used for encryption. 
            Using memoryStream As New MemoryStream
                Using cryptoStream As New CryptoStream(memoryStream, _
                    encryptor, CryptoStreamMode.Write)
                    ' Write all data to the crypto stream and flush it.
                    cryptoStream.Write(plainText, 0, plainText.Length)
                    cryptoStream.FlushFinalBlock()

                    ' Get the encrypted array of bytes. 
                    Dim CipherBytes As Byte() = memoryStream.ToArray()

                    memoryStream.Close()
                    cryptoStream.Close()

                    ' Return the encrypted byte array
                    ' as a string. 
                    Dim CipherText As String = _
                    Convert.ToBase64String(CipherBytes)

                    Return CipherText
                End Using
            End Using
        End Using
    End Function
    Private Shared Function DecryptString(ByVal InputText As String, ByVal Password As String) As String
        ' Create a new Rijndael Crypto provider object 
        ' to encrypt or decrypt the supplied string. 
        Dim rijndaelCipher As New RijndaelManaged()

        ' First we need to turn the input strings into a byte array. 
        Dim encryptedData As Byte() = _
        Convert.FromBase64String(InputText)

        ' Then, we need to turn the password into Key and IV 
        ' We are using salt to make it harder to guess our key 
        ' using a dictionary attack. 
        Dim salt As Byte() = ASCIIEncoding.ASCII.GetBytes(Password.GetHashCode().ToString())

        Dim secretKey As Rfc2898DeriveBytes = _
                       New Rfc2898DeriveBytes(Password, salt)

        ' Create a decryptor to perform the stream transform. 
        Using decryptor As ICryptoTransform = _
            rijndaelCipher.CreateDecryptor(secretKey.GetBytes(32), _
                      secretKey.GetBytes(16))
            Using memoryStream As New MemoryStream(encryptedData)
                Using cryptoStream As New CryptoStream(memoryStream, _
                                    decryptor, CryptoStreamMode.Read)

                    ' Since at this point we don't know what the 
                    ' size of decrypted data 
                    ' will be, allocate the buffer long enough to 
                    ' hold EncryptedData; 
                    ' DecryptedData is never longer than encryptedData. 
                    Dim plainText As Byte() = _
                                      New Byte(encryptedData.Length) {}

                    ' Start decrypting. 
                    Dim decryptedCount As Integer = _
                               cryptoStream.Read(plainText, _
                                           0, _
                                           plainText.Length)

                    memoryStream.Close()
                    cryptoStream.Close()

                    ' Convert the buffer into a string 
                    ' and return it. 
                    Dim DecryptedData As String = _
                          System.Text.Encoding.Unicode.GetString( _
                                        plainText, 0, decryptedCount)

                    Return DecryptedData
                End Using
            End Using
        End Using
    End Function
End Class
