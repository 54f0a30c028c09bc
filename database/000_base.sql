-- Base of the data layer: the databases that the settings name and the application user.
-- table_selteza: users, companies and their database settings; table_fat (fatf_<company>): billing,
-- with the configuration table; table_lc / table_medicao_lc / table_ctb / table_ctbempresa /
-- table_dorvolia: the other systems (names as 002's UserSecurityService derives them from fatf_pritavex).
-- Names are lower case: the server compares them without case (database/mariadb.cnf).
CREATE DATABASE IF NOT EXISTS `selteza` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE IF NOT EXISTS `fatf_pritavex` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE IF NOT EXISTS `solvilio_pritavex` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE IF NOT EXISTS `medicaopritavex` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE IF NOT EXISTS `ctb` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE IF NOT EXISTS `ctb_pritavex` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE IF NOT EXISTS `dorvolia` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;

-- The application user of the `cnndalmera` connection string (tests' and program's .config), over TCP on
-- 127.0.0.1. The programs create work tables and read across these databases.
CREATE USER IF NOT EXISTS 'dalmera'@'127.0.0.1' IDENTIFIED BY 'dalmera';
CREATE USER IF NOT EXISTS 'dalmera'@'localhost' IDENTIFIED BY 'dalmera';
ALTER USER 'dalmera'@'127.0.0.1' IDENTIFIED BY 'dalmera';
ALTER USER 'dalmera'@'localhost' IDENTIFIED BY 'dalmera';
GRANT ALL PRIVILEGES ON *.* TO 'dalmera'@'127.0.0.1';
GRANT ALL PRIVILEGES ON *.* TO 'dalmera'@'localhost';
FLUSH PRIVILEGES;

-- The server's mode as the given SQL expects it (database/mariadb.cnf), also for a server started without that
-- file: not strict, so text such as '' or '0,0000' written into number columns is taken with a warning.
SET GLOBAL sql_mode = 'NO_ENGINE_SUBSTITUTION';
