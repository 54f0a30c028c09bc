-- 601: the users of the desktop program and the companies each may open (repositorioUsuario,
-- repositorioUsuarioEmpresa), in the database of the setting table_selteza. SENHA holds the text of the
-- program's Crypt (each character moved by 128). The user TESTE (password "teste") is for the tests.
USE `selteza`;
DROP TABLE IF EXISTS `usuario`;
CREATE TABLE `usuario` (
  `id` INT NOT NULL AUTO_INCREMENT,
  `nome` VARCHAR(100) NULL,
  `login` VARCHAR(50) NOT NULL,
  `senha` VARCHAR(100) NULL,
  `administrador` TINYINT(1) NOT NULL DEFAULT 0,
  `perfil_menu` INT NULL,
  `ultimo_acesso` DATETIME NULL,
  PRIMARY KEY (`id`),
  UNIQUE KEY `login` (`login`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO `usuario` (`nome`, `login`, `senha`, `administrador`, `perfil_menu`)
  VALUES ('Usuário de teste', 'TESTE', CONVERT(CHAR(244, 229, 243, 244, 229 USING latin1) USING utf8mb4), 1, NULL);

DROP TABLE IF EXISTS `usuario_empresa`;
CREATE TABLE `usuario_empresa` (
  `id_sistema` INT NOT NULL,
  `id_usuario` INT NOT NULL,
  `empresa` VARCHAR(50) NOT NULL,
  `id_permissao` INT NOT NULL DEFAULT 0,
  PRIMARY KEY (`id_sistema`, `id_usuario`, `empresa`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
