-- 010_DorvoLia: the address registers (database `dorvolia`, named in the screens' SQL). Deleting a row sets
-- ativo = 0; padrao marks the default row within its parent. ds_usuario / data_hora_usuario are only read by
-- the screens (status bar): the time is the row's last change.
CREATE DATABASE IF NOT EXISTS `dorvolia` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE `dorvolia`;

DROP TABLE IF EXISTS `uf`;
CREATE TABLE `uf` (
  `id`        INT NOT NULL AUTO_INCREMENT,
  `sigla`     VARCHAR(2)   NOT NULL,
  `descricao` VARCHAR(100) NOT NULL,
  `ibge`      INT,
  `cep_ini`   INT,
  `cep_fim`   INT,
  `ativo`     INT NOT NULL DEFAULT 1,
  `padrao`    INT NOT NULL DEFAULT 0,
  `ds_usuario`        VARCHAR(100),
  `data_hora_usuario` DATETIME DEFAULT CURRENT_TIMESTAMP ON UPDATE CURRENT_TIMESTAMP,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `cidade`;
CREATE TABLE `cidade` (
  `id`        INT NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NOT NULL,
  `id_uf`     INT NOT NULL,
  `sg_uf`     VARCHAR(2),
  `ds_uf`     VARCHAR(100),
  `ibge`      INT,
  `zona`      INT,
  `cep_unico` INT,
  `ativo`     INT NOT NULL DEFAULT 1,
  `padrao`    INT NOT NULL DEFAULT 0,
  `ds_usuario`        VARCHAR(100),
  `data_hora_usuario` DATETIME DEFAULT CURRENT_TIMESTAMP ON UPDATE CURRENT_TIMESTAMP,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `distrito`;
CREATE TABLE `distrito` (
  `id`        INT NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NOT NULL,
  `id_cidade` INT NOT NULL,
  `ds_cidade` VARCHAR(100),
  `id_uf`     INT NOT NULL,
  `sg_uf`     VARCHAR(2),
  `ds_uf`     VARCHAR(100),
  `ativo`     INT NOT NULL DEFAULT 1,
  `padrao`    INT NOT NULL DEFAULT 0,
  `ds_usuario`        VARCHAR(100),
  `data_hora_usuario` DATETIME DEFAULT CURRENT_TIMESTAMP ON UPDATE CURRENT_TIMESTAMP,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `bairro`;
CREATE TABLE `bairro` (
  `id`          INT NOT NULL AUTO_INCREMENT,
  `descricao`   VARCHAR(100) NOT NULL,
  `id_distrito` INT NOT NULL,
  `ds_distrito` VARCHAR(100),
  `id_cidade`   INT NOT NULL,
  `ds_cidade`   VARCHAR(100),
  `id_uf`       INT NOT NULL,
  `sg_uf`       VARCHAR(2),
  `ds_uf`       VARCHAR(100),
  `livro`       VARCHAR(20),
  `ativo`       INT NOT NULL DEFAULT 1,
  `padrao`      INT NOT NULL DEFAULT 0,
  `ds_usuario`        VARCHAR(100),
  `data_hora_usuario` DATETIME DEFAULT CURRENT_TIMESTAMP ON UPDATE CURRENT_TIMESTAMP,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `tplogra`;
CREATE TABLE `tplogra` (
  `id`        INT NOT NULL AUTO_INCREMENT,
  `sigla`     VARCHAR(10)  NOT NULL,
  `descricao` VARCHAR(100) NOT NULL,
  `ativo`     INT NOT NULL DEFAULT 1,
  `padrao`    INT NOT NULL DEFAULT 0,
  `ds_usuario`        VARCHAR(100),
  `data_hora_usuario` DATETIME DEFAULT CURRENT_TIMESTAMP ON UPDATE CURRENT_TIMESTAMP,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `logradouro`;
CREATE TABLE `logradouro` (
  `id`          INT NOT NULL AUTO_INCREMENT,
  `descricao`   VARCHAR(150) NOT NULL,
  `id_bairro`   INT NOT NULL,
  `ds_bairro`   VARCHAR(100),
  `id_distrito` INT,
  `ds_distrito` VARCHAR(100),
  `id_cidade`   INT,
  `ds_cidade`   VARCHAR(100),
  `id_uf`       INT,
  `sg_uf`       VARCHAR(2),
  `ds_uf`       VARCHAR(100),
  `id_tplogra`  INT,
  `sg_tplogra`  VARCHAR(10),
  `ds_tplogra`  VARCHAR(100),
  `cep`         VARCHAR(10),
  `ativo`       INT NOT NULL DEFAULT 1,
  `padrao`      INT NOT NULL DEFAULT 0,
  `ds_usuario`        VARCHAR(100),
  `data_hora_usuario` DATETIME DEFAULT CURRENT_TIMESTAMP ON UPDATE CURRENT_TIMESTAMP,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO `uf` (`id`, `sigla`, `descricao`, `ibge`, `cep_ini`, `cep_fim`, `padrao`) VALUES
  (1, 'SP', 'SÃO PAULO', 35, 1000000, 19999999, 1),
  (2, 'MG', 'MINAS GERAIS', 31, 30000000, 39999999, 0);
INSERT INTO `cidade` (`id`, `descricao`, `id_uf`, `sg_uf`, `ds_uf`, `ibge`, `padrao`) VALUES
  (1, 'CAMPINAS', 1, 'SP', 'SÃO PAULO', 3509502, 1);
INSERT INTO `tplogra` (`id`, `sigla`, `descricao`, `padrao`) VALUES (1, 'R', 'RUA', 1), (2, 'AV', 'AVENIDA', 0);
