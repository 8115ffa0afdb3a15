Option Strict Off
Option Explicit On

Imports System.Security.Principal
Imports System.Threading
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Data.Odbc
Imports System.IO
Imports AutoUpdate
Imports AutoUpdate.modPrincipal
Imports AutoUpdate.modUpdate
Imports System.Windows.Forms
Imports System.Drawing
Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic.Strings
Imports GemBox.Spreadsheet
Imports System.Net.Mail
Imports System.Threading.Thread
Imports System.IO.Directory
Imports System.IO.Path


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' This field is public and has no initializer, so it stays Nothing until a caller assigns it.
    ''' Readers must allow for Nothing as well as an empty string.
    ''' </summary>
    Public CommandLine As String

    ''' <summary>
    ''' This field stays Nothing unless something assigns a container, so disposing the form must
    ''' check for Nothing before calling Dispose on it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents ties every Handles clause to whatever object this field holds at the time.
    ''' Assigning a new MenuStripEx moves the handlers to it, and setting the field to Nothing
    ''' detaches them. The same holds for every WithEvents field below, so renaming one breaks each
    ''' Handles clause that names it.
    ''' </summary>
    Friend WithEvents MenuPrincipal As MenuStripEx
    ''' <summary>
    ''' Friend scope lets any type in this assembly read or change these items without going through
    ''' this form. Check such uses before renaming or removing one.
    ''' </summary>
    Friend WithEvents MenuCadastros As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The Name string that InitializeComponent gives each menu item is what confMenus and
    ''' setMenuEnabled compare with the name column of permissao_menu_det. Changing a Name detaches
    ''' that item from every stored permission row without any error.
    ''' </summary>
    Friend WithEvents MenuCadastrosEmpresa As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators also carry Names, so a permission row can hide one. setChildNodes matches
    ''' separators but never recurses into them.
    ''' </summary>
    Friend WithEvents MenuCadastrosSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuCadastrosClientes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosContatos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosConcessoes As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separator numbers and the order of these declarations do not decide where an item appears.
    ''' Only the order in which items are added to their parent's DropDownItems does.
    ''' </summary>
    Friend WithEvents MenuCadastrosSeparador3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Sits under Cadastros with the IGP-M item, between the third and fourth separators. Its
    ''' handler opens frmCadastroPisCofins only while connected.
    ''' </summary>
    Friend WithEvents MenuCadastrosAliquotasPisCofins As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastroIndicesIgpm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosSeparador5 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Sair is the last Cadastros item. Its handler ends the process with End instead of closing
    ''' the form.
    ''' </summary>
    Friend WithEvents MenuCadastrosSair As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturas As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Opens frmImportarAvc. Like the other handlers in the first regions, it compares
    ''' getEstadoConexao with the ADODB adStateOpen value instead of modDatabase.status.Conectado.
    ''' </summary>
    Friend WithEvents MenuFaturasImportarFaturasAvc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasVisualizarEnviarFaturas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatorios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFaturasBaixas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasBaixasManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasConfiguracoes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosSeparador2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuRelatoriosParcelasAberto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosParcelasPagas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosSeparador2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Load ties two parts of Integração to configuration. The accounting configuration entry
    ''' follows contabilizacao.rm, and the whole Financeiro branch follows integracao.financeiro.
    ''' </summary>
    Friend WithEvents MenuIntegracao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoContabilidade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoContabilidadeLancamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosEspelhoFaturasEmitidas As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Opens frmSamp only while connected.
    ''' </summary>
    Friend WithEvents MenuFerramentasSamp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoContabilidadeEstorno As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasBaixasAutomatica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosListagemClientes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosListagemContatos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosListagemUsuarios As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A three-column grid at 25, 50 and 25 percent placed in the middle row of TableLayoutPanel1.
    ''' Its only content is PictureBox2 in the center column, which centers the logo horizontally.
    ''' </summary>
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Docked to fill the client area between the menu and the status strip, with rows of 25, 50
    ''' and 25 percent. The middle row therefore gets half of whatever height is left once the two
    ''' strips are drawn.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Shows the company logo read from empresa.logotipo in Load. Zoom keeps the image's aspect
    ''' ratio inside the center cell, which is half the width and half the height of the outer grid.
    ''' </summary>
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Items are added in a fixed order: host, database, user, company, the spring label, then
    ''' version. Groups are divided by labels whose text is "|", not by ToolStripSeparator objects.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents labelHost As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Receives mySqlHostName in Load. It stays blank if the company query fails, because every
    ''' status value except the version is assigned inside that query's success branch.
    ''' </summary>
    Friend WithEvents labelHostname As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelDBase As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Receives strBancoDados, the database this session is connected to.
    ''' </summary>
    Friend WithEvents labelNomeDatabase As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelUsuario As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Receives usuario.nome, the display name rather than the login.
    ''' </summary>
    Friend WithEvents labelUsername As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelEmpresa As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Receives razao_social from the first row of the empresa table.
    ''' </summary>
    Friend WithEvents labelNomeEmpresa As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Follows the same switch as the NF-e menu, sistema.nfe.ativa. Its handler opens
    ''' frmNFeExportarArquivoTexto, the same form type as MenuNFeExportarArquivoEmissorNFe.
    ''' </summary>
    Friend WithEvents MenuFerramentasGerarArquivoTextoEmissorNfe As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Opens frmGerarAvcPisCofins while connected.
    ''' </summary>
    Friend WithEvents MenuFerramentasGerarAvcBaixaAutomatica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosContasUsuarios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosSeparador6 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Its handler checks tipoAcesso before the connection, so a "Limitado" user never reaches
    ''' frmCadastroPermissaoMenu.
    ''' </summary>
    Friend WithEvents MenuCadastrosPermissoesAcesso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAjuda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosMensagensFaturasCCT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasCancelamentos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasCancelamentosFaturas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasCancelamentosBaixas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuRelatoriosFaturasCanceladas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosBaixasCanceladas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosSeparador3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Disconnects and returns to the login form with the credential fields left editable.
    ''' </summary>
    Friend WithEvents MenuFerramentasTrocarUsuario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasSeparador1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Disconnects and returns to the login form with the current login and password filled in and
    ''' locked.
    ''' </summary>
    Friend WithEvents MenuFerramentasTrocarEmpresa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasSeparador2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFaturasCancelamentosFaturasLote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosBancos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosSeparador4 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Load hides and disables this menu for every user whose id is above 0. That happens after
    ''' confMenus, so no permission row can bring it back for those users.
    ''' </summary>
    Friend WithEvents MenuManutencao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuManutencaoLimparOtimizarTabelas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasSeparador3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFerramentasBancoDados As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasBancoDadosCriarBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasBancoDadosRestaurarBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasBancoDadosSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFerramentasBancoDadosParametrosConexao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuManutencaoAtualizarTabelaConfiguracao As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Bottom row of the outer grid. This form assigns it no image.
    ''' </summary>
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Spring = True makes this empty label take up the free width of the strip, which pushes the
    ''' version caption and value to the right edge.
    ''' </summary>
    Friend WithEvents labelSpring As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelVersao As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Filled from Application.ProductVersion in Load outside the company-query branch, so it is
    ''' set even when that query fails.
    ''' </summary>
    Friend WithEvents labelVersaoSistema As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuFaturasCancelamentosBaixasLote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasCancelamentosSeparador1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Visible and enabled only when boleto.ativo is true at Load.
    ''' </summary>
    Friend WithEvents MenuBoletos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBoletosGerarBoletosArquivoRemessa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBoletosProcessarArquivoRetorno As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Hidden and disabled in Load for every user whose id is above 0.
    ''' </summary>
    Friend WithEvents MenuImportacao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImportacaoRMFluxus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImportacaoRMFluxusFaturas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImportacaoRMFluxusParcelas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosFaturasAvulsasCCT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosFaturasJuros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasSeparador4 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Opens AutoUpdate.RemotePath plus "\FatT\" in Explorer, provided that folder exists.
    ''' </summary>
    Friend WithEvents MenuFerramentasAbrirPastaAutoUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAjudaNotasVersao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAjudaSobre As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Starts a check requested by the user, and TimerCheckUpdate then reports every outcome,
    ''' including that nothing needs installing.
    ''' </summary>
    Friend WithEvents MenuAjudaVerificarAtualizacoes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAjudaSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuBoletosSeparador1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Hidden, together with the separator above it, for every user whose id is above 0.
    ''' </summary>
    Friend WithEvents MenuBoletosCancelamento As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The E-mail item opens frmConfig, the same form type that user id 0 can choose from
    ''' Configurações.
    ''' </summary>
    Friend WithEvents MenuFerramentasEmail As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Sits under Manutenção, so only user id 0 sees it. Its handler does not check the connection.
    ''' </summary>
    Friend WithEvents MenuManutencaoGerarUpdateDat As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread through the message loop, so its handler
    ''' can touch the menus and status labels directly. Any slow work inside it freezes the whole
    ''' window until it returns.
    ''' </summary>
    Friend WithEvents TimerCheckUpdate As System.Windows.Forms.Timer
    ''' <summary>
    ''' This branch is shown only when integracao.financeiro is true. Each of its child handlers
    ''' also checks integracao.financeiro.rm at click time.
    ''' </summary>
    Friend WithEvents MenuIntegracaoFinanceiro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoRmFluxusLancamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoRmFluxusEstorno As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasSeparador2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Opens a generic search form that is configured in code instead of a dedicated screen.
    ''' </summary>
    Friend WithEvents MenuFaturasLocalizarParcelas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasConfiguracoesProxy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoContabilidadeSeparador1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Visible only while contabilizacao.rm is on. It opens the classic settings form with that key
    ''' already in the search box.
    ''' </summary>
    Friend WithEvents MenuIntegracaoContabilidadeConfig As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Top row of the outer grid. This form assigns it no image.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuAjudaSolicitarAssistenciaRemota As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAjudaSeparador2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosFaturasJurosAlterarDataVencimento As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The whole NF-e menu follows sistema.nfe.ativa.
    ''' </summary>
    Friend WithEvents MenuNFe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuNFeValidadorDadosClientes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuNFeGerenciadorNumeracaoNFe As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Keeps the designer's default name, so a permission row has to use "ToolStripSeparator1" to
    ''' affect it.
    ''' </summary>
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuNFeExportarArquivoEmissorNFe As System.Windows.Forms.ToolStripMenuItem
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is created in InitializeComponent and TimerCheckUpdate is constructed
            ' with it, so disposing the container also disposes the timer and ends further ticks.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base Form release its handle and child controls even when a
            ' component throws during its own disposal.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuPrincipal = New FatTransmissão.NET.MenuStripEx()
        Me.MenuCadastros = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosEmpresa = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuCadastrosClientes = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosContatos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosConcessoes = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosSeparador2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuCadastrosFaturasAvulsasCCT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosFaturasJuros = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosFaturasJurosAlterarDataVencimento = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosMensagensFaturasCCT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosSeparador3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuCadastrosAliquotasPisCofins = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastroIndicesIgpm = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosSeparador4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuCadastrosBancos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosSeparador5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuCadastrosContasUsuarios = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosPermissoesAcesso = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCadastrosSeparador6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuCadastrosSair = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturasImportarFaturasAvc = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturasVisualizarEnviarFaturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturasSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFaturasBaixas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturasBaixasManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturasBaixasAutomatica = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturasCancelamentos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturasCancelamentosFaturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturasCancelamentosBaixas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturasCancelamentosSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFaturasCancelamentosFaturasLote = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturasCancelamentosBaixasLote = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaturasSeparador2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFaturasLocalizarParcelas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBoletos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBoletosGerarBoletosArquivoRemessa = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBoletosProcessarArquivoRetorno = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBoletosSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuBoletosCancelamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuNFe = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuNFeValidadorDadosClientes = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuNFeGerenciadorNumeracaoNFe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuNFeExportarArquivoEmissorNFe = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatorios = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosParcelasAberto = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosParcelasPagas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuRelatoriosEspelhoFaturasEmitidas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosSeparador2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuRelatoriosFaturasCanceladas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosBaixasCanceladas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosSeparador3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuRelatoriosListagemClientes = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosListagemContatos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosListagemUsuarios = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuIntegracao = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuIntegracaoContabilidade = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuIntegracaoContabilidadeLancamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuIntegracaoContabilidadeEstorno = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuIntegracaoContabilidadeSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuIntegracaoContabilidadeConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuIntegracaoFinanceiro = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuIntegracaoRmFluxusLancamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuIntegracaoRmFluxusEstorno = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuImportacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuImportacaoRMFluxus = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuImportacaoRMFluxusFaturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuImportacaoRMFluxusParcelas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasConfiguracoes = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasConfiguracoesProxy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFerramentasGerarArquivoTextoEmissorNfe = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasGerarAvcBaixaAutomatica = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasSamp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasSeparador2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFerramentasBancoDados = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasBancoDadosCriarBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasBancoDadosRestaurarBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasBancoDadosSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFerramentasBancoDadosParametrosConexao = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasSeparador3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFerramentasTrocarUsuario = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasTrocarEmpresa = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasSeparador4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFerramentasAbrirPastaAutoUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuManutencao = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuManutencaoLimparOtimizarTabelas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuManutencaoAtualizarTabelaConfiguracao = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuManutencaoGerarUpdateDat = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAjuda = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAjudaNotasVersao = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAjudaVerificarAtualizacoes = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAjudaSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAjudaSolicitarAssistenciaRemota = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAjudaSeparador2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAjudaSobre = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.labelHost = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelHostname = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelDBase = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelNomeDatabase = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelUsuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelUsername = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelEmpresa = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelNomeEmpresa = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSpring = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelVersao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelVersaoSistema = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TimerCheckUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.MenuPrincipal.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        '
        'MenuPrincipal
        '
        Me.MenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuCadastros, Me.MenuFaturas, Me.MenuBoletos, Me.MenuNFe, Me.MenuRelatorios, Me.MenuIntegracao, Me.MenuImportacao, Me.MenuFerramentas, Me.MenuManutencao, Me.MenuAjuda})
        Me.MenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.MenuPrincipal.Name = "MenuPrincipal"
        Me.MenuPrincipal.Size = New System.Drawing.Size(1008, 24)
        Me.MenuPrincipal.TabIndex = 0
        Me.MenuCadastros.Name = "MenuCadastros"
        Me.MenuCadastros.Text = "&Cadastros"
        Me.MenuCadastrosEmpresa.Name = "MenuCadastrosEmpresa"
        Me.MenuCadastrosEmpresa.Text = "Empresa"
        Me.MenuCadastrosSeparador1.Name = "MenuCadastrosSeparador1"
        Me.MenuCadastrosClientes.Name = "MenuCadastrosClientes"
        Me.MenuCadastrosClientes.Text = "Clientes"
        Me.MenuCadastrosContatos.Name = "MenuCadastrosContatos"
        Me.MenuCadastrosContatos.Text = "Contatos"
        Me.MenuCadastrosConcessoes.Name = "MenuCadastrosConcessoes"
        Me.MenuCadastrosConcessoes.Text = "Concessões"
        Me.MenuCadastrosSeparador2.Name = "MenuCadastrosSeparador2"
        Me.MenuCadastrosFaturasAvulsasCCT.Name = "MenuCadastrosFaturasAvulsasCCT"
        Me.MenuCadastrosFaturasAvulsasCCT.Text = "Faturas avulsas/CCT"
        Me.MenuCadastrosFaturasJuros.Name = "MenuCadastrosFaturasJuros"
        Me.MenuCadastrosFaturasJuros.Text = "Faturas de juros"
        Me.MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros.Name = "MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros"
        Me.MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros.Text = "Cadastrar/alterar faturas de juros"
        Me.MenuCadastrosFaturasJurosAlterarDataVencimento.Name = "MenuCadastrosFaturasJurosAlterarDataVencimento"
        Me.MenuCadastrosFaturasJurosAlterarDataVencimento.Text = "Alterar data de vencimento"
        Me.MenuCadastrosFaturasJuros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros, Me.MenuCadastrosFaturasJurosAlterarDataVencimento})
        Me.MenuCadastrosMensagensFaturasCCT.Name = "MenuCadastrosMensagensFaturasCCT"
        Me.MenuCadastrosMensagensFaturasCCT.Text = "Mensagens das faturas de CCT"
        Me.MenuCadastrosSeparador3.Name = "MenuCadastrosSeparador3"
        Me.MenuCadastrosAliquotasPisCofins.Name = "MenuCadastrosAliquotasPisCofins"
        Me.MenuCadastrosAliquotasPisCofins.Text = "Alíquotas de PIS/COFINS"
        Me.MenuCadastroIndicesIgpm.Name = "MenuCadastroIndicesIgpm"
        Me.MenuCadastroIndicesIgpm.Text = "Índices do IGP-M"
        Me.MenuCadastrosSeparador4.Name = "MenuCadastrosSeparador4"
        Me.MenuCadastrosBancos.Name = "MenuCadastrosBancos"
        Me.MenuCadastrosBancos.Text = "Bancos"
        Me.MenuCadastrosSeparador5.Name = "MenuCadastrosSeparador5"
        Me.MenuCadastrosContasUsuarios.Name = "MenuCadastrosContasUsuarios"
        Me.MenuCadastrosContasUsuarios.Text = "Contas de usuários"
        Me.MenuCadastrosPermissoesAcesso.Name = "MenuCadastrosPermissoesAcesso"
        Me.MenuCadastrosPermissoesAcesso.Text = "Permissões de acesso"
        Me.MenuCadastrosSeparador6.Name = "MenuCadastrosSeparador6"
        Me.MenuCadastrosSair.Name = "MenuCadastrosSair"
        Me.MenuCadastrosSair.Text = "Sair"
        Me.MenuCadastros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuCadastrosEmpresa, Me.MenuCadastrosSeparador1, Me.MenuCadastrosClientes, Me.MenuCadastrosContatos, Me.MenuCadastrosConcessoes, Me.MenuCadastrosSeparador2, Me.MenuCadastrosFaturasAvulsasCCT, Me.MenuCadastrosFaturasJuros, Me.MenuCadastrosMensagensFaturasCCT, Me.MenuCadastrosSeparador3, Me.MenuCadastrosAliquotasPisCofins, Me.MenuCadastroIndicesIgpm, Me.MenuCadastrosSeparador4, Me.MenuCadastrosBancos, Me.MenuCadastrosSeparador5, Me.MenuCadastrosContasUsuarios, Me.MenuCadastrosPermissoesAcesso, Me.MenuCadastrosSeparador6, Me.MenuCadastrosSair})
        Me.MenuFaturas.Name = "MenuFaturas"
        Me.MenuFaturas.Text = "&Faturas"
        Me.MenuFaturasImportarFaturasAvc.Name = "MenuFaturasImportarFaturasAvc"
        Me.MenuFaturasImportarFaturasAvc.Text = "Importar faturas (AVC)"
        Me.MenuFaturasVisualizarEnviarFaturas.Name = "MenuFaturasVisualizarEnviarFaturas"
        Me.MenuFaturasVisualizarEnviarFaturas.Text = "Visualizar/enviar faturas"
        Me.MenuFaturasSeparador1.Name = "MenuFaturasSeparador1"
        Me.MenuFaturasBaixas.Name = "MenuFaturasBaixas"
        Me.MenuFaturasBaixas.Text = "Baixas"
        Me.MenuFaturasBaixasManual.Name = "MenuFaturasBaixasManual"
        Me.MenuFaturasBaixasManual.Text = "Manual"
        Me.MenuFaturasBaixasAutomatica.Name = "MenuFaturasBaixasAutomatica"
        Me.MenuFaturasBaixasAutomatica.Text = "Automática"
        Me.MenuFaturasBaixas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFaturasBaixasManual, Me.MenuFaturasBaixasAutomatica})
        Me.MenuFaturasCancelamentos.Name = "MenuFaturasCancelamentos"
        Me.MenuFaturasCancelamentos.Text = "Cancelamentos"
        Me.MenuFaturasCancelamentosFaturas.Name = "MenuFaturasCancelamentosFaturas"
        Me.MenuFaturasCancelamentosFaturas.Text = "Faturas"
        Me.MenuFaturasCancelamentosBaixas.Name = "MenuFaturasCancelamentosBaixas"
        Me.MenuFaturasCancelamentosBaixas.Text = "Baixas"
        Me.MenuFaturasCancelamentosSeparador1.Name = "MenuFaturasCancelamentosSeparador1"
        Me.MenuFaturasCancelamentosFaturasLote.Name = "MenuFaturasCancelamentosFaturasLote"
        Me.MenuFaturasCancelamentosFaturasLote.Text = "Faturas em lote"
        Me.MenuFaturasCancelamentosBaixasLote.Name = "MenuFaturasCancelamentosBaixasLote"
        Me.MenuFaturasCancelamentosBaixasLote.Text = "Baixas em lote"
        Me.MenuFaturasCancelamentos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFaturasCancelamentosFaturas, Me.MenuFaturasCancelamentosBaixas, Me.MenuFaturasCancelamentosSeparador1, Me.MenuFaturasCancelamentosFaturasLote, Me.MenuFaturasCancelamentosBaixasLote})
        Me.MenuFaturasSeparador2.Name = "MenuFaturasSeparador2"
        Me.MenuFaturasLocalizarParcelas.Name = "MenuFaturasLocalizarParcelas"
        Me.MenuFaturasLocalizarParcelas.Text = "Localizar parcelas"
        Me.MenuFaturas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFaturasImportarFaturasAvc, Me.MenuFaturasVisualizarEnviarFaturas, Me.MenuFaturasSeparador1, Me.MenuFaturasBaixas, Me.MenuFaturasCancelamentos, Me.MenuFaturasSeparador2, Me.MenuFaturasLocalizarParcelas})
        Me.MenuBoletos.Name = "MenuBoletos"
        Me.MenuBoletos.Text = "&Boletos"
        Me.MenuBoletosGerarBoletosArquivoRemessa.Name = "MenuBoletosGerarBoletosArquivoRemessa"
        Me.MenuBoletosGerarBoletosArquivoRemessa.Text = "Gerar boletos / arquivo de remessa"
        Me.MenuBoletosProcessarArquivoRetorno.Name = "MenuBoletosProcessarArquivoRetorno"
        Me.MenuBoletosProcessarArquivoRetorno.Text = "Processar arquivo de retorno"
        Me.MenuBoletosSeparador1.Name = "MenuBoletosSeparador1"
        Me.MenuBoletosCancelamento.Name = "MenuBoletosCancelamento"
        Me.MenuBoletosCancelamento.Text = "Cancelamento"
        Me.MenuBoletos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuBoletosGerarBoletosArquivoRemessa, Me.MenuBoletosProcessarArquivoRetorno, Me.MenuBoletosSeparador1, Me.MenuBoletosCancelamento})
        Me.MenuNFe.Name = "MenuNFe"
        Me.MenuNFe.Text = "&NF-e"
        Me.MenuNFeValidadorDadosClientes.Name = "MenuNFeValidadorDadosClientes"
        Me.MenuNFeValidadorDadosClientes.Text = "Validador de dados dos clientes"
        Me.MenuNFeGerenciadorNumeracaoNFe.Name = "MenuNFeGerenciadorNumeracaoNFe"
        Me.MenuNFeGerenciadorNumeracaoNFe.Text = "Gerenciador de numeração"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.MenuNFeExportarArquivoEmissorNFe.Name = "MenuNFeExportarArquivoEmissorNFe"
        Me.MenuNFeExportarArquivoEmissorNFe.Text = "Exportar arquivo para o emissor"
        Me.MenuNFe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuNFeValidadorDadosClientes, Me.MenuNFeGerenciadorNumeracaoNFe, Me.ToolStripSeparator1, Me.MenuNFeExportarArquivoEmissorNFe})
        Me.MenuRelatorios.Name = "MenuRelatorios"
        Me.MenuRelatorios.Text = "&Relatórios"
        Me.MenuRelatoriosParcelasAberto.Name = "MenuRelatoriosParcelasAberto"
        Me.MenuRelatoriosParcelasAberto.Text = "Parcelas em aberto"
        Me.MenuRelatoriosParcelasPagas.Name = "MenuRelatoriosParcelasPagas"
        Me.MenuRelatoriosParcelasPagas.Text = "Parcelas pagas"
        Me.MenuRelatoriosSeparador1.Name = "MenuRelatoriosSeparador1"
        Me.MenuRelatoriosEspelhoFaturasEmitidas.Name = "MenuRelatoriosEspelhoFaturasEmitidas"
        Me.MenuRelatoriosEspelhoFaturasEmitidas.Text = "Espelho das faturas emitidas"
        Me.MenuRelatoriosSeparador2.Name = "MenuRelatoriosSeparador2"
        Me.MenuRelatoriosFaturasCanceladas.Name = "MenuRelatoriosFaturasCanceladas"
        Me.MenuRelatoriosFaturasCanceladas.Text = "Faturas canceladas"
        Me.MenuRelatoriosBaixasCanceladas.Name = "MenuRelatoriosBaixasCanceladas"
        Me.MenuRelatoriosBaixasCanceladas.Text = "Baixas canceladas"
        Me.MenuRelatoriosSeparador3.Name = "MenuRelatoriosSeparador3"
        Me.MenuRelatoriosListagemClientes.Name = "MenuRelatoriosListagemClientes"
        Me.MenuRelatoriosListagemClientes.Text = "Listagem de clientes"
        Me.MenuRelatoriosListagemContatos.Name = "MenuRelatoriosListagemContatos"
        Me.MenuRelatoriosListagemContatos.Text = "Listagem de contatos"
        Me.MenuRelatoriosListagemUsuarios.Name = "MenuRelatoriosListagemUsuarios"
        Me.MenuRelatoriosListagemUsuarios.Text = "Listagem de usuários"
        Me.MenuRelatorios.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuRelatoriosParcelasAberto, Me.MenuRelatoriosParcelasPagas, Me.MenuRelatoriosSeparador1, Me.MenuRelatoriosEspelhoFaturasEmitidas, Me.MenuRelatoriosSeparador2, Me.MenuRelatoriosFaturasCanceladas, Me.MenuRelatoriosBaixasCanceladas, Me.MenuRelatoriosSeparador3, Me.MenuRelatoriosListagemClientes, Me.MenuRelatoriosListagemContatos, Me.MenuRelatoriosListagemUsuarios})
        Me.MenuIntegracao.Name = "MenuIntegracao"
        Me.MenuIntegracao.Text = "&Integração"
        Me.MenuIntegracaoContabilidade.Name = "MenuIntegracaoContabilidade"
        Me.MenuIntegracaoContabilidade.Text = "Contabilidade"
        Me.MenuIntegracaoContabilidadeLancamento.Name = "MenuIntegracaoContabilidadeLancamento"
        Me.MenuIntegracaoContabilidadeLancamento.Text = "Lançamento"
        Me.MenuIntegracaoContabilidadeEstorno.Name = "MenuIntegracaoContabilidadeEstorno"
        Me.MenuIntegracaoContabilidadeEstorno.Text = "Estorno"
        Me.MenuIntegracaoContabilidadeSeparador1.Name = "MenuIntegracaoContabilidadeSeparador1"
        Me.MenuIntegracaoContabilidadeConfig.Name = "MenuIntegracaoContabilidadeConfig"
        Me.MenuIntegracaoContabilidadeConfig.Text = "Configurações"
        Me.MenuIntegracaoContabilidade.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuIntegracaoContabilidadeLancamento, Me.MenuIntegracaoContabilidadeEstorno, Me.MenuIntegracaoContabilidadeSeparador1, Me.MenuIntegracaoContabilidadeConfig})
        Me.MenuIntegracaoFinanceiro.Name = "MenuIntegracaoFinanceiro"
        Me.MenuIntegracaoFinanceiro.Text = "Financeiro"
        Me.MenuIntegracaoRmFluxusLancamento.Name = "MenuIntegracaoRmFluxusLancamento"
        Me.MenuIntegracaoRmFluxusLancamento.Text = "RM Fluxus - lançamento"
        Me.MenuIntegracaoRmFluxusEstorno.Name = "MenuIntegracaoRmFluxusEstorno"
        Me.MenuIntegracaoRmFluxusEstorno.Text = "RM Fluxus - estorno"
        Me.MenuIntegracaoFinanceiro.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuIntegracaoRmFluxusLancamento, Me.MenuIntegracaoRmFluxusEstorno})
        Me.MenuIntegracao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuIntegracaoContabilidade, Me.MenuIntegracaoFinanceiro})
        Me.MenuImportacao.Name = "MenuImportacao"
        Me.MenuImportacao.Text = "I&mportação"
        Me.MenuImportacaoRMFluxus.Name = "MenuImportacaoRMFluxus"
        Me.MenuImportacaoRMFluxus.Text = "RM Fluxus"
        Me.MenuImportacaoRMFluxusFaturas.Name = "MenuImportacaoRMFluxusFaturas"
        Me.MenuImportacaoRMFluxusFaturas.Text = "Faturas"
        Me.MenuImportacaoRMFluxusParcelas.Name = "MenuImportacaoRMFluxusParcelas"
        Me.MenuImportacaoRMFluxusParcelas.Text = "Parcelas"
        Me.MenuImportacaoRMFluxus.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuImportacaoRMFluxusFaturas, Me.MenuImportacaoRMFluxusParcelas})
        Me.MenuImportacao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuImportacaoRMFluxus})
        Me.MenuFerramentas.Name = "MenuFerramentas"
        Me.MenuFerramentas.Text = "Ferramen&tas"
        Me.MenuFerramentasConfiguracoes.Name = "MenuFerramentasConfiguracoes"
        Me.MenuFerramentasConfiguracoes.Text = "Configurações"
        Me.MenuFerramentasConfiguracoesProxy.Name = "MenuFerramentasConfiguracoesProxy"
        Me.MenuFerramentasConfiguracoesProxy.Text = "Configurações de proxy"
        Me.MenuFerramentasEmail.Name = "MenuFerramentasEmail"
        Me.MenuFerramentasEmail.Text = "E-mail"
        Me.MenuFerramentasSeparador1.Name = "MenuFerramentasSeparador1"
        Me.MenuFerramentasGerarArquivoTextoEmissorNfe.Name = "MenuFerramentasGerarArquivoTextoEmissorNfe"
        Me.MenuFerramentasGerarArquivoTextoEmissorNfe.Text = "Gerar arquivo texto para o emissor de NF-e"
        Me.MenuFerramentasGerarAvcBaixaAutomatica.Name = "MenuFerramentasGerarAvcBaixaAutomatica"
        Me.MenuFerramentasGerarAvcBaixaAutomatica.Text = "Gerar AVC p/ baixa automática"
        Me.MenuFerramentasSamp.Name = "MenuFerramentasSamp"
        Me.MenuFerramentasSamp.Text = "SAMP"
        Me.MenuFerramentasSeparador2.Name = "MenuFerramentasSeparador2"
        Me.MenuFerramentasBancoDados.Name = "MenuFerramentasBancoDados"
        Me.MenuFerramentasBancoDados.Text = "Banco de dados"
        Me.MenuFerramentasBancoDadosCriarBackup.Name = "MenuFerramentasBancoDadosCriarBackup"
        Me.MenuFerramentasBancoDadosCriarBackup.Text = "Criar back-up"
        Me.MenuFerramentasBancoDadosRestaurarBackup.Name = "MenuFerramentasBancoDadosRestaurarBackup"
        Me.MenuFerramentasBancoDadosRestaurarBackup.Text = "Restaurar back-up"
        Me.MenuFerramentasBancoDadosSeparador1.Name = "MenuFerramentasBancoDadosSeparador1"
        Me.MenuFerramentasBancoDadosParametrosConexao.Name = "MenuFerramentasBancoDadosParametrosConexao"
        Me.MenuFerramentasBancoDadosParametrosConexao.Text = "Parâmetros de conexão"
        Me.MenuFerramentasBancoDados.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFerramentasBancoDadosCriarBackup, Me.MenuFerramentasBancoDadosRestaurarBackup, Me.MenuFerramentasBancoDadosSeparador1, Me.MenuFerramentasBancoDadosParametrosConexao})
        Me.MenuFerramentasSeparador3.Name = "MenuFerramentasSeparador3"
        Me.MenuFerramentasTrocarUsuario.Name = "MenuFerramentasTrocarUsuario"
        Me.MenuFerramentasTrocarUsuario.Text = "Trocar usuário"
        Me.MenuFerramentasTrocarEmpresa.Name = "MenuFerramentasTrocarEmpresa"
        Me.MenuFerramentasTrocarEmpresa.Text = "Trocar empresa"
        Me.MenuFerramentasSeparador4.Name = "MenuFerramentasSeparador4"
        Me.MenuFerramentasAbrirPastaAutoUpdate.Name = "MenuFerramentasAbrirPastaAutoUpdate"
        Me.MenuFerramentasAbrirPastaAutoUpdate.Text = "Abrir pasta do AutoUpdate"
        Me.MenuFerramentas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFerramentasConfiguracoes, Me.MenuFerramentasConfiguracoesProxy, Me.MenuFerramentasEmail, Me.MenuFerramentasSeparador1, Me.MenuFerramentasGerarArquivoTextoEmissorNfe, Me.MenuFerramentasGerarAvcBaixaAutomatica, Me.MenuFerramentasSamp, Me.MenuFerramentasSeparador2, Me.MenuFerramentasBancoDados, Me.MenuFerramentasSeparador3, Me.MenuFerramentasTrocarUsuario, Me.MenuFerramentasTrocarEmpresa, Me.MenuFerramentasSeparador4, Me.MenuFerramentasAbrirPastaAutoUpdate})
        Me.MenuManutencao.Name = "MenuManutencao"
        Me.MenuManutencao.Text = "Ma&nutenção"
        Me.MenuManutencaoLimparOtimizarTabelas.Name = "MenuManutencaoLimparOtimizarTabelas"
        Me.MenuManutencaoLimparOtimizarTabelas.Text = "Limpar/otimizar tabelas"
        Me.MenuManutencaoAtualizarTabelaConfiguracao.Name = "MenuManutencaoAtualizarTabelaConfiguracao"
        Me.MenuManutencaoAtualizarTabelaConfiguracao.Text = "Atualizar tabela de configuração"
        Me.MenuManutencaoGerarUpdateDat.Name = "MenuManutencaoGerarUpdateDat"
        Me.MenuManutencaoGerarUpdateDat.Text = "Gerar update.dat"
        Me.MenuManutencao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuManutencaoLimparOtimizarTabelas, Me.MenuManutencaoAtualizarTabelaConfiguracao, Me.MenuManutencaoGerarUpdateDat})
        Me.MenuAjuda.Name = "MenuAjuda"
        Me.MenuAjuda.Text = "Aj&uda"
        Me.MenuAjudaNotasVersao.Name = "MenuAjudaNotasVersao"
        Me.MenuAjudaNotasVersao.Text = "Notas da versão"
        Me.MenuAjudaVerificarAtualizacoes.Name = "MenuAjudaVerificarAtualizacoes"
        Me.MenuAjudaVerificarAtualizacoes.Text = "Verificar atualizações"
        Me.MenuAjudaSeparador1.Name = "MenuAjudaSeparador1"
        Me.MenuAjudaSolicitarAssistenciaRemota.Name = "MenuAjudaSolicitarAssistenciaRemota"
        Me.MenuAjudaSolicitarAssistenciaRemota.Text = "Solicitar assistência remota"
        Me.MenuAjudaSeparador2.Name = "MenuAjudaSeparador2"
        Me.MenuAjudaSobre.Name = "MenuAjudaSobre"
        Me.MenuAjudaSobre.Text = "Sobre"
        Me.MenuAjuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAjudaNotasVersao, Me.MenuAjudaVerificarAtualizacoes, Me.MenuAjudaSeparador1, Me.MenuAjudaSolicitarAssistenciaRemota, Me.MenuAjudaSeparador2, Me.MenuAjudaSobre})
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labelHost, Me.labelHostname, Me.labelSeparador1, Me.labelDBase, Me.labelNomeDatabase, Me.labelSeparador2, Me.labelUsuario, Me.labelUsername, Me.labelSeparador3, Me.labelEmpresa, Me.labelNomeEmpresa, Me.labelSpring, Me.labelVersao, Me.labelVersaoSistema})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.TabIndex = 2
        Me.labelHost.Name = "labelHost"
        Me.labelHost.Text = "Servidor:"
        Me.labelHostname.Name = "labelHostname"
        Me.labelSeparador1.Name = "labelSeparador1"
        Me.labelSeparador1.Text = "|"
        Me.labelDBase.Name = "labelDBase"
        Me.labelDBase.Text = "Banco de dados:"
        Me.labelNomeDatabase.Name = "labelNomeDatabase"
        Me.labelSeparador2.Name = "labelSeparador2"
        Me.labelSeparador2.Text = "|"
        Me.labelUsuario.Name = "labelUsuario"
        Me.labelUsuario.Text = "Usuário:"
        Me.labelUsername.Name = "labelUsername"
        Me.labelSeparador3.Name = "labelSeparador3"
        Me.labelSeparador3.Text = "|"
        Me.labelEmpresa.Name = "labelEmpresa"
        Me.labelEmpresa.Text = "Empresa:"
        Me.labelNomeEmpresa.Name = "labelNomeEmpresa"
        Me.labelSpring.Name = "labelSpring"
        Me.labelVersao.Name = "labelVersao"
        Me.labelVersao.Text = "Versão:"
        Me.labelVersaoSistema.Name = "labelVersaoSistema"
        Me.labelSpring.Spring = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox3, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox2, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabStop = False
        '
        'TimerCheckUpdate
        '
        Me.TimerCheckUpdate.Interval = 1000
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1008, 682)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuPrincipal)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuPrincipal
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fat-T - Sistema de Faturamento para Transmissoras de Energia Elétrica"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuPrincipal.ResumeLayout(False)
        Me.MenuPrincipal.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region


    ''' <summary>
    ''' InitializeComponent has to run first, because Load and every handler assume the WithEvents
    ''' fields already hold their menu items, labels and timer.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Eventos"
    ''' <summary>
    ''' Runs whenever Me.Close is called, including from the user and company switch handlers. It
    ''' does not run when End terminates the process.
    ''' </summary>
    Private Sub frmPrincipal_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This entry pairs with the "Entrou no sistema." record written at the end of Load.
        GravaRastreamento("Saiu do sistema.")
    End Sub
    ''' <summary>
    ''' KeyPreview = True, set in InitializeComponent, lets the form see key presses before the
    ''' focused child control does. Without it, F10 would reach this handler only when the form
    ''' itself had focus.
    ''' </summary>
    Private Sub frmPrincipal_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Then
            ' Each F10 press opens a new non-modal messenger window.
            Dim frm As New frmMessenger
            ' Show(Me) makes the messenger an owned window, so it stays above this form and is
            ' minimized and closed along with it.
            frm.Show(Me)
        End If
    End Sub
    ''' <summary>
    ''' Load works in a fixed order. It chooses the client table names, refuses an incompatible
    ''' database, runs UpdateDatabase, and reads the company row. It then restricts menus by
    ''' permission, user id and configuration, makes the daily backups, records the login and starts
    ''' the update checks. The id and configuration restrictions must come after confMenus, and
    ''' intIdEmpresa must be read before the update check uses it.
    ''' </summary>
    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The timer stays off during startup and is only switched on when the internet update
        ' check is started.
        If TimerCheckUpdate.Enabled = True Then TimerCheckUpdate.Enabled = False

        'VERIFICA SE É A TABELA DE CLIENTES É UNICA
        Try
            ' Any error reading or converting this setting falls back to the unqualified names,
            ' which resolve in the connected database.
            If CBool(GetConfig("sistema.cadastroUnicoClientesContatos", Nothing, False)) Then
                ' Qualifying with the prefix schema makes every database share one set of client
                ' and contact tables.
                strTabelaClientes = "`" & strPrefixoTabelas & "`.`clientes`"
                ' Contacts and the link table get the same qualification, so all three names
                ' always point to one schema together.
                strTabelaContatos = "`" & strPrefixoTabelas & "`.`contatos`"
                strTabelaClientesContatos = "`" & strPrefixoTabelas & "`.`clientes_contatos`"
            Else
                ' Unqualified names resolve in the connection's default database, so with the
                ' option off each company database keeps its own clients and contacts.
                strTabelaClientes = "`clientes`"
                strTabelaContatos = "`contatos`"
                strTabelaClientesContatos = "`clientes_contatos`"
            End If
        Catch ex As Exception
            ' The Catch path repeats the Else branch. A missing key, a failing GetConfig or a
            ' value CBool cannot convert all end with the per-database tables.
            strTabelaClientes = "`clientes`"
            strTabelaContatos = "`contatos`"
            strTabelaClientesContatos = "`clientes_contatos`"
        End Try

        'VERIFICA SE A VERSÃO DO PREFIXO É COMPATIVEL
        Dim strSQL As String = ""
        ' Consultar reports failure through this string. The company query below treats an empty
        ' string as success.
        Dim strRetorno As String = ""
        ' The backup check near the end of Load reuses rst and closes it first if it is still
        ' open.
        Dim rst As New ADODB.Recordset
        ' The compatibility check only runs after a fixed cutoff date.
        If Now > DateSerial(2018, 11, 10) Then
            ' information_schema.TABLES has one row per table or view, so matching schema and
            ' table name shows whether the table exists without reading from it.
            strSQL = "SELECT `TABLE_NAME` "
            strSQL &= "FROM `information_schema`.`TABLES` "
            ' strBancoDados is escaped because it goes inside a single-quoted literal.
            strSQL &= "WHERE `TABLE_SCHEMA` = '" & EscaparTextoSql(strBancoDados) & "' "
            strSQL &= "AND `TABLE_NAME` = 'mensagens_cci' "
            ' The return code is not inspected here. The decision below rests on the recordset
            ' alone.
            strRetorno = Consultar(strSQL, rst)
            ' If the mensagens_cci table exists in the current database, the schema is treated as
            ' incompatible. End stops the process at once, so UpdateDatabase never runs on that
            ' database and FormClosed does not record the exit.
            If rst.RecordCount > 0 Then
                ' The message box is centered over this form, which is still loading, and blocks
                ' until the user confirms.
                ShowCenteredMessageBox.ShowMsgBox(Me, _
                                                  "A versão do banco de dados não é compatível com o Fat-T v1!" & vbCrLf & vbCrLf & _
                                                  "Entre em contato com o Helpdesk da DraroRix através do e-mail helpdesk@drarorix.example e mencione esta mensagem.", _
                                                 nomeSistema, _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Error)
                End
            End If
        End If

        'ATUALIZA O BANCO DE DADOS SE FOR O CASO
        UpdateDatabase()

        'Seta a licença do Gembox
        Try
            ' A failure to set the license is ignored and startup continues.
            GemBox.Spreadsheet.SpreadsheetInfo.SetLicense(Crypt("ÅÔÆÖ­ÆԸ×­¶Ò·È­´ÅÂÂ"))
        Catch ex As System.Exception
        End Try

        'LER CONFIGURAÇÕES DA EMPRESA
        strSQL = "SELECT `id_empresa`, `razao_social`, `cnpj`, `logotipo` FROM `empresa` "
        ' A separate recordset keeps the company row apart from rst, which still holds the
        ' compatibility result.
        Dim rstEmpresa As New ADODB.Recordset
        ' Reads only id_empresa, razao_social, cnpj and logotipo.
        strRetorno = Consultar(strSQL, rstEmpresa)
        ' On a failed query, the title, labels, intIdEmpresa and strRazaoSocial keep their
        ' previous values. Only the first row is read.
        If strRetorno = "" Then
            ' A NULL logo leaves PictureBox2 empty, and the rest of the branch still runs.
            If Not IsDBNull(rstEmpresa.Fields("logotipo").Value) Then
                ' Option Strict Off lets the field value convert implicitly to a byte array.
                Dim DadosImagem As Byte() = rstEmpresa.Fields("logotipo").Value
                ' Image.FromStream needs its stream to stay open for as long as the image lives,
                ' so the stream is not disposed here.
                Dim mstream As New System.IO.MemoryStream(DadosImagem)
                ' Assigning replaces any image PictureBox2 already held.
                PictureBox2.Image = System.Drawing.Image.FromStream(mstream)
            End If
            ' DBNull.ToString returns an empty string, so a NULL cnpj leaves a trailing " - " with
            ' nothing after it at the end of the title.
            Me.Text = "Fat-T - Sistema de Faturamento para Transmissoras de Energia Elétrica - " & _
                      rstEmpresa.Fields("razao_social").Value.ToString & " - " & _
                      rstEmpresa.Fields("cnpj").Value.ToString
            ' The status labels are assigned only here. After a failed company query they keep the
            ' blank text the designer gave them.
            labelHostname.Text = mySqlHostName
            labelNomeDatabase.Text = strBancoDados
            labelUsername.Text = usuario.nome
            labelNomeEmpresa.Text = rstEmpresa.Fields("razao_social").Value.ToString
            ' intIdEmpresa is passed to AutoUpdate further down, so it must be set before the
            ' update check.
            intIdEmpresa = rstEmpresa.Fields("id_empresa").Value
            strRazaoSocial = rstEmpresa.Fields("razao_social").Value.ToString
            ' The recordset is closed only inside the success branch.
            rstEmpresa.Close()
        End If

        'Exibe a versão do programa
        labelVersaoSistema.Text = System.Windows.Forms.Application.ProductVersion

        'DESABILITA OS MENUS QUE NÃO PODEM SER ACESSADOS
        If usuario.perfil_menus > 0 Then confMenus()

        'DESABILITA AS FERRAMENTAS QUE SÓ O ADMIN PODE USAR
        If usuario.id > 0 Then
            ' Every user with id above 0 loses these tools, so id 0 is the only one who keeps
            ' them.
            MenuManutencao.Enabled = False
            ' These lines run after confMenus, so for any user whose id is above 0 they override a
            ' permission row that would show these items.
            MenuManutencao.Visible = False
            MenuImportacao.Enabled = False
            MenuImportacao.Visible = False
            ' The separator above Cancelamento is hidden too, so the Boletos drop-down does not
            ' end in a separator.
            MenuBoletosSeparador1.Visible = False
            MenuBoletosCancelamento.Enabled = False
            MenuBoletosCancelamento.Visible = False
        End If

        'VERIFICA SE A CONTABILIZAÇÃO RM ESTÁ ATIVA
        Dim boolContabizacaoRmAtiva As Boolean = GetConfig("contabilizacao.rm", False, True)
        ' The accounting configuration entry and its separator exist only while contabilizacao.rm
        ' is on.
        MenuIntegracaoContabilidadeSeparador1.Visible = boolContabizacaoRmAtiva
        ' These properties are set outright from the setting after confMenus has run. An item
        ' whose feature is on is therefore shown even if a permission row hid it, and one whose
        ' feature is off is hidden whatever the permissions say.
        MenuIntegracaoContabilidadeConfig.Enabled = boolContabizacaoRmAtiva
        MenuIntegracaoContabilidadeConfig.Visible = boolContabizacaoRmAtiva

        'VERIFICA SE A INTEGRAÇÃO FINANCEIRO ESTÁ ATIVA
        Dim boolIntegracaoFinanceiroAtiva As Boolean = GetConfig("integracao.financeiro", False, True)
        ' Only the Financeiro branch is switched here. Its child handlers still require
        ' integracao.financeiro.rm before opening a form.
        MenuIntegracaoFinanceiro.Enabled = boolIntegracaoFinanceiroAtiva
        MenuIntegracaoFinanceiro.Visible = boolIntegracaoFinanceiroAtiva

        'VERIFICA SE OS BOLETOS ESTÃO ATIVOS
        Dim boolBoletosAtivos As Boolean = GetConfig("boleto.ativo", False, True)
        ' Turning boleto.ativo off hides the whole Boletos menu, including the items already
        ' hidden for users other than id 0.
        MenuBoletos.Enabled = boolBoletosAtivos
        MenuBoletos.Visible = boolBoletosAtivos

        'VERIFICA SE A NOTA FISCAL ELETRÔNICA ESTÁ ATIVA
        Dim boolNotaFiscalEletronicaAtiva As Boolean = GetConfig("sistema.nfe.ativa", False, True)
        ' The menu and the Ferramentas export item are switched together, so the export cannot be
        ' reached while NF-e is off.
        MenuNFe.Enabled = boolNotaFiscalEletronicaAtiva
        ' The NFe text export tool under Ferramentas follows the same switch as the NFe menu.
        MenuFerramentasGerarArquivoTextoEmissorNfe.Enabled = boolNotaFiscalEletronicaAtiva
        MenuNFe.Visible = boolNotaFiscalEletronicaAtiva
        MenuFerramentasGerarArquivoTextoEmissorNfe.Visible = boolNotaFiscalEletronicaAtiva

        'Verifica se deve fazer back-up diário
        If usuario.id > 0 And GetConfig("sistema.backup.backupAutomatico", False, False) Then
            ' rst is still open from the compatibility query and has to be closed before it is
            ' reused.
            If rst.State = ADODB.ObjectStateEnum.adStateOpen Then rst.Close()
            ' Uses the same information_schema test as the compatibility check, but on the prefix
            ' schema, where one backup log table serves every database.
            strSQL = "SELECT `TABLE_NAME` "
            strSQL &= "FROM `information_schema`.`TABLES` "
            strSQL &= "WHERE `TABLE_SCHEMA` = '" & EscaparTextoSql(strPrefixoTabelas) & "' "
            strSQL &= "AND `TABLE_NAME` = 'backup' "
            ' information_schema lists views with a NULL ENGINE, so this condition counts only a
            ' real table named backup.
            strSQL &= "AND `ENGINE` IS NOT NULL "
            strRetorno = Consultar(strSQL, rst)
            ' Only "-1" creates the table. Any other error code skips creation and the backup
            ' still proceeds.
            Select Case strRetorno
                ' An empty code means the query found the table, as the branch comment notes.
                Case ""
                    'a tabela já existe
                Case "-1"
                    ' Creates the table in the prefix schema with the columns that both INSERT
                    ' statements below fill.
                    strSQL = "CREATE TABLE `" & strPrefixoTabelas & "`.`backup` ("
                    strSQL &= "  `id` int(11) NOT NULL AUTO_INCREMENT,"
                    strSQL &= "  `database` varchar(255) DEFAULT NULL,"
                    strSQL &= "  `data` date DEFAULT NULL,"
                    strSQL &= "  `hora` time DEFAULT NULL,"
                    strSQL &= "  `caminho` varchar(255) DEFAULT NULL,"
                    strSQL &= "  `arquivo` varchar(255) DEFAULT NULL,"
                    strSQL &= "  `id_usuario` int(11) DEFAULT NULL,"
                    strSQL &= "  `login_usuario` varchar(255) DEFAULT NULL,"
                    strSQL &= "  `nome_usuario` varchar(255) DEFAULT NULL,"
                    strSQL &= "  PRIMARY KEY (`id`)"
                    ' AUTO_INCREMENT=4 only sets the id that the first inserted row receives.
                    strSQL &= ") ENGINE=InnoDB AUTO_INCREMENT=4 DEFAULT CHARSET=latin1"
                    ' The result of Executar is not checked. If creation fails, the INSERT
                    ' statements below fail in turn.
                    Executar(strSQL)
                Case Else
                    'ocorreu algum erro ao tentar verificar se a tabela já existia
            End Select

            'Verifica se já foi feito o backup hoje
            Dim caminhoBackups As String = GetConfig("sistema.backup.caminho", "", True)
            ' Reused for both dumps, one file name per schema.
            Dim nomeArquivoBackup As String = ""
            Dim comando As String = ""
            ' An empty setting falls back to a backup folder beside the executable. If creating it
            ' fails, the Exists check below skips the whole backup.
            If Trim(caminhoBackups) = "" Then
                ' The folder sits beside the executable, so a program in C:\App writes to
                ' C:\App\backup.
                caminhoBackups = My.Application.Info.DirectoryPath & "\" & "backup"
                Try
                    ' CreateDirectory does nothing when the folder already exists, so repeated
                    ' starts are harmless.
                    System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\" & "backup")
                Catch ex As Exception
                End Try
            End If
            ' A configured path that does not exist or cannot be reached skips both dumps without
            ' any message.
            If System.IO.Directory.Exists(caminhoBackups) Then
                ' The window is shown non-modal. The Shell calls below wait for mysqldump on this
                ' same thread, so the window stays unresponsive until both dumps finish.
                Dim frm As New frmAguarde("Aguarde! Fazendo back-up diário...")
                frm.Show(Me)

                ' The prefix schema and the main database are checked and dumped independently.
                ' One can be skipped while the other still runs.
                If BackupExiste(strPrefixoTabelas, Now) = False Then
                    ' The name is the schema in upper case with "|" removed, then a yyyyMMdd
                    ' HHmmss timestamp, so "fat|x" gives "FATX <timestamp>.sql".
                    nomeArquivoBackup = UCase(Replace(strPrefixoTabelas, "|", "")) & " " & Format(Now, "yyyyMMdd HHmmss") & ".sql"
                    ' -R also dumps stored routines, and --databases adds CREATE DATABASE/USE to
                    ' the file. The password must follow -p with no space.
                    comando = """" & My.Application.Info.DirectoryPath & "\mysqldump.exe" & """ -h " & mySqlHostName & " -P " & mySqlPort & " -u " & _
                    mySqlUserName & " -p" & mySqlPassWord & " -R " & strPrefixoTabelas & " --skip-lock-tables --databases " & strPrefixoTabelas & " --result-file=""" & caminhoBackups & "\" & nomeArquivoBackup & """"
                    ' The last argument waits for mysqldump to exit, so the size check below reads
                    ' the finished file.
                    Shell(comando, vbHide, True)
                    ' A row is only written when the dump exceeds this size, so a failed or
                    ' truncated dump is not recorded as the day's backup.
                    If GetFileSize(caminhoBackups & "\" & nomeArquivoBackup) > 15000 Then
                        strSQL = "INSERT INTO `" & strPrefixoTabelas & "`.`backup` SET "
                        strSQL &= "`database` = '" & EscaparTextoSql(strPrefixoTabelas) & "', "
                        strSQL &= "`data` = '" & Format(Now, "yyyy-MM-dd") & "', "
                        strSQL &= "`hora` = '" & Format(Now, "HH:mm:ss") & "', "
                        strSQL &= "`caminho` = '" & EscaparTextoSql(caminhoBackups) & "', "
                        strSQL &= "`arquivo` = '" & EscaparTextoSql(nomeArquivoBackup) & "', "
                        strSQL &= "`id_usuario` = " & usuario.id & ", "
                        strSQL &= "`login_usuario` = '" & EscaparTextoSql(usuario.login) & "', "
                        strSQL &= "`nome_usuario` = '" & EscaparTextoSql(usuario.nome) & "' "
                        Executar(strSQL)
                    End If
                End If

                ' BackupExiste is asked separately for each schema and day, so a recorded backup
                ' of the prefix schema does not stop the main database from being dumped.
                If BackupExiste(strBancoDados, Now) = False Then
                    ' Uses the same naming rule as the prefix dump. Now is read again, so the two
                    ' files can carry different timestamps.
                    nomeArquivoBackup = UCase(Replace(strBancoDados, "|", "")) & " " & Format(Now, "yyyyMMdd HHmmss") & ".sql"
                    comando = """" & My.Application.Info.DirectoryPath & "\mysqldump.exe" & """ -h " & mySqlHostName & " -P " & mySqlPort & " -u " & _
                    mySqlUserName & " -p" & mySqlPassWord & " -R " & strBancoDados & " --skip-lock-tables --databases " & strBancoDados & " --result-file=""" & caminhoBackups & "\" & nomeArquivoBackup & """"
                    ' Waits synchronously, the same way as the prefix dump.
                    Shell(comando, vbHide, True)
                    ' Same rule as the prefix dump, with a larger minimum size for the main
                    ' database.
                    If GetFileSize(caminhoBackups & "\" & nomeArquivoBackup) > 100000 Then
                        ' The log row for the main database also goes into the shared prefix
                        ' schema. Its database column holds strBancoDados, which tells the two
                        ' kinds of row apart.
                        strSQL = "INSERT INTO `" & strPrefixoTabelas & "`.`backup` SET "
                        strSQL &= "`database` = '" & EscaparTextoSql(strBancoDados) & "', "
                        strSQL &= "`data` = '" & Format(Now, "yyyy-MM-dd") & "', "
                        strSQL &= "`hora` = '" & Format(Now, "HH:mm:ss") & "', "
                        strSQL &= "`caminho` = '" & EscaparTextoSql(caminhoBackups) & "', "
                        strSQL &= "`arquivo` = '" & EscaparTextoSql(nomeArquivoBackup) & "', "
                        strSQL &= "`id_usuario` = '" & usuario.id & "', "
                        strSQL &= "`login_usuario` = '" & EscaparTextoSql(usuario.login) & "', "
                        strSQL &= "`nome_usuario` = '" & EscaparTextoSql(usuario.nome) & "' "
                        Executar(strSQL)
                    End If
                End If

                ' The wait window is only shown and closed when the backup folder exists.
                frm.Close()
            End If
        End If

        'GRAVA A ENTRADA NO SISTEMA
        GravaRastreamento("Entrou no sistema.")

        'Verifica na rede se existe uma versão mais recente
        Dim boolCheckUpdateWhenStartupOnLan As Boolean = False
        ' Both flags start False and change only from configuration or from the Catch fallback.
        Dim boolCheckUpdateWhenStartupOnInternet As Boolean = False
        Try
            ' If reading fails, the check defaults to on and the setting is written back, so the
            ' next start reads a stored value.
            boolCheckUpdateWhenStartupOnLan = CBool(GetConfig("autoUpdate.rede.checarAoIniciar", Nothing, False))
        Catch ex As Exception
            ' The fallback True is used now and also stored, so a missing key is created once,
            ' with a description.
            boolCheckUpdateWhenStartupOnLan = True
            SetConfig("autoUpdate.rede.checarAoIniciar", "Boolean", True, True, "Indica se o sistema deve verificar atualizações na rede ao iniciar.", 1)
        End Try
        ' Update checks are skipped while a debugger is attached.
        If boolCheckUpdateWhenStartupOnLan And Not Debugger.IsAttached Then CheckUpdate()

        'Verifica na internet se existe uma versão mais recente
        Try
            ' Reads the internet check setting with the same read-and-fallback pattern as the
            ' network check.
            boolCheckUpdateWhenStartupOnInternet = CBool(GetConfig("autoUpdate.internet.checarAoIniciar", Nothing, False))
        Catch ex As Exception
            boolCheckUpdateWhenStartupOnInternet = True
            SetConfig("autoUpdate.internet.checarAoIniciar", "Boolean", True, True, "Indica se o sistema deve verificar atualizações na Internet ao iniciar.", 1)
        End Try
        If boolCheckUpdateWhenStartupOnInternet And Not Debugger.IsAttached Then
            If Not Debugger.IsAttached Then
                ' The update module receives the lowercased name of the entry assembly, along with
                ' the system name and the company and user ids set just below.
                AutoUpdate.strAssemblyName = System.Reflection.Assembly.GetEntryAssembly().GetName().Name.ToLower()
                AutoUpdate.strNomeSistema = nomeSistema
                AutoUpdate.intIdEmpresa = intIdEmpresa
                AutoUpdate.intIdUsuario = usuario.id
                ' Cleared so the timer sees no leftover result until this check writes one.
                AutoUpdate.strAtualizacaoDisponivel = ""
                ' The timer is switched on before the check starts.
                TimerCheckUpdate.Enabled = True
                ' True marks this as the start-up check, so the tick handler stays silent on "N"
                ' and "E" and speaks only when updates exist.
                AutoUpdate.bolVerificacaoInicial = True
                ' The start-up check passes TipoUpdate.APP, while the Help menu check passes
                ' TipoUpdate.Sistema.
                AutoUpdate.IniciaVerificacao("S", AutoUpdate.TipoUpdate.APP)
            End If
        End If
    End Sub

    'PREPARA UM TEXTO PARA SER USADO ENTRE ASPAS SIMPLES NO MYSQL
    Private Function EscaparTextoSql(ByVal valor As String) As String
        ' Doubles backslashes (MySQL treats them as escapes inside string literals) and single
        ' quotes, so O'Neil\x becomes O''Neil\\x. The result is only valid inside single quotes,
        ' not as a backticked identifier.
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    'PROCEDIMENTO PARA DESABILITAR OS MENUS DO SISTEMA
    Private Sub confMenus()
        Dim strSQL As String = ""
        Dim rstMenus As New ADODB.Recordset
        Dim strRetorno As String = ""
        strSQL = "SELECT * "
        ' Unlike the other schema-qualified names in this form, strPrefixoTabelas is inserted here
        ' without backticks, so it has to be a plain identifier for the query to parse.
        strSQL &= "FROM " & strPrefixoTabelas & ".`permissao_menu_det` "
        ' perfil_menus is a number concatenated directly into the SQL. Load calls this method only
        ' when that number is above 0.
        strSQL &= "WHERE `id_permissao` = " & usuario.perfil_menus & " "
        strSQL &= "ORDER BY `id_detalhe` "
        ' Consultar fills rstMenus and reports failure through its return string.
        strRetorno = Consultar(strSQL, rstMenus)
        ' On a query error, no permission rows are applied and the menus keep their designer
        ' state.
        If strRetorno <> "" Then Exit Sub
        ' With no rows the loop body never runs, and the menus keep their designer state.
        Do Until rstMenus.EOF
            ' Each row names a menu item. Its habilitado flag sets both Enabled and Visible, and
            ' rows come ordered by id_detalhe, so a later row for the same name wins.
            setMenuEnabled(MenuPrincipal, rstMenus.Fields("name").Value, rstMenus.Fields("habilitado").Value)
            ' MoveNext is what moves the loop toward EOF. Without it the first row would repeat
            ' forever.
            rstMenus.MoveNext()
        Loop
    End Sub

    'SETANDO OS MENUS
    Public Sub setMenuEnabled(ByRef pMenu As MenuStripEx, ByVal pMenuOptionName As String, pEnabled As Boolean)
        ' Every top-level item must be a ToolStripMenuItem, or this loop throws on the cast.
        For Each ToolMenu As System.Windows.Forms.ToolStripMenuItem In pMenu.Items
            ' Default string equality is binary, so a name in a permission row must match the
            ' item's Name exactly, including case.
            If ToolMenu.Name = pMenuOptionName Then
                ToolMenu.Enabled = pEnabled
                ' Visible follows Enabled, so a denied item disappears instead of showing greyed
                ' out.
                ToolMenu.Visible = pEnabled
            End If
            ' The search does not stop at the first match, so every item with that name anywhere
            ' in the tree is set.
            setChildNodes(ToolMenu, pMenuOptionName, pEnabled)
        Next
    End Sub
    ''' <summary>
    ''' Walks one drop-down recursively. The depth is set by the menu tree, which here is at most
    ''' three levels below the top bar.
    ''' </summary>
    Private Sub setChildNodes(ByVal pDropDownItem As System.Windows.Forms.ToolStripDropDownItem, ByVal pMenuOptionName As String, ByVal pEnabled As Boolean)
        ' SubMenu has no declared type, so under Option Strict Off its Name, Enabled and Visible
        ' members are resolved at run time on whatever item it holds.
        For Each SubMenu In pDropDownItem.DropDownItems
            ' Separators have no drop-down items, so they are matched but not recursed into.
            If TypeOf SubMenu Is System.Windows.Forms.ToolStripSeparator Then
                ' A separator whose name matches is disabled and hidden in the same way.
                If SubMenu.Name = pMenuOptionName Then
                    SubMenu.Enabled = pEnabled
                    SubMenu.Visible = pEnabled
                End If
            Else
                ' Ordinary items follow the same rule: both flags take pEnabled.
                If SubMenu.Name = pMenuOptionName Then
                    SubMenu.Enabled = pEnabled
                    SubMenu.Visible = pEnabled
                End If
                ' Every non-separator child is passed on as a ToolStripDropDownItem, so other item
                ' types in a drop-down would fail this conversion.
                setChildNodes(SubMenu, pMenuOptionName, pEnabled)
            End If
        Next
    End Sub
#End Region
#Region "menu Cadastros"
    Private Sub MenuCadastrosEmpresa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCadastrosEmpresa.Click
        ' Each screen opens non-modal and owned by this form, and only while the connection is
        ' open. Repeated clicks open more instances.
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmEmpresa As New frmCadastroEmpresa()
            frmEmpresa.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Opens frmCadastroConcessoes under the same connection rule.
    ''' </summary>
    Private Sub MenuCadastrosConcessoes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCadastrosConcessoes.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmConcessoes As New frmCadastroConcessoes()
            frmConcessoes.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' getEstadoConexao is called on every click, so a connection lost after Load is caught here
    ''' and not when the form runs.
    ''' </summary>
    Private Sub MenuCadastrosClientes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCadastrosClientes.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmClientes As New frmCadastroClientes()
            frmClientes.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuCadastrosContatos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCadastrosContatos.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmContatos As New frmCadastroContatos()
            frmContatos.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Opens the PIS/COFINS rates screen.
    ''' </summary>
    Private Sub MenuCadastrosAliquotasPisCofins_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCadastrosAliquotasPisCofins.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmPisCofins As New frmCadastroPisCofins()
            frmPisCofins.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuCadastroIndicesIgpm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCadastroIndicesIgpm.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmIndicesIgpm As New frmCadastroIgpm()
            frmIndicesIgpm.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region
#Region "menu Faturas"
    ''' <summary>
    ''' Owned windows close when their owner closes, so the AVC import screen closes with this main
    ''' form.
    ''' </summary>
    Private Sub MenuFaturasImportarFaturasAvc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFaturasImportarFaturasAvc.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmFaturasAvc As New frmImportarAvc()
            frmFaturasAvc.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' The view-and-send screen is frmFaturasHtml.
    ''' </summary>
    Private Sub MenuFaturasVisualizarEnviarFaturas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFaturasVisualizarEnviarFaturas.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmFaturasHtml As New frmFaturasHtml()
            frmFaturasHtml.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Manual settlement screen. The automatic one is opened by MenuFaturasBaixasAutomatica_Click.
    ''' </summary>
    Private Sub MenuFaturasBaixasManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFaturasBaixasManual.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmBaixaManual As New frmBaixaManual()
            frmBaixaManual.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region
#Region "Menu NFe"
    ''' <summary>
    ''' Reachable only if sistema.nfe.ativa was true at Load, because the whole NF-e menu is hidden
    ''' otherwise.
    ''' </summary>
    Private Sub MenuNFeValidadorDadosClientes_Click(sender As System.Object, e As System.EventArgs) Handles MenuNFeValidadorDadosClientes.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmNfeValidacao As New frmNFeValidarDadosClientes
            frmNfeValidacao.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuNFeGerenciadorNumeracaoNFe_Click(sender As System.Object, e As System.EventArgs) Handles MenuNFeGerenciadorNumeracaoNFe.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmNFeGerNumeracao As New frmNFeGerenciarNumeracao()
            frmNFeGerNumeracao.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Opens the same form type as the NF-e export item under Ferramentas.
    ''' </summary>
    Private Sub MenuNFeExportarArquivoEmissorNFe_Click(sender As System.Object, e As System.EventArgs) Handles MenuNFeExportarArquivoEmissorNFe.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmNFeExportArquivoTexto As New frmNFeExportarArquivoTexto
            frmNFeExportArquivoTexto.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region
#Region "Menu Ferramentas"
    Private Sub MenuFerramentasConfiguracoes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFerramentasConfiguracoes.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            ' frm is typed as Form, so either settings screen goes through the single Show call
            ' below.
            Dim frm As Form
            ' AndAlso means only user id 0 is asked. Everyone else always gets frmConfiguracoes.
            If usuario.id = 0 AndAlso MsgBox("Deseja utilizar o novo form de configurações?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                frm = New frmConfig
            Else
                frm = New frmConfiguracoes
            End If
            frm.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' The connection parameters screen opens only while a connection is already open.
    ''' </summary>
    Private Sub MenuFerramentasBancoDadosParametrosConexao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFerramentasBancoDadosParametrosConexao.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmParametrosConexao As New frmParametrosConexao()
            frmParametrosConexao.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' These are the proxy settings. The remote-assistance download reads proxy values through the
    ''' GetProxy functions.
    ''' </summary>
    Private Sub MenuFerramentasConfiguracoesProxy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFerramentasConfiguracoesProxy.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmConfiguracoesProxy As New frmConfiguracoesProxy()
            frmConfiguracoesProxy.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region
#Region "Menu Relatórios"
    Private Sub MenuRelatoriosParcelasAberto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRelatoriosParcelasAberto.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmParcelasAberto As New frmRelatorioParcelasAberto()
            frmParcelasAberto.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuRelatoriosParcelasPagas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRelatoriosParcelasPagas.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmParcelasPagas As New frmRelatorioParcelasPagas()
            frmParcelasPagas.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region
#Region "Menu Integração Contabilidade"
    Private Sub MenuIntegracaoContabilidadeLancamento_Click(sender As System.Object, e As System.EventArgs) Handles MenuIntegracaoContabilidadeLancamento.Click
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            ' The setting is read at click time, not taken from Load, so a change applies without
            ' restarting.
            If CBool(GetConfig("contabilizacao.rm", Nothing, False)) Then
                ' The accounting launch screen is chosen by contabilizacao.rm. When the setting is
                ' false, frmIntegracaoContabilidadeLancto opens instead.
                Dim frmContabilizacaoRm As New frmIntegracaoContabilidadeRmLancto()
                frmContabilizacaoRm.Show(Me)
            Else
                Dim frmContabilizacao As New frmIntegracaoContabilidadeLancto()
                frmContabilizacao.Show(Me)
            End If
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Every screen handler follows the same rule. The form opens only while getEstadoConexao
    ''' reports Conectado, and it is shown modeless with this window as owner. Otherwise only a
    ''' warning is shown.
    ''' </summary>
    Private Sub MenuRelatoriosEspelhoFaturasEmitidas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRelatoriosEspelhoFaturasEmitidas.Click
        ' getEstadoConexao is called without parentheses, which VB allows. From here on its result
        ' is compared with the status enum in modDatabase instead of the ADODB state used above.
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioEspelhoFaturas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens frmSamp under the same connection rule.
    ''' </summary>
    Private Sub MenuFerramentasSamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFerramentasSamp.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmSamp
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuIntegracaoContabilidadeEstorno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuIntegracaoContabilidadeEstorno.Click
        ' The configuration is read only after the connection check has passed.
        If getEstadoConexao = modDatabase.status.Conectado Then

            ' The contabilizacao.rm setting chooses which reversal screen opens. Both screens are
            ' reached only while connected.
            If CBool(GetConfig("contabilizacao.rm", Nothing, False)) Then
                Dim frmTemp As New frmIntegracaoContabilidadeEstorno
                frmTemp.Show(Me)
            Else
                Dim frmTemp As New frmIntegracaoContabilidadeEstorno
                frmTemp.Show(Me)
            End If
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Automatic settlement screen, opened only while connected.
    ''' </summary>
    Private Sub MenuFaturasBaixasAutomatica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFaturasBaixasAutomatica.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmBaixaAutomatica
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens the user listing report.
    ''' </summary>
    Private Sub MenuRelatoriosListagemUsuarios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRelatoriosListagemUsuarios.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioUsuarios
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens the client listing report.
    ''' </summary>
    Private Sub MenuRelatoriosListagemClientes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRelatoriosListagemClientes.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioClientes
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens the contact listing report.
    ''' </summary>
    Private Sub MenuRelatoriosListagemContatos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRelatoriosListagemContatos.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioContatos
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Reachable only while sistema.nfe.ativa was true at Load, since that setting hides this item
    ''' otherwise.
    ''' </summary>
    Private Sub MenuFerramentasGerarArquivoTextoEmissorNfe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFerramentasGerarArquivoTextoEmissorNfe.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmNFeExportarArquivoTexto
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens frmGerarAvcPisCofins.
    ''' </summary>
    Private Sub MenuFerramentasGerarAvcBaixaAutomatica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFerramentasGerarAvcBaixaAutomatica.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmGerarAvcPisCofins
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens the user accounts screen.
    ''' </summary>
    Private Sub MenuCadastrosContasUsuarios_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCadastrosContasUsuarios.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroUsuarios
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuCadastrosPermissoesAcesso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCadastrosPermissoesAcesso.Click
        ' The access-type check comes before the connection check. A "Limitado" user is refused
        ' even when connected, and the match is exact and case-sensitive.
        If usuario.tipoAcesso = "Limitado" Then
            MsgBox("Você não tem permissão para alterar as configurações de acesso ao sistema!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        Else
            If getEstadoConexao = modDatabase.status.Conectado Then
                Dim frmTemp As New frmCadastroPermissaoMenu
                frmTemp.Show(Me)
            Else
                MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' VB names are case-insensitive, so the Handles clause binds to
    ''' MenuCadastrosMensagensFaturasCCT even though the method name ends in "Cct".
    ''' </summary>
    Private Sub MenuCadastrosMensagensFaturasCct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCadastrosMensagensFaturasCCT.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroMensagemCct
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Same case-insensitive binding to MenuCadastrosFaturasAvulsasCCT.
    ''' </summary>
    Private Sub MenuCadastrosFaturasAvulsasCct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCadastrosFaturasAvulsasCCT.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroFaturasAvulsasCct
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens frmCadastroFaturasJurosV2, the form for creating and changing interest invoices.
    ''' </summary>
    Private Sub MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroFaturasJurosV2
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens the screen that changes due dates of interest invoices.
    ''' </summary>
    Private Sub MenuCadastrosFaturasJurosAlterarDataVencimento_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCadastrosFaturasJurosAlterarDataVencimento.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroFaturasJurosAlteracaoVencimento
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFaturasCancelamentosFaturas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFaturasCancelamentosFaturas.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCancelamentoFaturasLote
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens the settlement cancellation screen.
    ''' </summary>
    Private Sub MenuFaturasCancelamentosBaixas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFaturasCancelamentosBaixas.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCancelamentoBaixasLote
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Report of cancelled invoices.
    ''' </summary>
    Private Sub MenuRelatoriosFaturasCanceladas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRelatoriosFaturasCanceladas.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioCancelamentoFaturas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Report of cancelled settlements.
    ''' </summary>
    Private Sub MenuRelatoriosBaixasCanceladas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRelatoriosBaixasCanceladas.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioCancelamentoBaixas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFerramentasTrocarUsuario_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFerramentasTrocarUsuario.Click
        ' The connection is closed before the login form opens, so the next login starts from a
        ' disconnected state.
        Desconectar()
        ' frmLogin is the default instance and is shown before Me.Close, so it is already open
        ' when FormClosed records the exit.
        frmLogin.Show()
        ' Me.Close raises FormClosed, which writes "Saiu do sistema." for the session that is
        ' ending.
        Me.Close()
    End Sub

    Private Sub MenuFerramentasTrocarEmpresa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFerramentasTrocarEmpresa.Click
        ' The connection is closed before the login form appears, as in the user switch.
        Desconectar()
        frmLogin.Show()
        ' These fields are set after Show, so anything the login form does while loading has
        ' already run and cannot overwrite them. The same login and password are kept and locked,
        ' so only the company can be changed.
        frmLogin.txtUsuario.Enabled = False
        frmLogin.txtSenha.Enabled = False
        ' The login and password come from usuario and are read after Desconectar has run.
        frmLogin.txtUsuario.Text = usuario.login
        frmLogin.txtSenha.Text = usuario.senha
        Me.Close()
    End Sub

    Private Sub MenuFaturasCancelamentosFaturasLote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFaturasCancelamentosFaturasLote.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCancelamentoFaturasLote
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub frmPrincipal_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        '******** MANTER ESTE CÓDIGO POR ÚLTIMO NESTA SUB *********
        Me.Text = Now
    End Sub

    ''' <summary>
    ''' Opens the bank registration screen.
    ''' </summary>
    Private Sub MenuCadastrosBancos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCadastrosBancos.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroBancos
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens the screen that generates boletos and the remittance file. It is reachable only while
    ''' boleto.ativo was true at Load.
    ''' </summary>
    Private Sub MenuBoletosGerarBoletosArquivoRemessa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuBoletosGerarBoletosArquivoRemessa.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmBoletosGerarArquivoRemessa
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Sits under Manutenção, which only user id 0 sees.
    ''' </summary>
    Private Sub MenuManutencaoLimparOtimizarTabelas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuManutencaoLimparOtimizarTabelas.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmManutencaoLimparTabelas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' The manual backup screen, separate from the automatic daily backup in Load.
    ''' </summary>
    Private Sub MenuFerramentasBancoDadosCriarBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFerramentasBancoDadosCriarBackup.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmMySqlBackUp
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens the restore screen.
    ''' </summary>
    Private Sub MenuFerramentasBancoDadosRestaurarBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFerramentasBancoDadosRestaurarBackup.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmMySqlRestore
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Sits under Manutenção, so only user id 0 reaches it.
    ''' </summary>
    Private Sub MenuManutencaoAtualizarTabelaConfiguracao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuManutencaoAtualizarTabelaConfiguracao.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmManutencaoParametrosConfiguracao
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' End stops the process at once. FormClosing and FormClosed handlers do not run, and
    ''' Desconectar is not called here.
    ''' </summary>
    Private Sub MenuCadastrosSair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCadastrosSair.Click
        End
    End Sub

    ''' <summary>
    ''' Opens the batch settlement cancellation screen.
    ''' </summary>
    Private Sub MenuFaturasCancelamentosBaixasLote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFaturasCancelamentosBaixasLote.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCancelamentoBaixasLote
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Processes the bank return file. It is reachable only while boleto.ativo was true at Load.
    ''' </summary>
    Private Sub MenuBoletosProcessarArquivoRetorno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBoletosProcessarArquivoRetorno.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmBoletosProcessarArquivoRetorno
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Sits under Importação, which is hidden for every user whose id is above 0.
    ''' </summary>
    Private Sub MenuImportacaoRMFluxusFaturas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuImportacaoRMFluxusFaturas.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmImportacaoFaturas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Sits under Importação, which is hidden for every user whose id is above 0.
    ''' </summary>
    Private Sub MenuImportacaoRMFluxusParcelas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuImportacaoRMFluxusParcelas.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmImportacaoParcelas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub MenuFerramentasAbrirPastaAutoUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFerramentasAbrirPastaAutoUpdate.Click

        ' The remote update folder is read from configuration at click time, so a changed setting
        ' applies without a restart.
        Dim strPath As String = CStr(GetConfig("AutoUpdate.RemotePath", Nothing, False))
        ' A missing or blank setting stops here before any path is built or opened.
        If strPath.Trim = "" Then
            MsgBox("O caminho do AutoUpdate não está configurado!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            ' The separator is appended without checking for one already at the end, so doubled
            ' separators are then collapsed. For example, D:\Updates\ becomes D:\Updates\\FatT\
            ' and then D:\Updates\FatT\.
            strPath &= "\FatT\"
            strPath = Replace(strPath, "\\", "\")
            strPath = Replace(strPath, "//", "/")
            ' Directory.Exists also returns False for a network share that cannot be reached, and
            ' the message below covers that case.
            If System.IO.Directory.Exists(strPath) Then
                ' Explorer is started without waiting, so this handler returns at once.
                Call Shell("explorer.exe " & strPath, AppWinStyle.NormalFocus)
            Else
                MsgBox("O caminho `" & strPath & "` não existe ou não está disponível no momento!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub

    Private Sub MenuAjudaSobre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAjudaSobre.Click
        ' The splash screen's default instance is reused for the About box, owned by this window.
        frmSplashScreen.Show(Me)
    End Sub

    Private Sub MenuAjudaNotasVersao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAjudaNotasVersao.Click
        ' Shows the default instance of frmChangeLog, owned by this window.
        frmChangeLog.Show(Me)
    End Sub

    Private Sub MenuAjudaVerificarAtualizacoes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAjudaVerificarAtualizacoes.Click

        ' These AutoUpdate module values must be set before IniciaVerificacao runs, since the
        ' check reads them. The result flag is cleared first so the timer cannot act on the
        ' outcome of an earlier check.
        AutoUpdate.modPrincipal.strAssemblyName = System.Reflection.Assembly.GetEntryAssembly.GetName.Name.ToLower
        ' Passes the same values the start-up check passes, read from the current session.
        AutoUpdate.modPrincipal.strNomeSistema = modPrincipal.nomeSistema
        AutoUpdate.modPrincipal.intIdEmpresa = modPrincipal.intIdEmpresa
        AutoUpdate.modPrincipal.intIdUsuario = modPrincipal.usuario.id
        strAtualizacaoDisponivel = ""
        ' The timer is enabled before the check starts, so a result that arrives quickly is still
        ' picked up on a later tick.
        TimerCheckUpdate.Enabled = True
        ' Marks this as a user-requested check, so the timer reports every outcome, including "no
        ' updates" and errors.
        bolVerificacaoInicial = False
        ' This path passes TipoUpdate.Sistema, whereas the start-up check passes TipoUpdate.APP.
        IniciaVerificacao("S", AutoUpdate.modPrincipal.TipoUpdate.Sistema)

    End Sub

    ''' <summary>
    ''' Sits under Boletos and is hidden for every user whose id is above 0.
    ''' </summary>
    Private Sub MenuBoletosCancelamento_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuBoletosCancelamento.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmBoletosCancelamento
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens frmConfig from the E-mail item.
    ''' </summary>
    Private Sub MenuFerramentasEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuFerramentasEmail.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmConfig
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Polls the flag the background update check sets. "S", "N" and "E" are final results. Any
    ''' other value, including the empty string set before a check starts, leaves the timer running
    ''' so the next tick looks again.
    ''' </summary>
    Private Sub TimerCheckUpdate_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerCheckUpdate.Tick
        ' The update module writes this flag. Each tick reads it on the UI thread, once a second
        ' as set by Interval = 1000.
        Select Case strAtualizacaoDisponivel
            Case "S"
                ' The timer is disabled before any dialog opens. MsgBox runs its own message loop,
                ' and further ticks during that loop would show the same prompt again.
                TimerCheckUpdate.Enabled = False
                ' Only the admin and suporte logins, in any letter case, may decline the update.
                ' Every other user gets an information box and the update starts without a choice.
                If LCase(usuario.login) = "admin" Or LCase(usuario.login) = "suporte" Then
                    ' Declining still reaches the Abort after this If block, so the check thread
                    ' is stopped whichever answer is given.
                    If MsgBox("Existem atualizações disponíveis!" & vbCrLf & vbCrLf & "Deseja atualizar agora?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Atualização Automática") = MsgBoxResult.Yes Then
                        Dim frmTemp As New AutoUpdate.frmAtualizacaoAutomatica
                        frmTemp.Show(Me)
                        ' The form is shown before the update runs, so its window is on screen
                        ' while the update proceeds.
                        frmTemp.ExecutarAtualizacao()
                    End If
                Else
                    ' The box only informs. The update starts as soon as it is dismissed.
                    MsgBox("Existem atualizações disponíveis!" & vbCrLf & vbCrLf & "Clique no botão OK para iniciar o processo de atualização. Assim que o processo for concluído, o sistema reiniciará automaticamente.", MsgBoxStyle.Information, "Atualização Automática")
                    Dim frmTemp As New AutoUpdate.frmAtualizacaoAutomatica
                    frmTemp.Show(Me)
                    frmTemp.ExecutarAtualizacao()
                End If
                ' The background check thread is stopped once an update has been launched. Any
                ' exception from Abort is discarded, so a thread that has already ended does not
                ' interrupt this handler.
                Try
                    ' threadAutoUpdate belongs to the update module, which starts it.
                    threadAutoUpdate.Abort()
                Catch ex As Exception
                End Try
            Case "N"
                ' The timer is switched off before any message, for the same re-entrancy reason as
                ' in the "S" case.
                TimerCheckUpdate.Enabled = False
                ' bolVerificacaoInicial keeps "already up to date" and error results silent for
                ' the automatic check. They are reported only when the user asked for the check
                ' from the menu.
                If Not bolVerificacaoInicial Then
                    MsgBox("O sistema já está atualizado!", MsgBoxStyle.Information)
                End If
            Case "E"
                TimerCheckUpdate.Enabled = False
                If Not bolVerificacaoInicial Then
                    ' strMensagemErro adds the module's detail when it has one, otherwise a
                    ' generic message is shown.
                    If strMensagemErro = "" Then
                        MsgBox("Ocorreu um erro ao verificar se existem atualizações disponíveis!", MsgBoxStyle.Exclamation, "Atualização Automática")
                    Else
                        MsgBox("Ocorreu um erro ao verificar se existem atualizações disponíveis!" & vbCrLf & vbCrLf & strMensagemErro, MsgBoxStyle.Exclamation, "Atualização Automática")
                    End If
                End If
        End Select
    End Sub

    Private Sub MenuManutencaoGerarUpdateDat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuManutencaoGerarUpdateDat.Click
        ' Builds the update files from a semicolon-separated list of two file names. This handler
        ' does not check the connection state.
        MontaUpdateDat("update.dat;version.dat", "")
    End Sub

    Private Sub MenuIntegracaoRmFluxusLancamento_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuIntegracaoRmFluxusLancamento.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            ' The integracao.financeiro.rm setting must be true for this screen to open. Otherwise
            ' the user sees a message and no form is created.
            If CBool(GetConfig("integracao.financeiro.rm", Nothing, False)) Then
                ' Opens the financial launch screen only when integracao.financeiro.rm is true.
                Dim frmTemp As New frmIntegracaoFinanceiroRmLancto
                frmTemp.Show(Me)
            Else
                MsgBox("A integração com o sistema ESGF não está disponível!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuIntegracaoRmFluxusEstorno_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuIntegracaoRmFluxusEstorno.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            If CBool(GetConfig("integracao.financeiro.rm", Nothing, False)) Then
                ' The reversal screen is gated by the same setting as the launch screen.
                Dim frmTemp As New frmIntegracaoFinanceiroRmEstorno
                frmTemp.Show(Me)
            Else
                MsgBox("A integração com o sistema ESGF não está disponível!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFaturasLocalizarParcelas_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuFaturasLocalizarParcelas.Click

        '
        ' Exibe o formulário para pesquisa
        '
        Dim frmTemp As New frmPesquisaSimples
        ' The tables are joined by listing them with commas, and the join conditions are in
        ' p4CriterioOpcional. The aliases c, f and p used in every column expression below are
        ' defined here.
        frmTemp.p3Tabela = strTabelaClientes & " `c`, `faturas` `f`, `faturas_det` `p`"
        ' Without these conditions the comma-listed tables would form a cross join of every
        ' client, invoice and installment.
        frmTemp.p4CriterioOpcional = "`c`.`codigo_ons` = `f`.`codigo_ons` AND `f`.`id_fatura` = `p`.`id_fatura`"
        ' Sorting by invoice, installment and sub-installment lists each invoice's installments in
        ' sequence.
        frmTemp.p5OrdemListagem = "`p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`"
        ' Position i in p6Colunas, p7ColunasLista and p8ColunasFiltro describes the same column,
        ' so reordering one array means reordering all three. MySQL FORMAT(1234.5, 2) gives
        ' 1,234.50. The display list swaps the separators through a '|' placeholder to get
        ' 1.234,50, and the filter list does the same. A nosso_numero of 123456 is shown as
        ' 12345-6, and an empty one stays empty.
        frmTemp.p6Colunas = {
                             {"Fatura", "D"}, {"Parcela", "D"}, {"Sub-Parcela", "D"}, {"Mês/Ano", "C"}, {"Código ONS", "D"}, {"Razão Social", "E"},
                             {"Data Vencimento", "C"}, {"Valor Parcela (R$)", "D"}, {"Data Pagamento", "C"}, {"Valor Pago (R$)", "D"}, {"Valor Retido (R$)", "D"},
                             {"Banco", "C"}, {"Número AVC", "D"}, {"Data AVC", "C"}, {"Tipo Fatura", "C"}, {"Nosso Número", "C"}
                            }

        'La lista de colunas tem que ser "explicita", por causa do Ambiguous Column Name e outros.
        frmTemp.p7ColunasLista = {
                            "CONVERT(LPAD(`p`.`id_fatura`, 6, '0') USING utf8) AS `id_fatura`",
                            "CONVERT(LPAD(`p`.`id_parcela`, 2, '0') USING utf8) AS `id_parcela`",
                            "`p`.`id_sub_parcela`",
                            "CONVERT(CONCAT(LPAD(`f`.`mes_fatura`, 2, '0'), '/', `f`.`ano_fatura`) USING utf8) AS `mes_ano`",
                            "`c`.`codigo_ons`",
                            "`c`.`razao_social`",
                            "`p`.`data_vencimento`",
                            "REPLACE(REPLACE(REPLACE(FORMAT(`p`.`valor_parcela`, 2), '.', '|'), ',', '.'), '|', ',')",
                            "`p`.`data_pagamento`",
                            "REPLACE(REPLACE(REPLACE(FORMAT(`p`.`valor_pago`, 2), '.', '|'), ',', '.'), '|', ',')",
                            "REPLACE(REPLACE(REPLACE(FORMAT(`p`.`valor_retido`, 2), '.', '|'), ',', '.'), '|', ',')",
                            "`p`.`conta_contabil`",
                            "`f`.`avc_numero`",
                            "`f`.`avc_data`",
                            "UCASE(`f`.`tipo_fatura`)",
                            "IF(LENGTH(`nosso_numero`) > 0, CONVERT(CONCAT(LEFT(`nosso_numero`, LENGTH(`nosso_numero`) - 1), '-', RIGHT(`nosso_numero`, 1)) USING utf8), '') AS `nosso_numero`"
                           }

        'Especifica como estarão formatada as colunas.
        'OBS: O nº de itens da lista DEVE ser EXATAMENTE IGUAL ao nº de itens do array anterior 'p6Colunas'.
        frmTemp.p8ColunasFiltro = {
                            "LPAD(`p`.`id_fatura`, 6, '0')",
                            "LPAD(`p`.`id_parcela`, 2, '0')",
                            "`p`.`id_sub_parcela`",
                            "CONVERT(CONCAT(LPAD(`f`.`mes_fatura`, 2, '0'), '/', `f`.`ano_fatura`) USING utf8)",
                            "`c`.`codigo_ons`",
                            "`c`.`razao_social`",
                            "DATE_FORMAT(`p`.`data_vencimento`, '%d/%m/%Y')",
                            "REPLACE(REPLACE(REPLACE(FORMAT(`p`.`valor_parcela`, 2), '.', '|'), ',', '.'), '|', ',')",
                            "DATE_FORMAT(`p`.`data_pagamento`, '%d/%m/%Y')",
                            "REPLACE(REPLACE(REPLACE(FORMAT(`p`.`valor_pago`, 2), '.', '|'), ',', '.'), '|', ',')",
                            "REPLACE(REPLACE(REPLACE(FORMAT(`p`.`valor_retido`, 2), '.', '|'), ',', '.'), '|', ',')",
                            "`p`.`conta_contabil`",
                            "`f`.`avc_numero`",
                            "DATE_FORMAT(`f`.`avc_data`, '%d/%m/%Y')",
                            "`f`.`tipo_fatura`",
                            "IF(LENGTH(`nosso_numero`) > 0, CONVERT(CONCAT(LEFT(`nosso_numero`, LENGTH(`nosso_numero`) - 1), '-', RIGHT(`nosso_numero`, 1)) USING utf8), '')"
                           }

        'Em vez de abrir um novo formulário com janela retornando um registro, irá exibir manualmente os resultados da consulta.
        frmTemp.p9RetornarResultado = False
        ' The search form is shown without blocking this window, and the results are displayed
        ' inside it instead of being returned.
        frmTemp.Show(Me)

    End Sub

    Private Sub MenuIntegracaoContabilidadeConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuIntegracaoContabilidadeConfig.Click
        If getEstadoConexao = modDatabase.status.Conectado Then
            ' Opens the classic settings form, not frmConfig.
            Dim frmTemp As New frmConfiguracoes
            ' Set before Show, so the text is in place when the form loads.
            frmTemp.txtLocalizar.Text = "contabilizacao.rm"
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub


#Region "Menu Ajuda - Solicitar Assistência Remota"

    Private Sub MenuAjudaSolicitarAssistenciaRemota_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAjudaSolicitarAssistenciaRemota.Click
        ' The remote-assistance executable is expected beside the program, and the download below
        ' writes to this same path.
        Dim strsFile As String = My.Application.Info.DirectoryPath + "\TeamViewerQS_pt-CONFIG_ID.exe"

        If File.Exists(strsFile) = False Then
            If MsgBox("O arquivo necessário para realização da assistência remota não existe na pasta do sistema!" + vbCrLf + vbCrLf + _
                      "Deseja fazer o download do arquivo agora?", vbCritical + vbYesNo + vbApplicationModal + vbDefaultButton1 + vbQuestion, Nothing) = MsgBoxResult.Yes Then
                ' frmDownload provides the progress bar and the two labels that DownloadFile
                ' updates.
                Dim frmDownload As New frmDownload : frmDownload.Show(Me)
                DownloadFile("http://www.downloads.example/update/TeamViewerQS/TeamViewerQS_pt-CONFIG_ID.exe", strsFile, frmDownload.ProgressBarEx1, frmDownload.Label1, frmDownload.Label2, GetProxyStatus(), GetProxyHost() + ":" + GetProxyPort(), GetProxyUser(), GetProxyPass())
                ' The download window is closed as soon as DownloadFile returns.
                frmDownload.Close()
            End If
        End If

        ' Checked again, so a declined download and one that did not produce the file both end in
        ' the error message.
        If File.Exists(strsFile) = True Then
            Dim frmMsg As New frmAguarde("Aguarde! Carregando o TeamViewer...") : frmMsg.Show(Me)
            ' Wait is False, so Shell returns as soon as the process starts.
            Shell(strsFile, AppWinStyle.NormalFocus, False, -1)
            ' The wait window closes right after the launch instead of waiting for the program.
            frmMsg.Close() : Exit Sub
        Else
            MsgBox("Ocorreu um erro ao iniciar a assistência remota!" + vbCrLf + vbCrLf + _
                   "Entre em contato com o administrador do sistema.", MsgBoxStyle.Critical, Nothing) : Exit Sub
        End If
    End Sub

#End Region
End Class
