-- Schema of the packing list module (PostgreSQL). Loaded by the setup step; tests make their own rows.
CREATE TABLE IF NOT EXISTS anaditac (codditt varchar(12) PRIMARY KEY, ac_ragsoc varchar(50) DEFAULT '', ac_lotti2 char(1) DEFAULT 'N');
CREATE TABLE IF NOT EXISTS regbus (rb_prog varchar(30), rb_sez varchar(30), rb_sub varchar(30), rb_nome varchar(50), rb_valore varchar(500),
  PRIMARY KEY (rb_prog, rb_sez, rb_sub, rb_nome));
CREATE TABLE IF NOT EXISTS anagra (codditt varchar(12), an_conto integer, an_descr1 varchar(50) DEFAULT '', an_indir varchar(50) DEFAULT '',
  an_citta varchar(50) DEFAULT '', an_codling integer DEFAULT 0, PRIMARY KEY (codditt, an_conto));
CREATE TABLE IF NOT EXISTS destdiv (codditt varchar(12), dd_conto integer, dd_coddest integer, dd_nomdest varchar(50) DEFAULT '',
  PRIMARY KEY (codditt, dd_conto, dd_coddest));
CREATE TABLE IF NOT EXISTS tabvett (codditt varchar(12), tb_codvett integer, tb_desvett varchar(50) DEFAULT '', PRIMARY KEY (codditt, tb_codvett));
CREATE TABLE IF NOT EXISTS tabumis (codditt varchar(12), tb_codumis varchar(3), tb_desumis varchar(30) DEFAULT '', PRIMARY KEY (codditt, tb_codumis));
CREATE TABLE IF NOT EXISTS artico (codditt varchar(12), ar_codart varchar(50), ar_descr varchar(40) DEFAULT '', ar_unmis varchar(3) DEFAULT '',
  ar_unmis2 varchar(3) DEFAULT '', ar_pesolor numeric(18,6) DEFAULT 0, ar_pesonet numeric(18,6) DEFAULT 0, ar_volume numeric(18,6) DEFAULT 0,
  ar_misura1 numeric(18,6) DEFAULT 0, ar_misura2 numeric(18,6) DEFAULT 0, ar_misura3 numeric(18,6) DEFAULT 0, ar_gesmatr char(1) DEFAULT 'N',
  PRIMARY KEY (codditt, ar_codart));
CREATE TABLE IF NOT EXISTS analotti (codditt varchar(12), alo_codart varchar(50), alo_lotto integer DEFAULT 0, alo_lottox varchar(50) DEFAULT '',
  alo_descr varchar(50) DEFAULT '', PRIMARY KEY (codditt, alo_codart, alo_lotto, alo_lottox));
CREATE TABLE IF NOT EXISTS contpacchi (codditt varchar(12) PRIMARY KEY, cp_ultnum integer DEFAULT 0);
CREATE TABLE IF NOT EXISTS testmag (codditt varchar(12), tm_tipork char(1), tm_anno integer, tm_serie varchar(3), tm_numdoc integer,
  tm_datdoc date, tm_conto integer DEFAULT 0, tm_vettor integer DEFAULT 0, tm_vettor2 integer DEFAULT 0, tm_riferim varchar(50) DEFAULT '',
  tm_coddest integer DEFAULT 0, tm_coddest2 integer DEFAULT 0, tm_note text DEFAULT '', PRIMARY KEY (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc));
CREATE TABLE IF NOT EXISTS movmag (codditt varchar(12), mm_tipork char(1), mm_anno integer, mm_serie varchar(3), mm_numdoc integer, mm_riga integer,
  mm_codart varchar(50) DEFAULT '', mm_descr varchar(40) DEFAULT '', mm_unmis varchar(3) DEFAULT '', mm_colli numeric(18,6) DEFAULT 0,
  mm_quant numeric(18,6) DEFAULT 0, mm_lotto integer DEFAULT 0, mm_lottox varchar(50) DEFAULT '', mm_matric varchar(18) DEFAULT '',
  mm_tctaglia varchar(5) DEFAULT '', mm_indtagl integer DEFAULT 0, mm_peso numeric(18,6) DEFAULT 0, mm_pesonetto numeric(18,6) DEFAULT 0,
  mm_volume numeric(18,6) DEFAULT 0, mm_misura1 numeric(18,6) DEFAULT 0, mm_misura2 numeric(18,6) DEFAULT 0, mm_misura3 numeric(18,6) DEFAULT 0,
  PRIMARY KEY (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga));
CREATE TABLE IF NOT EXISTS testord (codditt varchar(12), td_tipork char(1), td_anno integer, td_serie varchar(3), td_numord integer,
  td_datord date, td_conto integer DEFAULT 0, td_vettor integer DEFAULT 0, td_vettor2 integer DEFAULT 0, td_riferim varchar(50) DEFAULT '',
  td_coddest integer DEFAULT 0, td_coddest2 integer DEFAULT 0, td_note text DEFAULT '', PRIMARY KEY (codditt, td_tipork, td_anno, td_serie, td_numord));
CREATE TABLE IF NOT EXISTS movord (codditt varchar(12), mo_tipork char(1), mo_anno integer, mo_serie varchar(3), mo_numord integer, mo_riga integer,
  mo_codart varchar(50) DEFAULT '', mo_descr varchar(40) DEFAULT '', mo_unmis varchar(3) DEFAULT '', mo_colli numeric(18,6) DEFAULT 0,
  mo_quant numeric(18,6) DEFAULT 0, mo_lotto integer DEFAULT 0, mo_lottox varchar(50) DEFAULT '', mo_matric varchar(18) DEFAULT '',
  mo_tctaglia varchar(5) DEFAULT '', mo_indtagl integer DEFAULT 0, mo_peso numeric(18,6) DEFAULT 0, mo_pesonetto numeric(18,6) DEFAULT 0,
  mo_volume numeric(18,6) DEFAULT 0, mo_misura1 numeric(18,6) DEFAULT 0, mo_misura2 numeric(18,6) DEFAULT 0, mo_misura3 numeric(18,6) DEFAULT 0,
  PRIMARY KEY (codditt, mo_tipork, mo_anno, mo_serie, mo_numord, mo_riga));
CREATE TABLE IF NOT EXISTS testpac (codditt varchar(12), tp_anno integer, tp_serie varchar(3), tp_numdoc integer, tp_datdoc date,
  tp_conto integer DEFAULT 0, tp_riferim varchar(50) DEFAULT '', tp_mmtipork char(1) DEFAULT ' ', tp_mmanno integer DEFAULT 0,
  tp_mmserie varchar(3) DEFAULT ' ', tp_mmnumdoc integer DEFAULT 0, tp_codvett integer DEFAULT 0, tp_codvett2 integer DEFAULT 0,
  tp_coddest integer DEFAULT 0, tp_coddest2 integer DEFAULT 0, tp_note text DEFAULT '', tp_totcoll numeric(18,6) DEFAULT 0,
  tp_peso numeric(18,6) DEFAULT 0, tp_pesonetto numeric(18,6) DEFAULT 0, tp_totvolume numeric(18,6) DEFAULT 0, tp_sblocca char(1) DEFAULT 'N',
  tp_ultagg timestamp, PRIMARY KEY (codditt, tp_anno, tp_serie, tp_numdoc));
CREATE TABLE IF NOT EXISTS movpac (codditt varchar(12), mp_anno integer, mp_serie varchar(3), mp_numdoc integer, mp_riga numeric(18,2),
  mp_numpack varchar(20) DEFAULT '', mp_despack varchar(50) DEFAULT '', mp_codart varchar(50) DEFAULT '', mp_descr varchar(40) DEFAULT '',
  mp_unmis varchar(3) DEFAULT '', mp_colli numeric(18,6) DEFAULT 0, mp_ump varchar(3) DEFAULT '', mp_quant numeric(18,6) DEFAULT 0,
  mp_matric varchar(18) DEFAULT '', mp_peso numeric(18,6) DEFAULT 0, mp_pesonetto numeric(18,6) DEFAULT 0, mp_lotto integer DEFAULT 0,
  mp_lottox varchar(50) DEFAULT '', mp_codvuo integer DEFAULT 0, mp_note text DEFAULT '', mp_misura1 numeric(18,6) DEFAULT 0,
  mp_misura2 numeric(18,6) DEFAULT 0, mp_misura3 numeric(18,6) DEFAULT 0, mp_ultagg timestamp, mp_mmtipork char(1) DEFAULT ' ',
  mp_mmanno integer DEFAULT 0, mp_mmserie varchar(3) DEFAULT ' ', mp_mmnumdoc integer DEFAULT 0, mp_mmriga integer DEFAULT 0,
  mp_volume numeric(18,6) DEFAULT 0, mp_desint varchar(40) DEFAULT '', mp_code varchar(255) DEFAULT '', mp_datscad date,
  mp_tctaglia varchar(5) DEFAULT '', mp_indtagl integer DEFAULT 0, mp_idpallet varchar(18) DEFAULT '',
  PRIMARY KEY (codditt, mp_anno, mp_serie, mp_numdoc, mp_riga));
