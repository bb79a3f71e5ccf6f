' The customer pole display: what the screen's greeting and an identified card send through IO1 to the
' port's file, for each serial display type that the local database's peripheral settings name.
<TestFixture>
Public Class DisplayTests

    ''' <summary>
    ''' Writes the display type and port into the peripheral settings, then has ConfiguracaoMrCHEF
    ''' reload them; if the reload reports failure, the assert stops the test before any sending
    ''' runs on the old settings.
    ''' </summary>
    Private Sub Configura(ByVal Tipo As String, ByVal Porta As String)
        NaConexao(UsarCLS.ConexaoMDB, "UPDATE [Configurações Periféricos] SET [Display Torre] = @Tipo, [Display Torre Serial] = @Porta", "@Tipo", Tipo, "@Porta", Porta)
        Assert.That(UsarCLS.ConfiguracaoMrCHEF(False), [Is].True)
    End Sub

    <TearDown>
    Public Sub SemDisplay()
        ' Blanks both settings after each test, so other fixtures start with no pole display
        ' configured.
        Configura("", "")
    End Sub

    <Test>
    Public Sub GreetingAndCardReachThePortInEachDisplaysBytes()
        ConectaFidelidade()
        Cartao(501, "JOSE DA SILVA")
        Dim Saudacao = {"POR FAVOR,          ", "CARTAO FIDELIDADE..."}, Cliente = {"JOSE                ", "      PONTO(S): 25.5"}
        ' Each display type maps a pair of 20-character lines to the exact text it should write to
        ' the port; the empty type writes nothing at all, which shows up as no file existing.
        Dim Esperado = New Dictionary(Of String, Func(Of String(), String)) From {
            {"GRADUAL", Function(l) Chr(27) & Chr(80) & Chr(1) & Chr(1) & Space(40) & Chr(27) & Chr(80) & Chr(1) & Chr(1) & l(0) & l(1)},
            {"WILBOR", Function(l) Chr(27) & Chr(80) & Chr(1) & Chr(1) & Space(40) & Chr(27) & Chr(80) & Chr(1) & Chr(1) & l(0) & l(1)},
            {"GERTEC", Function(l) Chr(12) & Chr(9) & Chr(1) & Chr(1) & l(0) & Chr(9) & Chr(1) & Chr(2) & l(1)},
            {"ELO", Function(l) Chr(31) & Chr(17) & l(0) & l(1)},
            {"", Function(l) Nothing}}
        For Each Tipo In Esperado.Keys
            ' Each type gets a new temp file, so bytes from one type never mix with the previous
            ' type's output.
            Dim Porta = IO.Path.Combine(IO.Path.GetTempPath(), "display-" & Guid.NewGuid().ToString("N"))
            Configura(Tipo, Porta)
            Dim Tela = TelaSemLicenca()
            Tela.Show()
            Digita(Tela, "501{ENTER}")
            Tela.Dispose()
            ' Code page 28591 (ISO-8859-1) reads each byte as the character with the same code, so
            ' control characters compare exactly.
            Dim Escrito = If(IO.File.Exists(Porta), IO.File.ReadAllText(Porta, Text.Encoding.GetEncoding(28591)), Nothing)
            Assert.That(Escrito, [Is].EqualTo(If(Tipo = "", Nothing, Esperado(Tipo)(Saudacao) & Esperado(Tipo)(Cliente))), "display " & Tipo)
            IO.File.Delete(Porta)
        Next
    End Sub

    <Test>
    Public Sub DisplaysThatNeedWindowsDllsAnswerFalse()
        ' For each of these types, EnviaDisplayCliente must return False even with a port set.
        For Each Tipo In {"GERTEC USB", "BEMATECH VC-10"}
            Configura(Tipo, "COM1")
            Assert.That(EnviaDisplayCliente(New AxIOLib.AxIO, "POR FAVOR,", "CARTAO FIDELIDADE..."), [Is].False, Tipo)
        Next
    End Sub

End Class
