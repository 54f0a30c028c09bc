-- 602: registers of range T-Z: meter registers (phase types, measured quantities, meter types, metering
-- standards, transformers), tariff flag types and supply voltages. One layout: id, descricao, situacao, idusuarios.
USE `fatf_pritavex`;
DROP TABLE IF EXISTS `tipo_fases`;
CREATE TABLE `tipo_fases` (
  `id`         INT          NOT NULL AUTO_INCREMENT,
  `descricao`  VARCHAR(100) NOT NULL DEFAULT '',
  `situacao`   VARCHAR(20)  NULL DEFAULT 'Ativo',
  `idusuarios` INT          NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
DROP TABLE IF EXISTS `tipo_grandeza_medida`;
CREATE TABLE `tipo_grandeza_medida` LIKE `tipo_fases`;
DROP TABLE IF EXISTS `tipo_medidor`;
CREATE TABLE `tipo_medidor` LIKE `tipo_fases`;
DROP TABLE IF EXISTS `tipo_padrao_medicao`;
CREATE TABLE `tipo_padrao_medicao` LIKE `tipo_fases`;
DROP TABLE IF EXISTS `transformador`;
CREATE TABLE `transformador` LIKE `tipo_fases`;
DROP TABLE IF EXISTS `tipo_bandeira`;
CREATE TABLE `tipo_bandeira` LIKE `tipo_fases`;

DROP TABLE IF EXISTS `tensao`;
CREATE TABLE `tensao` (
  `id`        INT           NOT NULL AUTO_INCREMENT,
  `valor`     INT           NULL,
  `sigla`     VARCHAR(10)   NULL,
  `descricao` VARCHAR(100)  NULL,
  `kei`       DECIMAL(10,4) NULL,
  `kei1`      DECIMAL(10,4) NULL,
  `kei2`      DECIMAL(10,4) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
