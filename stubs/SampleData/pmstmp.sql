-- Side file pmstmpN.accdb: the tables mldLinkTables.LinkTables links to it from pmsN.
-- Tables whose columns the code never names get one column, sno.
CREATE TABLE [temp] (
  DSTRING TEXT COLLATE NOCASE
);
CREATE TABLE [temp00VatDetail] (
  sno INTEGER
);
CREATE TABLE [temp01Sale] (
  sno INTEGER
);
CREATE TABLE [temp02Tout] (
  sno INTEGER
);
CREATE TABLE [temp03Purchase] (
  sno INTEGER
);
CREATE TABLE [temp04Tin] (
  sno INTEGER
);
CREATE TABLE [temp05Debit] (
  sno INTEGER
);
CREATE TABLE [temp06Credit] (
  sno INTEGER
);
CREATE TABLE [temp1] (
  sno INTEGER
);
CREATE TABLE [temp3] (
  pcode INTEGER,
  accname TEXT COLLATE NOCASE,
  rate DOUBLE,
  amount DOUBLE,
  double1 DOUBLE,
  string1 TEXT COLLATE NOCASE
);
CREATE TABLE [temp333] (
  sno INTEGER
);
CREATE TABLE [temp4] (
  sno INTEGER
);
CREATE TABLE [temp5] (
  sno INTEGER
);
CREATE TABLE [tempFormCreditAvailed] (
  sno INTEGER
);
CREATE TABLE [tempFormDutyBalance] (
  sno INTEGER
);
CREATE TABLE [tempFormExciseComputation] (
  sno INTEGER
);
CREATE TABLE [tempFormIV] (
  sno INTEGER
);
CREATE TABLE [tempFormPLA] (
  sno INTEGER
);
CREATE TABLE [tempFormRemovalRegister] (
  sno INTEGER
);
CREATE TABLE [tempFormRG23APart1] (
  sno INTEGER
);
CREATE TABLE [tempFormRG23APart2] (
  sno INTEGER
);
CREATE TABLE [tempFormRG23D] (
  sno INTEGER
);
CREATE TABLE [tempFormRG23D-Backup] (
  sno INTEGER
);
CREATE TABLE [tempgroup] (
  sno INTEGER
);
CREATE TABLE [tempInvoice] (
  sno INTEGER
);
CREATE TABLE [tempinvoicetout] (
  sno INTEGER
);
CREATE TABLE [tempmoney] (
  sno INTEGER
);
CREATE TABLE [tempPartyWiseVatCalculation] (
  sno INTEGER
);
CREATE TABLE [TempPtr] (
  sno INTEGER
);
CREATE TABLE [tempSixMonthBackCredit] (
  sno INTEGER
);
CREATE TABLE [tempSixMonthBackDebit] (
  sno INTEGER
);
CREATE TABLE [tempTaxVatCalculation] (
  sno INTEGER
);
CREATE TABLE [tempTaxVatCalculationInvoiceWise] (
  sno INTEGER
);
