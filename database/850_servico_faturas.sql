-- 850: what 006's invoice-publishing service (classWindowsServiceProcessamentoFaturas, scripts/start-faturas.sh) reads:
-- the settings in which it keeps its progress, and two invoices it has not sent yet. Re-runnable.
USE `fatf_pritavex`;

-- The last invoice number sent to the site per group (the seed's invoices below 850000 count as sent) and the date
-- from which paid invoices are sent (dd/MM/yyyy, as the service stores it).
REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES
  ('ultima.nf.grupo.a.site', 'STRING', '850000', '0', 'Última fatura do grupo A enviada ao site', 0),
  ('ultima.nf.grupo.b.site', 'STRING', '850000', '0', 'Última fatura do grupo B enviada ao site', 0),
  ('data.servico.enviar.faturas.pagas.site', 'STRING', DATE_FORMAT(CURDATE() - INTERVAL 2 DAY, '%d/%m/%Y'), '', 'Data desde a qual as faturas pagas são enviadas ao site', 0);

-- Two units, 085.01.000001 (group A) and 085.01.000002 (group B), each with an invoice of 12/2026 not sent yet: 850001 open,
-- 850002 paid yesterday. The service reads the unit's meter (medkvark) and spouse flag (conjuge_fatura).
DELETE FROM `uc_faturamento` WHERE `id` IN (850001, 850002);
INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `nome`, `rota`, `sequencia`, `medkvark`, `conjuge_fatura`) VALUES
  (850001, 850001, 850001, '085', '01', '000001', 'A', 'INDUSTRIA PRITAVEX', '0850', '010', 8500011, 0),
  (850002, 850002, 850002, '085', '01', '000002', 'B', 'JOAO DA SILVA', '0850', '020', 0, 0);
DELETE FROM `nf` WHERE `numnf` IN (850001, 850002);
INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`,
  `itensserv`, `valortot`, `valorliq`, `flgst`, `codclas`, `dataleit`, `dataleitant`, `datavenc`, `datapag`, `caderno`, `rota_quatro`) VALUES
  (850001, '12/2026', 202612, 202612, '085', '01', '000001', 850001, 850001, '0850', 'A', '01A400',
   '0302010016?300$;0302010008?12000$;', 4321.00, 4321.00, '', '2100', '2026-12-01', '2026-11-01', '2026-12-28', '0000-00-00', '0850', '0850'),
  (850002, '12/2026', 202612, 202612, '085', '01', '000002', 850002, 850002, '0850', 'B', '01B100',
   '030201009?150$;030202009?123.45$;', 123.45, 123.45, 'P', '9100', '2026-12-01', '2026-11-01', '2026-12-28', CURDATE() - INTERVAL 1 DAY, '0850', '0850');
