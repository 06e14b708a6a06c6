-- Schema of the brineTro control tables, the ERP mapping tables and the service-order data
-- tables, for the MariaDB stand-in of the SQL Server database (server runs with
-- lower_case_table_names=1). Loaded by .ci/db.sh into database bss.

CREATE TABLE tsparameters (
  comp        INT NOT NULL DEFAULT 0,
  Bsscal      INT,
  BSSCalFrom  INT,
  BSSCalTo    INT
);

-- Queried both as PARAM_NAME/PARAM_VALUE (4010) and as PARAMNAME/PARAMVALUE (4009).
CREATE TABLE PARAMETERS (
  PARAM_NAME  VARCHAR(50),
  PARAM_VALUE VARCHAR(255),
  PARAMNAME   VARCHAR(50),
  PARAMVALUE  VARCHAR(255)
);

CREATE TABLE tsgrouping (
  groupidsa VARCHAR(50),
  groupids3 VARCHAR(50),
  productid VARCHAR(10)
);

CREATE TABLE tssyncschedule (
  csch VARCHAR(20) NOT NULL PRIMARY KEY,
  dsca VARCHAR(60),
  sttm DATETIME,
  smet BIT(1),
  rint INT,
  rinu INT,
  rmet BIT(1),
  entm DATETIME,
  emet BIT(1),
  rtyp INT
);

CREATE TABLE tstables (
  tableid            INT NOT NULL PRIMARY KEY,
  tablename          VARCHAR(50),
  erptableid         VARCHAR(50),
  erptableidbolbor   VARCHAR(50),
  bdenamebolbor      VARCHAR(50),
  erptableidbstudio  VARCHAR(50),
  bdenamebstudio     VARCHAR(50),
  productid          VARCHAR(10),
  in_use             INT NOT NULL DEFAULT 0,
  reqd               INT NOT NULL DEFAULT 0,
  pcflag             INT NOT NULL DEFAULT 0,
  syncflag           INT NOT NULL DEFAULT 0,
  csch               VARCHAR(20) NULL,
  lutm               DATETIME NULL,
  lastpl             DATETIME NULL,
  filterflag         INT NULL,
  upd_switch         INT,
  erp_ver            VARCHAR(20),
  i_cnt              INT,
  u_cnt              INT,
  d_cnt              INT,
  e_cnt              INT NOT NULL DEFAULT 0,
  batchsize          INT NOT NULL,
  minbatchsize       INT NOT NULL,
  maxbatchsize       INT NOT NULL,
  destinationtimeout INT NOT NULL,
  synctimeout        INT NOT NULL,
  grouped            INT,
  bdetype            VARCHAR(20)
);

CREATE TABLE tstreenodes (
  nodekey    VARCHAR(50) NOT NULL PRIMARY KEY,
  parentnode VARCHAR(50),
  label      VARCHAR(20),
  tableid    INT NULL,
  groupid    VARCHAR(50) NULL,
  productid  VARCHAR(10)
);

CREATE TABLE tsi18ntext (
  label VARCHAR(20) NOT NULL PRIMARY KEY,
  text  VARCHAR(255)
);

CREATE TABLE S3BCDETAILS (
  tableid     INT NOT NULL PRIMARY KEY,
  BCname      VARCHAR(100),
  publisherBC VARCHAR(100),
  ProductID   VARCHAR(10),
  status      INT NOT NULL DEFAULT 0
);

-- PK holds the Field_Type enum of 002: 0 NONE, 1 PK, 2 REFKey, 3 DuplicateField.
CREATE TABLE tsERPBDEDBMAPLN (
  implementationType VARCHAR(10),
  BDEXMLTagName      VARCHAR(100),
  BDEFieldName       VARCHAR(100),
  DBFieldName        VARCHAR(50),
  DBTableName        VARCHAR(50),
  PK                 INT NOT NULL DEFAULT 0,
  datatype           VARCHAR(20),
  BDEdatatype        VARCHAR(20),
  UNIQUE (BDEXMLTagName, BDEFieldName)
);

CREATE TABLE tsERPDBENUMLN (
  TABLENAME    VARCHAR(50),
  FIELDNAME    VARCHAR(50),
  ERPENUMNAME  VARCHAR(50),
  ERPENUMVALUE INT,
  UNIQUE (TABLENAME, FIELDNAME, ERPENUMNAME)
);

-- Service order header (ServiceOrder_V3).
CREATE TABLE tssoc200 (
  orno     VARCHAR(9) NOT NULL PRIMARY KEY,
  osta     INT,
  prio     INT,
  dsca     VARCHAR(30),
  cwoc     VARCHAR(6),
  ofbp     VARCHAR(9),
  nama     VARCHAR(35),
  emno     VARCHAR(9),
  plst     DATETIME NULL,
  plfi     DATETIME NULL,
  upd_flag INT NOT NULL DEFAULT 0
);

-- Service order activity (ServiceOrderActivity).
CREATE TABLE tssoc210 (
  orno     VARCHAR(9) NOT NULL,
  acln     INT NOT NULL,
  asta     INT,
  dsca     VARCHAR(30),
  emno     VARCHAR(9),
  psdt     DATETIME NULL,
  pfdt     DATETIME NULL,
  dura     DECIMAL(8,2),
  upd_flag INT NOT NULL DEFAULT 0,
  PRIMARY KEY (orno, acln)
);

-- Engineer assignments of an activity (deleted together with the order, XMLToDBUpdate).
CREATE TABLE tssoc206 (
  orno     VARCHAR(9) NOT NULL,
  acln     INT NOT NULL,
  emno     VARCHAR(9),
  upd_flag INT NOT NULL DEFAULT 0
);

-- Calendar days of a resource (Calendar_v3): the calendar, the resource and the day's start.
CREATE TABLE tcccp030 (
  ccal     VARCHAR(9) NOT NULL,
  ract     VARCHAR(9) NOT NULL,
  stdt     DATETIME NOT NULL,
  endt     DATETIME NULL,
  upd_flag INT NOT NULL DEFAULT 0,
  PRIMARY KEY (ccal, ract, stdt)
);

CREATE TABLE tssoc200_audit (orno VARCHAR(9), upd_flag INT);
CREATE TABLE tssoc210_audit (orno VARCHAR(9), acln INT, upd_flag INT);
CREATE TABLE tssoc206_audit (orno VARCHAR(9), acln INT, upd_flag INT);
