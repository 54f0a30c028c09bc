-- The reading app's database (the setting table_agenciavirtual, repositorioAgenciaVirtual): the routes sent to
-- the app, one row per unit (dm_rotaitem) with its consumer, meter and registers, and what the app returns (the
-- registers' current readings, the occurrence and average flag of each item, photos). Sincronizado = 1 marks an
-- item the app has sent back.
CREATE DATABASE IF NOT EXISTS `agenciavirtual` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE `agenciavirtual`;

DROP TABLE IF EXISTS `dm_rotaitem`;
CREATE TABLE `dm_rotaitem` (
  `Id`               INT         NOT NULL AUTO_INCREMENT,
  `RotaId`           VARCHAR(10) NOT NULL,
  `TipoOcorrenciaId` INT         NULL,
  `StatusRotaItemId` INT         NULL,
  `Sincronizado`     INT         NOT NULL DEFAULT 0,
  `Media`            INT         NULL,
  `Atualizacao`      DATETIME    NULL,
  PRIMARY KEY (`Id`),
  KEY (`RotaId`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `dm_consumidor`;
CREATE TABLE `dm_consumidor` (
  `Id`                     INT          NOT NULL AUTO_INCREMENT,
  `RotaItemId`             INT          NOT NULL,
  `Consumidor`             INT          NULL,
  `UC`                     INT          NULL,
  `Nome`                   VARCHAR(150) NULL,
  `Sequencia`              VARCHAR(10)  NULL,
  `Zona`                   VARCHAR(10)  NULL,
  `Livro`                  VARCHAR(10)  NULL,
  `Conta`                  VARCHAR(10)  NULL,
  `Grupo`                  VARCHAR(5)   NULL,
  `Situacao`               VARCHAR(1)   NULL,
  `Classe`                 VARCHAR(10)  NULL,
  `SubClasse`              INT          NULL,
  `FotoObrigatoria`        INT          NULL,
  `EnderecoRua`            VARCHAR(150) NULL,
  `EnderecoNumero`         VARCHAR(20)  NULL,
  `EnderecoComplemento`    VARCHAR(100) NULL,
  `EnderecoCEP`            VARCHAR(10)  NULL,
  `EnderecoBairro`         VARCHAR(100) NULL,
  `EnderecoCidade`         VARCHAR(100) NULL,
  `EnderecoUF`             VARCHAR(2)   NULL,
  `MediaConsumoPercentual` INT          NULL,
  `MediaConsumoMenor`      DOUBLE       NULL,
  `MediaConsumoMaior`      DOUBLE       NULL,
  `MediaConsumoMensal`     INT          NULL,
  `Numero_Caixa`           VARCHAR(30)  NULL,
  PRIMARY KEY (`Id`),
  KEY (`RotaItemId`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `dm_medidor`;
CREATE TABLE `dm_medidor` (
  `Id`                INT         NOT NULL AUTO_INCREMENT,
  `RotaItemId`        INT         NOT NULL,
  `Numero`            VARCHAR(30) NULL,
  `Modelo`            VARCHAR(50) NULL,
  `Tipo`              VARCHAR(10) NULL,
  `TipoPadraoMedicao` VARCHAR(10) NULL,
  `Fabricante`        VARCHAR(50) NULL,
  PRIMARY KEY (`Id`),
  KEY (`RotaItemId`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `dm_medidorcanal`;
CREATE TABLE `dm_medidorcanal` (
  `Id`                      INT        NOT NULL AUTO_INCREMENT,
  `MedidorId`               INT        NOT NULL,
  `Canal`                   INT        NOT NULL,
  `CanalAtivo`              INT        NULL,
  `CanalFatorMultiplicacao` DOUBLE     NULL,
  `grupo`                   VARCHAR(5) NULL,
  `tarifa_branca`           INT        NULL,
  `micro_geracao`           INT        NULL,
  `irrigacao_agricultura`   INT        NULL,
  `CanalLeituraAnterior`    DOUBLE     NULL,
  `CanalLeituraAtual`       DOUBLE     NULL,
  `Consumo`                 DOUBLE     NULL,
  PRIMARY KEY (`Id`),
  KEY (`MedidorId`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `dm_foto`;
CREATE TABLE `dm_foto` (
  `Id`         INT         NOT NULL AUTO_INCREMENT,
  `RotaItemId` INT         NOT NULL,
  `Base64`     LONGTEXT    NULL,
  `Ocorrenc`   VARCHAR(10) NULL,
  PRIMARY KEY (`Id`),
  KEY (`RotaItemId`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
