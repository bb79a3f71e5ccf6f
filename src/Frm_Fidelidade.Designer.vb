Option Strict Off
Option Explicit On
Partial Class FRM_Fidelidade
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
            If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents ColCPF As DevExpress.XtraGrid.Columns.GridColumn
	Friend WithEvents ColNome As DevExpress.XtraGrid.Columns.GridColumn
	Friend WithEvents ColFoto As DevExpress.XtraGrid.Columns.GridColumn
	Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
	Friend WithEvents ColCod As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblBuscaRapida As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents PowerButtonOperador As Arcadia.PowerTouch.PowerButton
	Friend WithEvents PowerButtonMenuItem11 As Arcadia.PowerTouch.PowerButtonMenuItem
    Friend WithEvents PowerButtonMenuItem12 As Arcadia.PowerTouch.PowerButtonMenuItem
    Friend WithEvents PowerButtonMenuItem13 As Arcadia.PowerTouch.PowerButtonMenuItem
    Friend WithEvents txtCodigo As Controles.TextoNumerico
    Friend WithEvents txtNome As Controles.TextoNumerico
    Friend WithEvents txtRG As Controles.TextoNumerico
    Friend WithEvents txtCPF As Controles.TextoNumerico
    Friend WithEvents txtPontos As Controles.TextoNumerico
    Friend WithEvents pbMenuTop As Arcadia.PowerTouch.PowerButton
	Friend WithEvents ControleTeclado1 As TecladoTouch.ControleTeclado
	Friend WithEvents Timer2 As System.Windows.Forms.Timer
	Friend WithEvents lblOperacao As System.Windows.Forms.Label
	Friend WithEvents gboxTeclado As System.Windows.Forms.GroupBox
	Friend WithEvents txtSenhaBD As Controles.TextoNumerico
	Friend WithEvents txtSenha As Controles.TextoNumerico
    Friend WithEvents txtPontoAcumulado As Controles.TextoNumerico
    Friend WithEvents lblPontoAcumulado As System.Windows.Forms.Label
	Friend WithEvents PBFinaliza As Arcadia.PowerTouch.PowerButton
    Friend WithEvents PbFim As Arcadia.PowerTouch.PowerButton
    Friend WithEvents lblSenha As System.Windows.Forms.Label
    Friend WithEvents pbox1 As System.Windows.Forms.PictureBox
    Friend WithEvents IO1 As AxIOLib.AxIO
    Friend WithEvents txtUsado As Controles.TextoNumerico
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPontoMinimo As Controles.TextoNumerico
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FRM_Fidelidade))
        Panel1 = New System.Windows.Forms.Panel
        PbFim = New Arcadia.PowerTouch.PowerButton
        PBFinaliza = New Arcadia.PowerTouch.PowerButton
        gboxTeclado = New System.Windows.Forms.GroupBox
        lblOperacao = New System.Windows.Forms.Label
        ControleTeclado1 = New TecladoTouch.ControleTeclado
        GroupBox1 = New System.Windows.Forms.GroupBox
        Label2 = New System.Windows.Forms.Label
        txtPontoMinimo = New Controles.TextoNumerico
        pbox1 = New System.Windows.Forms.PictureBox
        txtPontoAcumulado = New Controles.TextoNumerico
        lblPontoAcumulado = New System.Windows.Forms.Label
        txtSenha = New Controles.TextoNumerico
        txtUsado = New Controles.TextoNumerico
        txtPontos = New Controles.TextoNumerico
        txtCPF = New Controles.TextoNumerico
        txtRG = New Controles.TextoNumerico
        txtNome = New Controles.TextoNumerico
        txtCodigo = New Controles.TextoNumerico
        lblBuscaRapida = New System.Windows.Forms.Label
        Label6 = New System.Windows.Forms.Label
        Label3 = New System.Windows.Forms.Label
        Label5 = New System.Windows.Forms.Label
        Label1 = New System.Windows.Forms.Label
        Label4 = New System.Windows.Forms.Label
        txtSenhaBD = New Controles.TextoNumerico
        lblSenha = New System.Windows.Forms.Label
        ColCPF = New DevExpress.XtraGrid.Columns.GridColumn
        ColNome = New DevExpress.XtraGrid.Columns.GridColumn
        ColFoto = New DevExpress.XtraGrid.Columns.GridColumn
        RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
        ColCod = New DevExpress.XtraGrid.Columns.GridColumn
        Timer1 = New System.Windows.Forms.Timer(Me.components)
        pbMenuTop = New Arcadia.PowerTouch.PowerButton
        PowerButtonOperador = New Arcadia.PowerTouch.PowerButton
        PowerButtonMenuItem11 = New Arcadia.PowerTouch.PowerButtonMenuItem
        PowerButtonMenuItem12 = New Arcadia.PowerTouch.PowerButtonMenuItem
        PowerButtonMenuItem13 = New Arcadia.PowerTouch.PowerButtonMenuItem
        Timer2 = New System.Windows.Forms.Timer(Me.components)
        IO1 = New AxIOLib.AxIO
        Panel1.SuspendLayout()
        gboxTeclado.SuspendLayout()
        GroupBox1.SuspendLayout()
        CType(RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Panel1.Controls.Add(PbFim)
        Panel1.Controls.Add(PBFinaliza)
        Panel1.Controls.Add(gboxTeclado)
        Panel1.Controls.Add(GroupBox1)
        Panel1.Location = New System.Drawing.Point(8, 40)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(738, 490)
        Panel1.TabIndex = 0
        '
        'PbFim
        '
        PbFim.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        PbFim.AppearanceStyle = Arcadia.PowerTouch.PowerButtonEnum.asdAppearanceStyle.asXP
        PbFim.BackColor = System.Drawing.SystemColors.Control
        PbFim.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        PbFim.CornerRoundingLevel = "2;2;2;2"
        PbFim.CornerStyle = "2;2;2;2"
        PbFim.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        PbFim.DisabledFont = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        PbFim.DisabledForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        PbFim.DisabledGradient = True
        PbFim.DisabledGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        PbFim.DisabledGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
        PbFim.DownBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        PbFim.DownFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        PbFim.DownGradient = True
        PbFim.DownGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(124, Byte), Integer))
        PbFim.DownGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(8, Byte), Integer))
        PbFim.DownGradientStyleVariant = Arcadia.PowerTouch.PowerButtonEnum.asdGradientStyleVariant.GradientReversed
        PbFim.FlatStyle = Arcadia.PowerTouch.PowerButtonEnum.asdFlatStyle.asdFlatStyleNormal
        PbFim.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PbFim.ForeColor = System.Drawing.Color.LightCyan
        PbFim.Gradient = True
        PbFim.GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        PbFim.GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
        PbFim.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        PbFim.ImageMargins = "4;3;6;6"
        PbFim.Location = New System.Drawing.Point(248, 416)
        PbFim.MouseInBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        PbFim.MouseInFont = New System.Drawing.Font("Arial", 14.0!, CType(System.Drawing.FontStyle.Bold, System.Drawing.FontStyle))
        PbFim.MouseInForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        PbFim.MouseInGradient = True
        PbFim.MouseInGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        PbFim.MouseInGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
        PbFim.Name = "PbFim"
        PbFim.Size = New System.Drawing.Size(64, 56)
        PbFim.TabIndex = 466
        PbFim.Text = "Fim"
        PbFim.TextMargins = "0;0;0;0"
        PbFim.TextWrap = True
        PbFim.XPColorScheme = Arcadia.PowerTouch.PowerButtonEnum.asdXPColorScheme.ColorSchemeBlue
        '
        'PBFinaliza
        '
        PBFinaliza.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        PBFinaliza.AppearanceStyle = Arcadia.PowerTouch.PowerButtonEnum.asdAppearanceStyle.asXP
        PBFinaliza.BackColor = System.Drawing.SystemColors.Control
        PBFinaliza.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        PBFinaliza.CornerRoundingLevel = "2;2;2;2"
        PBFinaliza.CornerStyle = "2;2;2;2"
        PBFinaliza.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        PBFinaliza.DisabledFont = New System.Drawing.Font("Arial", 18.0!, CType(System.Drawing.FontStyle.Bold, System.Drawing.FontStyle))
        PBFinaliza.DisabledForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        PBFinaliza.DisabledGradient = True
        PBFinaliza.DisabledGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(161, Byte), Integer))
        PBFinaliza.DisabledGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(237, Byte), Integer))
        PBFinaliza.DownBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        PBFinaliza.DownFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        PBFinaliza.DownGradient = True
        PBFinaliza.DownGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(124, Byte), Integer))
        PBFinaliza.DownGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(8, Byte), Integer))
        PBFinaliza.DownGradientStyleVariant = Arcadia.PowerTouch.PowerButtonEnum.asdGradientStyleVariant.GradientReversed
        PBFinaliza.FlatStyle = Arcadia.PowerTouch.PowerButtonEnum.asdFlatStyle.asdFlatStyleNormal
        PBFinaliza.Font = New System.Drawing.Font("Arial", 16.0!, CType(System.Drawing.FontStyle.Bold, System.Drawing.FontStyle))
        PBFinaliza.ForeColor = System.Drawing.Color.LightCyan
        PBFinaliza.Gradient = True
        PBFinaliza.GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(161, Byte), Integer))
        PBFinaliza.GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(237, Byte), Integer))
        PBFinaliza.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        PBFinaliza.ImageMargins = "4;3;6;6"
        PBFinaliza.Location = New System.Drawing.Point(104, 416)
        PBFinaliza.MouseInBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        PBFinaliza.MouseInFont = New System.Drawing.Font("Arial", 16.0!, CType(System.Drawing.FontStyle.Bold, System.Drawing.FontStyle))
        PBFinaliza.MouseInForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        PBFinaliza.MouseInGradient = True
        PBFinaliza.MouseInGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(161, Byte), Integer))
        PBFinaliza.MouseInGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(237, Byte), Integer))
        PBFinaliza.Name = "PBFinaliza"
        PBFinaliza.Size = New System.Drawing.Size(128, 56)
        PBFinaliza.TabIndex = 467
        PBFinaliza.Text = "Continua"
        PBFinaliza.TextMargins = "0;0;0;0"
        PBFinaliza.TextWrap = True
        PBFinaliza.XPColorScheme = Arcadia.PowerTouch.PowerButtonEnum.asdXPColorScheme.ColorSchemeBlue
        '
        'gboxTeclado
        '
        gboxTeclado.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        gboxTeclado.Controls.Add(lblOperacao)
        gboxTeclado.Controls.Add(ControleTeclado1)
        gboxTeclado.Enabled = False
        gboxTeclado.Location = New System.Drawing.Point(488, 4)
        gboxTeclado.Name = "gboxTeclado"
        gboxTeclado.Size = New System.Drawing.Size(240, 476)
        gboxTeclado.TabIndex = 0
        gboxTeclado.TabStop = False
        '
        'lblOperacao
        '
        lblOperacao.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOperacao.ForeColor = System.Drawing.Color.Navy
        lblOperacao.Location = New System.Drawing.Point(14, 72)
        lblOperacao.Name = "lblOperacao"
        lblOperacao.Size = New System.Drawing.Size(208, 25)
        lblOperacao.TabIndex = 1
        lblOperacao.Text = "Pontos a Usar"
        lblOperacao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ControleTeclado1
        '
        ControleTeclado1.BackColor = System.Drawing.Color.WhiteSmoke
        ControleTeclado1.EnterAtivado = Nothing
        ControleTeclado1.ExibeLeitorDigitais = ""
        ControleTeclado1.ExibeValor = ""
        ControleTeclado1.ExibeValor2 = ""
        ControleTeclado1.ExibeValor3 = ""
        ControleTeclado1.Location = New System.Drawing.Point(8, 77)
        ControleTeclado1.Name = "ControleTeclado1"
        ControleTeclado1.Size = New System.Drawing.Size(224, 328)
        ControleTeclado1.TabIndex = 0
        ControleTeclado1.TabStop = False
        '
        'GroupBox1
        '
        GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        GroupBox1.Controls.Add(Label2)
        GroupBox1.Controls.Add(txtPontoMinimo)
        GroupBox1.Controls.Add(pbox1)
        GroupBox1.Controls.Add(txtPontoAcumulado)
        GroupBox1.Controls.Add(lblPontoAcumulado)
        GroupBox1.Controls.Add(txtSenha)
        GroupBox1.Controls.Add(txtUsado)
        GroupBox1.Controls.Add(txtPontos)
        GroupBox1.Controls.Add(txtCPF)
        GroupBox1.Controls.Add(txtRG)
        GroupBox1.Controls.Add(txtNome)
        GroupBox1.Controls.Add(txtCodigo)
        GroupBox1.Controls.Add(lblBuscaRapida)
        GroupBox1.Controls.Add(Label6)
        GroupBox1.Controls.Add(Label3)
        GroupBox1.Controls.Add(Label5)
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Controls.Add(Label4)
        GroupBox1.Controls.Add(txtSenhaBD)
        GroupBox1.Controls.Add(lblSenha)
        GroupBox1.ForeColor = System.Drawing.Color.RoyalBlue
        GroupBox1.Location = New System.Drawing.Point(8, 4)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(464, 396)
        GroupBox1.TabIndex = 1
        GroupBox1.TabStop = False
        '
        'Label2
        '
        Label2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Label2.Location = New System.Drawing.Point(16, 328)
        Label2.Name = "Label2"
        Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label2.Size = New System.Drawing.Size(104, 12)
        Label2.TabIndex = 0
        Label2.Text = "Mínimo de Pontos"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPontoMinimo
        '
        txtPontoMinimo.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        txtPontoMinimo.AutoCompletar = Controles.TextoNumerico.SimNao.Não
        txtPontoMinimo.BackColor = System.Drawing.Color.White
        txtPontoMinimo.CorDeFundo = Controles.TextoNumerico.TipoCorDeFundo.Branca
        txtPontoMinimo.EnterTab = Controles.TextoNumerico.SimNao.Sim
        txtPontoMinimo.Foco = Controles.TextoNumerico.TipoGotFocus.SempreTodos
        txtPontoMinimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        txtPontoMinimo.ForeColor = System.Drawing.Color.Red
        txtPontoMinimo.Formatacao = Controles.TextoNumerico.TipoFormatacao.Numero4Decimais
        txtPontoMinimo.FormatacaoTexto = Controles.TextoNumerico.TipoFonteEscolhida.ASCII
        txtPontoMinimo.Location = New System.Drawing.Point(16, 344)
        txtPontoMinimo.MaxLength = 10
        txtPontoMinimo.Name = "txtPontoMinimo"
        txtPontoMinimo.ReadOnly = True
        txtPontoMinimo.Size = New System.Drawing.Size(96, 32)
        txtPontoMinimo.TabIndex = 6
        txtPontoMinimo.TabStop = False
        txtPontoMinimo.Text = "8"
        '
        'pbox1
        '
        pbox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        pbox1.Location = New System.Drawing.Point(272, 24)
        pbox1.Name = "pbox1"
        pbox1.Size = New System.Drawing.Size(144, 136)
        pbox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        pbox1.TabIndex = 261
        pbox1.TabStop = False
        '
        'txtPontoAcumulado
        '
        txtPontoAcumulado.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        txtPontoAcumulado.AutoCompletar = Controles.TextoNumerico.SimNao.Não
        txtPontoAcumulado.BackColor = System.Drawing.Color.White
        txtPontoAcumulado.CorDeFundo = Controles.TextoNumerico.TipoCorDeFundo.Branca
        txtPontoAcumulado.EnterTab = Controles.TextoNumerico.SimNao.Não
        txtPontoAcumulado.Foco = Controles.TextoNumerico.TipoGotFocus.SempreTodos
        txtPontoAcumulado.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        txtPontoAcumulado.ForeColor = System.Drawing.Color.Navy
        txtPontoAcumulado.Formatacao = Controles.TextoNumerico.TipoFormatacao.Numero4Decimais
        txtPontoAcumulado.FormatacaoTexto = Controles.TextoNumerico.TipoFonteEscolhida.ASCII
        txtPontoAcumulado.Location = New System.Drawing.Point(240, 288)
        txtPontoAcumulado.MaxLength = 10
        txtPontoAcumulado.Name = "txtPontoAcumulado"
        txtPontoAcumulado.ReadOnly = True
        txtPontoAcumulado.Size = New System.Drawing.Size(208, 32)
        txtPontoAcumulado.TabIndex = 5
        txtPontoAcumulado.TabStop = False
        txtPontoAcumulado.Text = "10"
        '
        'lblPontoAcumulado
        '
        lblPontoAcumulado.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        lblPontoAcumulado.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblPontoAcumulado.ForeColor = System.Drawing.SystemColors.ControlText
        lblPontoAcumulado.Location = New System.Drawing.Point(240, 272)
        lblPontoAcumulado.Name = "lblPontoAcumulado"
        lblPontoAcumulado.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblPontoAcumulado.Size = New System.Drawing.Size(120, 12)
        lblPontoAcumulado.TabIndex = 260
        lblPontoAcumulado.Text = "Pontos Acumulados"
        lblPontoAcumulado.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSenha
        '
        txtSenha.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        txtSenha.AutoCompletar = Controles.TextoNumerico.SimNao.Não
        txtSenha.BackColor = System.Drawing.Color.White
        txtSenha.CorDeFundo = Controles.TextoNumerico.TipoCorDeFundo.Branca
        txtSenha.EnterTab = Controles.TextoNumerico.SimNao.Sim
        txtSenha.Foco = Controles.TextoNumerico.TipoGotFocus.SempreTodos
        txtSenha.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        txtSenha.ForeColor = System.Drawing.Color.Navy
        txtSenha.Formatacao = Controles.TextoNumerico.TipoFormatacao.Texto
        txtSenha.FormatacaoTexto = Controles.TextoNumerico.TipoFonteEscolhida.ASCII
        txtSenha.Location = New System.Drawing.Point(240, 344)
        txtSenha.MaxLength = 10
        txtSenha.Name = "txtSenha"
        txtSenha.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        txtSenha.Size = New System.Drawing.Size(208, 32)
        txtSenha.TabIndex = 8
        txtSenha.Text = "12345678"
        '
        'txtUsado
        '
        txtUsado.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        txtUsado.AutoCompletar = Controles.TextoNumerico.SimNao.Não
        txtUsado.BackColor = System.Drawing.Color.White
        txtUsado.CorDeFundo = Controles.TextoNumerico.TipoCorDeFundo.Branca
        txtUsado.EnterTab = Controles.TextoNumerico.SimNao.Sim
        txtUsado.Foco = Controles.TextoNumerico.TipoGotFocus.SempreTodos
        txtUsado.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        txtUsado.ForeColor = System.Drawing.Color.Navy
        txtUsado.Formatacao = Controles.TextoNumerico.TipoFormatacao.Numero4Decimais
        txtUsado.FormatacaoTexto = Controles.TextoNumerico.TipoFonteEscolhida.ASCII
        txtUsado.Location = New System.Drawing.Point(128, 344)
        txtUsado.MaxLength = 10
        txtUsado.Name = "txtUsado"
        txtUsado.ReadOnly = True
        txtUsado.Size = New System.Drawing.Size(96, 32)
        txtUsado.TabIndex = 7
        txtUsado.TabStop = False
        txtUsado.Text = "8"
        '
        'txtPontos
        '
        txtPontos.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        txtPontos.AutoCompletar = Controles.TextoNumerico.SimNao.Não
        txtPontos.BackColor = System.Drawing.Color.White
        txtPontos.CorDeFundo = Controles.TextoNumerico.TipoCorDeFundo.Branca
        txtPontos.EnterTab = Controles.TextoNumerico.SimNao.Não
        txtPontos.Foco = Controles.TextoNumerico.TipoGotFocus.SempreTodos
        txtPontos.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        txtPontos.ForeColor = System.Drawing.Color.Navy
        txtPontos.Formatacao = Controles.TextoNumerico.TipoFormatacao.Numero4Decimais
        txtPontos.FormatacaoTexto = Controles.TextoNumerico.TipoFonteEscolhida.ASCII
        txtPontos.Location = New System.Drawing.Point(16, 288)
        txtPontos.MaxLength = 10
        txtPontos.Name = "txtPontos"
        txtPontos.ReadOnly = True
        txtPontos.Size = New System.Drawing.Size(208, 32)
        txtPontos.TabIndex = 4
        txtPontos.TabStop = False
        txtPontos.Text = "10"
        '
        'txtCPF
        '
        txtCPF.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        txtCPF.AutoCompletar = Controles.TextoNumerico.SimNao.Não
        txtCPF.BackColor = System.Drawing.Color.White
        txtCPF.CorDeFundo = Controles.TextoNumerico.TipoCorDeFundo.Branca
        txtCPF.EnterTab = Controles.TextoNumerico.SimNao.Não
        txtCPF.Foco = Controles.TextoNumerico.TipoGotFocus.SempreTodos
        txtCPF.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        txtCPF.ForeColor = System.Drawing.Color.Navy
        txtCPF.Formatacao = Controles.TextoNumerico.TipoFormatacao.CPF
        txtCPF.FormatacaoTexto = Controles.TextoNumerico.TipoFonteEscolhida.ASCII
        txtCPF.Location = New System.Drawing.Point(240, 232)
        txtCPF.MaxLength = 20
        txtCPF.Name = "txtCPF"
        txtCPF.ReadOnly = True
        txtCPF.Size = New System.Drawing.Size(208, 32)
        txtCPF.TabIndex = 3
        txtCPF.TabStop = False
        txtCPF.Text = "123.456.789-09"
        '
        'txtRG
        '
        txtRG.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        txtRG.AutoCompletar = Controles.TextoNumerico.SimNao.Não
        txtRG.BackColor = System.Drawing.Color.White
        txtRG.CorDeFundo = Controles.TextoNumerico.TipoCorDeFundo.Branca
        txtRG.EnterTab = Controles.TextoNumerico.SimNao.Não
        txtRG.Foco = Controles.TextoNumerico.TipoGotFocus.SempreTodos
        txtRG.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        txtRG.ForeColor = System.Drawing.Color.Navy
        txtRG.Formatacao = Controles.TextoNumerico.TipoFormatacao.Texto
        txtRG.FormatacaoTexto = Controles.TextoNumerico.TipoFonteEscolhida.ASCII
        txtRG.Location = New System.Drawing.Point(16, 232)
        txtRG.MaxLength = 20
        txtRG.Name = "txtRG"
        txtRG.ReadOnly = True
        txtRG.Size = New System.Drawing.Size(208, 32)
        txtRG.TabIndex = 2
        txtRG.TabStop = False
        txtRG.Text = "12.345.678-9"
        '
        'txtNome
        '
        txtNome.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        txtNome.AutoCompletar = Controles.TextoNumerico.SimNao.Não
        txtNome.BackColor = System.Drawing.Color.White
        txtNome.CorDeFundo = Controles.TextoNumerico.TipoCorDeFundo.Branca
        txtNome.EnterTab = Controles.TextoNumerico.SimNao.Não
        txtNome.Foco = Controles.TextoNumerico.TipoGotFocus.SempreTodos
        txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        txtNome.ForeColor = System.Drawing.Color.Navy
        txtNome.Formatacao = Controles.TextoNumerico.TipoFormatacao.Texto
        txtNome.FormatacaoTexto = Controles.TextoNumerico.TipoFonteEscolhida.ASCII
        txtNome.Location = New System.Drawing.Point(16, 176)
        txtNome.MaxLength = 100
        txtNome.Multiline = True
        txtNome.Name = "txtNome"
        txtNome.ReadOnly = True
        txtNome.Size = New System.Drawing.Size(432, 32)
        txtNome.TabIndex = 1
        txtNome.TabStop = False
        txtNome.Text = "MARIA SOUZA LIMA"
        '
        'txtCodigo
        '
        txtCodigo.AutoCompletar = Controles.TextoNumerico.SimNao.Não
        txtCodigo.BackColor = System.Drawing.Color.White
        txtCodigo.CorDeFundo = Controles.TextoNumerico.TipoCorDeFundo.Branca
        txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCodigo.EnterTab = Controles.TextoNumerico.SimNao.Sim
        txtCodigo.Foco = Controles.TextoNumerico.TipoGotFocus.SempreTodos
        txtCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        txtCodigo.ForeColor = System.Drawing.Color.Navy
        txtCodigo.Formatacao = Controles.TextoNumerico.TipoFormatacao.Numero4Decimais
        txtCodigo.FormatacaoTexto = Controles.TextoNumerico.TipoFonteEscolhida.ASCII
        txtCodigo.Location = New System.Drawing.Point(16, 80)
        txtCodigo.MaxLength = 10
        txtCodigo.Name = "txtCodigo"
        txtCodigo.ReadOnly = True
        txtCodigo.Size = New System.Drawing.Size(208, 32)
        txtCodigo.TabIndex = 0
        txtCodigo.TabStop = False
        txtCodigo.Text = "1"
        '
        'lblBuscaRapida
        '
        lblBuscaRapida.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblBuscaRapida.ForeColor = System.Drawing.SystemColors.ControlText
        lblBuscaRapida.Location = New System.Drawing.Point(16, 64)
        lblBuscaRapida.Name = "lblBuscaRapida"
        lblBuscaRapida.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblBuscaRapida.Size = New System.Drawing.Size(80, 12)
        lblBuscaRapida.TabIndex = 239
        lblBuscaRapida.Text = "Codigo"
        lblBuscaRapida.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Label6.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Label6.Location = New System.Drawing.Point(16, 216)
        Label6.Name = "Label6"
        Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label6.Size = New System.Drawing.Size(80, 12)
        Label6.TabIndex = 253
        Label6.Text = "RG"
        Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Label3.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Label3.Location = New System.Drawing.Point(240, 216)
        Label3.Name = "Label3"
        Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label3.Size = New System.Drawing.Size(80, 12)
        Label3.TabIndex = 247
        Label3.Text = "CPF"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Label5.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Label5.Location = New System.Drawing.Point(128, 328)
        Label5.Name = "Label5"
        Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label5.Size = New System.Drawing.Size(80, 12)
        Label5.TabIndex = 251
        Label5.Text = "Pontos a Usar"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Label1.Location = New System.Drawing.Point(16, 160)
        Label1.Name = "Label1"
        Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label1.Size = New System.Drawing.Size(80, 12)
        Label1.TabIndex = 243
        Label1.Text = "Nome"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Label4.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Label4.Location = New System.Drawing.Point(16, 272)
        Label4.Name = "Label4"
        Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label4.Size = New System.Drawing.Size(80, 12)
        Label4.TabIndex = 249
        Label4.Text = "Pontos"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSenhaBD
        '
        txtSenhaBD.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        txtSenhaBD.AutoCompletar = Controles.TextoNumerico.SimNao.Não
        txtSenhaBD.BackColor = System.Drawing.Color.White
        txtSenhaBD.CorDeFundo = Controles.TextoNumerico.TipoCorDeFundo.Branca
        txtSenhaBD.EnterTab = Controles.TextoNumerico.SimNao.Sim
        txtSenhaBD.Foco = Controles.TextoNumerico.TipoGotFocus.SempreTodos
        txtSenhaBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        txtSenhaBD.ForeColor = System.Drawing.Color.Navy
        txtSenhaBD.Formatacao = Controles.TextoNumerico.TipoFormatacao.Texto
        txtSenhaBD.FormatacaoTexto = Controles.TextoNumerico.TipoFonteEscolhida.ASCII
        txtSenhaBD.Location = New System.Drawing.Point(240, 344)
        txtSenhaBD.MaxLength = 10
        txtSenhaBD.Name = "txtSenhaBD"
        txtSenhaBD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        txtSenhaBD.Size = New System.Drawing.Size(192, 32)
        txtSenhaBD.TabIndex = 256
        txtSenhaBD.TabStop = False
        txtSenhaBD.Text = "12345678"
        txtSenhaBD.Visible = False
        '
        'lblSenha
        '
        lblSenha.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        lblSenha.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblSenha.ForeColor = System.Drawing.SystemColors.ControlText
        lblSenha.Location = New System.Drawing.Point(240, 328)
        lblSenha.Name = "lblSenha"
        lblSenha.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblSenha.Size = New System.Drawing.Size(48, 12)
        lblSenha.TabIndex = 255
        lblSenha.Text = "Senha"
        lblSenha.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lblSenha.Visible = False
        '
        'ColCPF
        '
        ColCPF.AppearanceCell.Options.UseTextOptions = True
        ColCPF.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        ColCPF.Caption = "CPF"
        ColCPF.FieldName = "CPF"
        ColCPF.Name = "ColCPF"
        '
        'ColNome
        '
        ColNome.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ColNome.AppearanceCell.Options.UseFont = True
        ColNome.AppearanceCell.Options.UseTextOptions = True
        ColNome.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        ColNome.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ColNome.AppearanceHeader.Options.UseFont = True
        ColNome.Caption = "Nome"
        ColNome.FieldName = "Nome Cliente"
        ColNome.Name = "ColNome"
        '
        'ColFoto
        '
        ColFoto.Caption = "Foto"
        ColFoto.ColumnEdit = RepositoryItemPictureEdit1
        ColFoto.FieldName = "Foto"
        ColFoto.Name = "ColFoto"
        ColFoto.Visible = True
        ColFoto.VisibleIndex = 0
        '
        'RepositoryItemPictureEdit1
        '
        RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        RepositoryItemPictureEdit1.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Clip
        '
        'ColCod
        '
        ColCod.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ColCod.AppearanceCell.Options.UseFont = True
        ColCod.AppearanceCell.Options.UseTextOptions = True
        ColCod.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        ColCod.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ColCod.AppearanceHeader.Options.UseFont = True
        ColCod.Caption = "Cód:"
        ColCod.FieldName = "Código Cliente"
        ColCod.Name = "ColCod"
        '
        'Timer1
        '
        Timer1.Enabled = True
        Timer1.Interval = 400
        '
        'pbMenuTop
        '
        pbMenuTop.Active = False
        pbMenuTop.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        pbMenuTop.AppearanceStyle = Arcadia.PowerTouch.PowerButtonEnum.asdAppearanceStyle.asXP
        pbMenuTop.BackColor = System.Drawing.SystemColors.Control
        pbMenuTop.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        pbMenuTop.BorderStyle = Arcadia.PowerTouch.PowerButtonEnum.asdBorderStyle.BorderNone
        pbMenuTop.ClickSound = Arcadia.PowerTouch.PowerButtonEnum.asdClickSound.ClickSoundNone
        pbMenuTop.DisabledFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        pbMenuTop.DisabledGradient = True
        pbMenuTop.DisabledGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(252, Byte), Integer))
        pbMenuTop.DisabledGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(224, Byte), Integer))
        pbMenuTop.DownBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        pbMenuTop.DownFont = New System.Drawing.Font("Arial", 8.25!)
        pbMenuTop.DownGradient = True
        pbMenuTop.DownGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(252, Byte), Integer))
        pbMenuTop.DownGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(224, Byte), Integer))
        pbMenuTop.DownGradientStyleVariant = Arcadia.PowerTouch.PowerButtonEnum.asdGradientStyleVariant.GradientReversed
        pbMenuTop.FlatStyle = Arcadia.PowerTouch.PowerButtonEnum.asdFlatStyle.asdFlatStyleNormal
        pbMenuTop.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        pbMenuTop.ForeColor = System.Drawing.Color.Navy
        pbMenuTop.Gradient = True
        pbMenuTop.GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(252, Byte), Integer))
        pbMenuTop.GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(224, Byte), Integer))
        pbMenuTop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        pbMenuTop.ImageEffectWhenMouseDown = Arcadia.PowerTouch.PowerButtonEnum.asdImageEffect.Darken
        pbMenuTop.ImageEffectWhenMouseOver = Arcadia.PowerTouch.PowerButtonEnum.asdImageEffect.Lighten
        pbMenuTop.ImageMargins = "3;0;0;0"
        pbMenuTop.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        pbMenuTop.Location = New System.Drawing.Point(0, 0)
        pbMenuTop.MenuButtonStyle = Arcadia.PowerTouch.PowerButtonEnum.asdMenuButtonStyle.asdMenuButtonLabel
        pbMenuTop.MenuFont = New System.Drawing.Font("Arial", 8.25!)
        pbMenuTop.MouseInBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        pbMenuTop.MouseInFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic)
        pbMenuTop.MouseInGradient = True
        pbMenuTop.MouseInGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(252, Byte), Integer))
        pbMenuTop.MouseInGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(224, Byte), Integer))
        pbMenuTop.Name = "pbMenuTop"
        pbMenuTop.ShowDefaultBorder = False
        pbMenuTop.ShowMenuButtonTriangle = False
        pbMenuTop.Size = New System.Drawing.Size(754, 32)
        pbMenuTop.TabIndex = 2
        pbMenuTop.TabStop = False
        pbMenuTop.Text = "Passe o cartao na leitora"
        pbMenuTop.TextMargins = "0;0;0;0"
        pbMenuTop.XPColorScheme = Arcadia.PowerTouch.PowerButtonEnum.asdXPColorScheme.ColorSchemeBlue
        '
        'PowerButtonOperador
        '
        PowerButtonOperador.Active = False
        PowerButtonOperador.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        PowerButtonOperador.AppearanceStyle = Arcadia.PowerTouch.PowerButtonEnum.asdAppearanceStyle.asXP
        PowerButtonOperador.BackColor = System.Drawing.SystemColors.Control
        PowerButtonOperador.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        PowerButtonOperador.BorderStyle = Arcadia.PowerTouch.PowerButtonEnum.asdBorderStyle.BorderNone
        PowerButtonOperador.ClickSound = Arcadia.PowerTouch.PowerButtonEnum.asdClickSound.ClickSoundNone
        PowerButtonOperador.DisabledFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        PowerButtonOperador.DisabledGradient = True
        PowerButtonOperador.DisabledGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(252, Byte), Integer))
        PowerButtonOperador.DisabledGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(224, Byte), Integer))
        PowerButtonOperador.DisabledImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        PowerButtonOperador.DisabledImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        PowerButtonOperador.DownBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        PowerButtonOperador.DownFont = New System.Drawing.Font("Arial", 8.25!)
        PowerButtonOperador.DownGradient = True
        PowerButtonOperador.DownGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(252, Byte), Integer))
        PowerButtonOperador.DownGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(224, Byte), Integer))
        PowerButtonOperador.DownGradientStyleVariant = Arcadia.PowerTouch.PowerButtonEnum.asdGradientStyleVariant.GradientReversed
        PowerButtonOperador.FlatStyle = Arcadia.PowerTouch.PowerButtonEnum.asdFlatStyle.asdFlatStyleNormal
        PowerButtonOperador.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PowerButtonOperador.ForeColor = System.Drawing.Color.Navy
        PowerButtonOperador.Gradient = True
        PowerButtonOperador.GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(252, Byte), Integer))
        PowerButtonOperador.GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(224, Byte), Integer))
        PowerButtonOperador.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        PowerButtonOperador.ImageEffectWhenMouseDown = Arcadia.PowerTouch.PowerButtonEnum.asdImageEffect.Darken
        PowerButtonOperador.ImageEffectWhenMouseOver = Arcadia.PowerTouch.PowerButtonEnum.asdImageEffect.Lighten
        PowerButtonOperador.ImageIndex = 0
        PowerButtonOperador.ImageMargins = "5;4;5;5"
        PowerButtonOperador.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        PowerButtonOperador.Location = New System.Drawing.Point(0, 536)
        PowerButtonOperador.MenuButtonStyle = Arcadia.PowerTouch.PowerButtonEnum.asdMenuButtonStyle.asdMenuButtonLabel
        PowerButtonOperador.MenuFont = New System.Drawing.Font("Arial", 8.25!)
        PowerButtonOperador.MenuItems.AddRange(New Arcadia.PowerTouch.PowerButtonMenuItem() {PowerButtonMenuItem11, PowerButtonMenuItem12, PowerButtonMenuItem13})
        PowerButtonOperador.MenuSidebar = True
        PowerButtonOperador.MouseInBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        PowerButtonOperador.MouseInFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic)
        PowerButtonOperador.MouseInGradient = True
        PowerButtonOperador.MouseInGradientColor1 = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(252, Byte), Integer))
        PowerButtonOperador.MouseInGradientColor2 = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(224, Byte), Integer))
        PowerButtonOperador.MouseInSound = Arcadia.PowerTouch.PowerButtonEnum.asdClickSound.ClickSoundNone
        PowerButtonOperador.Name = "PowerButtonOperador"
        PowerButtonOperador.ShowDefaultBorder = False
        PowerButtonOperador.Size = New System.Drawing.Size(754, 17)
        PowerButtonOperador.TabIndex = 3
        PowerButtonOperador.TabStop = False
        PowerButtonOperador.Text = "[F2] - Confirma   |   [Esc] - Encerra"
        PowerButtonOperador.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        PowerButtonOperador.TextMargins = "2;0;0;2"
        PowerButtonOperador.XPColorScheme = Arcadia.PowerTouch.PowerButtonEnum.asdXPColorScheme.ColorSchemeBlue
        '
        'PowerButtonMenuItem11
        '
        PowerButtonMenuItem11.Index = 0
        PowerButtonMenuItem11.Shortcut = System.Windows.Forms.Shortcut.F2
        PowerButtonMenuItem11.SidebarImage = CType(resources.GetObject("PowerButtonMenuItem11.SidebarImage"), System.Drawing.Image)
        PowerButtonMenuItem11.Text = "&Clientes"
        '
        'PowerButtonMenuItem12
        '
        PowerButtonMenuItem12.Index = 1
        PowerButtonMenuItem12.Text = "Contas à &Pagar"
        '
        'PowerButtonMenuItem13
        '
        PowerButtonMenuItem13.Index = 2
        PowerButtonMenuItem13.Text = "&Produtos"
        '
        'Timer2
        '
        '
        'FRM_Fidelidade
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(754, 552)
        Me.ControlBox = False
        Me.Controls.Add(PowerButtonOperador)
        Me.Controls.Add(pbMenuTop)
        Me.Controls.Add(Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_Fidelidade"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ".: Controle de Fidelidade :."
        Panel1.ResumeLayout(False)
        gboxTeclado.ResumeLayout(False)
        GroupBox1.ResumeLayout(False)
        CType(RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
