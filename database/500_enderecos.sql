-- Address tables of the billing database read and written by repositorioMunic, repositorioDistrito and
-- repositorioLogradouro: cities, districts and streets, each coded by its parents' numbers
-- (UF 2, city 4, district 2, neighbourhood 3, street 5), as the registers build the codes.
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `munic`;
CREATE TABLE `munic` (
  `cod`               VARCHAR(6)   NOT NULL,
  `codnum`            INT          NOT NULL,
  `coduf`             INT          NOT NULL,
  `nome`              VARCHAR(100) NOT NULL DEFAULT '',
  `ibge`              VARCHAR(10)  NULL,
  `zona`              VARCHAR(3)   NULL,
  `conta_faturamento` VARCHAR(30)  NULL,
  PRIMARY KEY (`cod`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `distrito`;
CREATE TABLE `distrito` (
  `cod`    VARCHAR(8)   NOT NULL,
  `codnum` INT          NOT NULL,
  `codcid` VARCHAR(6)   NOT NULL,
  `nome`   VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (`cod`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `logra`;
CREATE TABLE `logra` (
  `cod`                VARCHAR(16)  NOT NULL,
  `codnum`             INT          NOT NULL,
  `codcid`             VARCHAR(6)   NULL,
  `coddist`            VARCHAR(8)   NULL,
  `codbai`             VARCHAR(11)  NULL,
  `nome`               VARCHAR(150) NOT NULL DEFAULT '',
  `cep`                VARCHAR(9)   NULL,
  `descricao_completa` VARCHAR(255) NULL,
  `codigo_sgd`         VARCHAR(20)  NULL,
  PRIMARY KEY (`cod`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
