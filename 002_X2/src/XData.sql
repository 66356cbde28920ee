-- Schema of XData.ext (the X2 database) for sqlite3: sqlite3 XData.ext < XData.sql
-- Columns are those the code's SQL and readers name. Text compares without case, as in Jet
-- (COLLATE NOCASE); Jet Yes/No columns are BOOLEAN NOT NULL DEFAULT 0 and read back as Boolean.

CREATE TABLE XTransaction (
    edinumber  TEXT COLLATE NOCASE,
    aprf       TEXT COLLATE NOCASE,
    snrf       TEXT COLLATE NOCASE,
    trans_type TEXT COLLATE NOCASE,   -- O outbound, S sent, R received
    status     TEXT COLLATE NOCASE,
    filename   TEXT COLLATE NOCASE,
    datetime1  TEXT COLLATE NOCASE,   -- yyyyMMdd:HHmmss: queued, sent, delivered, completed, received
    datetime2  TEXT COLLATE NOCASE,
    datetime3  TEXT COLLATE NOCASE,
    datetime4  TEXT COLLATE NOCASE,
    datetime5  TEXT COLLATE NOCASE,
    error_msg  TEXT COLLATE NOCASE
);

CREATE TABLE XPartner (
    edinumber   TEXT COLLATE NOCASE,
    localname   TEXT COLLATE NOCASE,
    network     TEXT COLLATE NOCASE,
    snrf        TEXT COLLATE NOCASE,
    ediname     TEXT COLLATE NOCASE,
    email       TEXT COLLATE NOCASE,
    mobilephone TEXT COLLATE NOCASE,
    usecert     TEXT COLLATE NOCASE DEFAULT '0',   -- '1'/'0', compared as text
    cername     TEXT COLLATE NOCASE
);

CREATE TABLE XRelationship (
    edinumber         TEXT COLLATE NOCASE,
    aprf              TEXT COLLATE NOCASE,
    doc_name          TEXT COLLATE NOCASE,
    direction         TEXT COLLATE NOCASE,   -- S or R
    prepost           TEXT COLLATE NOCASE,
    mail_notification BOOLEAN NOT NULL DEFAULT 0,
    sms_notification  BOOLEAN NOT NULL DEFAULT 0,
    status            TEXT COLLATE NOCASE,
    algo              INTEGER DEFAULT 0,
    key1              TEXT COLLATE NOCASE,
    key2              TEXT COLLATE NOCASE
);

-- frmInstall inserts without a column list: keep these seven columns in this order.
CREATE TABLE XDocument (
    aprf        TEXT COLLATE NOCASE,
    doc_name    TEXT COLLATE NOCASE,
    doc_type    TEXT COLLATE NOCASE,   -- EDIFACT is sent as "F", anything else as "B"
    description TEXT COLLATE NOCASE,
    config_file TEXT COLLATE NOCASE,
    mapper_file TEXT COLLATE NOCASE,
    last_update TEXT COLLATE NOCASE
);

CREATE TABLE XSetting (
    edinumber       TEXT COLLATE NOCASE,
    edipassword     TEXT COLLATE NOCASE,
    daysdelete      INTEGER,
    connection_type TEXT COLLATE NOCASE,   -- 0 dial-up, 1 leased line
    server_name     TEXT COLLATE NOCASE,
    port_number     TEXT COLLATE NOCASE,
    enabledssl      BOOLEAN NOT NULL DEFAULT 0,
    portssl         TEXT COLLATE NOCASE,
    useproxy        BOOLEAN NOT NULL DEFAULT 0,
    proxy           TEXT COLLATE NOCASE,
    port            TEXT COLLATE NOCASE,
    authentication  BOOLEAN NOT NULL DEFAULT 0,
    username        TEXT COLLATE NOCASE,
    password        TEXT COLLATE NOCASE,
    cernamexs       TEXT COLLATE NOCASE
);

CREATE TABLE XCer (
    filenamex       TEXT COLLATE NOCASE,
    namecertificate TEXT COLLATE NOCASE,
    passwordx       TEXT COLLATE NOCASE,
    validfrom       TEXT COLLATE NOCASE,
    validto         TEXT COLLATE NOCASE,
    flagprivate     TEXT COLLATE NOCASE   -- '1' own certificate, '0' a partner's
);

CREATE TABLE XEvent (
    event_name     TEXT COLLATE NOCASE,
    event_desc     TEXT COLLATE NOCASE,
    event_type     TEXT COLLATE NOCASE,
    event_day      TEXT COLLATE NOCASE,
    start_time     TEXT COLLATE NOCASE,
    end_time       TEXT COLLATE NOCASE,
    event_interval INTEGER
);

CREATE TABLE XModule (
    edinumber     TEXT COLLATE NOCASE,
    company       TEXT COLLATE NOCASE,
    cmpaddress    TEXT COLLATE NOCASE,
    contactperson TEXT COLLATE NOCASE,
    nomor1        INTEGER DEFAULT 1,   -- next send number (GetSendNum)
    nomor2        INTEGER DEFAULT 1    -- next receive number (GetReceiveNum)
);

CREATE TABLE XUser (
    cusername  TEXT COLLATE NOCASE,
    cpassword  TEXT COLLATE NOCASE,
    outbound   BOOLEAN NOT NULL DEFAULT 0,
    sent       BOOLEAN NOT NULL DEFAULT 0,
    received   BOOLEAN NOT NULL DEFAULT 0,
    partner    BOOLEAN NOT NULL DEFAULT 0,
    document   BOOLEAN NOT NULL DEFAULT 0,
    userman    BOOLEAN NOT NULL DEFAULT 0,
    cimmediate BOOLEAN NOT NULL DEFAULT 0,
    scheduller BOOLEAN NOT NULL DEFAULT 0,
    network    BOOLEAN NOT NULL DEFAULT 0,
    event      BOOLEAN NOT NULL DEFAULT 0,
    datetime1  TEXT COLLATE NOCASE   -- last logon, yyyyMMdd:HHmmssff
);

CREATE TABLE XLog (
    log_date   TEXT COLLATE NOCASE,   -- yyyyMMdd
    log_time   TEXT COLLATE NOCASE,   -- HHmmssff
    log_action TEXT COLLATE NOCASE,
    log_desc   TEXT COLLATE NOCASE
);

INSERT INTO XDocument VALUES ('BINARY', 'Non EDI Document', 'BINARY', 'Non EDI (binary) document',
    'BINARY.CFG', 'BINARY.MAP', '20140912:000000');

INSERT INTO XUser (cusername, cpassword, outbound, sent, received, partner, document, userman,
    cimmediate, scheduller, network, event)
    VALUES ('admin', 'admin', TRUE, TRUE, TRUE, TRUE, TRUE, TRUE, TRUE, TRUE, TRUE, TRUE);
