-- Schema and sample data of the data-warehouse analysis (FRMDWQVDA / CLEDWQVDA), for PostgreSQL.
-- Load as the owner of the database:  psql -v ON_ERROR_STOP=1 -f src/DWQVDA.sql
-- Re-runnable: every table is dropped and created again.
--
-- Configuration: TABSCEN (scenarios), TABDIME (facts and dimensions of each scenario).
-- Statistics (per company): TABDWIM (header), DWIMDIM (facts/dimensions chosen), DWFILT (filters),
--   DWCAMCAL (calculated columns), DWLAYOUTE (pivot and dashboard layout), DWCRUS (dashboards),
--   DWSELVIS (facts/dimensions hidden in the grids), DWIMSTO (history snapshots).
-- DWESCL: users/roles without the extended view.
-- Data warehouse: DWMOVI (document lines) and the look-ups its dimensions read: ANAGRA, ARTICO, TABZONE, TABGMER,
--   TABAEXT; and the look-ups of the detail window: TABANAZ, TABCAUC, PRINOT, TESTDOC.
-- Selection lists of the ERP, written by "Esporta lista selezionata": TABLSEL (header), LISTSEL (accounts), LISTSAR (articles).

BEGIN;

DROP TABLE IF EXISTS dwimsto, dwselvis, dwcrus, dwlayoute, dwcamcal, dwfilt, dwimdim, tabdwim, tabdime, tabscen,
    dwescl, dwmovi, anagra, artico, tabzone, tabgmer, tabaext, tabanaz, tabcauc, prinot, testdoc,
    tablsel, listsel, listsar CASCADE;

-- Scenarios. tb_sqlfrom is the FROM clause of the fact query (the fact table and the joins to its look-ups),
-- tb_sqlwhere a condition always applied. tb_attivo 'N': the scenario cannot be chosen.
CREATE TABLE tabscen (
    tb_codscen  integer PRIMARY KEY,
    tb_desscen  varchar(60) NOT NULL DEFAULT '',
    tb_attivo   char(1) NOT NULL DEFAULT 'S',
    tb_sqlfrom  text NOT NULL DEFAULT '',
    tb_sqlwhere text NOT NULL DEFAULT ''
);

-- Facts and dimensions of a scenario.
--   tb_gruppo: 0 fact (measure, summed), 1 period, 2 customer/supplier, 3 product, 4 document,
--              5 document "record" dimension (no drill-down condition).
--   tb_fieldname: SQL expression of the value (the code, for a dimension); tb_fieldnamd: SQL expression of its
--   description, "table.column" (the table names the look-up); tb_tipo S/N/D; tb_flcombo 'N': code only;
--   tb_valtipo: fixed list of values, lines "code;description"; tb_custom 'S': a dimension added by the customer;
--   tb_visdet 'S': shown in the detail window.
CREATE TABLE tabdime (
    tb_dwscenario integer NOT NULL REFERENCES tabscen,
    tb_coddimd    integer NOT NULL,
    tb_alias      varchar(30) NOT NULL,
    tb_desdimd    varchar(60) NOT NULL DEFAULT '',
    tb_fieldname  varchar(250) NOT NULL DEFAULT '',
    tb_fieldnamd  varchar(250) NOT NULL DEFAULT '',
    tb_tipo       char(1) NOT NULL DEFAULT 'S',
    tb_flcombo    char(1) NOT NULL DEFAULT 'S',
    tb_valtipo    text NOT NULL DEFAULT '',
    tb_gruppo     integer NOT NULL,
    tb_custom     char(1) NOT NULL DEFAULT 'N',
    tb_visdet     char(1) NOT NULL DEFAULT 'S',
    PRIMARY KEY (tb_dwscenario, tb_coddimd),
    UNIQUE (tb_dwscenario, tb_alias)
);

-- Statistics. Numbers up to 999 are the standard ones (they cannot be overwritten).
CREATE TABLE tabdwim (
    codditt       varchar(12) NOT NULL,
    tb_coddwim    integer NOT NULL,
    tb_desdwim    varchar(40) NOT NULL DEFAULT '',
    tb_dwscenario integer NOT NULL REFERENCES tabscen,
    tb_solofsel   char(1) NOT NULL DEFAULT 'N',
    tb_multid     char(1) NOT NULL DEFAULT 'N',
    tb_dwimnote   text NOT NULL DEFAULT '',
    tb_selwherem  text NOT NULL DEFAULT '',
    PRIMARY KEY (codditt, tb_coddwim)
);

-- Facts and dimensions chosen in a statistic: selected, shown as C code / D description / E code - description /
-- F description - code, order.
CREATE TABLE dwimdim (
    codditt     varchar(12) NOT NULL,
    dm_coddwim  integer NOT NULL,
    dm_coddimd  integer NOT NULL,
    dm_selez    char(1) NOT NULL DEFAULT 'N',
    dm_valcombo char(1) NOT NULL DEFAULT 'C',
    dm_order    varchar(10) NOT NULL DEFAULT '',
    PRIMARY KEY (codditt, dm_coddwim, dm_coddimd)
);

CREATE TABLE dwfilt (
    codditt      varchar(12) NOT NULL,
    fi_coddwim   integer NOT NULL,
    fi_progr     integer NOT NULL,
    fi_coddimd   integer NOT NULL DEFAULT 0,
    fi_alias     varchar(60) NOT NULL DEFAULT '',
    fi_not       char(1) NOT NULL DEFAULT 'N',
    fi_null      char(1) NOT NULL DEFAULT 'N',
    fi_tipocond  varchar(12) NOT NULL DEFAULT ' = ',
    fi_val1      varchar(100) NOT NULL DEFAULT '',
    fi_val2      varchar(100) NOT NULL DEFAULT '',
    fi_descrval1 varchar(100) NOT NULL DEFAULT '',
    fi_readonly  char(1) NOT NULL DEFAULT 'N',
    PRIMARY KEY (codditt, fi_coddwim, fi_progr)
);

CREATE TABLE dwcamcal (
    codditt       varchar(12) NOT NULL,
    cc_coddwim    integer NOT NULL,
    cc_progr      integer NOT NULL,
    cc_alias      varchar(50) NOT NULL DEFAULT '',
    cc_alias1     varchar(50) NOT NULL DEFAULT '',
    cc_alias2     varchar(50) NOT NULL DEFAULT '',
    cc_fieldname1 varchar(10) NOT NULL DEFAULT '',
    cc_fieldname2 varchar(10) NOT NULL DEFAULT '',
    cc_tipoop     varchar(1) NOT NULL DEFAULT '+',
    cc_perc       char(1) NOT NULL DEFAULT 'N',
    cc_suisubt    char(1) NOT NULL DEFAULT 'N',
    cc_formula    varchar(255) NOT NULL DEFAULT '',
    cc_tipo       char(1) NOT NULL DEFAULT 'N',
    cc_ndec       integer NOT NULL DEFAULT 0,
    PRIMARY KEY (codditt, cc_coddwim, cc_progr)
);

-- Layout as a property bag: object type (DimFact, Pivot, Cruscotti), object name, property, value.
CREATE TABLE dwlayoute (
    codditt     varchar(12) NOT NULL,
    dl_coddwim  integer NOT NULL,
    dl_progr    integer NOT NULL,
    dl_tipoogg  varchar(20) NOT NULL DEFAULT '',
    dl_nomeogg  varchar(60) NOT NULL DEFAULT '',
    dl_nomeprop varchar(40) NOT NULL DEFAULT '',
    dl_valprop  varchar(250) NOT NULL DEFAULT '',
    PRIMARY KEY (codditt, dl_coddwim, dl_progr)
);

CREATE TABLE dwcrus (
    codditt      varchar(12) NOT NULL,
    dd_coddwim   integer NOT NULL,
    dd_progr     integer NOT NULL,
    dd_alias     varchar(30) NOT NULL DEFAULT '',
    dd_minimo    numeric(18,2) NOT NULL DEFAULT 0,
    dd_massimo   numeric(18,2) NOT NULL DEFAULT 0,
    dd_range1fin numeric(18,2) NOT NULL DEFAULT 0,
    dd_range2fin numeric(18,2) NOT NULL DEFAULT 0,
    dd_reverse   char(1) NOT NULL DEFAULT 'N',
    dd_descr     varchar(10) NOT NULL DEFAULT '',
    dd_descr2    varchar(40) NOT NULL DEFAULT '',
    dd_control   varchar(20) NOT NULL DEFAULT '(Nessuno)',
    dd_layout    varchar(2) NOT NULL DEFAULT ' ',
    PRIMARY KEY (codditt, dd_coddwim, dd_progr)
);

CREATE TABLE dwselvis (
    codditt     varchar(12) NOT NULL,
    sv_coddwim  integer NOT NULL,
    sv_coddimd  integer NOT NULL,
    sv_nascondi char(1) NOT NULL DEFAULT 'S',
    PRIMARY KEY (codditt, sv_coddwim, sv_coddimd)
);

-- History: a snapshot of the result of a statistic (DWAREHE as XML), by operator and date-time.
CREATE TABLE dwimsto (
    codditt     varchar(12) NOT NULL,
    ds_coddwim  integer NOT NULL,
    ds_opnome   varchar(20) NOT NULL,
    ds_dataora  timestamp(0) NOT NULL,
    ds_dati     text NOT NULL DEFAULT '',
    PRIMARY KEY (codditt, ds_coddwim, ds_opnome, ds_dataora)
);

CREATE TABLE dwescl (
    codditt    varchar(12) NOT NULL,
    dw_progr   integer NOT NULL,
    dw_opnome  varchar(20) NOT NULL DEFAULT '',
    dw_ruolo   varchar(20) NOT NULL DEFAULT '',
    dw_escludi char(1) NOT NULL DEFAULT 'S',
    PRIMARY KEY (codditt, dw_progr)
);

-- Data warehouse: one row per document line. dw_tipork: R customer order, O supplier order, A invoice, B delivery
-- note; dw_stato (orders): A open, E fulfilled.
CREATE TABLE dwmovi (
    codditt   varchar(12) NOT NULL,
    dw_tipork char(1) NOT NULL,
    dw_anno   integer NOT NULL,
    dw_serie  char(1) NOT NULL DEFAULT ' ',
    dw_numdoc integer NOT NULL,
    dw_riga   integer NOT NULL,
    dw_datdoc date NOT NULL,
    dw_conto  integer NOT NULL DEFAULT 0,
    dw_codart varchar(20) NOT NULL DEFAULT '',
    dw_stato  char(1) NOT NULL DEFAULT 'A',
    dw_quant  numeric(18,3) NOT NULL DEFAULT 0,
    dw_quaeva numeric(18,3) NOT NULL DEFAULT 0,
    dw_valore numeric(18,2) NOT NULL DEFAULT 0,
    dw_costo  numeric(18,2) NOT NULL DEFAULT 0,
    PRIMARY KEY (codditt, dw_tipork, dw_anno, dw_serie, dw_numdoc, dw_riga)
);

CREATE TABLE tabzone (
    tb_codzone integer PRIMARY KEY,
    tb_deszone varchar(40) NOT NULL DEFAULT ''
);

CREATE TABLE tabgmer (
    tb_codgmer integer PRIMARY KEY,
    tb_desgmer varchar(40) NOT NULL DEFAULT ''
);

-- Customers (an_tipo C) and suppliers (F); an_carat1..3: extended fields, values A..V described in TABAEXT.
CREATE TABLE anagra (
    codditt   varchar(12) NOT NULL,
    an_conto  integer NOT NULL,
    an_descr1 varchar(60) NOT NULL DEFAULT '',
    an_tipo   char(1) NOT NULL DEFAULT 'C',
    an_zona   integer NOT NULL DEFAULT 0,
    an_carat1 char(1) NOT NULL DEFAULT ' ',
    an_carat2 char(1) NOT NULL DEFAULT ' ',
    an_carat3 char(1) NOT NULL DEFAULT ' ',
    PRIMARY KEY (codditt, an_conto)
);

CREATE TABLE artico (
    codditt   varchar(12) NOT NULL,
    ar_codart varchar(20) NOT NULL,
    ar_descr  varchar(60) NOT NULL DEFAULT '',
    ar_gruppo integer NOT NULL DEFAULT 0,
    ar_carat1 char(1) NOT NULL DEFAULT ' ',
    ar_carat2 char(1) NOT NULL DEFAULT ' ',
    ar_carat3 char(1) NOT NULL DEFAULT ' ',
    PRIMARY KEY (codditt, ar_codart)
);

-- Extended fields: tb_desext1..3 their names, tb_helpcom1_X .. tb_helpcom3_X the descriptions of value X.
CREATE TABLE tabaext (
    tb_codaext integer PRIMARY KEY,
    tb_desext1 varchar(30) NOT NULL DEFAULT '', tb_desext2 varchar(30) NOT NULL DEFAULT '', tb_desext3 varchar(30) NOT NULL DEFAULT '',
    tb_helpcom1_A varchar(30) NOT NULL DEFAULT '', tb_helpcom1_B varchar(30) NOT NULL DEFAULT '', tb_helpcom1_C varchar(30) NOT NULL DEFAULT '',
    tb_helpcom1_D varchar(30) NOT NULL DEFAULT '', tb_helpcom1_E varchar(30) NOT NULL DEFAULT '', tb_helpcom1_F varchar(30) NOT NULL DEFAULT '',
    tb_helpcom1_G varchar(30) NOT NULL DEFAULT '', tb_helpcom1_H varchar(30) NOT NULL DEFAULT '', tb_helpcom1_I varchar(30) NOT NULL DEFAULT '',
    tb_helpcom1_L varchar(30) NOT NULL DEFAULT '',
    tb_helpcom2_A varchar(30) NOT NULL DEFAULT '', tb_helpcom2_B varchar(30) NOT NULL DEFAULT '', tb_helpcom2_C varchar(30) NOT NULL DEFAULT '',
    tb_helpcom2_D varchar(30) NOT NULL DEFAULT '', tb_helpcom2_E varchar(30) NOT NULL DEFAULT '',
    tb_helpcom3_A varchar(30) NOT NULL DEFAULT '', tb_helpcom3_B varchar(30) NOT NULL DEFAULT '', tb_helpcom3_C varchar(30) NOT NULL DEFAULT '',
    tb_helpcom3_D varchar(30) NOT NULL DEFAULT '', tb_helpcom3_E varchar(30) NOT NULL DEFAULT '', tb_helpcom3_F varchar(30) NOT NULL DEFAULT '',
    tb_helpcom3_G varchar(30) NOT NULL DEFAULT '', tb_helpcom3_H varchar(30) NOT NULL DEFAULT '', tb_helpcom3_I varchar(30) NOT NULL DEFAULT '',
    tb_helpcom3_L varchar(30) NOT NULL DEFAULT '', tb_helpcom3_M varchar(30) NOT NULL DEFAULT '', tb_helpcom3_N varchar(30) NOT NULL DEFAULT '',
    tb_helpcom3_O varchar(30) NOT NULL DEFAULT '', tb_helpcom3_P varchar(30) NOT NULL DEFAULT '', tb_helpcom3_Q varchar(30) NOT NULL DEFAULT '',
    tb_helpcom3_R varchar(30) NOT NULL DEFAULT '', tb_helpcom3_S varchar(30) NOT NULL DEFAULT '', tb_helpcom3_T varchar(30) NOT NULL DEFAULT '',
    tb_helpcom3_U varchar(30) NOT NULL DEFAULT '', tb_helpcom3_V varchar(30) NOT NULL DEFAULT ''
);

-- Company data: chart of accounts in use.
CREATE TABLE tabanaz (
    codditt      varchar(12) PRIMARY KEY,
    tb_azragsoc  varchar(60) NOT NULL DEFAULT '',
    tb_azcodpcon varchar(3) NOT NULL DEFAULT ''
);

-- VAT reasons and journal entries, read by the detail window.
CREATE TABLE tabcauc (
    tb_codcauc integer PRIMARY KEY,
    tb_descauc varchar(40) NOT NULL DEFAULT ''
);

CREATE TABLE prinot (
    codditt     varchar(12) NOT NULL,
    pn_datreg   date NOT NULL,
    pn_numreg   integer NOT NULL,
    pn_riga     integer NOT NULL,
    pn_codcaus  integer NOT NULL DEFAULT 0,
    pn_conto    integer NOT NULL DEFAULT 0,
    pn_annpar   integer NOT NULL DEFAULT 0,
    pn_alfpar   varchar(3) NOT NULL DEFAULT '',
    pn_numpar   integer NOT NULL DEFAULT 0,
    pn_importo  numeric(18,2) NOT NULL DEFAULT 0,
    PRIMARY KEY (codditt, pn_datreg, pn_numreg, pn_riga)
);

-- Document headers, read by the detail window: td_retail 'S' a retail (point of sale) document.
CREATE TABLE testdoc (
    codditt   varchar(12) NOT NULL,
    td_tipork char(1) NOT NULL,
    td_anno   integer NOT NULL,
    td_serie  char(1) NOT NULL DEFAULT ' ',
    td_numdoc integer NOT NULL,
    td_retail char(1) NOT NULL DEFAULT 'N',
    PRIMARY KEY (codditt, td_tipork, td_anno, td_serie, td_numdoc)
);

-- Selection lists: tb_tipolsel C customers/suppliers (their accounts in LISTSEL), A articles (LISTSAR); a list is
-- written again whole when its code is reused.
CREATE TABLE tablsel (
    codditt     varchar(12) NOT NULL,
    tb_tipolsel char(1) NOT NULL,
    tb_codlsel  integer NOT NULL CHECK (tb_codlsel BETWEEN 1 AND 9999),
    tb_deslsel  varchar(60) NOT NULL DEFAULT '',
    PRIMARY KEY (codditt, tb_tipolsel, tb_codlsel)
);

CREATE TABLE listsel (
    codditt    varchar(12) NOT NULL,
    ls_codlsel integer NOT NULL,
    ls_conto   integer NOT NULL,
    PRIMARY KEY (codditt, ls_codlsel, ls_conto)
);

CREATE TABLE listsar (
    codditt    varchar(12) NOT NULL,
    la_codlsel integer NOT NULL,
    la_codart  varchar(20) NOT NULL,
    PRIMARY KEY (codditt, la_codlsel, la_codart)
);

-- ===================================================================================================== seed

INSERT INTO tabscen VALUES
 (1, 'Ordini clienti e fornitori', 'S',
  'dwmovi LEFT JOIN anagra ON anagra.codditt = dwmovi.codditt AND anagra.an_conto = dwmovi.dw_conto'
  || ' LEFT JOIN artico ON artico.codditt = dwmovi.codditt AND artico.ar_codart = dwmovi.dw_codart'
  || ' LEFT JOIN tabzone ON tabzone.tb_codzone = anagra.an_zona'
  || ' LEFT JOIN tabgmer ON tabgmer.tb_codgmer = artico.ar_gruppo',
  'dwmovi.dw_tipork IN (''R'', ''O'')'),
 (2, 'Giacenze di magazzino', 'N', '', ''),
 (9, 'Documenti di vendita', 'S',
  'dwmovi LEFT JOIN anagra ON anagra.codditt = dwmovi.codditt AND anagra.an_conto = dwmovi.dw_conto'
  || ' LEFT JOIN artico ON artico.codditt = dwmovi.codditt AND artico.ar_codart = dwmovi.dw_codart'
  || ' LEFT JOIN tabzone ON tabzone.tb_codzone = anagra.an_zona'
  || ' LEFT JOIN tabgmer ON tabgmer.tb_codgmer = artico.ar_gruppo',
  'dwmovi.dw_tipork IN (''A'', ''B'')');

-- Dimensions common to scenarios 1 and 9 (period, customer/supplier, product, document).
INSERT INTO tabdime (tb_dwscenario, tb_coddimd, tb_alias, tb_desdimd, tb_fieldname, tb_fieldnamd, tb_tipo, tb_flcombo, tb_valtipo, tb_gruppo, tb_visdet)
SELECT s.n, d.* FROM (VALUES (1), (9)) AS s(n), (VALUES
 (10, 'anno', 'Anno', 'dwmovi.dw_anno', '', 'N', 'N', '', 1, 'S'),
 (11, 'trimestre', 'Trimestre', 'CAST(EXTRACT(QUARTER FROM dwmovi.dw_datdoc) AS integer)', '', 'N', 'S',
      E'1;Primo trimestre\r\n2;Secondo trimestre\r\n3;Terzo trimestre\r\n4;Quarto trimestre', 1, 'N'),
 (12, 'mese', 'Mese', 'CAST(EXTRACT(MONTH FROM dwmovi.dw_datdoc) AS integer)', '', 'N', 'S',
      E'1;Gennaio\r\n2;Febbraio\r\n3;Marzo\r\n4;Aprile\r\n5;Maggio\r\n6;Giugno\r\n7;Luglio\r\n8;Agosto\r\n9;Settembre\r\n10;Ottobre\r\n11;Novembre\r\n12;Dicembre', 1, 'N'),
 (13, 'data_doc', 'Data documento', 'dwmovi.dw_datdoc', '', 'D', 'N', '', 1, 'S'),
 (20, 'conto', 'Cliente/fornitore', 'dwmovi.dw_conto', 'anagra.an_descr1', 'N', 'S', '', 2, 'S'),
 (21, 'tipo_conto', 'Tipo conto', 'anagra.an_tipo', '', 'S', 'S', E'C;Cliente\r\nF;Fornitore', 2, 'N'),
 (22, 'zona', 'Zona', 'anagra.an_zona', 'tabzone.tb_deszone', 'N', 'S', '', 2, 'N'),
 (94, 'carat1_conto', 'Classe cliente', 'anagra.an_carat1', '', 'S', 'S', '', 2, 'N'),
 (95, 'carat2_conto', 'Canale cliente', 'anagra.an_carat2', '', 'S', 'S', '', 2, 'N'),
 (96, 'carat3_conto', 'Settore cliente', 'anagra.an_carat3', '', 'S', 'S', '', 2, 'N'),
 (30, 'articolo', 'Articolo', 'dwmovi.dw_codart', 'artico.ar_descr', 'S', 'S', '', 3, 'S'),
 (31, 'gruppo_merc', 'Gruppo merceologico', 'artico.ar_gruppo', 'tabgmer.tb_desgmer', 'N', 'S', '', 3, 'N'),
 (170, 'carat1_art', 'Classe articolo', 'artico.ar_carat1', '', 'S', 'S', '', 3, 'N'),
 (171, 'carat2_art', 'Linea articolo', 'artico.ar_carat2', '', 'S', 'S', '', 3, 'N'),
 (172, 'carat3_art', 'Famiglia articolo', 'artico.ar_carat3', '', 'S', 'S', '', 3, 'N'),
 (40, 'tipo_doc', 'Tipo documento', 'dwmovi.dw_tipork', '', 'S', 'S',
      E'A;Fattura\r\nB;Documento di trasporto\r\nO;Ordine fornitore\r\nR;Ordine cliente', 4, 'S'),
 (41, 'serie_doc', 'Serie documento', 'dwmovi.dw_serie', '', 'S', 'N', '', 4, 'S'),
 (42, 'ID_documento', 'Documento',
      'dwmovi.dw_tipork || LPAD(CAST(dwmovi.dw_anno AS text), 4, ''0'') || dwmovi.dw_serie || LPAD(CAST(dwmovi.dw_numdoc AS text), 9, ''0'')',
      '', 'S', 'N', '', 4, 'S'),
 (43, 'riga_doc', 'Riga documento', 'dwmovi.dw_riga', '', 'N', 'N', '', 5, 'S')
) AS d(coddimd, alias, des, fieldname, fieldnamd, tipo, flcombo, valtipo, gruppo, visdet);

-- Facts and dimensions of one scenario only.
INSERT INTO tabdime (tb_dwscenario, tb_coddimd, tb_alias, tb_desdimd, tb_fieldname, tb_fieldnamd, tb_tipo, tb_flcombo, tb_valtipo, tb_gruppo) VALUES
 (1, 1, 'numero', 'Numero righe ordine', '1', '', 'N', 'N', '', 0),
 (1, 2, 'qta_ordinata', 'Quantita'' ordinata', 'dwmovi.dw_quant', '', 'N', 'N', '', 0),
 (1, 3, 'qta_evasa', 'Quantita'' evasa', 'dwmovi.dw_quaeva', '', 'N', 'N', '', 0),
 (1, 4, 'qta_residua', 'Quantita'' da evadere', 'dwmovi.dw_quant - dwmovi.dw_quaeva', '', 'N', 'N', '', 0),
 (1, 5, 'val_ordinato', 'Valore ordinato', 'dwmovi.dw_valore', '', 'N', 'N', '', 0),
 (1, 44, 'stato_riga', 'Stato riga ordine', 'dwmovi.dw_stato', '', 'S', 'S', E'A;Aperta\r\nE;Evasa', 4),
 (9, 1, 'numero', 'Numero righe documento', '1', '', 'N', 'N', '', 0),
 (9, 2, 'quantita', 'Quantita'' venduta', 'dwmovi.dw_quant', '', 'N', 'N', '', 0),
 (9, 3, 'fatturato', 'Fatturato', 'dwmovi.dw_valore', '', 'N', 'N', '', 0),
 (9, 4, 'costo', 'Costo del venduto', 'dwmovi.dw_costo', '', 'N', 'N', '', 0),
 (9, 5, 'margine', 'Margine', 'dwmovi.dw_valore - dwmovi.dw_costo', '', 'N', 'N', '', 0);

INSERT INTO tabzone VALUES (1, 'Nord'), (2, 'Centro'), (3, 'Sud'), (4, 'Estero');
INSERT INTO tabgmer VALUES (10, 'Minuteria'), (20, 'Utensili'), (30, 'Elettrico'), (40, 'Ricambi');

INSERT INTO tabaext (tb_codaext, tb_desext1, tb_desext2, tb_desext3, tb_helpcom1_A, tb_helpcom1_B, tb_helpcom1_C,
    tb_helpcom2_A, tb_helpcom2_B, tb_helpcom3_A, tb_helpcom3_B, tb_helpcom3_C, tb_helpcom3_D)
VALUES (1, 'Classe', 'Canale', 'Settore', 'Classe A', 'Classe B', 'Classe C', 'Diretto', 'Rivenditori',
    'Industria', 'Commercio', 'Servizi', 'Pubblica amministrazione');

INSERT INTO tabanaz VALUES ('PROVA', 'Prova s.r.l.', 'STD');
INSERT INTO tabcauc VALUES (1, 'Vendita'), (2, 'Acquisto'), (3, 'Nota di credito');

INSERT INTO anagra (codditt, an_conto, an_descr1, an_tipo, an_zona, an_carat1, an_carat2, an_carat3) VALUES
 ('PROVA', 11010001, 'Rossi Mario s.n.c.', 'C', 1, 'A', 'A', 'A'),
 ('PROVA', 11010002, 'Bianchi Forniture s.p.a.', 'C', 1, 'B', 'B', 'B'),
 ('PROVA', 11010003, 'Verdi Impianti s.r.l.', 'C', 2, 'A', 'A', 'C'),
 ('PROVA', 11010004, 'Neri & Figli', 'C', 3, 'C', 'B', 'B'),
 ('PROVA', 11010005, 'Export GmbH', 'C', 4, 'B', 'A', 'A'),
 ('PROVA', 22010001, 'Metalli del Nord s.p.a.', 'F', 1, 'A', 'A', 'A'),
 ('PROVA', 22010002, 'Elettroforniture s.r.l.', 'F', 2, 'B', 'B', 'C');

INSERT INTO artico (codditt, ar_codart, ar_descr, ar_gruppo, ar_carat1, ar_carat2, ar_carat3) VALUES
 ('PROVA', 'VITE-M6', 'Vite M6 zincata', 10, 'A', 'A', 'A'),
 ('PROVA', 'DADO-M6', 'Dado M6', 10, 'A', 'A', 'B'),
 ('PROVA', 'TRAP-18', 'Trapano 18V', 20, 'B', 'B', 'A'),
 ('PROVA', 'CHIAVE-13', 'Chiave combinata 13', 20, 'B', 'A', 'C'),
 ('PROVA', 'CAVO-2.5', 'Cavo unipolare 2,5 mmq', 30, 'C', 'B', 'D'),
 ('PROVA', 'INTERR-16', 'Interruttore 16A', 30, 'C', 'A', 'D'),
 ('PROVA', 'FILTRO-OL', 'Filtro olio', 40, 'A', 'B', 'B');

-- Document lines: 2 years, sales documents (A, B) to customers and orders (R from customers, O to suppliers),
-- spread over months, customers and articles so that grouping by any dimension gives several groups.
INSERT INTO dwmovi (codditt, dw_tipork, dw_anno, dw_serie, dw_numdoc, dw_riga, dw_datdoc, dw_conto, dw_codart, dw_stato,
    dw_quant, dw_quaeva, dw_valore, dw_costo)
SELECT 'PROVA', t.tipork, EXTRACT(YEAR FROM d.dt)::integer, t.serie, g.n / 3 + 1, g.n % 3 + 1, d.dt,
       CASE WHEN t.tipork = 'O' THEN 22010001 + (g.n % 2) ELSE 11010001 + (g.n * 7 + t.k) % 5 END,
       (ARRAY['VITE-M6', 'DADO-M6', 'TRAP-18', 'CHIAVE-13', 'CAVO-2.5', 'INTERR-16', 'FILTRO-OL'])[(g.n * 3 + t.k) % 7 + 1],
       CASE WHEN t.tipork IN ('R', 'O') AND g.n % 4 = 0 THEN 'A' ELSE 'E' END,
       q.qta,
       CASE WHEN t.tipork IN ('R', 'O') AND g.n % 4 = 0 THEN q.qta / 2 ELSE q.qta END,
       round(q.qta * (5 + (g.n % 9) * 3.5), 2),
       round(q.qta * (3 + (g.n % 9) * 2.1), 2)
FROM generate_series(0, 59) AS g(n)
CROSS JOIN (VALUES ('A', 'A', 0), ('B', 'B', 1), ('R', 'A', 2), ('O', 'A', 3)) AS t(tipork, serie, k)
CROSS JOIN LATERAL (SELECT DATE '2023-01-10' + (g.n * 12 + t.k * 3) AS dt) AS d
CROSS JOIN LATERAL (SELECT (1 + (g.n * 5 + t.k) % 20)::numeric AS qta) AS q;

INSERT INTO prinot (codditt, pn_datreg, pn_numreg, pn_riga, pn_codcaus, pn_conto, pn_annpar, pn_alfpar, pn_numpar, pn_importo)
SELECT 'PROVA', dw_datdoc, dw_numdoc, 1, 1, dw_conto, dw_anno, dw_serie, dw_numdoc, sum(dw_valore)
FROM dwmovi WHERE dw_tipork = 'A' AND dw_riga = 1 GROUP BY dw_datdoc, dw_numdoc, dw_conto, dw_anno, dw_serie;

-- Every document of the lines; the delivery notes numbered by 5 come from the point of sale.
INSERT INTO testdoc (codditt, td_tipork, td_anno, td_serie, td_numdoc, td_retail)
SELECT DISTINCT codditt, dw_tipork, dw_anno, dw_serie, dw_numdoc, CASE WHEN dw_tipork = 'B' AND dw_numdoc % 5 = 0 THEN 'S' ELSE 'N' END
FROM dwmovi;

-- A standard statistic of scenario 1 and two of the user in scenario 9.
INSERT INTO tabdwim VALUES
 ('PROVA', 1, 'Ordinato per cliente e mese', 1, 'N', 'N', 'Statistica standard', ''),
 ('PROVA', 1001, 'Fatturato per zona e gruppo', 9, 'N', 'N', '', ''),
 ('PROVA', 1002, 'Costo e margine per articolo', 9, 'N', 'N', 'Confronto dei costi', '');
INSERT INTO dwimdim VALUES
 ('PROVA', 1, 2, 'S', 'C', ''), ('PROVA', 1, 5, 'S', 'C', ''),
 ('PROVA', 1, 20, 'S', 'E', '1'), ('PROVA', 1, 12, 'S', 'D', '2'),
 ('PROVA', 1001, 3, 'S', 'C', ''), ('PROVA', 1001, 5, 'S', 'C', ''),
 ('PROVA', 1001, 22, 'S', 'D', '1'), ('PROVA', 1001, 31, 'S', 'E', '2'), ('PROVA', 1001, 10, 'S', 'C', '3'),
 ('PROVA', 1002, 4, 'S', 'C', ''), ('PROVA', 1002, 5, 'S', 'C', ''), ('PROVA', 1002, 30, 'S', 'F', '1');
INSERT INTO dwfilt VALUES
 ('PROVA', 1001, 1, 10, 'Anno', 'N', 'N', ' >= ', '2023', '', '', 'N');

COMMIT;
