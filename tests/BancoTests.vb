' What reads and writes the databases, through the SQL Server stand-in that scripts/standins.sh starts.
<TestFixture>
Public Class BancoTests

    ''' <summary>
    ''' Runs before each test, so every test works on the loyalty database named in the local
    ''' [Configurações Fidelidade], with RemotoBD false.
    ''' </summary>
    <SetUp>
    Public Sub Conecta()
        ConectaFidelidade()
    End Sub

    ''' <summary>
    ''' A 4 by 4 PNG, which the identifying test expects to see back in the picture box at that same
    ''' size.
    ''' </summary>
    Private Function Foto() As Byte()
        Using Imagem As New Bitmap(4, 4), Saida As New IO.MemoryStream
            Imagem.Save(Saida, Imaging.ImageFormat.Png)
            Return Saida.ToArray()
        End Using
    End Function

    <Test>
    Public Sub IdentifyingACardFillsTheScreen()
        ' Cartao deletes card 101 before inserting it, so the test starts from the same row
        ' whatever an earlier run left.
        Cartao(101, "JOSE DA SILVA", Foto:=Foto())
        Dim Tela = TelaSemLicenca()
        Tela.Show()
        Digita(Tela, "101{ENTER}")
        ' The points show as "25,5" because the assembly runs under pt-BR, and the password field
        ' holds the clear 11223344 that Cartao stored encrypted.
        Assert.That({Tela.txtCodigo.Text, Tela.txtNome.Text, Tela.txtRG.Text, Tela.txtCPF.Text, Tela.txtPontos.Text, Tela.txtPontoAcumulado.Text, Tela.txtSenhaBD.Text},
                    [Is].EqualTo({"101", "JOSE DA SILVA", "12.345.678-9", "123.456.789-09", "25,5", "40", "11223344"}))
        Assert.That(Tela.pbox1.Image.Size, [Is].EqualTo(New Size(4, 4)))
        Assert.That(Tela.gboxTeclado.Enabled, [Is].True)
        Tela.Dispose()
    End Sub

    <Test>
    Public Sub IdentifyingRefusesADisabledAnExpiredAndAnEmptyCode()
        Cartao(102, "DESATIVADO", Habilitado:=False)
        Cartao(103, "VENCIDO", Renovacao:=Today.AddDays(-1))
        Dim Tela = TelaSemLicenca()
        Tela.Show()
        ' One OK for each of the three message boxes; the final {ENTER} arrives with an empty
        ' code.
        Using Mao As New Respostas("OK", "OK", "OK")
            Digita(Tela, "102{ENTER}103{ENTER}{ENTER}")
            Assert.That(Mao.Vistas, [Is].EqualTo({"Cartão desativado ! [OK]", "Cartão vencido ! [OK]", "Cartão fidelidade inválido ! [OK]"}))
        End Using
        Assert.That(Tela.txtNome.Text, [Is].Empty)
        Tela.Dispose()
    End Sub

    <Test>
    Public Sub AnUnknownCardIsOfferedForActivation()
        NoBanco("DELETE FROM [Fotos] WHERE [Código Cliente] = 104")
        Dim Tela = TelaSemLicenca()
        Tela.Show()
        Using Mao As New Respostas("Sim")
            Digita(Tela, "104{ENTER}")
            Assert.That(Mao.Vistas, [Is].EqualTo({"Cliente não encontrado, deseja ativar este cartão ? [Nao Sim]"}))
        End Using
        ' After Sim the screen has closed itself, and it keeps the activated code and both flags
        ' for the caller to read.
        Assert.That({Tela.clOkFidelidade, Tela.newClienteFidelidade, Tela.clCodigoFidelidade, Tela.IsDisposed}, [Is].EqualTo({True, True, "104", True}))
    End Sub

    <Test>
    Public Sub ACardWithoutANameIsWarnedOfAndCarriesNoPoints()
        ' A Nothing name is stored as DBNull in [Nome Cliente].
        Cartao(105, Nothing)
        Dim Tela = TelaSemLicenca()
        Tela.Show()
        Using Mao As New Respostas("OK")
            Digita(Tela, "105{ENTER}")
            Assert.That(Mao.Vistas.Single(), Does.StartWith("   Cartão não validado"))
        End Using
        Assert.That({Tela.clOkFidelidade, Tela.clCodigoFidelidade, Tela.clUsadoFidelidade}, [Is].EqualTo({True, "105", ""}))
    End Sub

    <Test>
    Public Sub ActivatingANewCardStoresItsEncryptedPassword()
        NoBanco("DELETE FROM [Fotos] WHERE [Código Cliente] = 106")
        Dim Tela = TelaSemLicenca()
        ' No {ENTER}, so the code only fills the field. The screen is never shown, and And, unlike
        ' AndAlso, calls FrmCadastro even when ValidaCodigo returns False.
        Digita(Tela, "106")
        Assert.That(Tela.ValidaCodigo() And Tela.FrmCadastro(), [Is].True)
        Dim Linha = NoBanco("SELECT * FROM [Fotos] WHERE [Código Cliente] = 106").Rows(0)
        Assert.That(Linha("Senha"), [Is].Not.EqualTo(Tela.clPwdFidelidade))
        ' The stored password differs from clPwdFidelidade yet decrypts to it, so it was written
        ' encrypted.
        Assert.That(UsarCPT.CriptografaMisterChef(Linha("Senha"), False), [Is].EqualTo(Tela.clPwdFidelidade))
        Assert.That({Linha("Habilitado"), Linha("Liberado"), Linha("Data Renovação")}, [Is].EqualTo({True, False, CDate(Tela.clExpFidelidade).Date}))
    End Sub

    <Test>
    Public Sub CreditAndDebitOfPoints()
        Cartao(107, "MARIA", Pontos:=10)
        Assert.That(TelaSemLicenca().AlteraPt("107", "5", "2", "15/12/2026 10:20:30", "3"), [Is].True)
        Dim Linha = NoBanco("SELECT * FROM [Fotos] WHERE [Código Cliente] = 107").Rows(0)
        ' From Cartao's 10 points and 40 accumulated: 10 + 5 − 2 = 13 and 40 + 5 = 45. Under pt-BR
        ' the date string is read day first.
        Assert.That({Linha("Pontos"), Linha("Pontos Acumulados"), Linha("Visitas"), Linha("Última Visita"), Linha("Loja Ultima Visita")},
                    [Is].EqualTo({13, 45, 1, New Date(2026, 12, 15, 10, 20, 30), 3}))
    End Sub

    <Test>
    Public Sub PointsQueryCommandAndDataSetOnTheLoyaltyDatabase()
        ' The DELETE before the INSERT in the same batch keeps the test repeatable.
        Assert.That(UsarFLD.ComandoExcuta(UsarFLD.ConexaoBD, "DELETE FROM [Clientes] WHERE [Código] = 201; INSERT INTO [Clientes] ([Código], [Pontos]) VALUES (201, 12.5)", False), [Is].True)
        Assert.That(UsarFLD.ConsultaPt(UsarFLD.ConexaoBD, "201", False), [Is].True)
        Assert.That(UsarFLD.clPontoFidelidade, [Is].EqualTo("12,5"))
        Assert.That(UsarFLD.ConsultaPt(UsarFLD.ConexaoBD, "999999", False), [Is].False)
        Dim Dados = UsarFLD.RetornaDataSet(UsarFLD.ConexaoBD, "SELECT [Código], [Pontos] FROM [Clientes] WHERE [Código] = 201", False)
        Assert.That(Dados.Tables(0).Rows(0).ItemArray, [Is].EqualTo({201, 12.5}))
    End Sub

    <Test>
    Public Sub LocalDatabaseConnectionConfigurationAndAttach()
        Assert.That(UsarCLS.TesteConexao(UsarCLS.ConexaoMDB), [Is].True)
        ' Prefixing the database name points at one that does not exist, which must give False
        ' rather than throw.
        Assert.That(UsarCLS.TesteConexao(UsarCLS.ConexaoMDB.Replace("DataBase=", "DataBase=NAOEXISTE")), [Is].False)
        Assert.That(TestaConexaoLocal(), [Is].True)
        Assert.That(UsarCLS.ConfiguracaoMrCHEF(False), [Is].True)
        Assert.That(UsarCLS.Config_Perifericos_Display_Torre, [Is].Empty)
        ' The three shared settings are saved so that Finally restores them for the tests that
        ' follow, even when an assertion fails.
        Dim Antes = {ServidorLocal, BancoDadosLocal, ConexaoSemTimeOutLocal}
        Try
            ' the local server is this machine, and its database is missing: TestaConexaoLocal attaches it
            ServidorLocal = UsarCLS.ConsultaNomePC
            ' A new GUID in the name ensures that no earlier run left such a database behind.
            BancoDadosLocal = "LOCAL" & Guid.NewGuid().ToString("N")
            ConexaoSemTimeOutLocal = "data source=" & UsarCLS.ServidorDadosLocal & ";DataBase=" & BancoDadosLocal & ";UID=" & UsarCLS.UsuarioDadosLocal & "; pwd=" & UsarCLS.SenhaDadosLocal & ";Pooling = false;"
            Assert.That(UsarCLS.TesteConexao(ConexaoSemTimeOutLocal), [Is].False)
            Assert.That(TestaConexaoLocal(), [Is].True)
            ' Reading the settings table through the new connection shows that the attached
            ' database carries the loyalty configuration.
            Assert.That(UsarCLS.CampoOptional(ConexaoSemTimeOutLocal, "SELECT [Banco] FROM [Configurações Fidelidade]", False, True, "Banco"), [Is].True)
            Assert.That(UsarCLS.Retorno1, [Is].EqualTo("FIDELIDADE"))
        Finally
            ServidorLocal = Antes(0) : BancoDadosLocal = Antes(1) : ConexaoSemTimeOutLocal = Antes(2)
        End Try
    End Sub

End Class
