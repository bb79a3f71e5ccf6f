' Holds the shared helper objects and connection strings, and adds helpers that write two text
' lines to a customer display, check a fixed-width record and load loyalty database settings from
' it, parse numbers leniently, and test the local SQL Server connection. Module fields are set in
' the order they are written when the module is first used, so later callers see strings built
' from that first read of configuration. AtribuiLicenca fills the shared UsarFLD object.
' TestaConexaoLocal depends on ConexaoSemTimeOutLocal, which is built from UsarCLS.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing

Module Module1

#Region "Declarações do CL5000 e VC10 Bematech"
    ''' <summary>
    ''' EnviaDisplayCliente calls these native entry points directly. Its Bematech branch ignores
    ''' the Integer results of the BemaCD32 functions.
    ''' </summary>
    Public Declare Sub Open_Torre Lib "Torre.dll" (ByVal COM_Inicio As Byte, ByVal COM_Fim As Byte, ByRef COM_Torre As Byte)
    Public Declare Sub Close_Torre Lib "Torre.dll" ()
    Public Declare Sub Limpa_Torre Lib "Torre.dll" ()
    Public Declare Sub CursorOff_Torre Lib "Torre.dll" ()
    Public Declare Sub EnviaStr_Torre Lib "Torre.dll" (ByRef Texto As String)

    Public Declare Function Bematech_CD_AbrePortaSerial Lib "BemaCD32.dll" (ByRef Porta As String) As Integer
    Public Declare Function Bematech_CD_FechaPortaSerial Lib "BemaCD32.dll" () As Integer
    Public Declare Function Bematech_CD_LimpaDisplay Lib "BemaCD32.dll" () As Integer
    Public Declare Function Bematech_CD_EnviaTexto Lib "BemaCD32.dll" (ByRef Texto As String, ByVal Linha As Integer, ByVal Coluna As Integer) As Integer
    Public Declare Function Bematech_CD_ApagaCursor Lib "BemaCD32.dll" () As Integer

#End Region

    ' Variáveis Públicas

    Public UsarCPT As New ClassesMisterChefNet.ClasseSegurancaInterna, UsarCLS As New ClassesMisterChefNet.ClasseFuncoesGerais, UsarFLD As New LoyaltyPoints
    ''' <summary>
    ''' Nullo comes first in this statement because initializers run in order, and Senha uses it as
    ''' its fallback. UsarCLS must already exist from the line above.
    ''' </summary>
    Public Nullo As String = "", Servidor As String = UsarCLS.CampoRetornoINI("Rede", "Servidor", UsarCLS.ConsultaNomePC.Trim, UsarCLS.arqConfig), BancoDados As String = UsarCLS.CampoRetornoINI("Rede", "Banco", "MISTERCHEFNET", UsarCLS.arqConfig), Usuario As String = UsarCLS.CampoRetornoINI("Rede", "Usuario", "sa", UsarCLS.arqConfig), Senha As String = UsarCLS.CampoRetornoINI("Rede", "Senha", Nullo, UsarCLS.arqConfig)
    Public ServidorLocal As String = UsarCLS.CampoRetornoINI("Rede Local", "Servidor", UsarCLS.ConsultaNomePC.Trim, UsarCLS.arqConfig), BancoDadosLocal As String = UsarCLS.CampoRetornoINI("Rede Local", "Banco", "MISTERCHEFNET", UsarCLS.arqConfig), UsuarioLocal As String = UsarCLS.CampoRetornoINI("Rede Local", "Usuario", "sa", UsarCLS.arqConfig), SenhaLocal As String = UsarCLS.CampoRetornoINI("Rede Local", "Senha", Nullo, UsarCLS.arqConfig)
    ''' <summary>
    ''' ConexaoSemTimeOutLocal takes server, user and password from UsarCLS but the database from
    ''' the BancoDadosLocal field. With Pooling=false, every Open makes a new physical connection.
    ''' </summary>
    Public ConexaoFuncoesDados As String = UsarCLS.ConexaoDados, ConexaoSemTimeOutLocal As String = "data source=" & UsarCLS.ServidorDadosLocal & ";DataBase=" & BancoDadosLocal & ";UID=" & UsarCLS.UsuarioDadosLocal & "; pwd=" & UsarCLS.SenhaDadosLocal & ";Pooling = false;"
    Public ConexaoSemTimeOutLocalFOTOS As String = "data source=" & UsarCLS.ServidorDadosLocal & ";DataBase=MISTERCHEFNETFOTOS;UID=" & UsarCLS.UsuarioDadosLocal & "; pwd=" & UsarCLS.SenhaDadosLocal & ";Pooling = false;"
    ''' <summary>
    ''' Built from the Servidor, BancoDados, Usuario and Senha fields above. It keeps those values
    ''' even if the configuration file changes later.
    ''' </summary>
    Public ConexaoSemTimeOut As String = "data source=" & Servidor & ";DataBase=" & BancoDados & ";UID=" & Usuario & "; pwd=" & Senha & ";Pooling = false;"
    Public ConexaoFuncoesDadosLocal As String = UsarCLS.ConexaoDadosLocal

    ''' <summary>
    ''' IO is late-bound, so Open, WriteString and Close are resolved at run time. The function
    ''' returns True for an unknown display type even though nothing was sent. Any exception is
    ''' swallowed, the serial port closed, and returns False.
    ''' </summary>
    Public Function EnviaDisplayCliente(ByVal IO As Object, ByVal Linha1 As String, ByVal Linha2 As String) As Boolean
        ' se o cliente estiver usando CL5000 ou VC10 Bematech
        Dim varRetorno As String
        ' Only the GERTEC USB branch uses these bytes. Retorno is passed by reference and is not
        ' read afterwards.
        Dim Inicio As Byte, Fim As Byte, Retorno As Byte
        EnviaDisplayCliente = False

        Try
            ' The setting is upper-cased, so the case labels match it in any case. A value that
            ' matches no label skips the Select.
            Select Case UCase(UsarCLS.Config_Perifericos_Display_Torre)
                Case "GRADUAL"
                    ' GRADUAL and WILBOR send the same bytes. The first write adds 40 spaces after
                    ' the prefix, and the second sends the prefix again, followed by Linha1 and
                    ' Linha2 joined with no separator.
                    varRetorno = IO.Open(UsarCLS.Config_Perifericos_Display_Torre_Serial, "baud=9600 parity=n data=8 stop=1")
                    IO.WriteString(Chr(27) + Chr(80) + Chr(1) + Chr(1) & Space(40))
                    IO.WriteString(Chr(27) + Chr(80) + Chr(1) + Chr(1) & Linha1 & Linha2)
                    IO.Close()

                Case "WILBOR"
                    varRetorno = IO.Open(UsarCLS.Config_Perifericos_Display_Torre_Serial, "baud=9600 parity=n data=8 stop=1")
                    IO.WriteString(Chr(27) + Chr(80) + Chr(1) + Chr(1) & Space(40))
                    IO.WriteString(Chr(27) + Chr(80) + Chr(1) + Chr(1) & Linha1 & Linha2)
                    IO.Close()

                Case "GERTEC USB"
                    Inicio = 1
                    Fim = 10
                    Retorno = Nothing
                    ' Start 1 and end 10 go in by value. Retorno was reset to 0 on the line above.
                    Open_Torre(Inicio, Fim, Retorno)
                    CursorOff_Torre()
                    Limpa_Torre()
                    Dim envia As String = Linha1 & Linha2
                    EnviaStr_Torre(envia)
                    Close_Torre()
                Case "GERTEC"
                    varRetorno = IO.Open(UsarCLS.Config_Perifericos_Display_Torre_Serial, "baud=9600 parity=n data=8 stop=1")
                    ' Lets pending window messages run between opening the port and the first
                    ' write.
                    Windows.Forms.Application.DoEvents()
                    ' Unlike the other serial branches, each line is sent in its own write with
                    ' its own prefix.
                    IO.WriteString(Chr(12) + Chr(9) + Chr(1) + Chr(1) & Linha1)
                    IO.WriteString(Chr(9) + Chr(1) + Chr(2) & Linha2)
                    IO.Close()

                Case "ELO"
                    varRetorno = IO.Open(UsarCLS.Config_Perifericos_Display_Torre_Serial, "baud=9600 parity=n data=8 stop=1")
                    IO.WriteString(Chr(31) + Chr(17) & Linha1 & Linha2)
                    IO.Close()
                Case "BEMATECH VC-10"
                    Bematech_CD_AbrePortaSerial(UsarCLS.Config_Perifericos_Display_Torre_Serial)
                    Bematech_CD_ApagaCursor()
                    Bematech_CD_LimpaDisplay()
                    Dim Texto As String = Linha1 & Linha2
                    ' Both lines go out as one string starting at row 1, column 1.
                    Bematech_CD_EnviaTexto(Texto, 1, 1)
                    Bematech_CD_FechaPortaSerial()
            End Select
            EnviaDisplayCliente = True
        Catch EX As Exception
            ' The inner Try keeps an error from Close, for example on a port that never opened,
            ' from escaping the handler.
            Try : IO.Close() : Catch : End Try
        End Try

    End Function

    Public Function AtribuiLicenca(ByVal CampoRetorno As String) As Boolean
        AtribuiLicenca = False
        Dim varHD As String

        Try
            Dim Hd As New SegurancaMisterChef.ClasseCriptografia
            varHD = Hd.RetornaSerialHD

            ' Reads characters 1131 to 1230 of the record, trimmed, and compares them
            ' case-insensitively with RetornaSerialHD. A mismatch leaves the result False.
            If UCase(varHD) <> Trim(UCase(Mid(CampoRetorno, 1131, 100))) Then
                Exit Function
            End If
            ' Fails once today is later than the date in characters 1331 to 1340. A slice that
            ' cannot be read as a date throws, and the empty Catch then returns False.
            If CDate(UsarCLS.CDate2(Now(), False)) > CDate(Trim(Mid(CampoRetorno, 1331, 10))) Then
                Exit Function
            End If
            ' The number in characters 1351 to 1360 must be smaller than the one in 1361 to 1370.
            ' For example, 5 and 10 pass, but 10 and 10 fail.
            If UsarCLS.C_dblCampo(Mid(CampoRetorno, 1351, 10).Trim) >= UsarCLS.C_dblCampo(Mid(CampoRetorno, 1361, 10).Trim) Then
                Exit Function
            End If

            ' The four named columns are read into UsarCLS.Retorno1 to Retorno4, which the next
            ' lines copy. If the read fails, the function exits with False.
            If Not UsarCLS.CampoOptional(UsarCLS.ConexaoMDB, "SELECT [Servidor], [Banco], [Usuario], [Senha] FROM [Configurações Fidelidade]", False, True, _
                "Servidor", "Banco", "Usuario", "Senha", _
                "", "", "", "", "", "", "", "", "", "", _
                "", "", "", "", "", "", "", "", "", "", _
                "", "", "", "", "", "", "", "", "", "", _
                "", "", "", "", "", "", "", "", "", "", _
                "", "", "", "", "", "", "", "", "", "", _
                "", "", "", "", "", "") Then Exit Function

            UsarFLD.dtSource = UsarCLS.Retorno1
            UsarFLD.dtBase = UsarCLS.Retorno2
            UsarFLD.userID = UsarCLS.Retorno3
            UsarFLD.PasswordId = UsarCLS.Retorno4
            ' Each 50-character slice starting at 2481, 2531, 2581 and 2631 replaces the database
            ' value only when it is not blank. For example, blank characters 2481 to 2530 keep
            ' dtSource from Retorno1.
            If Mid(CampoRetorno, 2481, 50).Trim <> "" Then
                UsarFLD.dtSource = Mid(CampoRetorno, 2481, 50).Trim
            End If
            If Mid(CampoRetorno, 2531, 50).Trim <> "" Then
                UsarFLD.dtBase = Mid(CampoRetorno, 2531, 50).Trim
            End If
            If Mid(CampoRetorno, 2581, 50).Trim <> "" Then
                UsarFLD.userID = Mid(CampoRetorno, 2581, 50).Trim
            End If
            If Mid(CampoRetorno, 2631, 50).Trim <> "" Then
                UsarFLD.PasswordId = Mid(CampoRetorno, 2631, 50).Trim
            End If
            'montar a variável de conexão de dados
            UsarFLD.ConexaoBD = "data source=" & UsarFLD.dtSource & ";database=" & UsarFLD.dtBase & "; UID=" & UsarFLD.userID & "; pwd=" & UsarFLD.PasswordId & ";"

            ' webservice
            UsarFLD.RemotoBD = CBool(UsarCLS.ReadConfig("Fidelidade", "Webservice", "0", UsarCLS.arqConfig))

            AtribuiLicenca = True
        Catch ex As Exception
        End Try
    End Function

    Public Function ParseDoubleSafe(ByVal Texto As String) As Double
        Try
            ParseDoubleSafe = 0
            ' In VB, = compares Nothing to a String as an empty string. So both Nothing and ""
            ' leave here with 0.
            If Texto = Nothing Then
                Exit Function
            End If
            ' Catches input made only of spaces. For example, "   " trims to "" and returns 0.
            If Texto.Trim = "" Then
                ParseDoubleSafe = 0
            Else
                ' CDbl follows the current culture. For input such as "abc", the catch shows the
                ' message and the function still returns the 0 set above.
                ParseDoubleSafe = CDbl(Texto)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    Public Function TestaConexaoLocal() As Boolean
        TestaConexaoLocal = False

        ' FAZ O TESTE APENAS SE O SERVIDOR NA MÁQUINA
        If ServidorLocal = UsarCLS.ConsultaNomePC Then
            '  SE CONSEGUIR CONECTAR NO BANCO LOCAL, 
            '  VAI TER UM RETORNO , OU SENDO UM OBJETO
            '  OU SENDO UMA TABELA 
            Try

                Dim conTeste As New SqlConnection(ConexaoSemTimeOutLocal)
                conTeste.Open()
                conTeste.Close()

            Catch ex As Exception
                ' servidor local, com nome da máquina
                ' com isto pode ocorrer o erro de nao 
                ' encontrar o banco local,
                ' tendo assim que criar um,
                If UsarCLS.temBanco Then

                    ' Tries once more to connect when UsarCLS.temBanco is True. Only if this retry
                    ' fails does the code attach the MDF and LDF files.
                    Try
                        Dim conteste As New SqlConnection(ConexaoSemTimeOutLocal)
                        conteste.Open()
                        conteste.Close()

                    Catch ex1 As Exception
                        ' A successful attach leads to True at the end without opening a
                        ' connection again. A failed attach returns False.
                        If Not UsarCLS.AtacharSQL(UsarCLS.dtBaseMDB, "C:\Ms\MisterChefNet\Dados\MISTERCHEFNET.MDF", "C:\Ms\MisterChefNet\Dados\MISTERCHEFNET_log.LDF") Then
                            TestaConexaoLocal = False
                            Exit Function
                        End If
                    End Try

                Else
                    TestaConexaoLocal = False
                    Exit Function
                End If

            End Try

        Else
            ' servidor da rede
            Try
                ' For a network server there is one try with no recovery. Any failure returns
                ' False.
                Dim conTeste As New SqlConnection(ConexaoSemTimeOutLocal)
                conTeste.Open()
                conTeste.Close()

            Catch ex As Exception
                TestaConexaoLocal = False
                Exit Function
            End Try
        End If

        TestaConexaoLocal = True
    End Function

End Module
