Option Strict Off
Option Explicit On

Namespace TecladoTouch

    ''' <summary>
    ''' The touch keypad: keys 0 to 9, the decimal comma, backspace and clear-all. What is typed stands in
    ''' ExibeValor; clear-all empties it and puts "Tudo" in Tag, for the screen that reads both.
    ''' </summary>
    Public Class ControleTeclado
        Inherits UserControl

        ''' <summary>
        ''' This label starts hidden, and in this class only ExibeDigitais changes its visibility.
        ''' </summary>
        Private ReadOnly lblDigitais As New Label With {.Text = "Leitor de digitais", .TextAlign = ContentAlignment.MiddleCenter, .Location = New Point(8, 0), .Size = New Size(208, 24), .Visible = False}
        ''' <summary>
        ''' This label's Text is the only store of the typed value, because ExibeValor reads and
        ''' writes it directly.
        ''' </summary>
        Private ReadOnly lblValor As New Label With {.BorderStyle = BorderStyle.FixedSingle, .TextAlign = ContentAlignment.MiddleRight, .BackColor = Color.White, .Location = New Point(8, 28), .Size = New Size(208, 32), .Font = New Font("Arial", 16.0!, FontStyle.Bold)}

        Public Property EnterAtivado As Boolean
        Public Property ExibeLeitorDigitais As String
        Public Property ExibeValor2 As String
        Public Property ExibeValor3 As String

        Public Sub New()
            Size = New Size(224, 328)
            Controls.Add(lblDigitais)
            Controls.Add(lblValor)
            ' The order runs row by row, three keys to a row, so the array index decides where
            ' each key is placed.
            Dim Teclas As String() = {"7", "8", "9", "4", "5", "6", "1", "2", "3", "0", ",", "←", "Limpa"}
            For i As Integer = 0 To Teclas.Length - 1
                ' Key i goes to column i Mod 3 and row i \ 3, 70 px across and 52 px down. For
                ' example, "0" at index 9 lands at (8, 224), and "Limpa" at index 12 lands at (8,
                ' 276), 208 wide across all three columns, ending at 324 inside the 328-high
                ' control. TabStop False keeps the keys out of the tab order.
                Dim Tecla As New Button With {.Text = Teclas(i), .Name = "btTecla" & i, .TabStop = False, .Font = New Font("Arial", 16.0!, FontStyle.Bold), .Location = New Point(8 + (i Mod 3) * 70, 68 + (i \ 3) * 52), .Size = New Size(If(Teclas(i) = "Limpa", 208, 68), 48)}
                AddHandler Tecla.Click, AddressOf Tecla_Click
                Controls.Add(Tecla)
            Next
        End Sub

        Public Property ExibeValor As String
            Get
                Return lblValor.Text
            End Get
            Set(ByVal Valor As String)
                lblValor.Text = Valor
            End Set
        End Property

        Private Sub Tecla_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' sender is late-bound here, which Option Strict Off allows, and every handler
            ' attached in New is a Button.
            Select Case sender.Text
                Case "Limpa"
                    ExibeValor = ""
                    ' Tag is set only here and is never reset in this class, so a reader has to
                    ' clear it to notice the next clear-all.
                    Tag = "Tudo"
                Case "←"
                    ' Backspace on an empty value does nothing, so Substring is never given a
                    ' negative length.
                    If ExibeValor <> "" Then ExibeValor = ExibeValor.Substring(0, ExibeValor.Length - 1)
                Case ","
                    ' Only one comma is allowed, so pressing "," on "12,5" leaves "12,5".
                    If InStr(ExibeValor, ",") = 0 Then ExibeValor &= ","
                Case Else
                    ' Digits are appended as typed: "0" then "7" gives "07".
                    ExibeValor &= sender.Text
            End Select
        End Sub

        ''' <summary>Sets the keypad up for the named use; False for a name it doesn't know.</summary>
        Public Function Configura_Teclado(ByVal Modo As String) As Boolean
            ' Only this exact name is accepted. It clears the value, and Tag keeps whatever it
            ' held before.
            If Modo <> "Valor On Line" Then Return False
            ExibeValor = ""
            Return True
        End Function

        ''' <summary>Shows or hides the fingerprint reader's area.</summary>
        Public Sub ExibeDigitais(ByVal Exibe As Boolean)
            lblDigitais.Visible = Exibe
        End Sub

    End Class

End Namespace
