' Stand-in for the vendor's licence and sign-in library (AppRole). It stands for a licence server,
' so it always refuses: CheckRole is False and Start grants no edition. It is not the vendor's code.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms

Public Class RoleConfig
    Public Shared Pid As Integer
    Public Shared Pname As String = ""

    ''' <summary>The MD5 of the file's bytes, in hex.</summary>
    Public Shared Function GetMd5Hash(ByVal FileName As String) As String
        Using md5 As MD5 = MD5.Create(), stream As FileStream = File.OpenRead(FileName)
            Return BitConverter.ToString(md5.ComputeHash(stream)).Replace("-", "")
        End Using
    End Function

    Public Function CheckRole() As Boolean
        Return False
    End Function

    ''' <summary>"1" would grant the 初步版 and "2" the 正式版; the stand-in grants neither.</summary>
    Public Function Start() As String
        Return "0"
    End Function
End Class

Public Class Jiami
    ''' <summary>AES keyed by the SHA-256 of Key, Base64 out.</summary>
    Public Function Encrypt(ByVal Text As String, ByVal Key As String) As String
        Using aes As Aes = Aes.Create(), sha As SHA256 = SHA256.Create()
            aes.Key = sha.ComputeHash(Encoding.UTF8.GetBytes(Key))
            aes.IV = New Byte(15) {}
            Dim plain As Byte() = Encoding.UTF8.GetBytes(If(Text, ""))
            Return Convert.ToBase64String(aes.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length))
        End Using
    End Function
End Class

''' <summary>Nobody is signed in.</summary>
Public Class Login
    Public Shared lname As String = ""
    Public Shared lpwd As String = ""
End Class

''' <summary>The settings button in a window's corner; a click asks for the update check.</summary>
Public Class UC_Set
    Inherits UserControl
    Public Shared Property IsSale As Boolean
    Public Shared Property Pid As String
    Public Shared Property Logname As String
    Public Shared Property Password As String
    Public Shared Property Pname As String
    Public Shared Property Version As String
    Public Shared Property ImgPath As String
    Public Shared Event UpdateEvent()

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        RaiseEvent UpdateEvent()
    End Sub
End Class
