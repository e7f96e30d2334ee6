-- Stand-in for the Oracle server's tables (PostgreSQL): messages, masters, name table,
-- movements and stocktake differences.
DROP TABLE IF EXISTS m_msg, m_systm, m_tenpo, m_siire, m_maker, m_bumon, m_hinban, m_sname, m_syohn, t_ido, t_tana;
CREATE TABLE m_msg    (msg_no int PRIMARY KEY, msg varchar(200) NOT NULL);
CREATE TABLE m_systm  (kaisya int PRIMARY KEY, hajime int NOT NULL, sime int NOT NULL);
CREATE TABLE m_tenpo  (kaisya int, cd int, nm varchar(40) NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE m_siire  (kaisya int, cd int, nm varchar(40) NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE m_maker  (kaisya int, cd int, nm varchar(40) NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE m_bumon  (kaisya int, cd int, nm varchar(40) NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE m_hinban (kaisya int, maker int, hinban varchar(15), nm varchar(40) NOT NULL, PRIMARY KEY (kaisya, maker, hinban));
-- name table: main 3 seasons, 6 sizes, 8 colours, 999 switches (VALUE1)
CREATE TABLE m_sname  (kaisya int, main int, sub bigint, nm varchar(40) NOT NULL, value1 numeric NOT NULL DEFAULT 0, PRIMARY KEY (kaisya, main, sub));
-- products by JAN; store 0 holds the products common to all stores
CREATE TABLE m_syohn  (kaisya int, tenpo int, cd bigint, maker int NOT NULL, hinban varchar(15) NOT NULL, colono int NOT NULL, sizeno int NOT NULL,
                       color varchar(20) NOT NULL DEFAULT '', ssize varchar(20) NOT NULL DEFAULT '', nm varchar(40) NOT NULL, PRIMARY KEY (kaisya, tenpo, cd));
-- movements: kind 34 sales, 36 purchases, 38 transfers; signed quantity (a return or a transfer out is negative)
CREATE TABLE t_ido    (kind int NOT NULL, s_date int NOT NULL, kubn int NOT NULL, denp int NOT NULL, tenpo int NOT NULL,
                       siire int NOT NULL DEFAULT 0, aten int NOT NULL DEFAULT 0, jan bigint NOT NULL, maker int NOT NULL, hinban varchar(15) NOT NULL,
                       colono int NOT NULL, sizeno int NOT NULL, color varchar(20) NOT NULL DEFAULT '', ssize varchar(20) NOT NULL DEFAULT '', kosu numeric NOT NULL,
                       dai int NOT NULL DEFAULT 0, bun int NOT NULL DEFAULT 0, bumon int NOT NULL DEFAULT 0, class int NOT NULL DEFAULT 0, kisetu int NOT NULL DEFAULT 0,
                       tanto int NOT NULL DEFAULT 0, tokui bigint NOT NULL DEFAULT 0, report int NOT NULL DEFAULT 0, itaku int NOT NULL DEFAULT 0, regi int NOT NULL DEFAULT 0);
-- stocktake: book and counted quantity of a product in a store on a date
CREATE TABLE t_tana   (s_date int NOT NULL, tenpo int NOT NULL, jan bigint NOT NULL, maker int NOT NULL, hinban varchar(15) NOT NULL,
                       colono int NOT NULL, sizeno int NOT NULL, book numeric NOT NULL, counted numeric NOT NULL,
                       siire int NOT NULL DEFAULT 0, dai int NOT NULL DEFAULT 0, bun int NOT NULL DEFAULT 0, bumon int NOT NULL DEFAULT 0, class int NOT NULL DEFAULT 0,
                       kisetu int NOT NULL DEFAULT 0, tanto int NOT NULL DEFAULT 0, tokui bigint NOT NULL DEFAULT 0, report int NOT NULL DEFAULT 0,
                       itaku int NOT NULL DEFAULT 0, regi int NOT NULL DEFAULT 0);
