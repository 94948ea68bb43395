-- Master database pms.mdb: the company list (JK_FrmOrgList.JKPrepairCompanyList, pmsPreviousChk,
-- newclosingfrm, aspmsClosingPage3's new company row).
CREATE TABLE [master] (
  companyno INTEGER,
  [name] TEXT COLLATE NOCASE,
  datafile TEXT COLLATE NOCASE,
  shortname TEXT COLLATE NOCASE,
  address1 TEXT COLLATE NOCASE,
  address2 TEXT COLLATE NOCASE,
  city TEXT COLLATE NOCASE,
  [state] TEXT COLLATE NOCASE,
  pincode TEXT COLLATE NOCASE,
  phone1 TEXT COLLATE NOCASE,
  phone2 TEXT COLLATE NOCASE,
  email TEXT COLLATE NOCASE,
  dlno TEXT COLLATE NOCASE,
  cstno TEXT COLLATE NOCASE,
  bstno TEXT COLLATE NOCASE,
  appstyle INTEGER,
  DefaultCompany BIT
);
