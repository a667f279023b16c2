/* COMP.fdb: the list of companies (fSelComp, fCompMaster). Each company is a ledger database
   DBC-<CompCode>.FDB copied from EMPTYDBCBM.fdb; a company with an empty code is DBCBM.fdb. */

CREATE TABLE COMPMASTER (
  COMPID   INTEGER NOT NULL,
  COMPNAME VARCHAR(100),
  COMPCITY VARCHAR(50),
  COMPCODE VARCHAR(20),
  CONSTRAINT PK_COMPMASTER PRIMARY KEY (COMPID)
);

COMMIT;
