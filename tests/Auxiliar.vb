Imports System.Reflection

<Assembly: Apartment(Threading.ApartmentState.STA)>
<Assembly: SetCulture("pt-BR")>

' Test helpers: the screen behind the licence check, its keys, and a hand that answers its message boxes.
Module Auxiliar

    ''' <summary>
    ''' FRM_Fidelidade without its constructor's checks (the licence check always refuses here): Form's
    ''' constructor, the class's field initialisers and InitializeComponent, as the constructor runs them.
    ''' </summary>
    Function TelaSemLicenca() As FRM_Fidelidade
        Dim Tela = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(FRM_Fidelidade)), FRM_Fidelidade)
        GetType(Form).GetConstructor(Type.EmptyTypes).Invoke(Tela, Nothing)
        For Each Campo In GetType(FRM_Fidelidade).GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If Campo.FieldType Is GetType(String) Then Campo.SetValue(Tela, "")
        Next
        GetType(FRM_Fidelidade).GetField("FRM", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Tela, New FRM_Msgbox)
        Chama(Tela, "InitializeComponent")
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

    Sub Esc(ByVal Tela As FRM_Fidelidade)
        Chama(Tela, "OnKeyDown", New KeyEventArgs(Keys.Escape))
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
