-- The web API's users (002 UserSecurityService.Login): the login and the database settings that the
-- API puts in memory for the user. TABLE_BD names the billing database: fatf_<client>.
CREATE TABLE IF NOT EXISTS `selteza`.`usuario_api` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `usuario` VARCHAR(60) NOT NULL,
  `senha` VARCHAR(60) NOT NULL,
  `user_bd` VARCHAR(60) NOT NULL,
  `password_bd` VARCHAR(60) NOT NULL,
  `server_bd` VARCHAR(100) NOT NULL,
  `port_bd` VARCHAR(10) NOT NULL,
  `table_bd` VARCHAR(60) NOT NULL,
  PRIMARY KEY (`id`),
  UNIQUE KEY `usuario` (`usuario`)
);
INSERT INTO `selteza`.`usuario_api` (`usuario`, `senha`, `user_bd`, `password_bd`, `server_bd`, `port_bd`, `table_bd`)
VALUES ('api', 'api', 'dalmera', 'dalmera', '127.0.0.1', '3306', 'fatf_pritavex')
ON DUPLICATE KEY UPDATE `senha` = VALUES(`senha`);
