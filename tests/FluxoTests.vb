' The screen's flow as a cashier and a customer use it: the touch keypad, the confirmation with its
' password, leaving, and the banner.
<TestFixture>
Public Class FluxoTests

    ''' <summary>
    ''' The screen under test is built in SetUp and disposed in TearDown; a test that calls
    ''' CartaoNaTela again replaces it, and TearDown then disposes the replacement.
    ''' </summary>
    Private Tela As FRM_Fidelidade

    ''' <summary>The screen shown, with card 601 (25,5 points, password 11223344) identified; minimum 10 points.</summary>
    <SetUp>
    Public Sub CartaoNaTela()
        ConectaFidelidade()
        Cartao(601, "JOSE DA SILVA")
        Tela = TelaSemLicenca()
        ' Sets the minimum before Show, so the refusal and reminder messages below quote 10
        ' points.
        Tela.clFldeMinimo = "10"
        Tela.Show()
        Digita(Tela, "601{ENTER}")
    End Sub

    <TearDown>
    Public Sub Fecha()
        Tela.Dispose()
    End Sub

    <Test>
    Public Sub KeypadBuildsThePointsToUseAndClearAllEmptiesThem()
        ' Espera's result is asserted, so each keypad step must have reached that exact text; "←"
        ' drops only the last character.
        Tecla(Tela, "1", "2", ",", "5")
        Assert.That(Espera(Function() Tela.txtUsado.Text = "12,5"), [Is].True, Tela.txtUsado.Text)
        Tecla(Tela, "←")
        Assert.That(Espera(Function() Tela.txtUsado.Text = "12,"), [Is].True, Tela.txtUsado.Text)
        Tecla(Tela, "Limpa")
        ' The non-short-circuit And checks that Limpa empties both the text box and the keypad's
        ' Tag.
        Assert.That(Espera(Function() Tela.txtUsado.Text = "" And Tela.ControleTeclado1.Tag = ""), [Is].True)
    End Sub

    <Test>
    Public Sub MorePointsThanTheBalanceOrFewerThanTheMinimumAreRefused()
        ' Respostas answers the message boxes in order and records each one in Vistas as its text
        ' followed by its buttons.
        Using Mao As New Respostas("OK", "OK")
            Tecla(Tela, "3", "0")
            Espera(Function() Tela.txtUsado.Text = "30")
            ' 30 is more than the 25,5 balance and is refused on ENTER; 5 is below the minimum of
            ' 10 and is refused when finishing.
            Digita(Tela, "{ENTER}")
            Tecla(Tela, "Limpa", "5")
            Espera(Function() Tela.txtUsado.Text = "5")
            Tela.PBFinaliza.PerformClick()
            Assert.That(Mao.Vistas, [Is].EqualTo({"Os pontos que deseja usar não podem ser maiores que os pontos do cliente ! [OK]", "O mínimo de ponto(s) a ser usado nesse pedido é de 10 ponto(s) ! [OK]"}))
        End Using
        ' Neither refusal confirms the card or closes the screen.
        Assert.That({Tela.clOkFidelidade, Tela.IsDisposed}, [Is].EqualTo({False, False}))
    End Sub

    <Test>
    Public Sub UsingNoPointsRemindsOfTheMinimumThenReturnsTheCard()
        ' The first click is answered Nao, which keeps the screen open; the second is answered
        ' Sim, which returns the card with no points used. Distinct().Single() proves that both
        ' questions had the same text.
        Using Mao As New Respostas("Nao", "Sim")
            Tela.PBFinaliza.PerformClick()
            Assert.That(Tela.IsDisposed, [Is].False)
            Tela.PBFinaliza.PerformClick()
            Assert.That(Mao.Vistas.Distinct().Single(), Does.StartWith("Nesse pedido há a possibilidade de usar no mínimo 10 ponto(s)"))
        End Using
        ' An empty clUsadoFidelidade means that no points are spent, and the balance is returned
        ' as it was read.
        Assert.That({Tela.clOkFidelidade, Tela.clCodigoFidelidade, Tela.clPontoFidelidade, Tela.clUsadoFidelidade, Tela.IsDisposed}, [Is].EqualTo({True, "601", "25,5", "", True}))
    End Sub

    <Test>
    Public Sub UsingPointsAsksAndChecksThePassword()
        Tecla(Tela, "1", "5")
        Espera(Function() Tela.txtUsado.Text = "15")
        ' 15 lies within both the balance and the minimum, so ENTER switches to password entry and
        ' disables the keypad.
        Digita(Tela, "{ENTER}")
        Assert.That({Tela.txtSenha.Visible, Tela.gboxTeclado.Enabled}, [Is].EqualTo({True, False}))
        Tela.Refresh()
        Assert.That(Tela.ActiveControl, [Is].SameAs(Tela.txtSenha), "a repaint leaves the focus in the password")
        Assert.That(Espera(Function() Tela.pbMenuTop.Text = "< Digite sua senha >"), [Is].True)
        Using Mao As New Respostas("OK", "OK", "Sim")
            ' The three ENTERs send a blank password, then a wrong one, then the card's password;
            ' only the last one reaches the confirmation quoting 15 points.
            Digita(Tela, "{ENTER}")
            Tela.txtSenha.Text = "99999999"
            Digita(Tela, "{ENTER}")
            Tela.txtSenha.Text = "11223344"
            Digita(Tela, "{ENTER}")
            Assert.That(Mao.Vistas, [Is].EqualTo({"Senha em branco ! [OK]", "Senha não confere ! [OK]", "Confirma o uso de 15 ponto(s) para o desconto ? [Nao Sim]"}))
        End Using
        Assert.That({Tela.clOkFidelidade, Tela.clCodigoFidelidade, Tela.clPontoFidelidade, Tela.clUsadoFidelidade, Tela.IsDisposed}, [Is].EqualTo({True, "601", "25,5", "15", True}))
    End Sub

    <Test>
    Public Sub PlainMessageBoxStylesShowTheirButtons()
        Using Mao As New Respostas("Sim", "OK")
            ' ShowMessageBox returns the result of the button that Respostas presses.
            Assert.That(Tela.ShowMessageBox("Continuar ?", MsgBoxStyle.YesNo, "Fidelidade"), [Is].EqualTo(MsgBoxResult.Yes))
            Assert.That(Tela.ShowMessageBox("Pronto", MsgBoxStyle.OkOnly, "Fidelidade"), [Is].EqualTo(MsgBoxResult.Ok))
        End Using
    End Sub

    <Test>
    Public Sub FimAndEscClearTheScreenAndLeave()
        ' PbFim and Esc both clear the customer and close the screen without confirming;
        ' CartaoNaTela rebuilds an identified screen for the Esc half.
        Tela.PbFim.PerformClick()
        Assert.That({Tela.clOkFidelidade, Tela.txtNome.Text = "", Tela.IsDisposed}, [Is].EqualTo({False, True, True}))
        CartaoNaTela()
        Esc(Tela)
        Assert.That({Tela.clOkFidelidade, Tela.txtNome.Text = "", Tela.IsDisposed}, [Is].EqualTo({False, True, True}))
    End Sub

    <Test>
    Public Sub BannerAnimatesItsPromptUntilACardIsRead()
        ' With no card read, the banner shows the prompt; the screen from SetUp, which has a card
        ' identified, shows an empty banner.
        Dim Vazia = TelaSemLicenca()
        Vazia.Show()
        Assert.That(Espera(Function() Vazia.pbMenuTop.Text = "<< Passe o cartao na leitora >>"), [Is].True)
        Vazia.Dispose()
        Assert.That(Espera(Function() Tela.pbMenuTop.Text = ""), [Is].True)
    End Sub

End Class
