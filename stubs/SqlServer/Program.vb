' Stand-in for Microsoft SQL Server, which can't be had here. It speaks TDS 7.4 over TCP on 127.0.0.1 to
' SqlClient: PRELOGIN (no encryption), LOGIN7 into the named database, SQL batches and RPC calls
' (sp_executesql with its parameters, sp_attach_db). Each database is an SQLite file NAME.db in the data
' folder, and the SQL is handed to SQLite as it comes. A missing database is created from its schema
' script (SCHEMAS/NAME.sql) by --create at start, or by sp_attach_db, which takes the name of the data file
' it is given as the schema's.
'   mono SqlServerStandIn.exe --data DIR --schemas DIR [--port 1433] [--create]
Imports System.Net
Imports System.Net.Sockets
Imports Mono.Data.Sqlite

Module Program

    Private Pasta As String, Esquemas As String

    Sub Main(ByVal Args As String())
        Dim Porta As Integer = 1433
        For i As Integer = 0 To Args.Length - 1
            Select Case Args(i)
                Case "--port" : i += 1 : Porta = CInt(Args(i))
                Case "--data" : i += 1 : Pasta = Path.GetFullPath(Args(i))
                Case "--schemas" : i += 1 : Esquemas = Path.GetFullPath(Args(i))
                Case "--create"
                    For Each Script In Directory.GetFiles(Esquemas, "*.sql")
                        Dim Nome = Path.GetFileNameWithoutExtension(Script)
                        If Not File.Exists(Arquivo(Nome)) Then CriaBanco(Nome, Nome)
                    Next
            End Select
        Next
        Directory.CreateDirectory(Pasta)
        Dim Servidor As New TcpListener(IPAddress.Loopback, Porta)
        Servidor.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & Porta & ", data in " & Pasta)
        Do
            Dim Cliente = Servidor.AcceptTcpClient()
            Dim Sessao As New Sessao(Cliente)
            Dim Linha As New Threading.Thread(AddressOf Sessao.Atende) With {.IsBackground = True}
            Linha.Start()
        Loop
    End Sub

    Function Arquivo(ByVal Banco As String) As String
        Return Path.Combine(Pasta, Banco.ToUpperInvariant() & ".db")
    End Function

    Function Existe(ByVal Banco As String) As Boolean
        Return String.Equals(Banco, "master", StringComparison.OrdinalIgnoreCase) OrElse File.Exists(Arquivo(Banco))
    End Function

    Function Abre(ByVal Banco As String) As SqliteConnection
        Dim Conexao As New SqliteConnection("Data Source=" & Arquivo(Banco) & ";Default Timeout=30")
        Conexao.Open()
        Return Conexao
    End Function

    ''' <summary>Creates database Banco from the schema script Esquema.sql.</summary>
    Sub CriaBanco(ByVal Banco As String, ByVal Esquema As String)
        Dim Script = Path.Combine(Esquemas, Esquema & ".sql")
        If Not File.Exists(Script) Then Throw New FileNotFoundException("Unable to open the physical file """ & Esquema & """.")
        Directory.CreateDirectory(Pasta)
        Using Conexao = Abre(Banco), Comando As New SqliteCommand(File.ReadAllText(Script), Conexao)
            Comando.ExecuteNonQuery()
        End Using
    End Sub

End Module

''' <summary>One client connection: reads TDS messages and answers each.</summary>
Class Sessao

    Private ReadOnly Cliente As TcpClient, Fluxo As NetworkStream
    Private Banco As SqliteConnection
    Private NomeBanco As String = "master"

    Sub New(ByVal Cliente As TcpClient)
        Me.Cliente = Cliente
        Fluxo = Cliente.GetStream()
    End Sub

    Sub Atende()
        Try
            Do
                Dim Tipo As Byte, Dados = LeMensagem(Tipo)
                If Dados Is Nothing Then Exit Do
                Select Case Tipo
                    Case &H12 : Envia(Tds.PreLogin())
                    Case &H10 : If Not Login(Dados) Then Exit Do
                    Case &H1 : Envia(Executa(Dados, False))
                    Case &H3 : Envia(Executa(Dados, True))
                    Case &H6 : Envia(Tds.Done(&HFD, &H20, 0))
                End Select
            Loop
        Catch ex As IOException
        Finally
            If Banco IsNot Nothing Then Banco.Dispose()
            Cliente.Close()
        End Try
    End Sub

    ''' <summary>A whole message, its packets joined; Nothing when the client has gone.</summary>
    Private Function LeMensagem(ByRef Tipo As Byte) As Byte()
        Dim Mensagem As New MemoryStream
        Do
            Dim Cabecalho = LeBytes(8)
            If Cabecalho Is Nothing Then Return Nothing
            Tipo = Cabecalho(0)
            Dim Corpo = LeBytes(Cabecalho(2) * 256 + Cabecalho(3) - 8)
            If Corpo Is Nothing Then Return Nothing
            Mensagem.Write(Corpo, 0, Corpo.Length)
            If (Cabecalho(1) And 1) = 1 Then Return Mensagem.ToArray()
        Loop
    End Function

    Private Function LeBytes(ByVal Quantos As Integer) As Byte()
        Dim Buffer(Quantos - 1) As Byte, Lidos As Integer
        While Lidos < Quantos
            Dim n = Fluxo.Read(Buffer, Lidos, Quantos - Lidos)
            If n = 0 Then Return Nothing
            Lidos += n
        End While
        Return Buffer
    End Function

    ''' <summary>Sends a tabular response, in packets of at most 4096 bytes.</summary>
    Private Sub Envia(ByVal Dados As Byte())
        Dim Posicao As Integer, Numero As Byte = 1
        Do
            Dim Tamanho = Math.Min(4088, Dados.Length - Posicao)
            Dim Ultimo = Posicao + Tamanho >= Dados.Length
            Dim Pacote = New Byte() {4, If(Ultimo, 1, 0), CByte((Tamanho + 8) >> 8), CByte((Tamanho + 8) And 255), 0, 0, Numero, 0}
            Fluxo.Write(Pacote, 0, 8)
            Fluxo.Write(Dados, Posicao, Tamanho)
            Posicao += Tamanho
            Numero = CByte((Numero + 1) And 255)
            If Ultimo Then Exit Do
        Loop
    End Sub

    ''' <summary>LOGIN7: opens the database it names (master when none); refuses one that doesn't exist.</summary>
    Private Function Login(ByVal Dados As Byte()) As Boolean
        Dim Pedido = Encoding.Unicode.GetString(Dados, BitConverter.ToUInt16(Dados, 68), BitConverter.ToUInt16(Dados, 70) * 2)
        If Pedido <> "" Then NomeBanco = Pedido
        If Not Program.Existe(NomeBanco) Then
            Envia(Tds.Erro(18456, "Login failed. Reason: Failed to open the explicitly specified database '" & NomeBanco & "'."))
            Return False
        End If
        Banco = Program.Abre(NomeBanco)
        Envia(Tds.LoginAck(NomeBanco))
        Return True
    End Function

    ''' <summary>A SQL batch, or an RPC call; answers its results, or an ERROR token.</summary>
    Private Function Executa(ByVal Dados As Byte(), ByVal Rpc As Boolean) As Byte()
        Dim Leitor As New BinaryReader(New MemoryStream(Dados), Encoding.Unicode)
        Leitor.ReadBytes(Leitor.ReadInt32() - 4)
        Try
            If Not Rpc Then Return Tds.Resultados(New SqliteCommand(Encoding.Unicode.GetString(Leitor.ReadBytes(CInt(Dados.Length - Leitor.BaseStream.Position))), Banco), &HFD)
            Dim Tamanho = Leitor.ReadUInt16(), Procedimento As String
            If Tamanho = &HFFFF Then
                Procedimento = If(Leitor.ReadUInt16() = 10, "sp_executesql", "?")
            Else
                Procedimento = New String(Leitor.ReadChars(Tamanho))
            End If
            Leitor.ReadUInt16()
            Dim Parametros As New List(Of KeyValuePair(Of String, Object))
            While Leitor.BaseStream.Position < Leitor.BaseStream.Length
                Parametros.Add(Tds.LeParametro(Leitor))
            End While
            Select Case Procedimento.ToLowerInvariant()
                Case "sp_executesql"
                    Dim Comando As New SqliteCommand(CStr(Parametros(0).Value), Banco)
                    For Each Parametro In Parametros.Skip(2)
                        Comando.Parameters.AddWithValue(Parametro.Key, Parametro.Value)
                    Next
                    Return Tds.Resultados(Comando, &HFF).Concat(Tds.FimProcedimento()).ToArray()
                Case "sp_attach_db"
                    Dim Nome = CStr(Parametros(0).Value)
                    If Program.Existe(Nome) Then Throw New InvalidOperationException("Database '" & Nome & "' already exists. Choose a different database name.")
                    Program.CriaBanco(Nome, Path.GetFileNameWithoutExtension(CStr(Parametros(1).Value).Split("\"c, "/"c).Last()))
                    Return Tds.FimProcedimento()
                Case Else
                    Throw New InvalidOperationException("Could not find stored procedure '" & Procedimento & "'.")
            End Select
        Catch ex As Exception
            Return Tds.Erro(If(TypeOf ex Is SqliteException, 102, 50000), ex.Message)
        End Try
    End Function

End Class
