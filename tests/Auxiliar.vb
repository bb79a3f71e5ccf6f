Imports System.Reflection

<Assembly: Apartment(Threading.ApartmentState.STA)>
<Assembly: SetCulture("pt-BR")>

' Test helpers: the screen behind the licence check, its keys, and a hand that answers its message boxes.
Module Auxiliar

    ''' <summary>
    ''' FRM_Fidelidade without its constructor's checks (the licence check always refuses here): Form's
    ''' constructor, the class's field initialisers, InitializeComponent and its Handles MyBase.* hookups, as the
    ''' constructor runs them.
    ''' </summary>
    Function TelaSemLicenca() As FRM_Fidelidade
        Dim Tela = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(FRM_Fidelidade)), FRM_Fidelidade)
        GetType(Form).GetConstructor(Type.EmptyTypes).Invoke(Tela, Nothing)
        For Each Campo In GetType(FRM_Fidelidade).GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If Campo.FieldType Is GetType(String) Then Campo.SetValue(Tela, "")
        Next
        GetType(FRM_Fidelidade).GetField("FRM", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Tela, New FRM_Msgbox)
        Chama(Tela, "InitializeComponent")
        For Each Metodo In GetType(FRM_Fidelidade).GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).Where(Function(m) m.Name.StartsWith("FRM_Fidelidade_"))
            Dim Evento = GetType(Form).GetEvent(Metodo.Name.Substring(15))
            Evento.AddEventHandler(Tela, [Delegate].CreateDelegate(Evento.EventHandlerType, Tela, Metodo))
        Next
        Return Tela
    End Function

    Function Chama(ByVal Objeto As Object, ByVal Metodo As String, ByVal ParamArray Argumentos() As Object) As Object
        Dim Info = Objeto.GetType().GetMethod(Metodo, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Return Info.Invoke(Objeto, Argumentos)
    End Function

    ''' <summary>Types the text on the screen as a keyboard or card reader does ("{ENTER}" for Enter).</summary>
    Sub Digita(ByVal Tela As FRM_Fidelidade, ByVal Texto As String)
        For Each Letra In Texto.Replace("{ENTER}", vbCr)
            Chama(Tela, "OnKeyPress", New KeyPressEventArgs(Letra))
        Next
    End Sub

    ''' <summary>Presses a key of the screen's touch keypad.</summary>
    Sub Tecla(ByVal Tela As FRM_Fidelidade, ByVal ParamArray Teclas() As String)
        For Each Texto In Teclas
            Tela.ControleTeclado1.Controls.OfType(Of Button).First(Function(b) b.Text = Texto).PerformClick()
        Next
    End Sub

    ''' <summary>Lets the screen's timers run until Condicao holds (five seconds at most); whether it holds.</summary>
    Function Espera(ByVal Condicao As Func(Of Boolean)) As Boolean
        Dim Limite = Now.AddSeconds(5)
        While Not Condicao() AndAlso Now < Limite
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return Condicao()
    End Function

    Sub Esc(ByVal Tela As FRM_Fidelidade)
        Chama(Tela, "OnKeyDown", New KeyEventArgs(Keys.Escape))
    End Sub

    ''' <summary>Points UsarFLD at the loyalty database named by [Configurações Fidelidade], as AtribuiLicenca does after its checks.</summary>
    Sub ConectaFidelidade(Optional ByVal Remoto As Boolean = False)
        Assert.That(UsarCLS.CampoOptional(UsarCLS.ConexaoMDB, "SELECT [Servidor], [Banco], [Usuario], [Senha] FROM [Configurações Fidelidade]", False, True, "Servidor", "Banco", "Usuario", "Senha"), [Is].True)
        UsarFLD.ConexaoBD = "data source=" & UsarCLS.Retorno1 & ";database=" & UsarCLS.Retorno2 & "; UID=" & UsarCLS.Retorno3 & "; pwd=" & UsarCLS.Retorno4 & ";"
        UsarFLD.RemotoBD = Remoto
    End Sub

    ''' <summary>Runs SQL with its parameters (name, value, ...) on the loyalty database, or on Conexao; the first table of what it returns.</summary>
    Function NoBanco(ByVal Texto As String, ByVal ParamArray Parametros() As Object) As DataTable
        Return NaConexao(UsarFLD.ConexaoBD, Texto, Parametros)
    End Function

    Function NaConexao(ByVal Conexao As String, ByVal Texto As String, ByVal ParamArray Parametros() As Object) As DataTable
        Using Comando As New SqlClient.SqlCommand(Texto, New SqlClient.SqlConnection(Conexao))
            For i As Integer = 0 To Parametros.Length - 1 Step 2
                Comando.Parameters.AddWithValue(Parametros(i), Parametros(i + 1))
            Next
            Dim Tabela As New DataTable
            Using Adaptador As New SqlClient.SqlDataAdapter(Comando)
                Adaptador.Fill(Tabela)
            End Using
            Return Tabela
        End Using
    End Function

    ''' <summary>A card row in [Fotos]: enabled, valid for a month, password 11223344 encrypted as the screen stores it.</summary>
    Sub Cartao(ByVal Codigo As Integer, ByVal Nome As String, Optional ByVal Pontos As Double = 25.5, Optional ByVal Habilitado As Boolean = True, Optional ByVal Renovacao As Date = Nothing, Optional ByVal Foto As Byte() = Nothing)
        NoBanco("DELETE FROM [Fotos] WHERE [Código Cliente] = @Codigo", "@Codigo", Codigo)
        NoBanco("INSERT INTO [Fotos] ([Código Cliente], [Loja], [Nome Cliente], [RG], [CPF], [Senha], [Pontos], [Pontos Acumulados], [Visitas], [Habilitado], [Liberado], [Data Renovação], [Foto]) " &
            "VALUES (@Codigo, 1, @Nome, '12.345.678-9', '123.456.789-09', @Senha, @Pontos, 40, 0, @Habilitado, 0, @Renovacao, @Foto)",
            "@Codigo", Codigo, "@Nome", If(Nome, CObj(DBNull.Value)), "@Senha", UsarCPT.CriptografaMisterChef("11223344", True), "@Pontos", Pontos, "@Habilitado", Habilitado,
            "@Renovacao", If(Renovacao = Nothing, Today.AddMonths(1), Renovacao), "@Foto", If(Foto, CObj(DBNull.Value)))
    End Sub

End Module

''' <summary>
''' Answers each FRM_Msgbox that opens, once it has painted, with the next button text in the queue
''' (closing it unanswered when the queue is empty), and records the prompt and the buttons it showed.
''' </summary>
Class Respostas
    Implements IDisposable

    Public ReadOnly Vistas As New List(Of String)
    Private ReadOnly Botoes As New Queue(Of String)
    Private WithEvents Relogio As New Timer With {.Interval = 50, .Enabled = True}

    Sub New(ByVal ParamArray Respostas() As String)
        For Each Botao In Respostas
            Botoes.Enqueue(Botao)
        Next
    End Sub

    Private Sub Relogio_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Relogio.Tick
        For Each Caixa In Application.OpenForms.OfType(Of FRM_Msgbox).ToList()
            If Not Caixa.Visible Or Caixa.PaintLOAD Then Continue For
            Dim Visiveis = Caixa.Controls.OfType(Of Button).Where(Function(b) b.Visible).ToList()
            Vistas.Add(Caixa.lblMsgBox.Text & " [" & String.Join(" ", Visiveis.Select(Function(b) b.Text.Replace("&", ""))) & "]")
            Dim Resposta = If(Botoes.Count > 0, Botoes.Dequeue(), "")
            Dim Botao = Visiveis.FirstOrDefault(Function(b) b.Text.Replace("&", "") = Resposta)
            If Botao Is Nothing Then Caixa.Close() Else Botao.PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Relogio.Dispose()
    End Sub

End Class
