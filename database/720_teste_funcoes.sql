-- The invoice that Manutenção > Testes (frmTeste_Funcoes) works on: its Atualizar Pix, Atualizar Boleto and Atualizar
-- Codigo Barras take invoice 1198569 of billing month 202509. Here it is an open invoice of 09/2025 of the seeded unit
-- 071.01.000001 (database/710_utilapi.sql), charged at the Sicoob bank row (756), with no slip yet.
USE `fatf_pritavex`;

DELETE FROM `nf` WHERE `numnf` = 1198569;
INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`,
  `itensserv`, `valortot`, `valorliq`, `flgst`, `codclas`, `dataleit`, `dataleitant`, `datavenc`, `dataem`, `uf`, `fase`, `banco_fatur`,
  `agencia`, `conta_corrente`, `cfop`, `cpf_cnpj`, `dias`, `caderno`, `rota_quatro`)
  VALUES (1198569, '09/2025', 202509, 202509, '071', '01', '000001', 710001, 710001, '0710', 'B', '01B100',
  '0302010009?80$;9902010010?98.76$09/2025;', 98.76, 98.76, '', '9100', '2025-09-01', '2025-08-01', '2025-09-28', '2025-09-05', 'SP', 'M', '756',
  '', '', '5.258', '12345678909', 31, '0710', '0710');
DELETE FROM `nfpix` WHERE `numnf` = 1198569;

