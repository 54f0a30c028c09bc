-- Continuity indicators (repositorioIndicador) and fines and interest on late invoices (repositorioMultaJuros).
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `indicador`;
CREATE TABLE `indicador` (
  `zona` VARCHAR(100) NULL,
  `tipo` VARCHAR(100) NULL,
  `conta` VARCHAR(100) NULL,
  `livro` VARCHAR(100) NULL,
  `grupo` VARCHAR(100) NULL,
  `vcm` DECIMAL(17,4) NULL,
  `rdic` DECIMAL(17,4) NULL,
  `rfic` DECIMAL(17,4) NULL,
  `mesano` VARCHAR(100) NULL,
  `mesanoref` VARCHAR(100) NULL,
  `rdec` DECIMAL(17,4) NULL,
  `rfec` DECIMAL(17,4) NULL,
  `vfic` DECIMAL(17,4) NULL,
  `vdic` DECIMAL(17,4) NULL,
  `mfec` DECIMAL(17,4) NULL,
  `mdic` DECIMAL(17,4) NULL,
  `mdec` DECIMAL(17,4) NULL,
  `mfic` DECIMAL(17,4) NULL,
  `rdmic` DECIMAL(17,4) NULL,
  `mdmic` DECIMAL(17,4) NULL,
  `vdicri` DECIMAL(17,4) NULL,
  `rdicri` DECIMAL(17,4) NULL,
  `mdicri` DECIMAL(17,4) NULL,
  `vdmic` DECIMAL(17,4) NULL,
  `regiao` VARCHAR(100) NULL,
  `tensao` VARCHAR(100) NULL,
  `id` INT NOT NULL AUTO_INCREMENT,
  PRIMARY KEY (`id`), KEY `ix_indicador_conta` (`zona`, `livro`, `conta`, `mesano`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `multajuros`;
CREATE TABLE `multajuros` (
  `codigo` INT NOT NULL AUTO_INCREMENT,
  `numnf` BIGINT NULL,
  `anomes_fat` VARCHAR(100) NULL,
  `vlrmulta` DECIMAL(15,2) NULL,
  `vlrcm` DECIMAL(15,2) NULL,
  `mesano` VARCHAR(100) NULL,
  `vlrjuros` DECIMAL(15,2) NULL,
  `conta` VARCHAR(100) NULL,
  `zona` VARCHAR(100) NULL,
  `livro` VARCHAR(100) NULL,
  `cobrado` VARCHAR(100) NULL,
  `isento` VARCHAR(100) NULL,
  `unid_id` INT NULL,
  `cons_id` INT NULL,
  `mesano_fatur` VARCHAR(100) NULL,
  `diasatraso` INT NULL,
  `dat_processo` DATETIME NULL,
  `usuario` VARCHAR(100) NULL,
  PRIMARY KEY (`codigo`), KEY `ix_multajuros_conta` (`zona`, `livro`, `conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

