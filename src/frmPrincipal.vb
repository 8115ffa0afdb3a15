Imports System.Security.Principal
Imports System.Threading
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource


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
    Friend WithEvents MenuCadastrosEmpresa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuCadastrosClientes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosContatos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosConcessoes As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separator numbers and the order of these declarations do not decide where an item appears.
    ''' Only the order in which items are added to their parent's DropDownItems does.
    ''' </summary>
    Friend WithEvents MenuCadastrosSeparador3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuCadastrosAliquotasPisCofins As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastroIndicesIgpm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosSeparador5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuCadastrosSair As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturas As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents MenuIntegracao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoContabilidade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoContabilidadeLancamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosEspelhoFaturasEmitidas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasSamp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoContabilidadeEstorno As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasBaixasAutomatica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosListagemClientes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosListagemContatos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosListagemUsuarios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents labelHost As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelHostname As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelDBase As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelNomeDatabase As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelUsuario As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelUsername As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelEmpresa As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelNomeEmpresa As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuFerramentasGerarArquivoTextoEmissorNfe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasGerarAvcBaixaAutomatica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosContasUsuarios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosSeparador6 As System.Windows.Forms.ToolStripSeparator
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
    Friend WithEvents MenuFerramentasTrocarUsuario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFerramentasTrocarEmpresa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasSeparador2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFaturasCancelamentosFaturasLote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosBancos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosSeparador4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuManutencao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuManutencaoLimparOtimizarTabelas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasSeparador3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFerramentasBancoDados As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasBancoDadosCriarBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasBancoDadosRestaurarBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasBancoDadosSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFerramentasBancoDadosParametrosConexao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuManutencaoAtualizarTabelaConfiguracao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents labelSpring As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelVersao As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelVersaoSistema As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuFaturasCancelamentosBaixasLote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasCancelamentosSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuBoletos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBoletosGerarBoletosArquivoRemessa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBoletosProcessarArquivoRetorno As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImportacao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImportacaoRMFluxus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImportacaoRMFluxusFaturas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImportacaoRMFluxusParcelas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosFaturasAvulsasCCT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosFaturasJuros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasSeparador4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFerramentasAbrirPastaAutoUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAjudaNotasVersao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAjudaSobre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAjudaVerificarAtualizacoes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAjudaSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuBoletosSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuBoletosCancelamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuManutencaoGerarUpdateDat As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread through the message loop, so its handler
    ''' can touch the menus and status labels directly. Any slow work inside it freezes the whole
    ''' window until it returns.
    ''' </summary>
    Friend WithEvents TimerCheckUpdate As System.Windows.Forms.Timer
    Friend WithEvents MenuIntegracaoFinanceiro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoRmFluxusLancamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoRmFluxusEstorno As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaturasSeparador2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFaturasLocalizarParcelas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFerramentasConfiguracoesProxy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIntegracaoContabilidadeSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuIntegracaoContabilidadeConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuAjudaSolicitarAssistenciaRemota As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAjudaSeparador2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCadastrosFaturasJurosAlterarDataVencimento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuNFe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuNFeValidadorDadosClientes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuNFeGerenciadorNumeracaoNFe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuNFeExportarArquivoEmissorNFe As System.Windows.Forms.ToolStripMenuItem
#End Region

End Class
