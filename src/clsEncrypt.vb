Imports System.Security.Cryptography
Imports System.Text

Namespace Global.GE_Encryt
    ''' <summary>
    ''' Reversible encryption with the program's own key. The text is AES with a random IV in front,
    ''' written as upper-case hex, so it never holds the letters of a script's batch separator.
    ''' </summary>
    Public Class clsEncrypt
        Private Shared ReadOnly Clv As Byte() = Clv_Obt()

        ''' <summary>The program's key, derived once.</summary>
        Private Shared Function Clv_Obt() As Byte()
            Using Drv As New Rfc2898DeriveBytes("CfgSrv|clsEncrypt|Clave", Encoding.ASCII.GetBytes("CfgSrv.GE_Encryt"), 1000)
                Return Drv.GetBytes(32)
            End Using
        End Function

        Private Function Aes_Crr() As Aes
            Dim Alg As Aes = Aes.Create()
            Alg.Key = Clv
            Return Alg
        End Function

        Public Function Encrypt_Txt(ByVal Txt As String) As String
            Using Alg As Aes = Aes_Crr()
                Alg.GenerateIV()
                Dim Dat As Byte() = Encoding.UTF8.GetBytes(Txt)
                Dim Cfr As Byte() = Alg.CreateEncryptor().TransformFinalBlock(Dat, 0, Dat.Length)
                Return BitConverter.ToString(Alg.IV.Concat(Cfr).ToArray()).Replace("-", "")
            End Using
        End Function

        Public Function Decrypt_Txt(ByVal Txt As String) As String
            Dim Dat(Txt.Length \ 2 - 1) As Byte
            For I As Integer = 0 To Dat.Length - 1
                Dat(I) = Convert.ToByte(Txt.Substring(I * 2, 2), 16)
            Next
            Using Alg As Aes = Aes_Crr()
                Alg.IV = Dat.Take(16).ToArray()
                Return Encoding.UTF8.GetString(Alg.CreateDecryptor().TransformFinalBlock(Dat, 16, Dat.Length - 16))
            End Using
        End Function
    End Class
End Namespace
