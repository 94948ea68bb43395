-- Side file PmsTaxN.accdb: the tables mldLinkTables.LinkTables links to it from pmsN.
-- Tables whose columns the code never names get one column, sno.
CREATE TABLE [TaxAcDetails] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_chal] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_companyorder] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_credit] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_debit] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_orderin] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_pack] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_pur] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_quotation] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_replacein] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_replaceout] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_tin] (
  sno INTEGER
);
CREATE TABLE [TaxAcDetails_tout] (
  sno INTEGER
);
