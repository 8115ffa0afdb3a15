Imports System.Threading
Imports AutoUpdate
Imports AutoUpdate.modPrincipal
Imports AutoUpdate.modUpdate

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every screen handler follows the same rule. The form opens only while getEstadoConexao
    ''' reports Conectado, and it is shown modeless with this window as owner. Otherwise only a
    ''' warning is shown.
    ''' </summary>
    Private Sub MenuRelatoriosEspelhoFaturasEmitidas_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioEspelhoFaturas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFerramentasSamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmSamp
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuIntegracaoContabilidadeEstorno_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then

            ' The contabilizacao.rm setting chooses which reversal screen opens. Both screens are
            ' reached only while connected.
            If CBool(GetConfig("contabilizacao.rm", Nothing, False)) Then
                Dim frmTemp As New frmIntegracaoContabilidadeRmEstorno
                frmTemp.Show(Me)
            Else
                Dim frmTemp As New frmIntegracaoContabilidadeEstorno
                frmTemp.Show(Me)
            End If
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFaturasBaixasAutomatica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmBaixaAutomatica
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuRelatoriosListagemUsuarios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioUsuarios
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuRelatoriosListagemClientes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioClientes
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuRelatoriosListagemContatos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioContatos
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFerramentasGerarArquivoTextoEmissorNfe_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmNFeExportarArquivoTexto
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFerramentasGerarAvcBaixaAutomatica_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmGerarAvcPisCofins
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuCadastrosContasUsuarios_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroUsuarios
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuCadastrosPermissoesAcesso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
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

    Private Sub MenuCadastrosMensagensFaturasCct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroMensagemCct
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuCadastrosFaturasAvulsasCct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroFaturasAvulsasCct
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroFaturasJurosV2
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuCadastrosFaturasJurosAlterarDataVencimento_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroFaturasJurosAlteracaoVencimento
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFaturasCancelamentosFaturas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCancelamentoFatura
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFaturasCancelamentosBaixas_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmcancelamentoBaixa
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuRelatoriosFaturasCanceladas_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioCancelamentoFaturas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuRelatoriosBaixasCanceladas_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmRelatorioCancelamentoBaixas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFerramentasTrocarUsuario_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The connection is closed before the login form opens, so the next login starts from a
        ' disconnected state.
        Desconectar()
        frmLogin.Show()
        Me.Close()
    End Sub

    Private Sub MenuFerramentasTrocarEmpresa_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Desconectar()
        frmLogin.Show()
        ' These fields are set after Show, so anything the login form does while loading has
        ' already run and cannot overwrite them. The same login and password are kept and locked,
        ' so only the company can be changed.
        frmLogin.txtUsuario.Enabled = False
        frmLogin.txtSenha.Enabled = False
        frmLogin.txtUsuario.Text = usuario.login
        frmLogin.txtSenha.Text = usuario.senha
        Me.Close()
    End Sub

    Private Sub MenuFaturasCancelamentosFaturasLote_Click(ByVal sender As Object, ByVal e As System.EventArgs)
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

    Private Sub MenuCadastrosBancos_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCadastroBancos
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuBoletosGerarBoletosArquivoRemessa_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmBoletosGerarArquivoRemessa
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuManutencaoLimparOtimizarTabelas_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmManutencaoLimparTabelas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFerramentasBancoDadosCriarBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmMySqlBackUp
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFerramentasBancoDadosRestaurarBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmMySqlRestore
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuManutencaoAtualizarTabelaConfiguracao_Click(ByVal sender As Object, ByVal e As System.EventArgs)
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
    Private Sub MenuCadastrosSair_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        End
    End Sub

    Private Sub MenuFaturasCancelamentosBaixasLote_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmCancelamentoBaixasLote
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuBoletosProcessarArquivoRetorno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmBoletosProcessarArquivoRetorno
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuImportacaoRMFluxusFaturas_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmImportacaoFaturas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuImportacaoRMFluxusParcelas_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmImportacaoParcelas
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub MenuFerramentasAbrirPastaAutoUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs)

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
            If System.IO.Directory.Exists(strPath) Then
                Call Shell("explorer.exe " & strPath, AppWinStyle.NormalFocus)
            Else
                MsgBox("O caminho `" & strPath & "` não existe ou não está disponível no momento!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub

    Private Sub MenuAjudaSobre_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The splash screen's default instance is reused for the About box, owned by this window.
        frmSplashScreen.Show(Me)
    End Sub

    Private Sub MenuAjudaNotasVersao_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        frmChangeLog.Show(Me)
    End Sub

    Private Sub MenuAjudaVerificarAtualizacoes_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' These AutoUpdate module values must be set before IniciaVerificacao runs, since the
        ' check reads them. The result flag is cleared first so the timer cannot act on the
        ' outcome of an earlier check.
        AutoUpdate.modPrincipal.strAssemblyName = System.Reflection.Assembly.GetEntryAssembly.GetName.Name.ToLower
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
        IniciaVerificacao("S", AutoUpdate.modPrincipal.TipoUpdate.Sistema)

    End Sub

    Private Sub MenuBoletosCancelamento_Click(ByVal sender As Object, ByVal e As EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmBoletosCancelamento
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFerramentasEmail_Click(ByVal sender As Object, ByVal e As EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmEmail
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
    Private Sub TimerCheckUpdate_Tick(ByVal sender As Object, ByVal e As EventArgs)
        Select Case strAtualizacaoDisponivel
            Case "S"
                ' The timer is disabled before any dialog opens. MsgBox runs its own message loop,
                ' and further ticks during that loop would show the same prompt again.
                TimerCheckUpdate.Enabled = False
                ' Only the admin and suporte logins, in any letter case, may decline the update.
                ' Every other user gets an information box and the update starts without a choice.
                If LCase(usuario.login) = "admin" Or LCase(usuario.login) = "suporte" Then
                    If MsgBox("Existem atualizações disponíveis!" & vbCrLf & vbCrLf & "Deseja atualizar agora?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Atualização Automática") = MsgBoxResult.Yes Then
                        Dim frmTemp As New AutoUpdate.frmAtualizacaoAutomatica
                        frmTemp.Show(Me)
                        ' The form is shown before the update runs, so its window is on screen
                        ' while the update proceeds.
                        frmTemp.ExecutarAtualizacao()
                    End If
                Else
                    MsgBox("Existem atualizações disponíveis!" & vbCrLf & vbCrLf & "Clique no botão OK para iniciar o processo de atualização. Assim que o processo for concluído, o sistema reiniciará automaticamente.", MsgBoxStyle.Information, "Atualização Automática")
                    Dim frmTemp As New AutoUpdate.frmAtualizacaoAutomatica
                    frmTemp.Show(Me)
                    frmTemp.ExecutarAtualizacao()
                End If
                ' The background check thread is stopped once an update has been launched. Any
                ' exception from Abort is discarded, so a thread that has already ended does not
                ' interrupt this handler.
                Try
                    threadAutoUpdate.Abort()
                Catch ex As Exception
                End Try
            Case "N"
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
                    If strMensagemErro = "" Then
                        MsgBox("Ocorreu um erro ao verificar se existem atualizações disponíveis!", MsgBoxStyle.Exclamation, "Atualização Automática")
                    Else
                        MsgBox("Ocorreu um erro ao verificar se existem atualizações disponíveis!" & vbCrLf & vbCrLf & strMensagemErro, MsgBoxStyle.Exclamation, "Atualização Automática")
                    End If
                End If
        End Select
    End Sub

    Private Sub MenuManutencaoGerarUpdateDat_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Builds the update files from a semicolon-separated list of two file names. This handler
        ' does not check the connection state.
        MontaUpdateDat("update.dat;version.dat", "")
    End Sub

    Private Sub MenuIntegracaoRmFluxusLancamento_Click(ByVal sender As Object, ByVal e As EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            ' The integracao.financeiro.rm setting must be true for this screen to open. Otherwise
            ' the user sees a message and no form is created.
            If CBool(GetConfig("integracao.financeiro.rm", Nothing, False)) Then
                Dim frmTemp As New frmIntegracaoFinanceiroRmLancto
                frmTemp.Show(Me)
            Else
                MsgBox("A integração com o sistema ESGF não está disponível!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuIntegracaoRmFluxusEstorno_Click(ByVal sender As Object, ByVal e As EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            If CBool(GetConfig("integracao.financeiro.rm", Nothing, False)) Then
                Dim frmTemp As New frmIntegracaoFinanceiroRmEstorno
                frmTemp.Show(Me)
            Else
                MsgBox("A integração com o sistema ESGF não está disponível!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub MenuFaturasLocalizarParcelas_Click(ByVal sender As Object, ByVal e As EventArgs)

        '
        ' Exibe o formulário para pesquisa
        '
        Dim frmTemp As New frmPesquisaSimples
        ' The tables are joined by listing them with commas, and the join conditions are in
        ' p4CriterioOpcional. The aliases c, f and p used in every column expression below are
        ' defined here.
        frmTemp.p3Tabela = strTabelaClientes & " `c`, `faturas` `f`, `faturas_det` `p`"
        frmTemp.p4CriterioOpcional = "`c`.`codigo_ons` = `f`.`codigo_ons` AND `f`.`id_fatura` = `p`.`id_fatura`"
        frmTemp.p5OrdemListagem = "`p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`"
        ' Position i in p6Colunas, p7ColunasLista and p8ColunasFiltro describes the same column,
        ' so reordering one array means reordering all three. MySQL FORMAT(1234.5, 2) gives
        ' 1,234.50. The display list swaps the separators through a '|' placeholder to get
        ' 1.234,50. The filter list drops the thousands mark to get 1234,50. A nosso_numero of
        ' 123456 is shown as 12345-6, and an empty one stays empty.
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
                            "REPLACE(REPLACE(FORMAT(`p`.`valor_parcela`, 2), ',', ''), '.', ',')",
                            "DATE_FORMAT(`p`.`data_pagamento`, '%d/%m/%Y')",
                            "REPLACE(REPLACE(FORMAT(`p`.`valor_pago`, 2), ',', ''), '.', ',')",
                            "REPLACE(REPLACE(FORMAT(`p`.`valor_retido`, 2), ',', ''), '.', ',')",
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

    Private Sub MenuIntegracaoContabilidadeConfig_Click(ByVal sender As Object, ByVal e As EventArgs)
        If getEstadoConexao = modDatabase.status.Conectado Then
            Dim frmTemp As New frmIntegracaoContabilidadeRmConfig
            frmTemp.Show(Me)
        Else
            MsgBox("Não conectado...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End If
    End Sub

End Class
