-- Continuity targets (repositorioICReferencia, ICDicficdmic, ICDicficdmic2) and meter readers (repositorioLeiturista).
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `ic_referencia`;
CREATE TABLE `ic_referencia` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `ano` INT NULL,
  `id_tensao` INT NULL,
  `id_regiao` INT NULL,
  `id_dec` INT NULL,
  `id_fec` INT NULL,
  `dec_trimestral` DECIMAL(17,4) NULL,
  `fec_trimestral` DECIMAL(17,4) NULL,
  `dec_mensal` DECIMAL(17,4) NULL,
  `fec_mensal` DECIMAL(17,4) NULL,
  `id_ic_dicficdmic` INT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `ic_dicficdmic`;
CREATE TABLE `ic_dicficdmic` (
  `id` INT NOT NULL,
  `id_codigo` DECIMAL(17,4) NULL,
  `dic_anual` DECIMAL(17,4) NULL,
  `dic_trimestral` DECIMAL(17,4) NULL,
  `dic_mensal` DECIMAL(17,4) NULL,
  `fic_anual` DECIMAL(17,4) NULL,
  `fic_trimestral` DECIMAL(17,4) NULL,
  `fic_mensal` DECIMAL(17,4) NULL,
  `dmic_mensal` DECIMAL(17,4) NULL,
  KEY `ix_ic_dicficdmic` (`id`, `id_codigo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `ic_dicficdmic2`;
CREATE TABLE `ic_dicficdmic2` LIKE `ic_dicficdmic`;
ALTER TABLE `ic_dicficdmic2` ADD COLUMN `dicri_mensal` DECIMAL(17,4) NULL;

DROP TABLE IF EXISTS `leiturista`;
CREATE TABLE `leiturista` (
  `IdLeiturista` INT NOT NULL AUTO_INCREMENT,
  `CodigoLeiturista` VARCHAR(100) NULL,
  `NomeLeiturista` VARCHAR(100) NULL,
  `ObservacaoLeiturista` VARCHAR(255) NULL,
  PRIMARY KEY (`IdLeiturista`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

