Imports System.Data.Odbc
Imports System.IO
Imports AutoUpdate

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Eventos"
    Private Sub frmPrincipal_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This entry pairs with the "Entrou no sistema." record written at the end of Load.
        GravaRastreamento("Saiu do sistema.")
    End Sub
    Private Sub frmPrincipal_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Then
            ' Each F10 press opens a new non-modal messenger window.
            Dim frm As New frmMessenger
            frm.Show(Me)
        End If
    End Sub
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
                strTabelaContatos = "`" & strPrefixoTabelas & "`.`contatos`"
                strTabelaClientesContatos = "`" & strPrefixoTabelas & "`.`clientes_contatos`"
            Else
                strTabelaClientes = "`clientes`"
                strTabelaContatos = "`contatos`"
                strTabelaClientesContatos = "`clientes_contatos`"
            End If
        Catch ex As Exception
            strTabelaClientes = "`clientes`"
            strTabelaContatos = "`contatos`"
            strTabelaClientesContatos = "`clientes_contatos`"
        End Try

        'VERIFICA SE A VERSÃO DO PREFIXO É COMPATIVEL
        Dim strSQL As String = ""
        Dim strRetorno As String = ""
        Dim rst As New ADODB.Recordset
        ' The compatibility check only runs after a fixed cutoff date.
        If Now > DateSerial(2018, 11, 10) Then
            strSQL = "SELECT `TABLE_NAME` "
            strSQL &= "FROM `information_schema`.`TABLES` "
            strSQL &= "WHERE `TABLE_SCHEMA` = '" & EscaparTextoSql(strBancoDados) & "' "
            strSQL &= "AND `TABLE_NAME` = 'mensagens_cci' "
            strRetorno = Consultar(strSQL, rst)
            ' If the mensagens_cci table exists in the current database, the schema is treated as
            ' incompatible. End stops the process at once, so UpdateDatabase never runs on that
            ' database and FormClosed does not record the exit.
            If rst.RecordCount > 0 Then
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
        Dim rstEmpresa As New ADODB.Recordset
        strRetorno = Consultar(strSQL, rstEmpresa)
        ' On a failed query, the title, labels, intIdEmpresa and strRazaoSocial keep their
        ' previous values. Only the first row is read.
        If strRetorno = "" Then
            If Not IsDBNull(rstEmpresa.Fields("logotipo").Value) Then
                Dim DadosImagem As Byte() = rstEmpresa.Fields("logotipo").Value
                ' Image.FromStream needs its stream to stay open for as long as the image lives,
                ' so the stream is not disposed here.
                Dim mstream As New System.IO.MemoryStream(DadosImagem)
                PictureBox2.Image = System.Drawing.Image.FromStream(mstream)
            End If
            Me.Text = "Fat-T - Sistema de Faturamento para Transmissoras de Energia Elétrica - " & _
                      rstEmpresa.Fields("razao_social").Value.ToString & " - " & _
                      rstEmpresa.Fields("cnpj").Value.ToString
            labelHostname.Text = mySqlHostName
            labelNomeDatabase.Text = strBancoDados
            labelUsername.Text = usuario.nome
            labelNomeEmpresa.Text = rstEmpresa.Fields("razao_social").Value.ToString
            ' intIdEmpresa is passed to AutoUpdate further down, so it must be set before the
            ' update check.
            intIdEmpresa = rstEmpresa.Fields("id_empresa").Value
            strRazaoSocial = rstEmpresa.Fields("razao_social").Value.ToString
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
            MenuManutencao.Visible = False
            MenuImportacao.Enabled = False
            MenuImportacao.Visible = False
            MenuBoletosSeparador1.Visible = False
            MenuBoletosCancelamento.Enabled = False
            MenuBoletosCancelamento.Visible = False
        End If

        'VERIFICA SE A CONTABILIZAÇÃO RM ESTÁ ATIVA
        Dim boolContabizacaoRmAtiva As Boolean = GetConfig("contabilizacao.rm", False, True)
        ' The accounting configuration entry and its separator exist only while contabilizacao.rm
        ' is on.
        MenuIntegracaoContabilidadeSeparador1.Visible = boolContabizacaoRmAtiva
        MenuIntegracaoContabilidadeConfig.Enabled = boolContabizacaoRmAtiva
        MenuIntegracaoContabilidadeConfig.Visible = boolContabizacaoRmAtiva

        'VERIFICA SE A INTEGRAÇÃO FINANCEIRO ESTÁ ATIVA
        Dim boolIntegracaoFinanceiroAtiva As Boolean = GetConfig("integracao.financeiro", False, True)
        MenuIntegracaoFinanceiro.Enabled = boolIntegracaoFinanceiroAtiva
        MenuIntegracaoFinanceiro.Visible = boolIntegracaoFinanceiroAtiva

        'VERIFICA SE OS BOLETOS ESTÃO ATIVOS
        Dim boolBoletosAtivos As Boolean = GetConfig("boleto.ativo", False, True)
        MenuBoletos.Enabled = boolBoletosAtivos
        MenuBoletos.Visible = boolBoletosAtivos

        'VERIFICA SE A NOTA FISCAL ELETRÔNICA ESTÁ ATIVA
        Dim boolNotaFiscalEletronicaAtiva As Boolean = GetConfig("sistema.nfe.ativa", False, True)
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
            strSQL = "SELECT `TABLE_NAME` "
            strSQL &= "FROM `information_schema`.`TABLES` "
            strSQL &= "WHERE `TABLE_SCHEMA` = '" & EscaparTextoSql(strPrefixoTabelas) & "' "
            strSQL &= "AND `TABLE_NAME` = 'backup' "
            strSQL &= "AND `ENGINE` IS NOT NULL "
            strRetorno = Consultar(strSQL, rst)
            ' Only "-1" creates the table. Any other error code skips creation and the backup
            ' still proceeds.
            Select Case strRetorno
                Case ""
                    'a tabela já existe
                Case "-1"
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
                    strSQL &= ") ENGINE=InnoDB AUTO_INCREMENT=4 DEFAULT CHARSET=latin1"
                    Executar(strSQL)
                Case Else
                    'ocorreu algum erro ao tentar verificar se a tabela já existia
            End Select

            'Verifica se já foi feito o backup hoje
            Dim caminhoBackups As String = GetConfig("sistema.backup.caminho", "", True)
            Dim nomeArquivoBackup As String = ""
            Dim comando As String = ""
            ' An empty setting falls back to a backup folder beside the executable. If creating it
            ' fails, the Exists check below skips the whole backup.
            If Trim(caminhoBackups) = "" Then
                caminhoBackups = My.Application.Info.DirectoryPath & "\" & "backup"
                Try
                    System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\" & "backup")
                Catch ex As Exception
                End Try
            End If
            If System.IO.Directory.Exists(caminhoBackups) Then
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

                If BackupExiste(strBancoDados, Now) = False Then
                    nomeArquivoBackup = UCase(Replace(strBancoDados, "|", "")) & " " & Format(Now, "yyyyMMdd HHmmss") & ".sql"
                    comando = """" & My.Application.Info.DirectoryPath & "\mysqldump.exe" & """ -h " & mySqlHostName & " -P " & mySqlPort & " -u " & _
                    mySqlUserName & " -p" & mySqlPassWord & " -R " & strBancoDados & " --skip-lock-tables --databases " & strBancoDados & " --result-file=""" & caminhoBackups & "\" & nomeArquivoBackup & """"
                    Shell(comando, vbHide, True)
                    ' Same rule as the prefix dump, with a larger minimum size for the main
                    ' database.
                    If GetFileSize(caminhoBackups & "\" & nomeArquivoBackup) > 100000 Then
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
        Dim boolCheckUpdateWhenStartupOnInternet As Boolean = False
        Try
            ' If reading fails, the check defaults to on and the setting is written back, so the
            ' next start reads a stored value.
            boolCheckUpdateWhenStartupOnLan = CBool(GetConfig("autoUpdate.rede.checarAoIniciar", Nothing, False))
        Catch ex As Exception
            boolCheckUpdateWhenStartupOnLan = True
            SetConfig("autoUpdate.rede.checarAoIniciar", "Boolean", True, True, "Indica se o sistema deve verificar atualizações na rede ao iniciar.", 1)
        End Try
        ' Update checks are skipped while a debugger is attached.
        If boolCheckUpdateWhenStartupOnLan And Not Debugger.IsAttached Then CheckUpdate()

        'Verifica na internet se existe uma versão mais recente
        Try
            boolCheckUpdateWhenStartupOnInternet = CBool(GetConfig("autoUpdate.internet.checarAoIniciar", Nothing, False))
        Catch ex As Exception
            boolCheckUpdateWhenStartupOnInternet = True
            SetConfig("autoUpdate.internet.checarAoIniciar", "Boolean", True, True, "Indica se o sistema deve verificar atualizações na Internet ao iniciar.", 1)
        End Try
        If boolCheckUpdateWhenStartupOnInternet And Not Debugger.IsAttached Then
            If Not Debugger.IsAttached Then
                AutoUpdate.strAssemblyName = System.Reflection.Assembly.GetEntryAssembly().GetName().Name.ToLower()
                AutoUpdate.strNomeSistema = nomeSistema
                AutoUpdate.intIdEmpresa = intIdEmpresa
                AutoUpdate.intIdUsuario = usuario.id
                AutoUpdate.strAtualizacaoDisponivel = ""
                ' The timer is switched on before the check starts.
                TimerCheckUpdate.Enabled = True
                AutoUpdate.bolVerificacaoInicial = True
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
        strSQL &= "FROM " & strPrefixoTabelas & ".`permissao_menu_det` "
        strSQL &= "WHERE `id_permissao` = " & usuario.perfil_menus & " "
        strSQL &= "ORDER BY `id_detalhe` "
        strRetorno = Consultar(strSQL, rstMenus)
        ' On a query error, no permission rows are applied and the menus keep their designer
        ' state.
        If strRetorno <> "" Then Exit Sub
        Do Until rstMenus.EOF
            ' Each row names a menu item. Its habilitado flag sets both Enabled and Visible, and
            ' rows come ordered by id_detalhe, so a later row for the same name wins.
            setMenuEnabled(MenuPrincipal, rstMenus.Fields("name").Value, rstMenus.Fields("habilitado").Value)
            rstMenus.MoveNext()
        Loop
    End Sub

    'SETANDO OS MENUS
    Public Sub setMenuEnabled(ByRef pMenu As MenuStripEx, ByVal pMenuOptionName As String, pEnabled As Boolean)
        ' Every top-level item must be a ToolStripMenuItem, or this loop throws on the cast.
        For Each ToolMenu As System.Windows.Forms.ToolStripMenuItem In pMenu.Items
            If ToolMenu.Name = pMenuOptionName Then
                ToolMenu.Enabled = pEnabled
                ToolMenu.Visible = pEnabled
            End If
            ' The search does not stop at the first match, so every item with that name anywhere
            ' in the tree is set.
            setChildNodes(ToolMenu, pMenuOptionName, pEnabled)
        Next
    End Sub
    Private Sub setChildNodes(ByVal pDropDownItem As System.Windows.Forms.ToolStripDropDownItem, ByVal pMenuOptionName As String, ByVal pEnabled As Boolean)
        For Each SubMenu In pDropDownItem.DropDownItems
            ' Separators have no drop-down items, so they are matched but not recursed into.
            If TypeOf SubMenu Is System.Windows.Forms.ToolStripSeparator Then
                If SubMenu.Name = pMenuOptionName Then
                    SubMenu.Enabled = pEnabled
                    SubMenu.Visible = pEnabled
                End If
            Else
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
    Private Sub MenuCadastrosEmpresa_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each screen opens non-modal and owned by this form, and only while the connection is
        ' open. Repeated clicks open more instances.
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmEmpresa As New frmCadastroEmpresa()
            frmEmpresa.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuCadastrosConcessoes_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmConcessoes As New frmCadastroConcessoes()
            frmConcessoes.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuCadastrosClientes_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmClientes As New frmCadastroClientes()
            frmClientes.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuCadastrosContatos_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmContatos As New frmCadastroContatos()
            frmContatos.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuCadastrosAliquotasPisCofins_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmPisCofins As New frmCadastroPisCofins()
            frmPisCofins.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuCadastroIndicesIgpm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmIndicesIgpm As New frmCadastroIgpm()
            frmIndicesIgpm.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region
#Region "menu Faturas"
    Private Sub MenuFaturasImportarFaturasAvc_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmFaturasAvc As New frmImportarAvc()
            frmFaturasAvc.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuFaturasVisualizarEnviarFaturas_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmFaturasHtml As New frmFaturasHtml()
            frmFaturasHtml.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuFaturasBaixasManual_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmBaixaManual As New frmBaixaManual()
            frmBaixaManual.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region
#Region "Menu NFe"
    Private Sub MenuNFeValidadorDadosClientes_Click(sender As System.Object, e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmNfeValidacao As New frmNFeValidarDadosClientes
            frmNfeValidacao.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuNFeGerenciadorNumeracaoNFe_Click(sender As System.Object, e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmNFeGerNumeracao As New frmNFeGerenciarNumeracao()
            frmNFeGerNumeracao.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuNFeExportarArquivoEmissorNFe_Click(sender As System.Object, e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmNFeExportArquivoTexto As New frmNFeExportarArquivoTexto
            frmNFeExportArquivoTexto.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region
#Region "Menu Ferramentas"
    Private Sub MenuFerramentasConfiguracoes_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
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
    Private Sub MenuFerramentasConfiguracoesProxy_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmConfiguracoesProxy As New frmConfiguracoesProxy()
            frmConfiguracoesProxy.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region
#Region "Menu Relatórios"
    Private Sub MenuRelatoriosParcelasAberto_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmParcelasAberto As New frmRelatorioParcelasAberto()
            frmParcelasAberto.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub MenuRelatoriosParcelasPagas_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            Dim frmParcelasPagas As New frmRelatorioParcelasPagas()
            frmParcelasPagas.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region
#Region "Menu Integração Contabilidade"
    Private Sub MenuIntegracaoContabilidadeLancamento_Click(sender As System.Object, e As System.EventArgs)
        If getEstadoConexao() = ADODB.ObjectStateEnum.adStateOpen Then
            ' The setting is read at click time, not taken from Load, so a change applies without
            ' restarting.
            If CBool(GetConfig("contabilizacao.rm", Nothing, False)) Then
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

End Class
