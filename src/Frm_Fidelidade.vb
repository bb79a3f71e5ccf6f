Option Strict Off
Option Explicit On
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms.Control
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Base
Imports System.ComponentModel
Imports System.IO
Imports System.Data.Odbc
Imports ClassesMisterChefNet.classes
Imports DevExpress.Utils
Imports System.Runtime.Remoting.Messaging
Imports System.Linq

''' <summary>
''' Runs the loyalty-card dialog: a card number is typed, looked up in the Fotos table, and the
''' customer's name, points and photo are shown so the customer can choose how many points to
''' redeem. Digits reach tjCodigo through KeyPress, and Enter runs FrmSelect to load the card, then
''' ConfirmaPt to check the amount and, when points are used, the password. ConfirmaPt then fills
''' the public cl* fields and closes the form. Timer1 animates the prompt text while Timer2 copies
''' the touch keypad value into txtUsado. The caller reads clOkFidelidade and the other cl* fields
''' afterwards, and ValidaCodigo, FrmCadastro and AlteraPt create a card record and adjust its
''' points.
''' </summary>
Public Class FRM_Fidelidade
    ''' <summary>
    ''' Card number built one digit at a time by the KeyPress handler. FrmSelect clears it after
    ''' each lookup, except on the activation path, where it keeps the number that FrmCadastro
    ''' inserts.
    ''' </summary>
    Dim tjCodigo As String = ""
    ''' <summary>
    ''' A single message dialog reused by every ShowMessageBox call, so its prompt, style and title
    ''' are overwritten on each message.
    ''' </summary>
    Dim FRM As New FRM_Msgbox
    Public TestouConexao As Boolean
    ''' <summary>
    ''' The cl* fields are the form's results for the caller. ConfirmaPt fills them (FrmSelect does
    ''' when a card is activated) just before Close, and FrmErase resets them.
    ''' </summary>
    Public clCodigoFidelidade As String = ""
    Public clFidelidadeNome As String = ""
    Public clFidelidadeRG As String = ""
    Public clFidelidadeCPF As String = ""
    Public clPontoFidelidade As String = ""
    Public clUsadoFidelidade As String = ""
    ''' <summary>
    ''' Set True only by a successful confirmation or a card activation. Escape and Fim run FrmErase
    ''' first, which leaves it False.
    ''' </summary>
    Public clOkFidelidade As Boolean
    ''' <summary>
    ''' Renewal date and generated password for a new card. ValidaCodigo sets both and FrmCadastro
    ''' writes them, so ValidaCodigo has to run first.
    ''' </summary>
    Public clExpFidelidade As String = ""
    Public clPwdFidelidade As String = ""
    ''' <summary>
    ''' Minimum number of points to redeem, set by the caller before the form loads. FrmErase copies
    ''' it into txtPontoMinimo and ConfirmaPt enforces it; zero or blank turns off both minimum
    ''' checks.
    ''' </summary>
    Public clFldeMinimo As String = ""
    ''' <summary>
    ''' Set True when an unknown card is accepted for activation, so the caller can tell a new card
    ''' from an existing one.
    ''' </summary>
    Public newClienteFidelidade As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Any failed setup check closes the form and stops. The security check must return a
        ' non-blank string that does not start with "Erro", the database connection must test
        ' good, and the license must apply.
        Dim valida As String
        valida = UsarCPT.VerificaSeguranca()
        If Trim(valida) = "" Then
            Close()
            Exit Sub
        End If
        If Mid(valida, 1, 4) = "Erro" Then
            Close()
            Exit Sub
        End If
        If UsarCLS.TesteConexao(UsarCLS.ConexaoMDB) = False Then
            Close()
            Exit Sub
        End If
        If AtribuiLicenca(valida) = False Then
            Close()
            Exit Sub
        End If
        ' Configuration is loaded only when TestaConexaoLocal succeeds; if it fails, the form
        ' stays open without that step.
        If TestaConexaoLocal() Then
            If UsarCLS.ConfiguracaoMrCHEF(False) = False Then
                Close()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exceptions from FrmLoad are swallowed, so a load failure does not stop the form from
    ''' showing.
    ''' </summary>
    Private Sub FRM_Fidelidade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FrmLoad()

        Catch ex As Exception

        End Try
    End Sub

    Private Function FrmLoad() As Boolean
        FrmLoad = False
        Try

            ' An INI value of "1" turns on the keypad's ExibeDigitais option. Any other value, or
            ' the "0" default for a missing key, turns it off.
            If UsarCLS.CampoRetornoINI("Leitor Digitais", "Ativado", "0", UsarCLS.arqConfig) = "1" Then
                Me.ControleTeclado1.ExibeDigitais(True)
            Else
                Me.ControleTeclado1.ExibeDigitais(False)
            End If
            ' If the keypad cannot be configured, the function returns False before any fields are
            ' cleared, but Finally still starts Timer2.
            If ControleTeclado1.Configura_Teclado("Valor On Line") = False Then
                Call ShowMessageBox("Erro ao carregar teclado touch !", MsgBoxStyle.Critical, "Fidelidade")
                Exit Function
            End If

            ' FrmErase runs before the greeting, so the result fields and both buttons start fresh
            ' on each load.
            FrmErase()
            PreparaDisplay("POR FAVOR,", 1, "CARTAO FIDELIDADE...", 1)
            FrmLoad = True
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Timer2.Enabled = True
        End Try
    End Function

    ''' <summary>
    ''' Clears every input, the password prompt, the photo and all cl* results, and rebuilds both
    ''' buttons. It runs on load, Escape and Fim, so a cancelled form reports clOkFidelidade =
    ''' False.
    ''' </summary>
    Private Sub FrmErase()

        Try

            Call AtivapbMenuOk()
            Call AtivapbMenuFIM()

            tjCodigo = Nullo
            Me.txtCodigo.Text = Nullo
            Me.txtNome.Text = Nullo
            Me.txtRG.Text = Nullo
            Me.txtCPF.Text = Nullo
            Me.txtPontos.Text = Nullo
            Me.txtPontoAcumulado.Text = Nullo
            Me.txtUsado.Text = Nullo

            Me.txtSenhaBD.Text = Nullo
            Me.txtSenha.Text = Nullo
            Me.txtSenha.Visible = False
            Me.lblSenha.Visible = False

            Me.pbox1.Image = Nothing

            clOkFidelidade = False
            clCodigoFidelidade = Nullo
            clFidelidadeNome = Nullo
            clFidelidadeRG = Nullo
            clFidelidadeCPF = Nullo
            ' Under Option Strict Off the numeric zero is stored in these String fields as "0", so
            ' the point results read as zero rather than blank.
            clPontoFidelidade = 0
            clUsadoFidelidade = 0
            clPwdFidelidade = Nullo
            clExpFidelidade = Nullo
            txtPontoMinimo.Text = clFldeMinimo
            newClienteFidelidade = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Disposes the button and builds a new one with fixed styling at the same place in Panel1.
    ''' PBFinaliza is named in a Handles clause, so assigning the new instance rebinds
    ''' PBFinaliza_Click to it.
    ''' </summary>
    Private Sub AtivapbMenuOk()
        Try
            PBFinaliza.Dispose()
            PBFinaliza = New Arcadia.PowerTouch.PowerButton
            With PBFinaliza
                .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
                .AppearanceStyle = Arcadia.PowerTouch.PowerButtonEnum.asdAppearanceStyle.asXP
                .BackColor = System.Drawing.SystemColors.Control
                .BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
                .CornerRoundingLevel = "2;2;2;2"
                .CornerStyle = "2;2;2;2"
                .DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
                .DisabledFont = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
                .DisabledForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                .DisabledGradient = True
                .DisabledGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(161, Byte), Integer))
                .DisabledGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(237, Byte), Integer))
                .DownBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
                .DownFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
                .DownGradient = True
                .DownGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(124, Byte), Integer))
                .DownGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(8, Byte), Integer))
                .DownGradientStyleVariant = Arcadia.PowerTouch.PowerButtonEnum.asdGradientStyleVariant.GradientReversed
                .FlatStyle = Arcadia.PowerTouch.PowerButtonEnum.asdFlatStyle.asdFlatStyleNormal
                .Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
                .ForeColor = System.Drawing.Color.LightCyan
                .Gradient = True
                .GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(161, Byte), Integer))
                .GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(237, Byte), Integer))
                .ImageAlign = System.Drawing.ContentAlignment.TopCenter
                .ImageMargins = "4;3;6;6"
                .Location = New System.Drawing.Point(104, 416)
                .MouseInBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
                .MouseInFont = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
                .MouseInForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                .MouseInGradient = True
                .MouseInGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(161, Byte), Integer))
                .MouseInGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(237, Byte), Integer))
                .Name = "PBFinaliza"
                .Size = New System.Drawing.Size(128, 56)
                .TabIndex = 467
                .Text = "Continua"
                .TextMargins = "0;0;0;0"
                .TextWrap = True
                .XPColorScheme = Arcadia.PowerTouch.PowerButtonEnum.asdXPColorScheme.ColorSchemeBlue
            End With
            Panel1.Controls.Add(PBFinaliza)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the Fim button the same way. Assigning the new instance to PbFim keeps PbFim_Click
    ''' attached through its Handles clause.
    ''' </summary>
    Private Sub AtivapbMenuFIM()
        Try
            PbFim.Dispose()
            PbFim = New Arcadia.PowerTouch.PowerButton
            With PbFim
                .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
                .AppearanceStyle = Arcadia.PowerTouch.PowerButtonEnum.asdAppearanceStyle.asXP
                .BackColor = System.Drawing.SystemColors.Control
                .BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
                .CornerRoundingLevel = "2;2;2;2"
                .CornerStyle = "2;2;2;2"
                .DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
                .DisabledFont = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
                .DisabledForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                .DisabledGradient = True
                .DisabledGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                .DisabledGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
                .DownBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
                .DownFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
                .DownGradient = True
                .DownGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(124, Byte), Integer))
                .DownGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(8, Byte), Integer))
                .DownGradientStyleVariant = Arcadia.PowerTouch.PowerButtonEnum.asdGradientStyleVariant.GradientReversed
                .FlatStyle = Arcadia.PowerTouch.PowerButtonEnum.asdFlatStyle.asdFlatStyleNormal
                .Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                .ForeColor = System.Drawing.Color.LightCyan
                .Gradient = True
                .GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                .GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
                .ImageAlign = System.Drawing.ContentAlignment.TopCenter
                .ImageMargins = "4;3;6;6"
                .Location = New System.Drawing.Point(248, 416)
                .MouseInBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
                .MouseInFont = New System.Drawing.Font("Arial", 14.0!, CType(System.Drawing.FontStyle.Bold, System.Drawing.FontStyle))
                .MouseInForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                .MouseInGradient = True
                .MouseInGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                .MouseInGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
                .Name = "PbFim"
                .Size = New System.Drawing.Size(64, 56)
                .TabIndex = 466
                .Text = "Fim"
                .TextMargins = "0;0;0;0"
                .TextWrap = True
                .XPColorScheme = Arcadia.PowerTouch.PowerButtonEnum.asdXPColorScheme.ColorSchemeBlue
            End With
            Panel1.Controls.Add(PbFim)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Objeto is late-bound under Option Strict Off, so any control with Text and Focus works. When
    ''' arzDEL is True the text is cleared before focusing, and errors are shown in a message box.
    ''' </summary>
    Sub CampoFoco(ByVal Objeto As Object, ByVal arzDEL As Boolean)

        Try
            If arzDEL = False Then
                Objeto.Focus()
            Else
                Objeto.Text = Nullo
                Objeto.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each tick advances the prompt animation. FrmSelect stops this timer during a lookup and
    ''' restarts it in its Finally block.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            FrmScroll()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each tick moves the top prompt one step through a four-state cycle of growing brackets, e.g.
    ''' "Digite sua senha" to "&lt; Digite sua senha &gt;" and so on back to the start. The password
    ''' cycle runs while txtSenha is visible. Otherwise the card prompt cycles only while no
    ''' customer is loaded, and a loaded customer blanks it; text outside a cycle is left unchanged.
    ''' </summary>
    Private Sub FrmScroll()

        Try

            If Me.txtSenha.Visible = True Then
                Select Case Me.pbMenuTop.Text
                    Case "Digite sua senha"
                        Me.pbMenuTop.Text = "< Digite sua senha >"
                    Case "< Digite sua senha >"
                        Me.pbMenuTop.Text = "<< Digite sua senha >>"
                    Case "<< Digite sua senha >>"
                        Me.pbMenuTop.Text = "<<< Digite sua senha >>>"
                    Case "<<< Digite sua senha >>>"
                        Me.pbMenuTop.Text = "Digite sua senha"
                End Select
            Else
                If Me.txtCodigo.Text <> "" Then
                    Me.pbMenuTop.Text = Nullo
                Else
                    Select Case Me.pbMenuTop.Text
                        Case Nullo
                            Me.pbMenuTop.Text = "Passe o cartao na leitora"
                        Case "Passe o cartao na leitora"
                            Me.pbMenuTop.Text = "< Passe o cartao na leitora >"
                        Case "< Passe o cartao na leitora >"
                            Me.pbMenuTop.Text = "<< Passe o cartao na leitora >>"
                        Case "<< Passe o cartao na leitora >>"
                            Me.pbMenuTop.Text = "<<< Passe o cartao na leitora >>>"
                        Case "<<< Passe o cartao na leitora >>>"
                            Me.pbMenuTop.Text = "Passe o cartao na leitora"
                    End Select
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the card number in tjCodigo. A zero or blank number gives an invalid-card message,
    ''' a missing row offers activation, and a disabled or expired card gives a message. Otherwise
    ''' the fields, photo and customer display are filled and focus moves to the points box. Returns
    ''' True only when a card was loaded.
    ''' </summary>
    Private Function FrmSelect() As Boolean
        Dim dts As DataSet
        Try
            FrmSelect = False
            Timer1.Enabled = False
            ' CDbl2 turns a blank number into 0, so Enter with nothing typed lands in the
            ' invalid-card branch. FrmEvento lets the blanked prompt repaint before the query
            ' runs.
            If CDbl2(tjCodigo) <> 0 Then
                Me.pbMenuTop.Text = Nullo
                Call FrmEvento()
            Else
                Call ShowMessageBox("Cartão fidelidade inválido !", MsgBoxStyle.Exclamation, "Fidelidade")
                tjCodigo = Nullo
                Exit Function
            End If

            ' The number is formatted by crtNumero before it goes into the query text. Only the
            ' first returned row is read below.
            dts = UsarFLD.RetornaDataSet(UsarFLD.ConexaoBD, "SELECT * FROM [Fotos] WHERE [Código Cliente] = " + UsarFLD.crtNumero(tjCodigo), UsarFLD.RemotoBD)
            If dts.Tables(0).Rows.Count = 0 Then
                ' Accepting records the number in the cl* results and closes without loading any
                ' data. Declining clears the number and keeps the form open.
                If ShowMessageBox("Cliente não encontrado, deseja ativar este cartão ?", vbYesNo + vbQuestion, "Fidelidade") = vbNo Then
                    tjCodigo = Nullo
                Else
                    clCodigoFidelidade = tjCodigo
                    clOkFidelidade = True
                    newClienteFidelidade = True

                    Me.Close()
                    Exit Function
                End If
                Exit Function
            Else
                newClienteFidelidade = False
            End If
            ' A zero Habilitado value marks a disabled card.
            If dts.Tables(0).Rows(0).Item("Habilitado") = 0 Then
                Call ShowMessageBox("Cartão desativado !", MsgBoxStyle.Exclamation, "Fidelidade")
                tjCodigo = Nullo
                Exit Function
            End If
            ' A card counts as expired when it is not Liberado and its renewal date is before
            ' today. Cdate2 drops the time from Now, so a renewal date of today at midnight still
            ' passes, since today 00:00 is not less than today 00:00.
            If dts.Tables(0).Rows(0).Item("Liberado") = 0 And CDate(dts.Tables(0).Rows(0).Item("Data Renovação")) < CDate(Cdate2(Now)) Then
                Call ShowMessageBox("Cartão vencido !", MsgBoxStyle.Exclamation, "Fidelidade")
                tjCodigo = Nullo
                Exit Function
            End If

            If IsDBNull(dts.Tables(0).Rows(0).Item("Código Cliente")) = False Then
                Me.txtCodigo.Text = dts.Tables(0).Rows(0).Item("Código Cliente")
            End If
            If IsDBNull(dts.Tables(0).Rows(0).Item("Nome Cliente")) = False Then
                Me.txtNome.Text = Trim(dts.Tables(0).Rows(0).Item("Nome Cliente"))
            End If
            If IsDBNull(dts.Tables(0).Rows(0).Item("RG")) = False Then
                Me.txtRG.Text = dts.Tables(0).Rows(0).Item("RG")
            End If
            If IsDBNull(dts.Tables(0).Rows(0).Item("CPF")) = False Then
                Me.txtCPF.Text = dts.Tables(0).Rows(0).Item("CPF")
            End If
            If IsDBNull(dts.Tables(0).Rows(0).Item("Senha")) = False Then
                ' The stored password goes through the same routine FrmCadastro uses, but with
                ' False instead of True. The result is kept in the hidden txtSenhaBD for
                ' ConfirmaPt to compare against.
                Me.txtSenhaBD.Text = UsarCPT.CriptografaMisterChef(dts.Tables(0).Rows(0).Item("Senha"), False)
            End If
            If IsDBNull(dts.Tables(0).Rows(0).Item("Pontos")) = False Then
                Me.txtPontos.Text = CDbl2(dts.Tables(0).Rows(0).Item("Pontos"))
            End If
            If IsDBNull(dts.Tables(0).Rows(0).Item("Pontos Acumulados")) = False Then
                Me.txtPontoAcumulado.Text = CDbl2(dts.Tables(0).Rows(0).Item("Pontos Acumulados"))
            End If
            ' The first display line shows the first name; Mid up to InStr keeps the trailing
            ' space, so "Ana Souza" gives "Ana ". Points show one decimal with a comma turned into
            ' a dot, so 12,5 in a comma-decimal culture becomes "12.5". A blank name falls back to
            ' "CLIENTE".
            If InStr(Me.txtNome.Text, Space(1)) <> 0 Then
                Try
                    PreparaDisplay(Mid(Me.txtNome.Text, 1, InStr(Me.txtNome.Text, Space(1))), 1, "PONTO(S): " + Replace(CDbl2(Me.txtPontos.Text).ToString("0.0"), ",", "."), 3)
                Catch ex As Exception

                End Try

            ElseIf Me.txtNome.Text <> "" Then
                Try
                    PreparaDisplay(Me.txtNome.Text, 1, "PONTO(S): " + Replace(CDbl2(Me.txtPontos.Text).ToString("0.0"), ",", "."), 3)
                Catch ex As Exception

                End Try
            Else
                Try
                    PreparaDisplay("CLIENTE", 1, "PONTO(S): " + Replace(CDbl2(Me.txtPontos.Text).ToString("0.0"), ",", "."), 3)
                Catch ex As Exception

                End Try

            End If
            ' A missing photo (DBNull) or bytes that are not an image throw inside this Try, and
            ' the picture box simply stays empty.
            Try
                Dim img() As Byte = dts.Tables(0).Rows(0).Item("Foto")
                Dim LOGO As MemoryStream = New MemoryStream(img)
                Dim bmravatar As New Bitmap(LOGO)
                Me.pbox1.Image = bmravatar


            Catch ex As Exception

            End Try
            ' After a successful load the number is cleared, focus moves to the points-used box,
            ' and the keypad group is enabled.
            tjCodigo = Nullo
            CampoFoco(Me.txtUsado, False)
            Me.gboxTeclado.Enabled = True
            dts.Dispose()
            ' A blank name marks a card that was never validated. The customer is shown the
            ' deadline and ConfirmaPt runs at once; with no points entered, that closes the form
            ' as a zero-point confirmation.
            If txtNome.Text = "" Then
                Call ShowMessageBox("   Cartão não validado, não será possível efetuar troca de pontos !" + vbCrLf + "   Prazo limite: " & dts.Tables(0).Rows(0).Item("Data Renovação"), MsgBoxStyle.Exclamation, "Fidelidade")
                Call ConfirmaPt()
            End If
            FrmSelect = True
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Finally restarts the prompt animation on every exit path, including the early Exit
            ' Function branches.
            Timer1.Enabled = True
        End Try
    End Function

    ''' <summary>
    ''' Inserts a new Fotos row for the card in tjCodigo: zero points and visits, enabled, not
    ''' Liberado, store 1, the encrypted clPwdFidelidade and the clExpFidelidade renewal date, so
    ''' ValidaCodigo must run first. Because Liberado starts False, FrmSelect treats the card as
    ''' expired once that date passes. Returns the command's result, or shows the error and returns
    ''' False.
    ''' </summary>
    Public Function FrmCadastro() As Boolean
        FrmCadastro = False
        Dim strSql As String
        Try
            strSql &= "INSERT INTO [Fotos] "
            strSql &= "    ("
            strSql &= "    [Código Cliente], "
            strSql &= "    [Loja], "
            strSql &= "    [Nome Cliente], "
            strSql &= "    [Data Atualização], "
            strSql &= "    [Pontos], "
            strSql &= "    [Pontos Acumulados], "
            strSql &= "    [Senha], "
            strSql &= "    [Visitas], "
            strSql &= "    [Habilitado], "
            strSql &= "    [Data Renovação], "
            strSql &= "    [Liberado] "
            strSql &= "    ) "
            strSql &= "VALUES "
            strSql &= "    ("
            strSql &= "     " + UsarFLD.crtNumero(tjCodigo)
            strSql &= "    ," + UsarFLD.crtNumero(1)
            strSql &= "    ," + UsarCLS.crtTexto(Nullo)
            strSql &= "    ," + UsarFLD.crtHrData(Now)
            strSql &= "    ," + UsarFLD.crtNumero(0)
            strSql &= "    ," + UsarFLD.crtNumero(0)
            strSql &= "    ,'" + UsarCPT.CriptografaMisterChef(clPwdFidelidade, True) + "'"
            strSql &= "    ," + UsarFLD.crtNumero(0)
            strSql &= "    ," & UsarCLS.crtBooleano(True)
            strSql &= "    ," + UsarCLS.crtData(clExpFidelidade)
            strSql &= "    ," & UsarCLS.crtBooleano(False)
            strSql &= "    )"

            If UsarFLD.ComandoExcuta(UsarFLD.ConexaoBD, strSql, UsarFLD.RemotoBD) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Creates the new card's eight-character numeric password and a renewal date 15 days from now,
    ''' for FrmCadastro to store.
    ''' </summary>
    Function ValidaCodigo() As Boolean
        ValidaCodigo = False
        Dim vtInt As Integer

        Try
            ' The first eight characters of a GUID string are lowercase hex digits, so only the
            ' letters a to f need replacing.
            clPwdFidelidade = Mid(System.Guid.NewGuid().ToString(), 1, 8)

            clExpFidelidade = CStr(DateAdd(DateInterval.Day, 15, Now))

            ' Each letter is replaced everywhere by the first digit of its character code: a (97),
            ' b (98) and c (99) become 9, while d (100), e (101) and f (102) become 1. So
            ' "3fa85c0b" becomes "31985909". Replace changes every occurrence, so a later position
            ' may already be a digit when the loop reaches it.
            For vtInt = 1 To clPwdFidelidade.Length
                If IsNumeric(Mid(clPwdFidelidade, vtInt, 1)) = False Then
                    clPwdFidelidade = Replace(clPwdFidelidade, Mid(clPwdFidelidade, vtInt, 1), Mid(Asc(Mid(clPwdFidelidade, vtInt, 1)), 1, 1), 1, -1)
                End If
            Next
            ValidaCodigo = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The Continua button goes down the same confirmation path as pressing Enter with a customer
    ''' loaded.
    ''' </summary>
    Private Sub PBFinaliza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBFinaliza.Click
        Try
            ConfirmaPt()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks the points to redeem and hands the result back through the cl* fields. With points to
    ''' use it takes two passes: the first call only shows the password box and returns, and the
    ''' next call checks the password and asks for final confirmation. A zero amount skips the
    ''' password. Returns True only when the form closes with a result.
    ''' </summary>
    Private Function ConfirmaPt() As Boolean
        ConfirmaPt = False

        Try

            If CDbl2(txtCodigo.Text) = 0 Then
                Call ShowMessageBox("Identifique o cliente primeiro !", MsgBoxStyle.Exclamation, "Fidelidade")
                CampoFoco(Me.txtCodigo, False)
                Exit Function
            End If

            ' Asks the customer to confirm when they could redeem but entered nothing. For
            ' example, with a minimum of "10", a balance of 25, a blank txtUsado and a named
            ' customer, the prompt appears; No returns focus to the points box.
            If CDbl2(clFldeMinimo) <> 0 And CDbl2(clFldeMinimo) <= CDbl2(Me.txtPontos.Text) AndAlso Me.txtUsado.Text = "" And Me.txtNome.Text <> "" Then
                If ShowMessageBox("Nesse pedido há a possibilidade de usar no mínimo " + clFldeMinimo + " ponto(s), deseja continuar assim mesmo, sem usar nada ?", vbYesNo + vbQuestion, "Fidelidade") = vbNo Then
                    CampoFoco(Me.txtUsado, False)
                    Exit Function
                End If
            End If

            ' Rejects an amount larger than the balance, e.g. 30 against a balance of 20, and
            ' sends focus back to the points box.
            If CDbl2(Me.txtPontos.Text) < CDbl2(Me.txtUsado.Text) Then

                Call ShowMessageBox("Os pontos que deseja usar não podem ser maiores que os pontos do cliente !", MsgBoxStyle.Exclamation, "Fidelidade")
                ControleTeclado1.Tag = 2
                CampoFoco(Me.txtUsado, False)
                Exit Function
            End If

            ' Refuses an amount below the minimum unless it is zero. With a minimum of 10, 5 is
            ' rejected, but 0 passes to the zero-point exit below.
            If CDbl2(Me.txtUsado.Text) < CDbl2(clFldeMinimo) AndAlso CDbl2(Me.txtUsado.Text) <> 0 Then

                Call ShowMessageBox("O mínimo de ponto(s) a ser usado nesse pedido é de " + clFldeMinimo + " ponto(s) !", MsgBoxStyle.Exclamation, "Fidelidade")
                ControleTeclado1.Tag = 2
                CampoFoco(Me.txtUsado, False)
                Exit Function
            End If
            ' With zero points, the loaded customer is copied into the results and the form closes
            ' without asking for a password.
            If CDbl2(Me.txtUsado.Text) = 0 Then
                clCodigoFidelidade = Me.txtCodigo.Text
                clFidelidadeNome = Me.txtNome.Text
                clFidelidadeRG = Me.txtRG.Text
                clFidelidadeCPF = Me.txtCPF.Text
                clPontoFidelidade = Me.txtPontos.Text
                clUsadoFidelidade = Me.txtUsado.Text
                clOkFidelidade = True
                Close()
                ConfirmaPt = True
                Exit Function
            End If
            ' First pass: disabling Timer2 stops it from overwriting txtUsado with the keypad
            ' value while the password is typed, and the keypad group is locked. The password box
            ' is cleared and focused, and both the screen prompt and the customer display ask for
            ' the password.
            If Me.txtSenha.Visible = False Then
                Me.gboxTeclado.Enabled = False
                Me.Timer2.Enabled = False
                ControleTeclado1.Tag = 2
                Me.lblSenha.Visible = True
                Me.txtSenha.Visible = True
                Me.pbMenuTop.Text = "Digite sua senha"
                PreparaDisplay("POR FAVOR,", 1, "DIGITE SUA SENHA...", 1)
                CampoFoco(Me.txtSenha, True)
                FrmEvento()
                Exit Function
            End If

            If Me.txtSenha.Text = "" Then
                Call ShowMessageBox("Senha em branco !", MsgBoxStyle.Exclamation, "Fidelidade")
                CampoFoco(Me.txtSenha, False)
                Exit Function
            End If
            ' Compares against the password FrmSelect loaded into txtSenhaBD. A mismatch keeps the
            ' form open with focus on the password box.
            If Me.txtSenhaBD.Text <> Me.txtSenha.Text Then
                Call ShowMessageBox("Senha não confere !", MsgBoxStyle.Exclamation, "Fidelidade")
                CampoFoco(Me.txtSenha, False)
                Exit Function
            End If
            If ShowMessageBox("Confirma o uso de " + Me.txtUsado.Text + " ponto(s) para o desconto ?", vbYesNo + vbQuestion, "Fidelidade") = vbNo Then
                CampoFoco(Me.txtUsado, False)
                Exit Function
            End If

            ' Once confirmed, the loaded customer and amount are copied into the results,
            ' clOkFidelidade is set and the form closes.
            clCodigoFidelidade = Me.txtCodigo.Text
            clFidelidadeNome = Me.txtNome.Text
            clFidelidadeRG = Me.txtRG.Text
            clFidelidadeCPF = Me.txtCPF.Text
            clPontoFidelidade = Me.txtPontos.Text
            clUsadoFidelidade = Me.txtUsado.Text
            clOkFidelidade = True
            Close()

            ConfirmaPt = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Any repaint while no customer is loaded puts focus back in the card-number box.
    ''' </summary>
    Private Sub FRM_Fidelidade_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Try
            If Me.txtCodigo.Text = Nullo Then CampoFoco(txtCodigo, False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Blank or Nothing text gives 0, and other text is converted with CDbl using the current
    ''' culture. Text that cannot be converted shows the error and the function returns its default
    ''' of 0.
    ''' </summary>
    Private Function CDbl2(ByVal Texto As String) As Double
        Try
            If Texto = Nothing Then
                CDbl2 = 0
                Exit Function
            End If
            If Texto.Trim = "" Then
                CDbl2 = 0
            Else
                CDbl2 = CDbl(Texto)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Clears the results before closing, so the caller sees clOkFidelidade = False.
    ''' </summary>
    Private Sub FrmClose()

        Try
            FrmErase()
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Escape cancels the same way as the Fim button: results cleared, then Close.
    ''' </summary>
    Private Sub FRM_Fidelidade_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                FrmErase()
                Me.Close()
                e.Handled = False
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Digit keys are appended to tjCodigo, and other keys except Enter are ignored. Enter confirms
    ''' the points when a customer is loaded (txtCodigo filled); otherwise it looks up the digits
    ''' collected so far.
    ''' </summary>
    Private Sub FRM_Fidelidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            If e.KeyChar = ControlChars.Cr Then
                If Me.txtCodigo.Text.Trim <> "" Then
                    Call ConfirmaPt()
                    e.Handled = False
                    Exit Sub
                Else
                    Call FrmSelect()
                    e.Handled = False
                    Exit Sub
                End If
            End If

            If IsNumeric(e.KeyChar) Then
                tjCodigo &= e.KeyChar
                e.Handled = False
                Exit Sub
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Processes pending window messages, so text changes repaint before the next slow step.
    ''' </summary>
    Private Sub FrmEvento()
        Try
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the date part of Texto as a short-date string in the current culture. CDate of that
    ''' string gives midnight, which lets FrmSelect compare by day; invalid text shows the error and
    ''' returns Nothing.
    ''' </summary>
    Private Function Cdate2(ByVal Texto As String) As String
        Try
            Cdate2 = CDate(Texto).ToShortDateString
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Each tick copies the keypad's ExibeValor into txtUsado. When the keypad Tag contains "Tudo",
    ''' the tag and the field are cleared instead. The timer is paused during the work and resumed
    ''' in Finally, and ConfirmaPt stops it for the password step.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            Me.Timer2.Enabled = False
            If InStr(ControleTeclado1.Tag, "Tudo") = 0 Then
                Me.txtUsado.Text = ControleTeclado1.ExibeValor
            Else
                ControleTeclado1.Tag = Nullo
                Me.txtUsado.Text = Nullo
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.Timer2.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Locks the keypad group as the form closes, so it takes no more input.
    ''' </summary>
    Private Sub FRM_Fidelidade_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            Me.gboxTeclado.Enabled = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The Fim button cancels through FrmClose.
    ''' </summary>
    Private Sub PbFim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PbFim.Click
        Try
            FrmClose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the shared FRM dialog modally with the given prompt, style and title, and returns its
    ''' Result, which callers compare with vbNo. If showing it throws, the error is displayed and
    ''' the default result 0 is returned.
    ''' </summary>
    Function ShowMessageBox(ByVal Prompt As String, ByVal Style As MsgBoxStyle, ByVal Title As String) As MsgBoxResult
        Try
            FRM.PaintLOAD = True
            FRM.lblMsgBox.Text = Prompt
            FRM.Style = Style
            FRM.Text = Title
            FRM.ShowDialog()
            ShowMessageBox = FRM.Result
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Sends two lines to the customer display named in Config_Perifericos_Display_Torre, and does
    ''' nothing when that setting is blank. For the five listed display types, crtTextoFixo fits
    ''' each line to 20 columns with the given alignment code; any other type gets the text
    ''' unchanged. Nothing is sent when both lines end up empty.
    ''' </summary>
    Private Sub PreparaDisplay(ByVal Texto1 As String, ByVal Align1 As Integer, ByVal Texto2 As String, ByVal Align2 As Integer)
        Try
            If UsarCLS.Config_Perifericos_Display_Torre = "" Then
                Exit Sub
            End If

            Select Case UCase(UsarCLS.Config_Perifericos_Display_Torre)
                Case "ELO"
                    Texto1 = UsarCLS.crtTextoFixo(Texto1, 20, Align1)
                    Texto2 = UsarCLS.crtTextoFixo(Texto2, 20, Align2)

                Case "GRADUAL"
                    Texto1 = UsarCLS.crtTextoFixo(Texto1, 20, Align1)
                    Texto2 = UsarCLS.crtTextoFixo(Texto2, 20, Align2)

                Case "WILBOR"
                    Texto1 = UsarCLS.crtTextoFixo(Texto1, 20, Align1)
                    Texto2 = UsarCLS.crtTextoFixo(Texto2, 20, Align2)

                Case "GERTEC"
                    Texto1 = UsarCLS.crtTextoFixo(Texto1, 20, Align1)
                    Texto2 = UsarCLS.crtTextoFixo(Texto2, 20, Align2)

                Case "GERTEC USB"
                    Texto1 = UsarCLS.crtTextoFixo(Texto1, 20, Align1)
                    Texto2 = UsarCLS.crtTextoFixo(Texto2, 20, Align2)

            End Select
            If Texto1 <> "" Or Texto2 <> "" Then
                EnviaDisplayCliente(IO1, Texto1, Texto2)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Records one visit on a card: Pontos changes by GanhoPt minus PerdeuPt, Pontos Acumulados
    ''' grows by GanhoPt only, Visitas grows by 1, and the last visit date and store are set. For
    ''' example, a balance of 20 with a gain of 5 and a redemption of 10 becomes 15, while an
    ''' accumulated total of 100 becomes 105.
    ''' </summary>
    Function AlteraPt(ByVal Codigo As String, ByVal GanhoPt As String, ByVal PerdeuPt As String, ByVal Dia As String, ByVal Loja As String) As Boolean
        AlteraPt = False
        Dim UsarWs As br.com.welvevik.www.Service1
        Try
            ' For a remote database the same UPDATE is sent through a web-service proxy, and its
            ' returned data set is not inspected, so this branch returns True unless the call
            ' throws. Locally, a False from QueryExecuteBD makes the function return False.
            If UsarFLD.RemotoBD Then
                UsarWs = New br.com.welvevik.www.Service1
                UsarWs.RetornaDataSet("", "UPDATE [Fotos] SET [Pontos] = [Pontos] + " + UsarFLD.crtNumero(GanhoPt) + " - " + UsarFLD.crtNumero(PerdeuPt) + ", [Pontos Acumulados] = [Pontos Acumulados] + " + UsarFLD.crtNumero(GanhoPt) + ", [Visitas] = [Visitas] + 1, [Última Visita] = " + UsarFLD.crtHrData(Dia) + ", [Loja Ultima Visita] = " + UsarFLD.crtNumero(Loja) + " WHERE [Código Cliente] = " + UsarFLD.crtNumero(Codigo), True)
            Else
                If UsarCLS.QueryExecuteBD(UsarFLD.ConexaoBD, "UPDATE [Fotos] SET [Pontos] = [Pontos] + " + UsarFLD.crtNumero(GanhoPt) + " - " + UsarFLD.crtNumero(PerdeuPt) + ", [Pontos Acumulados] = [Pontos Acumulados] + " + UsarFLD.crtNumero(GanhoPt) + ", [Visitas] = [Visitas] + 1, [Última Visita] = " + UsarFLD.crtHrData(Dia) + ", [Loja Ultima Visita] = " + UsarFLD.crtNumero(Loja) + " WHERE [Código Cliente] = " + UsarFLD.crtNumero(Codigo), False) = False Then
                    AlteraPt = False
                    Exit Function
                End If
            End If

            AlteraPt = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

End Class
