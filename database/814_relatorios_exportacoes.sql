-- Reports, exports and small registers that the screens' SQL names and no other file makes. Columns as the
-- statements write and read them. Re-runnable.
USE `fatf_pritavex`;

-- Samp (frmRelSampNovo): the lines of the market report of a month (ano_mes yyyyMM) and of its energy balance.
CREATE TABLE IF NOT EXISTS `samp_exportacao` (
  `ano_mes`    INT           NOT NULL,
  `sequencia`  INT           NOT NULL,
  `refaturado` INT           NULL,
  `tipo`       INT           NULL,
  `classe`     INT           NULL,
  `modalidade` INT           NULL,
  `sub_grupo`  INT           NULL,
  `detalhe`    INT           NULL,
  `posto`      INT           NULL,
  `valor`      DECIMAL(17,4) NULL,
  `grpgd`      INT           NULL,
  PRIMARY KEY (`ano_mes`, `sequencia`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `samp_exportacao_be` (
  `ano_mes`        INT           NOT NULL,
  `sequencia`      INT           NOT NULL,
  `fluxo`          INT           NULL,
  `modalidade`     INT           NULL,
  `caracteristica` INT           NULL,
  `detalhe`        INT           NULL,
  `valor`          DECIMAL(17,4) NULL,
  PRIMARY KEY (`ano_mes`, `sequencia`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The continuity indicators of a unit (mesanoref MM/yyyy, tipo M/T/A): limits and measured values of DIC, FIC,
-- DMIC, DICRI, the compensation values (v*) and the ones to pay (r*), which Ressarcimento Indicadores exports.
CREATE TABLE IF NOT EXISTS `indicadores` (
  `id`        INT           NOT NULL AUTO_INCREMENT,
  `mesanoref` VARCHAR(7)    NULL,
  `mesano`    VARCHAR(7)    NULL,
  `tipo`      VARCHAR(1)    NULL,
  `grupo`     VARCHAR(1)    NULL,
  `zona`      VARCHAR(10)   NULL,
  `livro`     VARCHAR(10)   NULL,
  `conta`     VARCHAR(10)   NULL,
  `regiao`    VARCHAR(1)    NULL,
  `tensao`    VARCHAR(10)   NULL,
  `vcm`       DECIMAL(15,2) NULL,
  `mdic`      DECIMAL(10,2) NULL,
  `mfic`      DECIMAL(10,2) NULL,
  `mdmic`     DECIMAL(10,2) NULL,
  `mdec`      DECIMAL(10,2) NULL,
  `mfec`      DECIMAL(10,2) NULL,
  `vdic`      DECIMAL(15,2) NULL,
  `vfic`      DECIMAL(15,2) NULL,
  `vdmic`     DECIMAL(15,2) NULL,
  `vdicri`    DECIMAL(15,2) NULL,
  `rdic`      DECIMAL(15,2) NULL,
  `rfic`      DECIMAL(15,2) NULL,
  `rdmic`     DECIMAL(15,2) NULL,
  `rdec`      DECIMAL(15,2) NULL,
  `rfec`      DECIMAL(15,2) NULL,
  PRIMARY KEY (`id`),
  KEY (`mesanoref`, `tipo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Convênio 115 (frmConvenio115SC): the item codes of each class of the agreement's file (value and quantity codes).
CREATE TABLE IF NOT EXISTS `conv115` (
  `id`          INT          NOT NULL AUTO_INCREMENT,
  `codigovlr`   VARCHAR(20)  NULL,
  `codigoqtde`  VARCHAR(20)  NULL,
  `descri`      VARCHAR(255) NULL,
  `bxrenda`     VARCHAR(1)   NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Inadimplência: the cells of the regulator's XML (line, column) of each code; the COVID report's monthly totals.
CREATE TABLE IF NOT EXISTS `inadimplencia_cod_xml` (
  `id`     INT         NOT NULL AUTO_INCREMENT,
  `sigla`  VARCHAR(20)  NULL,
  `linha`  VARCHAR(100) NULL,
  `coluna` VARCHAR(20)  NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
-- linha and coluna are the texts of the screen's grid (class name in its first column, month header in its first row).
ALTER TABLE `inadimplencia_cod_xml` MODIFY `linha` VARCHAR(100) NULL, MODIFY `coluna` VARCHAR(20) NULL;

CREATE TABLE IF NOT EXISTS `inadimplentes_fatur` (
  `data`                     DATE          NOT NULL,
  `residencial_fatu`         DECIMAL(15,2) NULL,
  `residencial_arre`         DECIMAL(15,2) NULL,
  `residencial_outros_fatu`  DECIMAL(15,2) NULL,
  `residencial_outros_arre`  DECIMAL(15,2) NULL,
  `industrial_fatu`          DECIMAL(15,2) NULL,
  `industrial_arre`          DECIMAL(15,2) NULL,
  `comercial_fatu`           DECIMAL(15,2) NULL,
  `comercial_arre`           DECIMAL(15,2) NULL,
  `rural_fatu`               DECIMAL(15,2) NULL,
  `rural_arre`               DECIMAL(15,2) NULL,
  `poder_publico_fatu`       DECIMAL(15,2) NULL,
  `poder_publico_arre`       DECIMAL(15,2) NULL,
  `iluminacao_publica_fatu`  DECIMAL(15,2) NULL,
  `iluminacao_publica_arre`  DECIMAL(15,2) NULL,
  `servico_publico_fatu`     DECIMAL(15,2) NULL,
  `servico_publico_arre`     DECIMAL(15,2) NULL,
  `outros_fatu`              DECIMAL(15,2) NULL,
  `outros_arre`              DECIMAL(15,2) NULL,
  PRIMARY KEY (`data`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- SIASE: the CSV header's fields in order.
CREATE TABLE IF NOT EXISTS `siase_campos` (
  `nr_ord_campo` INT         NOT NULL,
  `nm_campo`     VARCHAR(60) NULL,
  PRIMARY KEY (`nr_ord_campo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Envio Arquivo Devec (Quarinix option): the lines of the DEVEC file as the regular option builds them.
CREATE TABLE IF NOT EXISTS `tempaneel` (
  `mesano`             VARCHAR(7)    NULL,
  `grupo_tarifario`    VARCHAR(50)   NULL,
  `zona`               VARCHAR(10)   NULL,
  `livro`              VARCHAR(10)   NULL,
  `conta`              VARCHAR(10)   NULL,
  `grupo`              VARCHAR(1)    NULL,
  `cpf_cnpj`           VARCHAR(20)   NULL,
  `cnpj`               VARCHAR(20)   NULL,
  `ie`                 VARCHAR(20)   NULL,
  `nome`               VARCHAR(100)  NULL,
  `end`                VARCHAR(100)  NULL,
  `numero`             VARCHAR(10)   NULL,
  `bairro`             VARCHAR(100)  NULL,
  `cidade`             VARCHAR(100)  NULL,
  `uf`                 VARCHAR(2)    NULL,
  `consumo_ponta`      DECIMAL(10,3) NULL,
  `consumo_fora_ponta` DECIMAL(10,3) NULL,
  `kwh_faturado`       DECIMAL(10,3) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The cuts as the reconnection rules count them (consumer, unit, date): the cut register `concorte`.
CREATE OR REPLACE VIEW `concorte2` AS SELECT * FROM `concorte`;

-- The marital states of the consumer register (combo of the consumer screen, the Link Center import).
CREATE TABLE IF NOT EXISTS `estado_civil` (
  `id`        INT         NOT NULL AUTO_INCREMENT,
  `codigo`    VARCHAR(1)  NULL,
  `descricao` VARCHAR(30) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO `estado_civil` (`id`, `codigo`, `descricao`) VALUES
  (1, 'S', 'Solteiro'), (2, 'C', 'Casado'), (3, 'D', 'Divorciado'), (4, 'V', 'Viúvo'), (5, 'O', 'Outros')
  ON DUPLICATE KEY UPDATE `codigo` = VALUES(`codigo`), `descricao` = VALUES(`descricao`);

-- Special charging rules of an item code by city, class and group from a date: a fixed value (tipo P) or one by
-- consumption range (tipo F).
CREATE TABLE IF NOT EXISTS `regras_especiais` (
  `id`              INT           NOT NULL AUTO_INCREMENT,
  `codigo`          VARCHAR(20)   NULL,
  `cidade`          INT           NULL,
  `classe`          INT           NULL,
  `grupo`           VARCHAR(1)    NULL,
  `data`            DATE          NULL,
  `tipo`            VARCHAR(1)    NULL,
  `faixa_ini`       DECIMAL(15,2) NULL,
  `faixa_fim`       DECIMAL(15,2) NULL,
  `valor`           DECIMAL(15,4) NULL,
  `valor_consumo`   DECIMAL(15,4) NULL,
  `valor_teto_fixo` DECIMAL(15,2) NULL,
  `baixa_renda`     VARCHAR(1)    NULL,
  `socio`           VARCHAR(1)    NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The settings of the invoice e-mail's body (parametro, valor).
CREATE TABLE IF NOT EXISTS `configuracoes_envio_email` (
  `parametro` VARCHAR(100) NOT NULL,
  `valor`     TEXT         NULL,
  PRIMARY KEY (`parametro`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Finalizar Mês: the units closed without a reading.
CREATE TABLE IF NOT EXISTS `log_finalizar_mes` (
  `mesano`     VARCHAR(7)   NOT NULL,
  `zona`       VARCHAR(10)  NOT NULL,
  `livro`      VARCHAR(10)  NOT NULL,
  `conta`      VARCHAR(10)  NOT NULL,
  `rota`       VARCHAR(10)  NULL,
  `sequencia`  VARCHAR(10)  NULL,
  `cons_id`    INT          NOT NULL,
  `unid_id`    INT          NOT NULL,
  `observacao` VARCHAR(100) NOT NULL,
  `id_usuario` INT          NULL,
  PRIMARY KEY (`mesano`, `zona`, `livro`, `conta`, `cons_id`, `unid_id`, `observacao`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Consultar Valores (agreements of a unit gathered for the print, one set a machine: nm_usuario).
CREATE TABLE IF NOT EXISTS `temp_convenios` (
  `nm_usuario`        VARCHAR(100)  NULL,
  `zona`              VARCHAR(10)   NULL,
  `livro`             VARCHAR(10)   NULL,
  `conta`             VARCHAR(10)   NULL,
  `nome`              VARCHAR(100)  NULL,
  `endereco`          VARCHAR(100)  NULL,
  `numero`            VARCHAR(10)   NULL,
  `bairro`            VARCHAR(100)  NULL,
  `complement`        VARCHAR(50)   NULL,
  `cidade`            VARCHAR(100)  NULL,
  `distrito`          VARCHAR(100)  NULL,
  `uf`                VARCHAR(2)    NULL,
  `cep`               VARCHAR(10)   NULL,
  `cpf`               VARCHAR(20)   NULL,
  `cnpj`              VARCHAR(20)   NULL,
  `rg`                VARCHAR(20)   NULL,
  `insc`              VARCHAR(20)   NULL,
  `valor`             DECIMAL(15,2) NULL,
  `dt_ini`            DATE          NULL,
  `dt_fim`            DATE          NULL,
  `ref`               VARCHAR(255)  NULL,
  `sit`               VARCHAR(20)   NULL,
  `codigo`            VARCHAR(20)   NULL,
  `descricao`         VARCHAR(255)  NULL,
  `dt_cadastro`       DATETIME      NULL,
  `dt_alteracao`      DATETIME      NULL,
  `dt_cancelado`      DATETIME      NULL,
  `dt_removido`       DATETIME      NULL,
  `usuario_cadastro`  VARCHAR(50)   NULL,
  `usuario_alteracao` VARCHAR(50)   NULL,
  `usuario_cancelado` VARCHAR(50)   NULL,
  `usuario_removido`  VARCHAR(50)   NULL,
  KEY (`nm_usuario`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The users of the service desk (manual write-off password check, the Link Center import's own user).
CREATE TABLE IF NOT EXISTS `usuarios` (
  `id`                               INT          NOT NULL AUTO_INCREMENT,
  `nome`                             VARCHAR(100) NULL,
  `usuario`                          VARCHAR(50)  NULL,
  `senha`                            VARCHAR(100) NULL,
  `matricula`                        VARCHAR(20)  NULL,
  `idgrupos`                         INT          NULL,
  `situacao`                         VARCHAR(10)  NULL,
  `caixa_numero`                     INT          NULL,
  `codigo`                           INT          NULL,
  `rota`                             VARCHAR(10)  NULL,
  `opcao`                            BIT(1)       NULL,
  `recman`                           BIT(1)       NULL,
  `consumidor_criar_novo`            BIT(1)       NULL,
  `consumidor_salvar`                BIT(1)       NULL,
  `unidade_consumidora_criarnovo`    BIT(1)       NULL,
  `unidade_consumidora_excluir`      BIT(1)       NULL,
  `unidade_consumidora_historico`    BIT(1)       NULL,
  `unidade_consumidora_salvar`       BIT(1)       NULL,
  `faturas_demonstrativo`            BIT(1)       NULL,
  `faturas_segunda_via`              BIT(1)       NULL,
  `faturas_pedido_prazo`             BIT(1)       NULL,
  `faturas_todos_aberto`             BIT(1)       NULL,
  `faturas_aberto_cortado`           BIT(1)       NULL,
  `faturas_reserva_judice`           BIT(1)       NULL,
  `faturas_pagas`                    BIT(1)       NULL,
  `faturas_ultimos_consumos`         BIT(1)       NULL,
  `servicos_convenios`               BIT(1)       NULL,
  `servicos_extrato`                 BIT(1)       NULL,
  `servicos_historico`               BIT(1)       NULL,
  `servicos_nis`                     BIT(1)       NULL,
  `servicos_ordem_servico`           BIT(1)       NULL,
  `servicos_reclamacao`              BIT(1)       NULL,
  `servicos_ultimas_ordens_servicos` BIT(1)       NULL,
  `servicos_ultimas_reclamacoes`     BIT(1)       NULL,
  `atendimento_comercial_salvar`     BIT(1)       NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Gerencial Link Center: the map of the Link Center's columns to billing's (groups A and B) that it compares.
CREATE TABLE IF NOT EXISTS `ger_melrelia` (
  `id`                INT          NOT NULL AUTO_INCREMENT,
  `nome_comun`        VARCHAR(100) NULL,
  `col_lc`            VARCHAR(100) NULL,
  `col_fw_a`          VARCHAR(100) NULL,
  `col_fw_b`          VARCHAR(100) NULL,
  `tipo`              VARCHAR(20)  NULL,
  `tabela_lc`         VARCHAR(100) NULL,
  `tabela_chave_lc`   VARCHAR(100) NULL,
  `tabela_coluna_lc`  VARCHAR(100) NULL,
  `tabela_nome_lc`    VARCHAR(100) NULL,
  `tabela_fw`         VARCHAR(100) NULL,
  `tabela_chave_fw`   VARCHAR(100) NULL,
  `tabela_coluna_fw`  VARCHAR(100) NULL,
  `tabela_nome_fw`    VARCHAR(100) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The groups of the single register (Cadastro Único): ANEEL code, year, description; active, as the registers'
-- lookups (ctrl_form_SetaCodigo) read them.
CREATE TABLE IF NOT EXISTS `caduni_grupos` (
  `id`        INT          NOT NULL AUTO_INCREMENT,
  `aneel`     VARCHAR(20)  NULL,
  `ano`       VARCHAR(4)   NULL,
  `descricao` VARCHAR(255) NULL,
  `ativo`     TINYINT      NOT NULL DEFAULT 1,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The processes of the single register, which the schedule (frmCadUniCronograma) searches and names.
CREATE TABLE IF NOT EXISTS `caduni_processos` (
  `id`        INT          NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(255) NULL,
  `ativo`     TINYINT      NOT NULL DEFAULT 1,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Atualiza Leituras: the Link Center's service orders that change a unit's last reading, staged for review.
CREATE TABLE IF NOT EXISTS `leituras_unidb_lc` (
  `id`                    INT           NOT NULL AUTO_INCREMENT,
  `unid_id`               INT           NULL,
  `cons_id`               INT           NULL,
  `zona`                  VARCHAR(10)   NULL,
  `livro`                 VARCHAR(10)   NULL,
  `conta`                 VARCHAR(10)   NULL,
  `grupo`                 VARCHAR(1)    NULL,
  `situacao`              VARCHAR(1)    NULL,
  `protocolo`             INT           NULL,
  `protocolo_sub`         INT           NULL,
  `sequencia_os`          INT           NULL,
  `id_class_comercial`    VARCHAR(20)   NULL,
  `descr_class_comercial` VARCHAR(255)  NULL,
  `movimento`             DATETIME      NULL,
  `leitura_lc`            DECIMAL(15,2) NULL,
  `ultimaleit_lc`         DECIMAL(15,2) NULL,
  `ultleit`               DECIMAL(15,2) NULL,
  `ultleit_desligamento`  DECIMAL(15,2) NULL,
  `residuo`               DECIMAL(15,2) NULL,
  `caderno_leit_anterior` DECIMAL(15,2) NULL,
  `caderno_leit_atual`    DECIMAL(15,2) NULL,
  `usa_desligamento`      TINYINT       NULL,
  `atualiza_uc`           TINYINT       NULL,
  `atualiza_caderno_lan`  TINYINT       NULL,
  `atualiza_caderno_lat`  TINYINT       NULL,
  `atualizacao`           DATETIME      NULL,
  `atualizado`            TINYINT       NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
