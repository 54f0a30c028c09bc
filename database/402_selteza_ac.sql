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
