Option Explicit On 

Imports System
Imports System.Text
Imports System.Security.Cryptography

Public Class clsSecurity

    Private myKey As String
    Private des As New TripleDESCryptoServiceProvider
    Private hashmd5 As New MD5CryptoServiceProvider

    Const sTempCode As String = ""

    Public Sub New()
        myKey = "<ENCRYPTION_KEY>"

    End Sub


    Public Function QuareRixEncrypt(ByVal sTextValue As String, ByVal Operation As Boolean) As String

        If Operation = True Then
            Return Encrypt(sTextValue)
        Else
            Return Decrypt(sTextValue)
        End If

    End Function

    Public Function CLiNXEncrypt(ByVal sTextValue As String, ByVal Operation As Boolean) As String
        Return QuareRixEncrypt(sTextValue, Operation)
    End Function

    'Decrypts the Text string came from the code generator
    Private Function Decrypt(ByVal sTextValue As String) As String

        'generate the md5 hash of the private key
        'generates the 128 bit key of the TripleDESCryptoServiceProvider from the MD5 hash
        des.Key = hashmd5.ComputeHash(System.Text.Encoding.ASCII.GetBytes(myKey))

        'sets the cipher mode
        des.Mode = System.Security.Cryptography.CipherMode.ECB

        Dim des_decrpt As ICryptoTransform = des.CreateDecryptor
        Dim buffer As Byte() = Convert.FromBase64String(sTextValue)
        Dim strDecrypt As String = System.Text.Encoding.ASCII.GetString(des_decrpt.TransformFinalBlock(buffer, 0, buffer.Length))
        Return strDecrypt

    End Function
    'Encrypts  the Text string came from the code generator
    Private Function Encrypt(ByVal sTextValue As String) As String
        des.Key = hashmd5.ComputeHash(System.Text.Encoding.ASCII.GetBytes(myKey))
        des.Mode = System.Security.Cryptography.CipherMode.ECB

        Dim des_encrp As ICryptoTransform = des.CreateEncryptor
        Dim buffer As Byte()
        Dim sEncrypt As String

        Dim ObjByte As New ASCIIEncoding()
        ' Create the byte array to hold the data
        buffer = System.Text.ASCIIEncoding.ASCII.GetBytes(sTextValue)
        ' Take note to call the TransformFinalBlock method
        ' using the buffer
        sEncrypt = Convert.ToBase64String(des_encrp.TransformFinalBlock(buffer, 0, buffer.Length))
        Return sEncrypt

    End Function

End Class
