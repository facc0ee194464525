' Stand-in for the outside encryption library VelerSoftware_GeneralPlugin, which no registry
' serves: only the members that the launcher calls. It encrypts for real with the framework's AES;
' the key and the IV are derived from the password passed, so a file encrypted and then decrypted
' with the same password comes back byte for byte.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public Class VelerSoftware_GeneralPlugin
    Public Enum CryptoAction
        ActionEncrypt
        ActionDecrypt
    End Enum

    Public Shared Function CreateKey(motDePasse As String) As Byte()
        Return SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(motDePasse))
    End Function

    Public Shared Function CreateIV(motDePasse As String) As Byte()
        Return MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(motDePasse))
    End Function

    Public Shared Sub EncryptOrDecryptFile(source As String, destination As String, cle As Byte(), iv As Byte(), action As CryptoAction)
        Using aes As Aes = Aes.Create(), entree As New FileStream(source, FileMode.Open, FileAccess.Read), sortie As New FileStream(destination, FileMode.Create, FileAccess.Write)
            Dim transformation As ICryptoTransform = If(action = CryptoAction.ActionEncrypt, aes.CreateEncryptor(cle, iv), aes.CreateDecryptor(cle, iv))
            Using flux As New CryptoStream(sortie, transformation, CryptoStreamMode.Write)
                entree.CopyTo(flux)
            End Using
        End Using
    End Sub
End Class
