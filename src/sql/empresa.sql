-- Fat-T company database: run inside the chosen database (strBancoDados); no CREATE DATABASE.
-- There must be no `mensagens_cci` table here: frmPrincipal_Load ends the program when it exists.

-- Key/value settings (GetConfig/SetConfig). nome compares case-insensitively: some names are
-- read and written in different letter case.
CREATE TABLE IF NOT EXISTS `configuracoes` (
  `nome` varchar(100) NOT NULL,
  `tipo` varchar(30) NOT NULL DEFAULT 'String',
  `valor` text NOT NULL DEFAULT '',
  `valor_padrao` text NOT NULL DEFAULT '',
  `descricao` text NOT NULL DEFAULT '',
  `acesso` int NOT NULL DEFAULT 0,
  PRIMARY KEY (`nome`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

CREATE TABLE IF NOT EXISTS `empresa` (
  `id_empresa` int NOT NULL AUTO_INCREMENT,
  `razao_social` varchar(150) NOT NULL DEFAULT '',
  `cnpj` varchar(20) NOT NULL DEFAULT '',
  `inscricao_estadual` varchar(20) NOT NULL DEFAULT '',
  `inscricao_municipal` varchar(20) NOT NULL DEFAULT '',
  `endereco` varchar(150) NOT NULL DEFAULT '',
  `numero` varchar(20) NOT NULL DEFAULT '',
  `complemento` varchar(60) NOT NULL DEFAULT '',
  `bairro` varchar(60) NOT NULL DEFAULT '',
  `cidade` varchar(60) NOT NULL DEFAULT '',
  `uf` char(2) NOT NULL DEFAULT '',
  `cep` varchar(10) NOT NULL DEFAULT '',
  `fone` varchar(30) NOT NULL DEFAULT '',
  `fax` varchar(30) NOT NULL DEFAULT '',
  `logotipo` longblob DEFAULT NULL,
  PRIMARY KEY (`id_empresa`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Concession contracts and the accounting codes of their entries.
CREATE TABLE IF NOT EXISTS `concessoes` (
  `id` int NOT NULL AUTO_INCREMENT,
  `contrato` varchar(30) NOT NULL DEFAULT '',
  `codigo_ons` int NOT NULL DEFAULT 0,
  `descricao` varchar(150) NOT NULL DEFAULT '',
  `conta_fat_cred_rede_basica` varchar(40) NOT NULL DEFAULT '',
  `conta_fat_cred_cct` varchar(40) NOT NULL DEFAULT '',
  `conta_fat_cred_juros` varchar(40) NOT NULL DEFAULT '',
  `conta_fat_cred_avulsa` varchar(40) NOT NULL DEFAULT '',
  `conta_fat_deb_rede_basica` varchar(40) NOT NULL DEFAULT '',
  `conta_fat_deb_cct` varchar(40) NOT NULL DEFAULT '',
  `conta_fat_deb_juros` varchar(40) NOT NULL DEFAULT '',
  `conta_fat_deb_avulsa` varchar(40) NOT NULL DEFAULT '',
  `conta_fat_cred_pis` varchar(40) NOT NULL DEFAULT '',
  `conta_fat_deb_pis` varchar(40) NOT NULL DEFAULT '',
  `conta_fat_cred_cofins` varchar(40) NOT NULL DEFAULT '',
  `conta_fat_deb_cofins` varchar(40) NOT NULL DEFAULT '',
  `conta_arrec_cred_rede_basica` varchar(40) NOT NULL DEFAULT '',
  `conta_arrec_cred_cct` varchar(40) NOT NULL DEFAULT '',
  `conta_arrec_cred_juros` varchar(40) NOT NULL DEFAULT '',
  `conta_arrec_cred_avulsa` varchar(40) NOT NULL DEFAULT '',
  `conta_arrec_deb_cofins` varchar(40) NOT NULL DEFAULT '',
  `conta_arrec_deb_csll` varchar(40) NOT NULL DEFAULT '',
  `conta_arrec_deb_irrf` varchar(40) NOT NULL DEFAULT '',
  `conta_arrec_deb_pis` varchar(40) NOT NULL DEFAULT '',
  `conta_arrec_deb_arred_perda` varchar(40) NOT NULL DEFAULT '',
  `conta_arrec_cred_arred_ganho` varchar(40) NOT NULL DEFAULT '',
  `conta_arrec_cred_devolucao` varchar(40) NOT NULL DEFAULT '',
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `clientes` (
  `codigo_ons` int NOT NULL,
  `razao_social` varchar(150) NOT NULL DEFAULT '',
  `sigla` varchar(30) NOT NULL DEFAULT '',
  `cnpj` varchar(20) NOT NULL DEFAULT '',
  `inscricao_estadual` varchar(20) NOT NULL DEFAULT '',
  `inscricao_municipal` varchar(20) NOT NULL DEFAULT '',
  `endereco` varchar(150) NOT NULL DEFAULT '',
  `numero` varchar(20) NOT NULL DEFAULT '',
  `complemento` varchar(60) NOT NULL DEFAULT '',
  `cep` varchar(10) NOT NULL DEFAULT '',
  `bairro` varchar(60) NOT NULL DEFAULT '',
  `cidade` varchar(60) NOT NULL DEFAULT '',
  `uf` char(2) NOT NULL DEFAULT '',
  `cod_cidade` varchar(7) NOT NULL DEFAULT '',
  `cod_uf` varchar(2) NOT NULL DEFAULT '',
  `aliquota_retencao` decimal(7,4) NOT NULL DEFAULT 0,
  `codigo_samp` varchar(20) DEFAULT NULL,
  `cust` varchar(20) NOT NULL DEFAULT '',
  PRIMARY KEY (`codigo_ons`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `contatos` (
  `id` int NOT NULL AUTO_INCREMENT,
  `nome` varchar(150) NOT NULL DEFAULT '',
  `email` varchar(500) NOT NULL DEFAULT '',
  `endereco` varchar(150) NOT NULL DEFAULT '',
  `numero` varchar(20) NOT NULL DEFAULT '',
  `complemento` varchar(60) NOT NULL DEFAULT '',
  `cep` varchar(10) NOT NULL DEFAULT '',
  `bairro` varchar(60) NOT NULL DEFAULT '',
  `cidade` varchar(60) NOT NULL DEFAULT '',
  `uf` char(2) NOT NULL DEFAULT '',
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- tipo 'DOC' is the billing address and the e-mail "To"; enviar_fatura 'Sim' sends invoices.
CREATE TABLE IF NOT EXISTS `clientes_contatos` (
  `id_cliente` int NOT NULL,
  `id_contato` int NOT NULL,
  `tipo` varchar(10) NOT NULL DEFAULT '',
  `enviar_fatura` varchar(3) NOT NULL DEFAULT 'Sim',
  PRIMARY KEY (`id_cliente`, `id_contato`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Invoice header. The quota and fronteira values are added up but never written by the program.
CREATE TABLE IF NOT EXISTS `faturas` (
  `id_fatura` int NOT NULL AUTO_INCREMENT,
  `codigo_ons` int NOT NULL,
  `id_concessao` int NOT NULL DEFAULT 0,
  `avc_numero` int NOT NULL DEFAULT 0,
  `avc_data` date DEFAULT NULL,
  `mes_fatura` int NOT NULL,
  `ano_fatura` int NOT NULL,
  `valor_rede_basica` decimal(15,2) NOT NULL DEFAULT 0,
  `valor_rede_fronteira` decimal(15,2) NOT NULL DEFAULT 0,
  `valor_quota_proinfa` decimal(15,2) NOT NULL DEFAULT 0,
  `valor_quota_ccc_interligado` decimal(15,2) NOT NULL DEFAULT 0,
  `valor_quota_ccc_isolado` decimal(15,2) NOT NULL DEFAULT 0,
  `valor_quota_cde` decimal(15,2) NOT NULL DEFAULT 0,
  `aliquota_pis` decimal(7,4) NOT NULL DEFAULT 0,
  `valor_pis` decimal(15,2) NOT NULL DEFAULT 0,
  `aliquota_cofins` decimal(7,4) NOT NULL DEFAULT 0,
  `valor_cofins` decimal(15,2) NOT NULL DEFAULT 0,
  `valor_total` decimal(15,2) NOT NULL DEFAULT 0,
  `qtde_parcelas` int NOT NULL DEFAULT 1,
  `data_emissao` date DEFAULT NULL,
  `tipo_fatura` varchar(10) NOT NULL DEFAULT 'avc',
  `flag_pis_cofins` char(1) NOT NULL DEFAULT 'N',
  `flag_cancelada` char(1) NOT NULL DEFAULT 'N',
  `enviada` char(1) NOT NULL DEFAULT 'N',
  `id_nfe` int DEFAULT NULL,
  `data_exportacao_contabil` datetime DEFAULT NULL,
  `juros_id_fatura_ref` int DEFAULT NULL,
  `juros_id_parcela_ref` int DEFAULT NULL,
  `juros_id_sub_parcela_ref` int DEFAULT NULL,
  `id_usuario` int NOT NULL DEFAULT 0,
  `data_hora_usuario` datetime DEFAULT NULL,
  PRIMARY KEY (`id_fatura`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Instalments; conta_contabil holds the bank id (bancos.id) of the settlement;
-- data_exportacao_financeiro marks a receipt sent to the RM Fluxus financial system.
CREATE TABLE IF NOT EXISTS `faturas_det` (
  `id_fatura` int NOT NULL,
  `id_parcela` int NOT NULL,
  `id_sub_parcela` int NOT NULL,
  `nosso_numero` varchar(20) DEFAULT NULL,
  `valor_parcela` decimal(15,2) NOT NULL DEFAULT 0,
  `valor_pago` decimal(15,2) NOT NULL DEFAULT 0,
  `valor_retido` decimal(15,2) NOT NULL DEFAULT 0,
  `data_vencimento` date DEFAULT NULL,
  `data_pagamento` date DEFAULT NULL,
  `data_criacao` date DEFAULT NULL,
  `conta_contabil` varchar(20) DEFAULT NULL,
  `metodo_baixa` varchar(30) DEFAULT NULL,
  `data_exportacao_contabil` datetime DEFAULT NULL,
  `data_exportacao_financeiro` datetime DEFAULT NULL,
  `id_usuario` int DEFAULT NULL,
  `data_hora_usuario` datetime DEFAULT NULL,
  PRIMARY KEY (`id_fatura`, `id_parcela`, `id_sub_parcela`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Withheld taxes per instalment: tipo 'COFINS', 'CSLL', 'IRRF' or 'PIS'.
CREATE TABLE IF NOT EXISTS `faturas_impostos` (
  `id` int NOT NULL AUTO_INCREMENT,
  `id_fatura` int NOT NULL,
  `id_parcela` int NOT NULL,
  `tipo` varchar(6) NOT NULL,
  `aliquota` decimal(7,4) NOT NULL DEFAULT 0,
  `valor` decimal(15,2) NOT NULL DEFAULT 0,
  `conta_contabil` varchar(40) NOT NULL DEFAULT '',
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `bancos` (
  `id` varchar(20) NOT NULL,
  `nome` varchar(100) NOT NULL DEFAULT '',
  `conta_padrao` tinyint(1) NOT NULL DEFAULT 0,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- One slip per instalment, written by the remittance screen; status holds the last occurrence text.
CREATE TABLE IF NOT EXISTS `boletos` (
  `id_fatura` int NOT NULL,
  `id_parcela` int NOT NULL,
  `id_sub_parcela` int NOT NULL,
  `data_vencimento` date DEFAULT NULL,
  `valor_documento` decimal(15,2) NOT NULL DEFAULT 0,
  `fator_vencimento` int NOT NULL DEFAULT 0,
  `codigo_barras` varchar(44) NOT NULL DEFAULT '',
  `linha_digitavel` varchar(60) NOT NULL DEFAULT '',
  `status` varchar(100) NOT NULL DEFAULT '',
  PRIMARY KEY (`id_fatura`, `id_parcela`, `id_sub_parcela`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Cancellation log: flag_tipo 'F' (invoice, no instalment or payment) or 'P' (payment).
CREATE TABLE IF NOT EXISTS `cancelamentos` (
  `id` int NOT NULL AUTO_INCREMENT,
  `id_fatura` int NOT NULL,
  `id_parcela` int DEFAULT NULL,
  `id_sub_parcela` int DEFAULT NULL,
  `codigo_ons` int NOT NULL DEFAULT 0,
  `valor_fatura` decimal(15,2) NOT NULL DEFAULT 0,
  `valor_pago` decimal(15,2) DEFAULT NULL,
  `data_pagamento` date DEFAULT NULL,
  `data_cancelamento` date DEFAULT NULL,
  `motivo` text NOT NULL DEFAULT '',
  `flag_tipo` char(1) NOT NULL,
  `id_usuario` int NOT NULL DEFAULT 0,
  `data_hora_usuario` datetime DEFAULT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- CCT invoice text per client ([periodo] is replaced by the period).
CREATE TABLE IF NOT EXISTS `mensagens_cct` (
  `codigo_ons` int NOT NULL,
  `mensagem` text NOT NULL DEFAULT '',
  `id_usuario` int NOT NULL DEFAULT 0,
  `data_hora_usuario` datetime DEFAULT NULL,
  PRIMARY KEY (`codigo_ons`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Same DDL as frmMessenger creates when the table is missing.
CREATE TABLE IF NOT EXISTS `mensagens` (
  `id` int(11) NOT NULL AUTO_INCREMENT,
  `data` date DEFAULT NULL,
  `hora` time DEFAULT NULL,
  `id_remetente` int(11) DEFAULT NULL,
  `id_destinatario` int(11) DEFAULT NULL,
  `assunto` longtext,
  `mensagem` longtext,
  `pasta` varchar(10) DEFAULT NULL,
  `status` varchar(10) DEFAULT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=latin1;

-- NF-e numbers given back; a number may be cancelled more than once.
CREATE TABLE IF NOT EXISTS `nfe_numeracao_cancelada` (
  `id` int NOT NULL AUTO_INCREMENT,
  `id_nfe` int NOT NULL,
  `data_hora_cancelamento` datetime DEFAULT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- IBGE codes of states and municipalities.
CREATE TABLE IF NOT EXISTS `cod_uf_municipio` (
  `cod_municipio` varchar(7) NOT NULL,
  `nome_municipio` varchar(100) NOT NULL DEFAULT '',
  `uf` char(2) NOT NULL DEFAULT '',
  `cod_uf` varchar(2) NOT NULL DEFAULT '',
  PRIMARY KEY (`cod_municipio`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- HTML invoice templates with [TAG] markers.
CREATE TABLE IF NOT EXISTS `modelo_fatura_html` (
  `modelo` varchar(50) NOT NULL,
  `conteudo` longtext NOT NULL,
  PRIMARY KEY (`modelo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `igpm` (
  `mesano` varchar(7) NOT NULL,
  `indice` decimal(15,6) NOT NULL DEFAULT 0,
  PRIMARY KEY (`mesano`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Rates per tipo ('PIS'/'COFINS') and mesano ('MM/yyyy').
CREATE TABLE IF NOT EXISTS `aliquotas_pis_cofins` (
  `tipo` varchar(6) NOT NULL,
  `mesano` varchar(7) NOT NULL,
  `aliquota` decimal(7,4) NOT NULL DEFAULT 0,
  PRIMARY KEY (`tipo`, `mesano`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Audit log (GravaRastreamento).
CREATE TABLE IF NOT EXISTS `rastreamento` (
  `id` int NOT NULL AUTO_INCREMENT,
  `cod_usuario` int NOT NULL DEFAULT 0,
  `login_usuario` varchar(50) NOT NULL DEFAULT '',
  `nome_computador` varchar(100) NOT NULL DEFAULT '',
  `mac_address` text NOT NULL DEFAULT '',
  `descricao` text NOT NULL DEFAULT '',
  `data` datetime DEFAULT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The two invoice templates that GetFaturaHtml reads: fatura_end_entrega, and
-- fatura_pis_cofins_end_entrega for invoices with flag_pis_cofins = 'S'.
INSERT IGNORE INTO `modelo_fatura_html` (`modelo`, `conteudo`) VALUES
('fatura_end_entrega', '<html><head><title>Fatura [CABECALHO.COD_FATURA, ''000000'']</title></head>
<body style="font-family: Arial, sans-serif; font-size: 12px">
<table width="100%" border="1" cellspacing="0" cellpadding="4">
<tr><td><img src="[SISTEMA.EMPRESA_LOGO_WEB]"></td>
<td><b>[EMPRESA.RAZAO_SOCIAL]</b><br>[EMPRESA.ENDERECO], [EMPRESA.NUMERO] [EMPRESA.COMPLEMENTO] - [EMPRESA.BAIRRO]<br>[EMPRESA.CEP] - [EMPRESA.CIDADE]/[EMPRESA.UF] - Fone: [EMPRESA.TELEFONE] Fax: [EMPRESA.FAX]<br>CNPJ: [EMPRESA.CNPJ] - IE: [EMPRESA.IE] - IM: [EMPRESA.IM]</td>
<td align="center"><b>FATURA Nº<br>[CABECALHO.COD_FATURA, ''000000'']</b><br>Emissão: [CABECALHO.DAT_EMISSAO]<br>Referência: [CABECALHO.MESANO]</td></tr>
<tr><td colspan="3" align="center"><b>[FATURA.TITULO]</b></td></tr>
<tr><td colspan="3">Cliente: [CABECALHO.COD_CLIENTE] - <b>[CABECALHO.NOM_CLIENTE]</b><br>CNPJ: [CABECALHO.CNPJ_CLIENTE] - IE: [CABECALHO.IE_CLIENTE]<br>[CABECALHO.END_FATURA], [CABECALHO.NUM_FATURA] [CABECALHO.COM_FATURA] - [CABECALHO.BAI_FATURA] - [CABECALHO.CEP_FATURA] - [CABECALHO.CID_FATURA]/[CABECALHO.UF_FATURA]</td></tr>
<tr><td colspan="3">Endereço de entrega: [CABECALHO.NOM_CONTATO]<br>[CABECALHO.END_CONTATO], [CABECALHO.NUMERO] [CABECALHO.COMPLEMENTO] - [CABECALHO.BAI_CONTATO] - [CABECALHO.CEP_CONTATO] - [CABECALHO.CID_CONTATO]/[CABECALHO.UF_CONTATO]</td></tr>
</table>
<table width="100%" border="1" cellspacing="0" cellpadding="4">
<tr><th>Parcela</th><th>Vencimento</th><th>Valor (R$)</th><th>COFINS retido (R$)</th><th>CSLL retida (R$)</th><th>IRRF retido (R$)</th><th>PIS retido (R$)</th><th>Líquido (R$)</th></tr>
<tr><td align="center">[ITENS.SEQ_FATURA1]</td><td align="center">[ITENS.DAT_VENCTO1]</td><td align="right">[ITENS.VLR_FATURA1]</td><td align="right">[ITENS.VLR_COFINS1]</td><td align="right">[ITENS.VLR_CSLL1]</td><td align="right">[ITENS.VLR_IRRF1]</td><td align="right">[ITENS.VLR_PIS1]</td><td align="right">[ITENS.VLR_LIQUIDO1]</td></tr>
<tr><td align="center">[ITENS.SEQ_FATURA2]</td><td align="center">[ITENS.DAT_VENCTO2]</td><td align="right">[ITENS.VLR_FATURA2]</td><td align="right">[ITENS.VLR_COFINS2]</td><td align="right">[ITENS.VLR_CSLL2]</td><td align="right">[ITENS.VLR_IRRF2]</td><td align="right">[ITENS.VLR_PIS2]</td><td align="right">[ITENS.VLR_LIQUIDO2]</td></tr>
<tr><td align="center">[ITENS.SEQ_FATURA3]</td><td align="center">[ITENS.DAT_VENCTO3]</td><td align="right">[ITENS.VLR_FATURA3]</td><td align="right">[ITENS.VLR_COFINS3]</td><td align="right">[ITENS.VLR_CSLL3]</td><td align="right">[ITENS.VLR_IRRF3]</td><td align="right">[ITENS.VLR_PIS3]</td><td align="right">[ITENS.VLR_LIQUIDO3]</td></tr>
<tr><td colspan="7" align="right"><b>Total</b></td><td align="right"><b>[SISTEMA.TOTAL_FATURA]</b></td></tr>
<tr><td colspan="3">Valor por extenso: [SISTEMA.VALOR_EXTENSO]</td></tr>
<tr><td colspan="3">Histórico: [SISTEMA.MENSAGEM_HISTORICO_FATURAMENTO]</td></tr>
<tr><td colspan="3">Dados para pagamento:<br>[SISTEMA.MENSAGEM_DADOS_PAGAMENTO]</td></tr>
</table>
</body></html>'),
('fatura_pis_cofins_end_entrega', '<html><head><title>Fatura [CABECALHO.COD_FATURA, ''000000'']</title></head>
<body style="font-family: Arial, sans-serif; font-size: 12px">
<table width="100%" border="1" cellspacing="0" cellpadding="4">
<tr><td><img src="[SISTEMA.EMPRESA_LOGO_WEB]"></td>
<td><b>[EMPRESA.RAZAO_SOCIAL]</b><br>[EMPRESA.ENDERECO], [EMPRESA.NUMERO] [EMPRESA.COMPLEMENTO] - [EMPRESA.BAIRRO]<br>[EMPRESA.CEP] - [EMPRESA.CIDADE]/[EMPRESA.UF] - Fone: [EMPRESA.TELEFONE] Fax: [EMPRESA.FAX]<br>CNPJ: [EMPRESA.CNPJ] - IE: [EMPRESA.IE] - IM: [EMPRESA.IM]</td>
<td align="center"><b>FATURA Nº<br>[CABECALHO.COD_FATURA, ''000000'']</b><br>Emissão: [CABECALHO.DAT_EMISSAO]<br>Referência: [CABECALHO.MESANO]</td></tr>
<tr><td colspan="3" align="center"><b>[FATURA.TITULO]</b></td></tr>
<tr><td colspan="3">Cliente: [CABECALHO.COD_CLIENTE] - <b>[CABECALHO.NOM_CLIENTE]</b><br>CNPJ: [CABECALHO.CNPJ_CLIENTE] - IE: [CABECALHO.IE_CLIENTE]<br>[CABECALHO.END_FATURA], [CABECALHO.NUM_FATURA] [CABECALHO.COM_FATURA] - [CABECALHO.BAI_FATURA] - [CABECALHO.CEP_FATURA] - [CABECALHO.CID_FATURA]/[CABECALHO.UF_FATURA]</td></tr>
<tr><td colspan="3">Endereço de entrega: [CABECALHO.NOM_CONTATO]<br>[CABECALHO.END_CONTATO], [CABECALHO.NUMERO] [CABECALHO.COMPLEMENTO] - [CABECALHO.BAI_CONTATO] - [CABECALHO.CEP_CONTATO] - [CABECALHO.CID_CONTATO]/[CABECALHO.UF_CONTATO]</td></tr>
</table>
<table width="100%" border="1" cellspacing="0" cellpadding="4">
<tr><th>Receita (R$)</th><th>Alíquota PIS (%)</th><th>PIS (R$)</th><th>Alíquota COFINS (%)</th><th>COFINS (R$)</th></tr>
<tr><td align="right">[SISTEMA.VLR_RECEITA]</td><td align="right">[SISTEMA.ALIQ_PIS]</td><td align="right">[CABECALHO.VLR_PIS]</td><td align="right">[SISTEMA.ALIQ_COF]</td><td align="right">[CABECALHO.VLR_COFINS]</td></tr>
</table>
<table width="100%" border="1" cellspacing="0" cellpadding="4">
<tr><th>Parcela</th><th>Vencimento</th><th>Valor (R$)</th><th>COFINS retido (R$)</th><th>CSLL retida (R$)</th><th>IRRF retido (R$)</th><th>PIS retido (R$)</th><th>Líquido (R$)</th></tr>
<tr><td align="center">[ITENS.SEQ_FATURA1]</td><td align="center">[ITENS.DAT_VENCTO1]</td><td align="right">[ITENS.VLR_FATURA1]</td><td align="right">[ITENS.VLR_COFINS1]</td><td align="right">[ITENS.VLR_CSLL1]</td><td align="right">[ITENS.VLR_IRRF1]</td><td align="right">[ITENS.VLR_PIS1]</td><td align="right">[ITENS.VLR_LIQUIDO1]</td></tr>
<tr><td align="center">[ITENS.SEQ_FATURA2]</td><td align="center">[ITENS.DAT_VENCTO2]</td><td align="right">[ITENS.VLR_FATURA2]</td><td align="right">[ITENS.VLR_COFINS2]</td><td align="right">[ITENS.VLR_CSLL2]</td><td align="right">[ITENS.VLR_IRRF2]</td><td align="right">[ITENS.VLR_PIS2]</td><td align="right">[ITENS.VLR_LIQUIDO2]</td></tr>
<tr><td align="center">[ITENS.SEQ_FATURA3]</td><td align="center">[ITENS.DAT_VENCTO3]</td><td align="right">[ITENS.VLR_FATURA3]</td><td align="right">[ITENS.VLR_COFINS3]</td><td align="right">[ITENS.VLR_CSLL3]</td><td align="right">[ITENS.VLR_IRRF3]</td><td align="right">[ITENS.VLR_PIS3]</td><td align="right">[ITENS.VLR_LIQUIDO3]</td></tr>
<tr><td colspan="7" align="right"><b>Total</b></td><td align="right"><b>[SISTEMA.TOTAL_FATURA]</b></td></tr>
<tr><td colspan="3">Valor por extenso: [SISTEMA.VALOR_EXTENSO]</td></tr>
<tr><td colspan="3">Histórico: [SISTEMA.MENSAGEM_HISTORICO_FATURAMENTO]</td></tr>
<tr><td colspan="3">Dados para pagamento:<br>[SISTEMA.MENSAGEM_DADOS_PAGAMENTO]</td></tr>
</table>
</body></html>');
