-- Fat-T prefix schema (strPrefixoTabelas, default `fatt`): users, menu profiles, the backup log
-- and the shared client tables used when sistema.cadastroUnicoClientesContatos is on.
CREATE DATABASE IF NOT EXISTS fatt;
USE fatt;

-- Read by the login (frmLogin) into modPrincipal.usuario. id 0 is the built-in administrator.
CREATE TABLE IF NOT EXISTS `usuarios` (
  `id` int NOT NULL AUTO_INCREMENT,
  `nome` varchar(100) NOT NULL DEFAULT '',
  `login` varchar(50) NOT NULL,
  `senha` varchar(50) NOT NULL DEFAULT '',
  `tipoAcesso` varchar(20) NOT NULL DEFAULT 'Limitado',
  `perfil_menu` int NOT NULL DEFAULT 0,
  PRIMARY KEY (`id`),
  UNIQUE KEY `login` (`login`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `permissao_menu` (
  `id_permissao` int NOT NULL AUTO_INCREMENT,
  `descricao` varchar(100) NOT NULL DEFAULT '',
  PRIMARY KEY (`id_permissao`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `permissao_menu_det` (
  `id_permissao` int NOT NULL,
  `id_detalhe` int NOT NULL,
  `name` varchar(100) NOT NULL DEFAULT '',
  `text` varchar(150) NOT NULL DEFAULT '',
  `parent_id` int NOT NULL DEFAULT -1,
  `habilitado` tinyint(1) NOT NULL DEFAULT 1,
  PRIMARY KEY (`id_permissao`, `id_detalhe`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Same DDL as frmPrincipal_Load creates when the table is missing.
CREATE TABLE IF NOT EXISTS `backup` (
  `id` int(11) NOT NULL AUTO_INCREMENT,
  `database` varchar(255) DEFAULT NULL,
  `data` date DEFAULT NULL,
  `hora` time DEFAULT NULL,
  `caminho` varchar(255) DEFAULT NULL,
  `arquivo` varchar(255) DEFAULT NULL,
  `id_usuario` int(11) DEFAULT NULL,
  `login_usuario` varchar(255) DEFAULT NULL,
  `nome_usuario` varchar(255) DEFAULT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB AUTO_INCREMENT=4 DEFAULT CHARSET=latin1;

-- Shared client tables: same structure as the company ones (empresa.sql).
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
