Option Strict Off
Option Explicit On

Imports System.IO

Namespace SegurancaMisterChef

    Public Class ClasseCriptografia

        ''' <summary>The serial of this machine's first disk that the kernel reports one for; "" when none does.</summary>
        Public Function RetornaSerialHD() As String
            For Each Disco As String In Directory.GetDirectories("/sys/block")
                For Each Arquivo As String In {Path.Combine(Disco, "serial"), Path.Combine(Disco, "device", "serial")}
                    If File.Exists(Arquivo) AndAlso File.ReadAllText(Arquivo).Trim <> "" Then
                        Return File.ReadAllText(Arquivo).Trim
                    End If
                Next
            Next
            Return ""
        End Function

    End Class

End Namespace
