-- Stands in for the database of the SELTEZA accounting system, the host program that receives
-- Fat-T's entries: only the tables and columns Fat-T reads and writes there. Its name is the
-- default of the `contab.bancoDados` setting.
DROP DATABASE IF EXISTS `contabw`;
CREATE DATABASE `contabw`;

-- Chart of accounts.
CREATE TABLE `contabw`.`ctb_plano_contas` (
  `conta` varchar(40) NOT NULL,
  `descricao` varchar(150) NOT NULL DEFAULT '',
  PRIMARY KEY (`conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- One lot a month ('MMyyyy'); a closed lot takes no more entries.
CREATE TABLE `contabw`.`ctb_lotes` (
  `lote` varchar(6) NOT NULL,
  `fechado` char(1) NOT NULL DEFAULT 'N',
  PRIMARY KEY (`lote`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Entries: tipo 'D' or 'C'. Fat-T's invoice entries carry id_fatura with no parcel, its receipt
-- entries the parcel too, and its synthetic entries none of them.
CREATE TABLE `contabw`.`ctb_lancamentos` (
  `id` int NOT NULL AUTO_INCREMENT,
  `lote` varchar(6) NOT NULL,
  `data` date DEFAULT NULL,
  `conta` varchar(40) NOT NULL,
  `tipo` char(1) NOT NULL,
  `valor` decimal(15,2) NOT NULL,
  `historico` text NOT NULL,
  `id_fatura` int DEFAULT NULL,
  `id_parcela` int DEFAULT NULL,
  `id_sub_parcela` int DEFAULT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
