-- Least seed for the start: run inside the company database after fatt.sql and empresa.sql.
-- The start reads no setting without a fallback, so `configuracoes` gets no rows here.

-- id 0 is the built-in administrator; NO_AUTO_VALUE_ON_ZERO keeps the 0 in the AUTO_INCREMENT id.
-- The login form compares senha as plain text.
SET SESSION sql_mode = 'NO_AUTO_VALUE_ON_ZERO';
INSERT IGNORE INTO `fatt`.`usuarios` (`id`, `nome`, `login`, `senha`, `tipoAcesso`, `perfil_menu`)
VALUES (0, 'Administrador', 'admin', 'admin', 'Administrador', 0);

INSERT IGNORE INTO `empresa` (`id_empresa`, `razao_social`, `cnpj`, `inscricao_estadual`, `inscricao_municipal`,
  `endereco`, `numero`, `complemento`, `bairro`, `cidade`, `uf`, `cep`, `fone`, `fax`)
VALUES (1, 'Transmissora Exemplo S.A.', '11.222.333/0001-81', 'ISENTO', '',
  'Avenida Central', '100', 'Sala 1', 'Centro', 'Recife', 'PE', '50000-000', '(81) 3000-0000', '');
