-- Schema of Database.mdb. Text is compared without regard to case, as Jet compares it.
CREATE TABLE tblSMSTelNo (TelNo TEXT COLLATE NOCASE, Authorized YESNO);
CREATE TABLE tblSMSRS (SMSRecieve TEXT COLLATE NOCASE, SMSSend TEXT COLLATE NOCASE);
