' Stand-in for the loyalty web service that br.com.welvevik.www.Service1 calls, whose server can't be had
' here. It answers SOAP 1.1 over HTTP on 127.0.0.1, to requests sent straight to it or through it as a
' proxy (the client's setting points there): RetornaDataSet runs Consulta on the loyalty database through
' SqlClient and answers the DataSet it fills; SalvaImagem stores the image in [Fotos].[Foto] of that customer
' and store; Teste answers that the service is up.
'   mono WebServiceStandIn.exe --conexao "data source=localhost;database=FIDELIDADE;UID=sa;pwd=..." [--port 8099]
Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Sockets

Module Program

    Private Const Ns As String = "http://tempuri.org/WebserviceFidelidade1/Service1"
    Private Conexao As String

    Sub Main(ByVal Args As String())
        Dim Porta As Integer = 8099
        For i As Integer = 0 To Args.Length - 2 Step 2
            If Args(i) = "--port" Then Porta = CInt(Args(i + 1))
            If Args(i) = "--conexao" Then Conexao = Args(i + 1)
        Next
        Dim Servidor As New TcpListener(IPAddress.Loopback, Porta)
        Servidor.Start()
        Console.WriteLine("Web service stand-in on 127.0.0.1:" & Porta)
        Do
            Dim Cliente = Servidor.AcceptTcpClient()
            Dim Linha As New Threading.Thread(Sub()
                                                  Try
                                                      Atende(Cliente)
                                                  Catch ex As IOException
                                                  End Try
                                              End Sub) With {.IsBackground = True}
            Linha.Start()
        Loop
    End Sub

    ''' <summary>One HTTP request: its headers, its body (after 100 Continue when asked), then the SOAP answer.</summary>
    Private Sub Atende(ByVal Cliente As TcpClient)
        Using Socket = Cliente, Fluxo = Cliente.GetStream()
            Dim Cabecalhos As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If LeLinha(Fluxo) = "" Then Return
            Do
                Dim Cabecalho = LeLinha(Fluxo)
                If Cabecalho = "" Then Exit Do
                Dim i = Cabecalho.IndexOf(":"c)
                If i > 0 Then Cabecalhos(Cabecalho.Substring(0, i).Trim()) = Cabecalho.Substring(i + 1).Trim()
            Loop
            If Cabecalhos.ContainsKey("Expect") Then Escreve(Fluxo, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            Dim Corpo(If(Cabecalhos.ContainsKey("Content-Length"), CInt(Cabecalhos("Content-Length")), 0) - 1) As Byte, Lidos As Integer
            While Lidos < Corpo.Length
                Lidos += Fluxo.Read(Corpo, Lidos, Corpo.Length - Lidos)
            End While
            Dim Estado = "200 OK", Resposta As String
            Try
                Resposta = Responde(Encoding.UTF8.GetString(Corpo))
            Catch ex As Exception
                Estado = "500 Internal Server Error"
                Resposta = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & System.Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>"
            End Try
            Dim Xml = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & Resposta & "</soap:Body></soap:Envelope>")
            Escreve(Fluxo, "HTTP/1.1 " & Estado & vbCrLf & "Content-Type: text/xml; charset=utf-8" & vbCrLf & "Content-Length: " & Xml.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            Fluxo.Write(Xml, 0, Xml.Length)
        End Using
    End Sub

    Private Function LeLinha(ByVal Fluxo As Stream) As String
        Dim Linha As New StringBuilder
        Do
            Dim b = Fluxo.ReadByte()
            If b < 0 OrElse b = 10 Then Return Linha.ToString().TrimEnd(ChrW(13))
            Linha.Append(ChrW(b))
        Loop
    End Function

    Private Sub Escreve(ByVal Fluxo As Stream, ByVal Texto As String)
        Dim Bytes = Encoding.ASCII.GetBytes(Texto)
        Fluxo.Write(Bytes, 0, Bytes.Length)
    End Sub

    ''' <summary>The operation in the SOAP body, run; its response element.</summary>
    Private Function Responde(ByVal Envelope As String) As String
        Dim Documento As New XmlDocument
        Documento.LoadXml(Envelope)
        Dim Nomes As New XmlNamespaceManager(Documento.NameTable)
        Nomes.AddNamespace("s", "http://schemas.xmlsoap.org/soap/envelope/")
        Nomes.AddNamespace("f", Ns)
        Dim Operacao = CType(Documento.SelectSingleNode("/s:Envelope/s:Body/f:*", Nomes), XmlElement)
        Dim Parametro = Function(Nome As String) Operacao.SelectSingleNode("f:" & Nome, Nomes).InnerText
        Dim Saida As New StringWriter
        Using Escritor = XmlWriter.Create(Saida, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            Escritor.WriteStartElement(Operacao.LocalName & "Response", Ns)
            Escritor.WriteStartElement(Operacao.LocalName & "Result")
            Select Case Operacao.LocalName
                Case "Teste"
                    Escritor.WriteString("Serviço de fidelidade no ar")
                Case "SalvaImagem"
                    Using Cnx As New SqlConnection(Conexao), Cmd As New SqlCommand("UPDATE [Fotos] SET [Foto] = @Foto WHERE [Código Cliente] = @Cliente AND [Loja] = @Loja", Cnx)
                        Cmd.Parameters.AddWithValue("@Foto", Convert.FromBase64String(Parametro("Imagem")))
                        Cmd.Parameters.AddWithValue("@Cliente", CInt(Parametro("CodigoClienteFoto")))
                        Cmd.Parameters.AddWithValue("@Loja", CInt(Parametro("CodigoLojaFoto")))
                        Cnx.Open()
                        Escritor.WriteString(If(Cmd.ExecuteNonQuery() > 0, "true", "false"))
                    End Using
                Case "RetornaDataSet"
                    Dim Dados As New DataSet
                    Using Adaptador As New SqlDataAdapter(Parametro("Consulta"), If(Parametro("strconn") <> "", Parametro("strconn"), Conexao))
                        Adaptador.Fill(Dados)
                    End Using
                    ' the DataSet as SOAP carries it, written by its own IXmlSerializable
                    CType(Dados, Serialization.IXmlSerializable).WriteXml(Escritor)
                Case Else
                    Throw New InvalidOperationException("Unknown operation " & Operacao.LocalName)
            End Select
            Escritor.WriteEndElement()
            Escritor.WriteEndElement()
        End Using
        Return Saida.ToString()
    End Function

End Module
