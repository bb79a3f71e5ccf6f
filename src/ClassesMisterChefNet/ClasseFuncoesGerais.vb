Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO

Namespace ClassesMisterChefNet

    ''' <summary>
    ''' General functions that Module1 creates as UsarCLS: the INI settings, the connections to the local
    ''' database and the loyalty database, queries through SqlClient and the SQL text literals.
    ''' </summary>
    Public Class ClasseFuncoesGerais

        Public arqConfig As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Fidelidade.ini")
        Public Retorno1 As String = "", Retorno2 As String = "", Retorno3 As String = "", Retorno4 As String = ""
        Public Config_Perifericos_Display_Torre As String = "", Config_Perifericos_Display_Torre_Serial As String = ""

#Region "Configuração"

        ''' <summary>The value of Chave in [Secao] of the INI file Arquivo; Padrao when the file, section or key is missing.</summary>
        Public Function CampoRetornoINI(ByVal Secao As String, ByVal Chave As String, ByVal Padrao As String, ByVal Arquivo As String) As String
            CampoRetornoINI = Padrao
            If Not File.Exists(Arquivo) Then Exit Function
            Dim SecaoAtual As String = ""
            For Each Linha As String In File.ReadAllLines(Arquivo)
                Linha = Linha.Trim
                If Linha.StartsWith("[") And Linha.EndsWith("]") Then
                    SecaoAtual = Linha.Substring(1, Linha.Length - 2).Trim
                ElseIf InStr(Linha, "=") > 0 And Not Linha.StartsWith(";") Then
                    If String.Compare(SecaoAtual, Secao, True) = 0 And String.Compare(Mid(Linha, 1, InStr(Linha, "=") - 1).Trim, Chave, True) = 0 Then
                        Return Mid(Linha, InStr(Linha, "=") + 1).Trim
                    End If
                End If
            Next
        End Function

        Public Function ReadConfig(ByVal Secao As String, ByVal Chave As String, ByVal Padrao As String, ByVal Arquivo As String) As String
            Return CampoRetornoINI(Secao, Chave, Padrao, Arquivo)
        End Function

        Public Function ConsultaNomePC() As String
            Return Environment.MachineName
        End Function

        ''' <summary>Reads the customer display's type and port from the local database; False when they can't be read.</summary>
        Public Function ConfiguracaoMrCHEF(ByVal MostraErro As Boolean) As Boolean
            If Not CampoOptional(ConexaoMDB, "SELECT [Display Torre], [Display Torre Serial] FROM [Configurações Periféricos]", MostraErro, True, "Display Torre", "Display Torre Serial") Then
                Return False
            End If
            Config_Perifericos_Display_Torre = Retorno1
            Config_Perifericos_Display_Torre_Serial = Retorno2
            Return True
        End Function

#End Region

#Region "Conexões"

        ''' <summary>The local server as SqlClient reaches it: localhost when [Rede Local] names this computer.</summary>
        Public ReadOnly Property ServidorDadosLocal As String
            Get
                Return If(ServidorLocal = ConsultaNomePC(), "localhost", ServidorLocal)
            End Get
        End Property

        Public ReadOnly Property UsuarioDadosLocal As String
            Get
                Return UsuarioLocal
            End Get
        End Property

        Public ReadOnly Property SenhaDadosLocal As String
            Get
                Return SenhaLocal
            End Get
        End Property

        Public ReadOnly Property dtBaseMDB As String
            Get
                Return BancoDadosLocal
            End Get
        End Property

        Public ReadOnly Property ConexaoDados As String
            Get
                Return "data source=" & Servidor & ";DataBase=" & BancoDados & ";UID=" & Usuario & ";pwd=" & Senha & ";"
            End Get
        End Property

        Public ReadOnly Property ConexaoDadosLocal As String
            Get
                Return "data source=" & ServidorDadosLocal & ";DataBase=" & BancoDadosLocal & ";UID=" & UsuarioDadosLocal & ";pwd=" & SenhaDadosLocal & ";"
            End Get
        End Property

        ''' <summary>The database that holds [Configurações Fidelidade] and the peripheral settings: the local one.</summary>
        Public ReadOnly Property ConexaoMDB As String
            Get
                Return ConexaoDadosLocal
            End Get
        End Property

        Public Function TesteConexao(ByVal Conexao As String) As Boolean
            Try
                Using Cnx As New SqlConnection(Conexao)
                    Cnx.Open()
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>True when the local server answers: its master database opens.</summary>
        Public Function temBanco() As Boolean
            Return TesteConexao(ConexaoMaster)
        End Function

        ''' <summary>Attaches the data and log files as database Banco on the local server.</summary>
        Public Function AtacharSQL(ByVal Banco As String, ByVal Mdf As String, ByVal Ldf As String) As Boolean
            Try
                Using Cnx As New SqlConnection(ConexaoMaster), Cmd As New SqlCommand("sp_attach_db", Cnx)
                    Cmd.CommandType = CommandType.StoredProcedure
                    Cmd.Parameters.AddWithValue("@dbname", Banco)
                    Cmd.Parameters.AddWithValue("@filename1", Mdf)
                    Cmd.Parameters.AddWithValue("@filename2", Ldf)
                    Cnx.Open()
                    Cmd.ExecuteNonQuery()
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private ReadOnly Property ConexaoMaster As String
            Get
                Return "data source=" & ServidorDadosLocal & ";DataBase=master;UID=" & UsuarioDadosLocal & ";pwd=" & SenhaDadosLocal & ";Pooling = false;"
            End Get
        End Property

#End Region

#Region "Consultas"

        ''' <summary>True, with Retorno1 = the field Campo of the first row, when the query returns a row.</summary>
        Public Function ProcuraCampoBD1(ByVal Campo As String, ByVal Conexao As String, ByVal Sql As String, ByVal MostraErro As Boolean) As Boolean
            Return CampoOptional(Conexao, Sql, MostraErro, False, Campo)
        End Function

        ''' <summary>True, with Retorno1 to Retorno4 = the named fields of the first row, when the query returns a row.
        ''' Trimar trims the values read.</summary>
        Public Function CampoOptional(ByVal Conexao As String, ByVal Sql As String, ByVal MostraErro As Boolean, ByVal Trimar As Boolean, ByVal ParamArray Campos() As String) As Boolean
            Try
                Using Cnx As New SqlConnection(Conexao), Cmd As New SqlCommand(Sql, Cnx)
                    Cnx.Open()
                    Using Leitor As SqlDataReader = Cmd.ExecuteReader()
                        If Not Leitor.Read() Then Return False
                        Dim Valores(3) As String
                        For i As Integer = 0 To Math.Min(Campos.Length, 4) - 1
                            If Campos(i) <> "" Then
                                Valores(i) = If(IsDBNull(Leitor(Campos(i))), "", CStr(Leitor(Campos(i))))
                                If Trimar Then Valores(i) = Valores(i).Trim
                            End If
                        Next
                        Retorno1 = Valores(0)
                        Retorno2 = Valores(1)
                        Retorno3 = Valores(2)
                        Retorno4 = Valores(3)
                    End Using
                End Using
                Return True
            Catch ex As Exception
                If MostraErro Then MsgBox(ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>Runs the command; True on success.</summary>
        Public Function QueryExecuteBD(ByVal Conexao As String, ByVal Sql As String, ByVal MostraErro As Boolean) As Boolean
            Try
                Using Cnx As New SqlConnection(Conexao), Cmd As New SqlCommand(Sql, Cnx)
                    Cnx.Open()
                    Cmd.ExecuteNonQuery()
                End Using
                Return True
            Catch ex As Exception
                If MostraErro Then MsgBox(ex.Message)
                Return False
            End Try
        End Function

#End Region

#Region "Textos"

        Public Function crtTexto(ByVal Texto As String) As String
            Return "'" & Replace(If(Texto, ""), "'", "''") & "'"
        End Function

        Public Function crtData(ByVal Texto As String) As String
            If Not IsDate(Texto) Then Return "null"
            Return "'" & CDate(Texto).ToString("yyyy-MM-dd") & "'"
        End Function

        Public Function crtBooleano(ByVal Valor As Boolean) As String
            Return If(Valor, "1", "0")
        End Function

        ''' <summary>Texto cut or padded to Tamanho characters: Alinhamento 1 left, 2 centre, 3 right.</summary>
        Public Function crtTextoFixo(ByVal Texto As String, ByVal Tamanho As Integer, ByVal Alinhamento As Integer) As String
            Texto = Left(If(Texto, ""), Tamanho)
            Select Case Alinhamento
                Case 2
                    Return Texto.PadLeft((Tamanho + Texto.Length) \ 2).PadRight(Tamanho)
                Case 3
                    Return Texto.PadLeft(Tamanho)
                Case Else
                    Return Texto.PadRight(Tamanho)
            End Select
        End Function

        ''' <summary>The date as text, without the time.</summary>
        Public Function CDate2(ByVal Data As Object, ByVal MostraErro As Boolean) As String
            Try
                Return CDate(Data).ToShortDateString
            Catch ex As Exception
                If MostraErro Then MsgBox(ex.Message)
                Return ""
            End Try
        End Function

        ''' <summary>The number in Texto; 0 when it is blank or not a number.</summary>
        Public Function C_dblCampo(ByVal Texto As String) As Double
            If Not IsNumeric(Texto) Then Return 0
            Return CDbl(Texto)
        End Function

#End Region

    End Class

End Namespace
