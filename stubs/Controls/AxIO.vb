' Stand-in for AxIOLib.AxIO, the serial-port ActiveX control (there is no COM here). A serial device is a
' file on Linux, so Open takes the file that the port names (refusing a mode whose parity or data bits no port
' takes) and WriteString writes its text there, a byte a character.
Namespace AxIOLib
    Public Class AxIO
        Inherits System.ComponentModel.Component

        Private Porta As IO.FileStream

        Public Function Open(ByVal NomePorta As String, ByVal Parametros As String) As Boolean
            ' a port takes the mode's parity as n, e, o, m or s and its data bits as 5 to 8
            For Each Par In Parametros.Split(" "c)
                Dim Valor = Par.Substring(Par.IndexOf("="c) + 1)
                If (Par.StartsWith("parity=") AndAlso Not "neoms".Contains(Valor)) OrElse (Par.StartsWith("data=") AndAlso Not "5678".Contains(Valor)) Then Throw New ArgumentException("Invalid port setting " & Par)
            Next
            Porta = New IO.FileStream(NomePorta, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            If Porta.CanSeek Then Porta.Seek(0, IO.SeekOrigin.End)
            Return True
        End Function

        Public Sub WriteString(ByVal Texto As String)
            Dim Bytes As Byte() = Text.Encoding.GetEncoding(28591).GetBytes(Texto)
            Porta.Write(Bytes, 0, Bytes.Length)
        End Sub

        Public Sub Close()
            Porta.Close()
        End Sub
    End Class
End Namespace
