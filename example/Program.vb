' Opens the loyalty screen as a point-of-sale program does, and prints what it hands back.
Module Program

    <STAThread()>
    Sub Main()
        ' pt-BR makes the comma the decimal separator, the one the keypad's "," key types and CDbl
        ' in C_dblCampo reads, so "12,5" converts to 12.5.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Application.EnableVisualStyles()
        Dim Tela As New Fidelidade.FRM_Fidelidade
        Tela.clFldeMinimo = "10"
        ' This is checked before ShowDialog because showing a form that is already disposed throws
        ' ObjectDisposedException.
        If Tela.IsDisposed Then
            Console.WriteLine("The screen closed itself at the licence check (UsarCPT.VerificaSeguranca): no licence here.")
            Return
        End If
        Tela.ShowDialog()
        Console.WriteLine("clOkFidelidade = " & Tela.clOkFidelidade)
        Console.WriteLine("clCodigoFidelidade = " & Tela.clCodigoFidelidade)
        Console.WriteLine("clPontoFidelidade = " & Tela.clPontoFidelidade)
        Console.WriteLine("clUsadoFidelidade = " & Tela.clUsadoFidelidade)
        Console.WriteLine("newClienteFidelidade = " & Tela.newClienteFidelidade)
    End Sub

End Module
