-- Distributed generation (repositorioGDCompensacao, GDMovimentacao, GDTipo): a unit's monthly balance,
-- its movements and its type; months are yyyyMM text (anomes_fat). A balance's amounts are 0 unless written: the
-- group A billing writes only its time bands, and Saldo Movimentação (frmGDCompensacao) shows each amount as text.
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `gd_compensacao`;
CREATE TABLE `gd_compensacao` (
  `saldo_atual` DECIMAL(17,4) NULL DEFAULT 0,
  `cons_id` INT NULL,
  `unid_id` INT NULL,
  `livro` VARCHAR(100) NULL,
  `zona` VARCHAR(100) NULL,
  `conta` VARCHAR(100) NULL,
  `anomes_fat` VARCHAR(6) NULL,
  `recebido_transferencia` DECIMAL(17,4) NULL DEFAULT 0,
  `transferencia_outro` DECIMAL(17,4) NULL DEFAULT 0,
  `injetado` DECIMAL(17,4) NULL DEFAULT 0,
  `saldo_anterior` DECIMAL(17,4) NULL DEFAULT 0,
  `injetado_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `injetado_foraponta` DECIMAL(17,4) NULL DEFAULT 0,
  `compensacao_mes_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `transferencia_supridora` DECIMAL(17,4) NULL DEFAULT 0,
  `consumo_foraponta` DECIMAL(17,4) NULL DEFAULT 0,
  `compensacao_mes` DECIMAL(17,4) NULL DEFAULT 0,
  `consumo_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `compensacao_mes_foraponta` DECIMAL(17,4) NULL DEFAULT 0,
  `consumo` DECIMAL(17,4) NULL DEFAULT 0,
  `data_leitura` DATETIME NULL,
  `data_faturamento` DATETIME NULL,
  `recebido_transferencia_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `transferencia_supridora_fora_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `transferencia_supridora_intermediario` DECIMAL(17,4) NULL DEFAULT 0,
  `transferencia_outro_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `transferencia_supridora_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `saldo_anterior_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `transferencia_outro_fora_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `recebido_transferencia_intermediario` DECIMAL(17,4) NULL DEFAULT 0,
  `saldo_anterior_fora_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `injetado_intermediario` DECIMAL(17,4) NULL DEFAULT 0,
  `consumo_intermediario` DECIMAL(17,4) NULL DEFAULT 0,
  `transferencia_outro_intermediario` DECIMAL(17,4) NULL DEFAULT 0,
  `recebido_transferencia_fora_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `saldo_atual_fora_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `consumo_mes_posterior` DECIMAL(17,4) NULL DEFAULT 0,
  `compensacao_mes_intermediario` DECIMAL(17,4) NULL DEFAULT 0,
  `saldo_anterior_intermediario` DECIMAL(17,4) NULL DEFAULT 0,
  `saldo_atual_ponta` DECIMAL(17,4) NULL DEFAULT 0,
  `saldo_atual_intermediario` DECIMAL(17,4) NULL DEFAULT 0,
  `data_alteracao` DATETIME NULL,
  `usuario_id` INT NULL,
  `envio_supridora` DECIMAL(17,4) NULL DEFAULT 0,
  KEY `ix_gd_compensacao` (`zona`, `livro`, `conta`, `anomes_fat`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `gd_movimentacao`;
CREATE TABLE `gd_movimentacao` (
  `zona` VARCHAR(100) NULL,
  `anomes_fat` VARCHAR(100) NULL,
  `conta` VARCHAR(100) NULL,
  `livro` VARCHAR(100) NULL,
  `cons_id` INT NULL,
  `codigo` INT NULL,
  `unid_id` INT NULL,
  `descricao` VARCHAR(100) NULL,
  `valor` DECIMAL(17,4) NULL,
  `anomes` VARCHAR(100) NULL,
  KEY `ix_gd_movimentacao` (`zona`, `livro`, `conta`, `anomes_fat`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `gd_tipo`;
CREATE TABLE `gd_tipo` (
  `tipo` VARCHAR(100) NULL,
  `conta` VARCHAR(20) NOT NULL,
  `cons_id` INT NULL,
  `zona` VARCHAR(20) NOT NULL,
  `livro` VARCHAR(20) NOT NULL,
  `unid_id` INT NULL,
  `perfil` VARCHAR(100) NULL,
  `data_cadastro` DATETIME NULL,
  UNIQUE KEY `uq_gd_tipo` (`zona`, `livro`, `conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

