' The rules that need no database: the message box, the card code, the SQL literals, the password
' encryption, the fixed-width texts, the licence assignment and the licence check.
<TestFixture>
Public Class RegrasTests

    <Test>
    Public Sub ScreenClosesItselfAtTheLicenceCheck()
        ' The licence check answers with an error text here, so a FRM_Fidelidade built directly
        ' disposes itself during construction; the other tests use TelaSemLicenca instead.
        Assert.That(UsarCPT.VerificaSeguranca(), Does.StartWith("Erro"))
        Dim Tela As New FRM_Fidelidade
        Assert.That(Tela.IsDisposed, [Is].True)
    End Sub

    <Test>
    Public Sub MessageBoxShowsTheButtonsOfEachStyleAndReturnsThePressedOne()
        Dim Tela = TelaSemLicenca()
        ' Each case holds the style, the button Respostas presses, the expected result and the
        ' button list shown; DefaultButton2 leaves the button order unchanged, and YesNoCancel
        ' lists Sim, Cancelar, Nao.
        Dim Casos = New Object() {
            New Object() {MsgBoxStyle.Critical, "OK", MsgBoxResult.Ok, "[OK]"},
            New Object() {MsgBoxStyle.Exclamation, "OK", MsgBoxResult.Ok, "[OK]"},
            New Object() {MsgBoxStyle.Information, "OK", MsgBoxResult.Ok, "[OK]"},
            New Object() {MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Nao", MsgBoxResult.No, "[Nao Sim]"},
            New Object() {MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Sim", MsgBoxResult.Yes, "[Nao Sim]"},
            New Object() {MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Cancelar", MsgBoxResult.Cancel, "[Sim Cancelar Nao]"},
            New Object() {MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Nao", MsgBoxResult.No, "[Sim Cancelar Nao]"}}
        For Each Caso As Object() In Casos
            Using Mao As New Respostas(Caso(1))
                Assert.That(Tela.ShowMessageBox("Pergunta", Caso(0), "Fidelidade"), [Is].EqualTo(Caso(2)), "estilo " & Caso(0))
                Assert.That(Mao.Vistas, [Is].EqualTo({"Pergunta " & Caso(3)}))
            End Using
        Next
    End Sub

    <Test>
    Public Sub ValidaCodigoMakesAnEightDigitPasswordThatExpiresInFifteenDays()
        Dim Tela = TelaSemLicenca()
        Assert.That(Tela.ValidaCodigo(), [Is].True)
        Assert.That(Tela.clPwdFidelidade, Does.Match("^[0-9]{8}$"))
        ' The expiry is fifteen days from Now; the one-minute tolerance absorbs the time the test
        ' itself takes.
        Assert.That(CDate(Tela.clExpFidelidade), [Is].EqualTo(Now.AddDays(15)).Within(1).Minutes)
    End Sub

    <Test>
    Public Sub SqlLiteralsOfNumbersAndDates()
        ' crtNumero turns the dotted-thousands, comma-decimal form into a plain SQL number, and
        ' turns blank text into 0.
        Assert.That(UsarFLD.crtNumero("1.234,5"), [Is].EqualTo("1234.5"))
        Assert.That(UsarFLD.crtNumero(" "), [Is].EqualTo("0"))
        ' crtHrData reads day/month/year and quotes the date year-first; a date alone still gets a
        ' time part, while 31/12/1899 and non-dates become an unquoted null.
        Assert.That(UsarFLD.crtHrData("05/03/2026 07:08:09"), [Is].EqualTo("'2026-03-05 07:08:09'"))
        Assert.That(UsarFLD.crtHrData("05/03/2026"), Does.StartWith("'2026-03-05 "))
        Assert.That(UsarFLD.crtHrData("31/12/1899"), [Is].EqualTo("null"))
        Assert.That(UsarFLD.crtHrData("não é data"), [Is].EqualTo("null"))
    End Sub

    <Test>
    Public Sub PasswordEncryptionRoundTrips()
        Dim Cifrado As String = UsarCPT.CriptografaMisterChef("12345678", True)
        Assert.That(Cifrado, [Is].Not.EqualTo("12345678"))
        ' The cipher text uses only the Base64 alphabet, and decrypting it with False restores the
        ' plain password.
        Assert.That(Cifrado, Does.Match("^[A-Za-z0-9+/=]+$"))
        Assert.That(UsarCPT.CriptografaMisterChef(Cifrado, False), [Is].EqualTo("12345678"))
    End Sub

    <Test>
    Public Sub FixedWidthTextIsCutOrAligned()
        ' The third argument aligns the text left (1), centre (2) or right (3); centring "ABC" in
        ' 7 puts 2 spaces on each side, and text longer than the width keeps only its first
        ' characters.
        Assert.That(UsarCLS.crtTextoFixo("ABC", 7, 1), [Is].EqualTo("ABC    "))
        Assert.That(UsarCLS.crtTextoFixo("ABC", 7, 2), [Is].EqualTo("  ABC  "))
        Assert.That(UsarCLS.crtTextoFixo("ABC", 7, 3), [Is].EqualTo("    ABC"))
        Assert.That(UsarCLS.crtTextoFixo("ABCDEFGHIJ", 4, 3), [Is].EqualTo("ABCD"))
    End Sub

    ''' <summary>A licence record, as AtribuiLicenca reads it: disk serial, expiry date and the count against its limit.</summary>
    Private Function Registro(ByVal Serial As String, ByVal Validade As String, ByVal Usadas As String, ByVal Limite As String) As String
        ' Builds a 2680-space record; each Remove followed by an Insert of the same length keeps
        ' that length and the offsets: the serial takes 100 characters at 1130, the expiry 10 at
        ' 1330, and the used count and the limit 10 each from 1350.
        Dim Texto As New Text.StringBuilder(Space(2680))
        Texto.Remove(1130, 100).Insert(1130, Serial.PadRight(100))
        Texto.Remove(1330, 10).Insert(1330, Validade.PadRight(10))
        Texto.Remove(1350, 20).Insert(1350, Usadas.PadRight(10) & Limite.PadRight(10))
        Return Texto.ToString()
    End Function

    <Test>
    Public Sub LicenceAssignmentRefusesAWrongDiskAPastDateAndACountAtItsLimit()
        ' The serial comes from this machine's disk, so each of the three records breaks exactly
        ' one condition.
        Dim Disco As String = New SegurancaMisterChef.ClasseCriptografia().RetornaSerialHD()
        Dim Futuro As String = Now.AddYears(1).ToShortDateString
        Assert.That(AtribuiLicenca(Registro(Disco & "-OUTRO", Futuro, "1", "10")), [Is].False)
        Assert.That(AtribuiLicenca(Registro(Disco, Now.AddDays(-1).ToShortDateString, "1", "10")), [Is].False)
        ' A used count equal to its limit is already refused, not only one above it.
        Assert.That(AtribuiLicenca(Registro(Disco, Futuro, "10", "10")), [Is].False)
    End Sub

End Class
