' The security class; its licence check always refuses here (no licence can be had), and nothing passes it.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Security.Cryptography

Namespace ClassesMisterChefNet

    ''' <summary>
    ''' The security class that Module1 creates as UsarCPT. Its licence check, VerificaSeguranca, always
    ''' refuses: no licence can be had here, and no key, file, setting or date passes it.
    ''' </summary>
    Public Class ClasseSegurancaInterna

        Private Shared ReadOnly Chave As Byte() = New Rfc2898DeriveBytes("Fidelidade.Senhas", Text.Encoding.ASCII.GetBytes("Cartoes!"), 1000).GetBytes(32)

        ''' <summary>The licence check: answers a text that begins with "Erro", as no licence can be had here.</summary>
        Public Function VerificaSeguranca() As String
            Return "Erro: nenhuma licença de uso foi encontrada."
        End Function

        ''' <summary>
        ''' The card passwords' reversible encryption: True encrypts Texto (AES, the random IV before the cipher
        ''' text, all in Base64, so that the stored text stays printable), False decrypts such a text.
        ''' </summary>
        Public Function CriptografaMisterChef(ByVal Texto As String, ByVal Criptografa As Boolean) As String
            Using Aes As Aes = Aes.Create()
                Aes.Key = Chave
                If Criptografa Then
                    Dim Claro As Byte() = Text.Encoding.UTF8.GetBytes(Texto)
                    Dim Cifra As Byte() = Aes.CreateEncryptor().TransformFinalBlock(Claro, 0, Claro.Length)
                    Return Convert.ToBase64String(Aes.IV.Concat(Cifra).ToArray())
                End If
                Dim Dados As Byte() = Convert.FromBase64String(Texto)
                Aes.IV = Dados.Take(16).ToArray()
                Return Text.Encoding.UTF8.GetString(Aes.CreateDecryptor().TransformFinalBlock(Dados, 16, Dados.Length - 16))
            End Using
        End Function

    End Class

End Namespace
