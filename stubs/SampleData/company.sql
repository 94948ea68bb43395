-- Company data file pmsN.mdb and the Re-Arrange template st_pmsw.mdb: every table and column the
-- program's code names (tables of the side files excepted: pmstax.sql, pmsur.sql, pmstmp.sql).
-- Tables the code opens by name but whose columns it never names get one column, sno.
-- Indexes are the ones the code Seeks by, named <table>__<index>.
CREATE TABLE [company] (
  [name] TEXT COLLATE NOCASE,
  companyinfo TEXT COLLATE NOCASE,
  address1 TEXT COLLATE NOCASE,
  city TEXT COLLATE NOCASE,
  [state] TEXT COLLATE NOCASE,
  phone1 TEXT COLLATE NOCASE,
  bstno TEXT COLLATE NOCASE,
  statecode TEXT COLLATE NOCASE,
  yearfrom DATETIME,
  yearto DATETIME,
  pyearfrom DATETIME,
  pyearto DATETIME,
  closing BIT,
  BAckupPath TEXT COLLATE NOCASE,
  OldDataFile TEXT COLLATE NOCASE
);
CREATE TABLE [Operator] (
  sno INTEGER,
  UserName TEXT COLLATE NOCASE,
  [password] TEXT COLLATE NOCASE,
  pcode INTEGER,
  [group] INTEGER,
  Autocomplete BIT,
  Savepassword BIT
);
CREATE TABLE [OperatorGroup] (
  sno INTEGER,
  GroupName TEXT COLLATE NOCASE
);
CREATE TABLE [config] (
  [user] INTEGER,
  sysname TEXT COLLATE NOCASE
);
CREATE TABLE [parameter] (
  RoundedValue INTEGER,
  BarCodeActive BIT,
  showcurrencybox BIT
);
CREATE TABLE [parameter2] (
  FieldName1 TEXT COLLATE NOCASE,
  FieldValue1 INTEGER,
  FiledValue2 TEXT COLLATE NOCASE,
  FIELDVALUE3 TEXT COLLATE NOCASE,
  FiledUsedName TEXT COLLATE NOCASE
);
CREATE TABLE [StateMaster] (
  StateCode TEXT COLLATE NOCASE,
  StateName TEXT COLLATE NOCASE
);
CREATE TABLE [CompanyList] (
  companyno INTEGER
);
CREATE TABLE [groupaccount] (
  groupaccno INTEGER,
  accountbook TEXT COLLATE NOCASE
);
CREATE TABLE [party] (
  pcode INTEGER,
  pname TEXT COLLATE NOCASE,
  address1 TEXT COLLATE NOCASE,
  address2 TEXT COLLATE NOCASE,
  city TEXT COLLATE NOCASE,
  [state] TEXT COLLATE NOCASE,
  bstno TEXT COLLATE NOCASE,
  accounttype INTEGER,
  dropening DOUBLE,
  cropening DOUBLE,
  billwisedetail INTEGER,
  yearfrom DATETIME
);
CREATE TABLE [product] (
  pno1 INTEGER,
  pname TEXT COLLATE NOCASE,
  pack1 DOUBLE,
  pack2 DOUBLE,
  mrp DOUBLE,
  purchaserate DOUBLE,
  salerate DOUBLE
);
CREATE TABLE [stock] (
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  purchaserate DOUBLE,
  salerate DOUBLE,
  instrate DOUBLE,
  netrate DOUBLE,
  excise DOUBLE,
  cstsuffered DOUBLE,
  discount DOUBLE,
  scheme TEXT COLLATE NOCASE,
  mrp DOUBLE,
  traderate DOUBLE,
  saletax DOUBLE,
  purchasetax DOUBLE,
  touttax DOUBLE,
  tintax DOUBLE,
  entdate DATETIME,
  newmrp DOUBLE,
  newsalerate DOUBLE
);
CREATE TABLE [prodstockopening] (
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  quantityfree DOUBLE,
  purchaserate DOUBLE,
  salerate DOUBLE,
  instrate DOUBLE,
  netrate DOUBLE,
  excise DOUBLE,
  cstsuffered DOUBLE,
  discount DOUBLE,
  scheme TEXT COLLATE NOCASE,
  mrp DOUBLE,
  traderate DOUBLE,
  saletax DOUBLE,
  purchasetax DOUBLE,
  touttax DOUBLE,
  tintax DOUBLE
);
CREATE TABLE [openingbalance] (
  [type] TEXT COLLATE NOCASE,
  no1 TEXT COLLATE NOCASE,
  pcode INTEGER,
  [date] DATETIME,
  duedate DATETIME,
  dramount DOUBLE,
  cramount DOUBLE,
  paid DOUBLE,
  gross DOUBLE,
  narration TEXT COLLATE NOCASE,
  SalesPersonNo INTEGER,
  SeriesName TEXT COLLATE NOCASE,
  taxamount DOUBLE
);
CREATE TABLE [sale] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME,
  duedate DATETIME,
  pcode INTEGER,
  gross DOUBLE,
  paid DOUBLE,
  total DOUBLE,
  prodwisediscount DOUBLE,
  noitem INTEGER,
  saletax DOUBLE,
  remarks TEXT COLLATE NOCASE,
  SalesPersonNo INTEGER,
  SeriesName TEXT COLLATE NOCASE,
  invtype INTEGER,
  invoicetype INTEGER,
  cashdiscount DOUBLE,
  frieght DOUBLE,
  roundedoff DOUBLE
);
CREATE TABLE [saledetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  freequantity DOUBLE,
  repqty DOUBLE
);
CREATE TABLE [transferout] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME,
  duedate DATETIME,
  pcode INTEGER,
  gross DOUBLE,
  paid DOUBLE,
  total DOUBLE,
  prodwisediscount DOUBLE,
  noitem INTEGER,
  saletax DOUBLE,
  remarks TEXT COLLATE NOCASE,
  salespersonno INTEGER,
  SeriesName TEXT COLLATE NOCASE,
  postinginaccount BIT,
  invoicetype INTEGER,
  cashdiscount DOUBLE,
  frieght DOUBLE,
  roundedoff DOUBLE
);
CREATE TABLE [transferoutdetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  freequantity DOUBLE,
  repqty DOUBLE
);
CREATE TABLE [purchase] (
  sno TEXT COLLATE NOCASE,
  sdate DATETIME,
  invdate DATETIME,
  duedate DATETIME,
  pcode INTEGER,
  invamt DOUBLE,
  gross DOUBLE,
  paid DOUBLE,
  total DOUBLE,
  noitem INTEGER,
  saletax DOUBLE,
  exciseamt DOUBLE,
  kotamt DOUBLE,
  proddis DOUBLE,
  otheradj DOUBLE,
  cashdiscountamount DOUBLE,
  remarks TEXT COLLATE NOCASE,
  InvoiceType INTEGER,
  frieght DOUBLE,
  roundedoff DOUBLE
);
CREATE TABLE [purchasedetail] (
  sno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  qtybilled DOUBLE,
  qtyfree DOUBLE,
  qtyrepl DOUBLE,
  mrp DOUBLE,
  purchaserate DOUBLE,
  salerate DOUBLE,
  netrate DOUBLE
);
CREATE TABLE [transferin] (
  sno TEXT COLLATE NOCASE,
  sdate DATETIME,
  invdate DATETIME,
  duedate DATETIME,
  pcode INTEGER,
  invamt DOUBLE,
  gross DOUBLE,
  paid DOUBLE,
  total DOUBLE,
  noitem INTEGER,
  saletax DOUBLE,
  exciseamt DOUBLE,
  kotamt DOUBLE,
  proddis DOUBLE,
  cashdiscountamount DOUBLE,
  remarks TEXT COLLATE NOCASE,
  postinginaccount BIT,
  postinginreport BIT,
  invoicetype INTEGER,
  frieght DOUBLE,
  roundedoff DOUBLE
);
CREATE TABLE [transferindetail] (
  sno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  qtybilled DOUBLE,
  qtyfree DOUBLE,
  qtyrepl DOUBLE,
  mrp DOUBLE,
  purchaserate DOUBLE,
  salerate DOUBLE,
  netrate DOUBLE
);
CREATE TABLE [credit] (
  creditno TEXT COLLATE NOCASE,
  creditdate DATETIME,
  pcode INTEGER,
  gross DOUBLE,
  paid DOUBLE,
  amount DOUBLE,
  lessdiscount DOUBLE,
  noofitem INTEGER,
  prodtax DOUBLE,
  freight DOUBLE,
  cashdiscountamt DOUBLE,
  remarks TEXT COLLATE NOCASE,
  SeriesName TEXT COLLATE NOCASE,
  salespersonno INTEGER,
  postinginaccount BIT,
  roundedoff DOUBLE
);
CREATE TABLE [creditdetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  quantityfree DOUBLE,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [debit] (
  creditno TEXT COLLATE NOCASE,
  creditdate DATETIME,
  pcode INTEGER,
  gross DOUBLE,
  paid DOUBLE,
  amount DOUBLE,
  lessdiscount DOUBLE,
  noofitem INTEGER,
  prodtax DOUBLE,
  otheradj DOUBLE,
  remarks TEXT COLLATE NOCASE,
  postinginaccount BIT,
  roundedoff DOUBLE
);
CREATE TABLE [debitdetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  quantityfree DOUBLE,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [money] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  SalesPersonNo INTEGER
);
CREATE TABLE [moneydetail] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  pcode INTEGER,
  cramount DOUBLE,
  dramount DOUBLE,
  paid DOUBLE,
  acctype TEXT COLLATE NOCASE
);
CREATE TABLE [voucher] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  salespersonno INTEGER
);
CREATE TABLE [voucherdetail] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  pcode INTEGER,
  cramount DOUBLE,
  dramount DOUBLE,
  paid DOUBLE,
  acctype TEXT COLLATE NOCASE
);
CREATE TABLE [journal] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  SALESPERSONNO INTEGER
);
CREATE TABLE [journaldetail] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  pcode INTEGER,
  cramount DOUBLE,
  dramount DOUBLE,
  paid DOUBLE,
  acctype TEXT COLLATE NOCASE
);
CREATE TABLE [mjournal] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME
);
CREATE TABLE [mjournaldetail] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  pcode INTEGER,
  cramount DOUBLE,
  dramount DOUBLE,
  acctype TEXT COLLATE NOCASE
);
CREATE TABLE [footerdetail] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  pcode INTEGER,
  cramount DOUBLE,
  dramount DOUBLE
);
CREATE TABLE [wholesale] (
  invdate DATETIME,
  cashdiscount DOUBLE,
  frieght DOUBLE,
  roundedoff DOUBLE
);
CREATE TABLE [pack] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [packdetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  freequantity DOUBLE,
  repqty DOUBLE,
  convqty DOUBLE
);
CREATE TABLE [packreturndetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME
);
CREATE TABLE [challan] (
  sno TEXT COLLATE NOCASE,
  sdate DATETIME
);
CREATE TABLE [challandetail] (
  sno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  qtybilled DOUBLE,
  qtyfree DOUBLE,
  qtyrepl DOUBLE,
  convqty DOUBLE,
  mrp DOUBLE,
  purchaserate DOUBLE,
  salerate DOUBLE,
  netrate DOUBLE
);
CREATE TABLE [sample] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [sampledetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  freequantity DOUBLE,
  repqty DOUBLE
);
CREATE TABLE [breakage] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [breakagedetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  freequantity DOUBLE
);
CREATE TABLE [surplus] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [surplusdetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  freequantity DOUBLE
);
CREATE TABLE [shortage] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [shortagedetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  freequantity DOUBLE
);
CREATE TABLE [hold] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [holddetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  freequantity DOUBLE
);
CREATE TABLE [release] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [releasedetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  freequantity DOUBLE
);
CREATE TABLE [replacein] (
  creditno TEXT COLLATE NOCASE,
  creditdate DATETIME,
  pcode INTEGER
);
CREATE TABLE [replaceindetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  quantityfree DOUBLE,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [replaceout] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [replaceoutdetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  freequantity DOUBLE
);
CREATE TABLE [salesreturndetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  quantityfree DOUBLE,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [toutreturndetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  quantityfree DOUBLE,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [purreturndetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  quantityfree DOUBLE,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [tinreturndetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE,
  quantityfree DOUBLE,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [processing] (
  processingname TEXT COLLATE NOCASE
);
CREATE TABLE [processingindetail] (
  processingname TEXT COLLATE NOCASE,
  inpno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  inpno1qty DOUBLE
);
CREATE TABLE [processingoutdetail] (
  processingname TEXT COLLATE NOCASE,
  outpno1 INTEGER,
  batchno TEXT COLLATE NOCASE,
  outpno1qty DOUBLE
);
CREATE TABLE [unit] (
  sno INTEGER
);
CREATE TABLE [taxsaledetail] (
  sno INTEGER
);
CREATE TABLE [StockTransfer] (
  sno INTEGER
);
CREATE TABLE [dsm] (
  sno INTEGER
);
CREATE TABLE [rsm] (
  sno INTEGER
);
CREATE TABLE [asm] (
  sno INTEGER
);
CREATE TABLE [msr] (
  sno INTEGER
);
CREATE TABLE [employee] (
  sno INTEGER
);
CREATE TABLE [state] (
  sno INTEGER
);
CREATE TABLE [area] (
  sno INTEGER
);
CREATE TABLE [district] (
  sno INTEGER
);
CREATE TABLE [taxplan] (
  sno INTEGER
);
CREATE TABLE [target] (
  sno INTEGER
);
CREATE TABLE [targetdetail] (
  sno INTEGER
);
CREATE TABLE [inventory] (
  sno INTEGER
);
CREATE TABLE [inventorydetail] (
  sno INTEGER
);
CREATE TABLE [transit] (
  sno INTEGER
);
CREATE TABLE [transitdetail] (
  sno INTEGER
);
CREATE TABLE [readytodispatch] (
  sno INTEGER
);
CREATE TABLE [readytodispatchdetail] (
  sno INTEGER
);
CREATE TABLE [partyshare] (
  sno INTEGER
);
CREATE TABLE [partysharedetail] (
  sno INTEGER
);
CREATE TABLE [closing] (
  sno INTEGER
);
CREATE TABLE [sadj] (
  sno INTEGER
);
CREATE TABLE [sadjdetail] (
  sno INTEGER
);
CREATE TABLE [prodcompdetail] (
  sno INTEGER
);
CREATE TABLE [orderdetail] (
  sno INTEGER
);
CREATE TABLE [taxpurchasedetail] (
  sno INTEGER
);
CREATE TABLE [scheme] (
  sno INTEGER
);
CREATE TABLE [discount] (
  sno INTEGER
);
CREATE TABLE [adjustvalue] (
  sno INTEGER
);
CREATE TABLE [purchaseplan] (
  sno INTEGER
);
CREATE TABLE [message] (
  sno INTEGER
);
CREATE TABLE [commtt] (
  sno INTEGER
);
CREATE TABLE [commttdetail] (
  sno INTEGER
);
CREATE TABLE [voucherheadadj] (
  sno INTEGER
);
CREATE TABLE [BillSeries] (
  sno INTEGER
);
CREATE TABLE [Quotreturndetail] (
  sno INTEGER
);
CREATE TABLE [meeting] (
  sno INTEGER
);
CREATE TABLE [distributionparameter] (
  sno INTEGER
);
CREATE TABLE [distributionpara] (
  sno INTEGER
);
CREATE TABLE [mdi_menu] (
  sno INTEGER
);
CREATE TABLE [reportf6_menu] (
  sno INTEGER
);
CREATE TABLE [reportf7_menu] (
  sno INTEGER
);
CREATE TABLE [companyorder] (
  sno INTEGER
);
CREATE TABLE [companyscheme] (
  sno INTEGER
);
CREATE TABLE [companyschemedetail] (
  sno INTEGER
);
CREATE TABLE [lettermaster] (
  sno INTEGER
);
CREATE TABLE [letter] (
  sno INTEGER
);
CREATE TABLE [inventorydetailtransitsale] (
  sno INTEGER
);
CREATE TABLE [inventorydetailtransittout] (
  sno INTEGER
);
CREATE TABLE [orderin] (
  sno INTEGER
);
CREATE TABLE [orderindetail] (
  sno INTEGER
);
CREATE TABLE [interestrate] (
  sno INTEGER
);
CREATE TABLE [godown] (
  sno INTEGER
);
CREATE TABLE [Quotation] (
  sno INTEGER
);
CREATE TABLE [QuotationDetail] (
  sno INTEGER
);
CREATE TABLE [coupon] (
  sno INTEGER
);
CREATE TABLE [coupondetail] (
  sno INTEGER
);
CREATE TABLE [coupon1] (
  sno INTEGER
);
CREATE TABLE [coupon1detail] (
  sno INTEGER
);
CREATE TABLE [fyear] (
  sno INTEGER
);
CREATE TABLE [fyeardetail] (
  sno INTEGER
);
CREATE TABLE [lrdispatch] (
  sno INTEGER
);
CREATE TABLE [lrdispatchdetail] (
  sno INTEGER
);
CREATE INDEX [product__product1] ON [product] (pno1);
CREATE INDEX [party__party1] ON [party] (pcode);
CREATE INDEX [purchase__purchase1] ON [purchase] (sno);
CREATE INDEX [sale__sale1] ON [sale] (invno);
CREATE INDEX [credit__credit1] ON [credit] (creditno);
CREATE INDEX [sample__sale1] ON [sample] (invno);
CREATE INDEX [transferin__purchase1] ON [transferin] (sno);
CREATE INDEX [transferout__sale1] ON [transferout] (invno);
CREATE INDEX [surplus__sale1] ON [surplus] (invno);
CREATE INDEX [hold__sale1] ON [hold] (invno);
CREATE INDEX [debit__credit1] ON [debit] (creditno);
CREATE INDEX [breakage__sale1] ON [breakage] (invno);
CREATE INDEX [shortage__sale1] ON [shortage] (invno);
CREATE INDEX [replacein__credit1] ON [replacein] (creditno);
CREATE INDEX [replaceout__sale1] ON [replaceout] (invno);
CREATE INDEX [release__sale1] ON [release] (invno);
CREATE INDEX [pack__sale1] ON [pack] (invno);
CREATE INDEX [challan__purchase1] ON [challan] (sno);
-- Compare With P_Year (issue 7): the supplier's bill number of a purchase or transfer-in (counted by
-- pmsCompareOpening.DataFetching_PUR_TIN_CHAL), and the saved queries MSALE, MTRANSFEROUT, MCREDIT,
-- MDEBIT, MPURCHASE, MTRANSFERIN, MMONEYDETAIL and MVOUCHERDETAIL the account-wise compare
-- (pmsCompare.11.vb) reads from the previous year's file: each gives its document table's rows, as
-- the party balance of common.5.vb (DataForReturnBalance) reads the same tables. A batch Accept adds
-- to prodstockopening (pmsCompare.8.vb) names no quantityfree: it gets Access's default 0.
ALTER TABLE [purchase] ADD COLUMN invno TEXT COLLATE NOCASE;
ALTER TABLE [transferin] ADD COLUMN invno TEXT COLLATE NOCASE;
CREATE VIEW [MSALE] AS SELECT * FROM [sale];
CREATE VIEW [MTRANSFEROUT] AS SELECT * FROM [transferout];
CREATE VIEW [MCREDIT] AS SELECT * FROM [credit];
CREATE VIEW [MDEBIT] AS SELECT * FROM [debit];
CREATE VIEW [MPURCHASE] AS SELECT * FROM [purchase];
CREATE VIEW [MTRANSFERIN] AS SELECT * FROM [transferin];
CREATE VIEW [MMONEYDETAIL] AS SELECT * FROM [moneydetail];
CREATE VIEW [MVOUCHERDETAIL] AS SELECT * FROM [voucherdetail];
CREATE TRIGGER [prodstockopening__quantityfree0] AFTER INSERT ON [prodstockopening] WHEN NEW.quantityfree IS NULL
BEGIN UPDATE [prodstockopening] SET quantityfree = 0 WHERE rowid = NEW.rowid; END;
