' Stand-in for AxIOLib.AxIO, the serial-port ActiveX control (there is no COM here). A serial device is a
' file on Linux, so Open takes the file that the port names and WriteString writes its text there, a byte
' a character.
Namespace AxIOLib
    Public Class AxIO
        Inherits System.ComponentModel.Component

        Private Porta As IO.FileStream

        Public Function Open(ByVal NomePorta As String, ByVal Parametros As String) As Boolean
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
