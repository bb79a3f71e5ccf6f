' The remote mode ([Fidelidade] Webservice=1): queries and commands through br.com.welvevik.www.Service1 and
' the web service stand-in, which scripts/test.sh names as the proxy (http_proxy).
<TestFixture>
Public Class RemotoTests

    <SetUp>
    Public Sub Conecta()
        ' Switches the connection to remote mode; the TearDown clears RemotoBD again, so the other
        ' fixtures run against the local database.
        ConectaFidelidade(Remoto:=True)
    End Sub

    <TearDown>
    Public Sub Local()
        UsarFLD.RemotoBD = False
    End Sub

    <Test>
    Public Sub ActivatingACardRemotely()
        ' Removes any existing record first, so FrmCadastro has to create the card from scratch.
        NoBanco("DELETE FROM [Fotos] WHERE [Código Cliente] = 301")
        Dim Tela = TelaSemLicenca()
        Digita(Tela, "301")
        ' The non-short-circuit And runs FrmCadastro even when ValidaCodigo fails; the stored
        ' password is encrypted, and decrypting it must give clPwdFidelidade back.
        Assert.That(Tela.ValidaCodigo() And Tela.FrmCadastro(), [Is].True)
        Dim Linha = NoBanco("SELECT [Senha] FROM [Fotos] WHERE [Código Cliente] = 301").Rows(0)
        Assert.That(UsarCPT.CriptografaMisterChef(Linha("Senha"), False), [Is].EqualTo(Tela.clPwdFidelidade))
    End Sub

    <Test>
    Public Sub CreditAndDebitOfPointsRemotely()
        Cartao(302, "PAULO", Pontos:=10)
        Assert.That(TelaSemLicenca().AlteraPt("302", "5", "2", "15/12/2026 10:20:30", "3"), [Is].True)
        ' The expected 13 points is the 10 from Cartao plus 5 minus 2, and Visitas becomes 1.
        Assert.That(NoBanco("SELECT [Pontos], [Visitas] FROM [Fotos] WHERE [Código Cliente] = 302").Rows(0).ItemArray, [Is].EqualTo({13, 1}))
    End Sub

    <Test>
    Public Sub PointsQueryCommandAndDataSetRemotely()
        ' ComandoExcuta sends both statements in one command; ConsultaPt then fills
        ' clPontoFidelidade with a comma decimal, and it returns False for a code that has no row.
        Assert.That(UsarFLD.ComandoExcuta("", "DELETE FROM [Clientes] WHERE [Código] = 303; INSERT INTO [Clientes] ([Código], [Pontos]) VALUES (303, 7.5)", True), [Is].True)
        Assert.That(UsarFLD.ConsultaPt("", "303", True), [Is].True)
        Assert.That(UsarFLD.clPontoFidelidade, [Is].EqualTo("7,5"))
        Assert.That(UsarFLD.ConsultaPt("", "999999", True), [Is].False)
        Assert.That(UsarFLD.RetornaDataSet("", "SELECT [Código], [Pontos] FROM [Clientes] WHERE [Código] = 303", True).Tables(0).Rows(0).ItemArray, [Is].EqualTo({303, 7.5}))
    End Sub

    <Test>
    Public Sub ServiceAnswersTesteAndSavesAnImage()
        Cartao(304, "ANA")
        Dim Servico As New br.com.welvevik.www.Service1
        Assert.That(Servico.Teste(), [Is].Not.Empty)
        ' The asynchronous Begin/End pair saves the bytes for card 304; the synchronous call with
        ' sequence 2 has to answer False.
        Dim Pedido = Servico.BeginSalvaImagem(New Byte() {137, 80, 78, 71}, 304, 1, Nothing, Nothing)
        Assert.That(Servico.EndSalvaImagem(Pedido), [Is].True)
        Assert.That(NoBanco("SELECT [Foto] FROM [Fotos] WHERE [Código Cliente] = 304").Rows(0)("Foto"), [Is].EqualTo(New Byte() {137, 80, 78, 71}))
        Assert.That(Servico.SalvaImagem(New Byte() {42}, 304, 2), [Is].False)
    End Sub

End Class
