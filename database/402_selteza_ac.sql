-- The login database's table of each company's database settings (repositorioConfiguracaoEmpresaSistema):
-- one row per company (sigla_empresa) and system (sigla_sistema: FAT, SELTEZA, LINK_CENTER, CTB, ...);
-- the company picker writes server, port, user, password and database (`table`) into the app settings.
USE `selteza`;

DROP TABLE IF EXISTS `configuracao_empresa_sistema`;
CREATE TABLE `configuracao_empresa_sistema` (
  `id`            INT          NOT NULL AUTO_INCREMENT,
  `sigla_empresa` VARCHAR(50)  NOT NULL,
  `sigla_sistema` VARCHAR(50)  NOT NULL,
  `server`        VARCHAR(100) NOT NULL,
  `port`          VARCHAR(10)  NOT NULL DEFAULT '3306',
  `user`          VARCHAR(100) NOT NULL,
  `password`      VARCHAR(100) NOT NULL,
  `table`         VARCHAR(100) NOT NULL,
  PRIMARY KEY (`id`),
  KEY (`sigla_empresa`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The central (online) tariff flags that ValidaBandeira compares the billing database's with (repositorioBandeira.Select_4):
-- one row a date, with the normal and the low-income (bx) flag.
DROP TABLE IF EXISTS `bandeiras`;
CREATE TABLE `bandeiras` (
  `id`                 INT        NOT NULL AUTO_INCREMENT,
  `idtipo_bandeira`    INT        NOT NULL,
  `valor`              DOUBLE     NULL,
  `idtipo_bandeira_bx` INT        NULL,
  `valor_bx`           DOUBLE     NULL,
  `vigencia`           DATE       NOT NULL,
  `aprovacao`          TINYINT(1) NOT NULL DEFAULT 1,
  PRIMARY KEY (`id`),
  KEY (`vigencia`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
