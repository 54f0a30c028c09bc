-- Registers of the billing database (D-M): holidays, correction indexes, the monthly invoice message,
-- executors, and the meter register's breakers and manufacturers.
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `feriados`;
CREATE TABLE `feriados` (
  `cod` INT NOT NULL AUTO_INCREMENT,
  `tipo` VARCHAR(100) NULL,
  `data` DATETIME NULL,
  `descricao` VARCHAR(100) NULL,
  `municipio` INT NULL,
  PRIMARY KEY (`cod`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `indicecm`;
CREATE TABLE `indicecm` (
  `codigo` INT NOT NULL AUTO_INCREMENT,
  `indice` VARCHAR(100) NULL,
  `vlrindice` DECIMAL(17,4) NULL,
  `mesano` DATETIME NULL,
  PRIMARY KEY (`codigo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `mensagens`;
CREATE TABLE `mensagens` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `dia` INT NULL,
  `mes` VARCHAR(100) NULL,
  `titulo` VARCHAR(100) NULL,
  `descricao` TEXT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `executor`;
CREATE TABLE `executor` (
  `cod` INT NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NULL,
  `matricula` INT NULL,
  PRIMARY KEY (`cod`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `disjuntor`;
CREATE TABLE `disjuntor` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NULL,
  `situacao` VARCHAR(100) NULL,
  `idusuarios` INT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `fabricantes`;
CREATE TABLE `fabricantes` LIKE `disjuntor`;

