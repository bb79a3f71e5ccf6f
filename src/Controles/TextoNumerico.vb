Option Strict Off
Option Explicit On

Namespace Controles

    ''' <summary>
    ''' The screen's text box. Foco = SempreTodos selects the whole text when it gets the focus; the other
    ''' settings are kept as the designer sets them.
    ''' </summary>
    Public Class TextoNumerico
        Inherits TextBox

        Public Enum SimNao
            Sim
            Não
        End Enum

        Public Enum TipoCorDeFundo
            Branca
        End Enum

        Public Enum TipoGotFocus
            Nenhum
            SempreTodos
        End Enum

        Public Enum TipoFormatacao
            Texto
            Numero4Decimais
            CPF
        End Enum

        Public Enum TipoFonteEscolhida
            ASCII
        End Enum

        Public Property AutoCompletar As SimNao
        Public Property CorDeFundo As TipoCorDeFundo
        Public Property EnterTab As SimNao
        Public Property Foco As TipoGotFocus
        Public Property Formatacao As TipoFormatacao
        Public Property FormatacaoTexto As TipoFonteEscolhida

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            If Foco = TipoGotFocus.SempreTodos Then SelectAll()
        End Sub

    End Class

End Namespace
