-- Company data file pmsN.mdb and the Re-Arrange template st_pmsw.mdb: every table and column the
-- program's code names (tables of the side files excepted: pmstax.sql, pmsur.sql, pmstmp.sql).
-- Tables the code opens by name but whose columns it never names get one column, sno. Number columns
-- default to 0, as Access gives them (a row the program inserts without one, e.g. a batch or a bill
-- that Compare With P_Year's Accept adds, gets 0, not Null).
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
  sno INTEGER DEFAULT 0,
  UserName TEXT COLLATE NOCASE,
  [password] TEXT COLLATE NOCASE,
  pcode INTEGER DEFAULT 0,
  [group] INTEGER DEFAULT 0,
  Autocomplete BIT,
  Savepassword BIT
);
CREATE TABLE [OperatorGroup] (
  sno INTEGER DEFAULT 0,
  GroupName TEXT COLLATE NOCASE
);
CREATE TABLE [config] (
  [user] INTEGER DEFAULT 0,
  sysname TEXT COLLATE NOCASE
);
CREATE TABLE [parameter] (
  RoundedValue INTEGER DEFAULT 0,
  BarCodeActive BIT,
  showcurrencybox BIT
);
CREATE TABLE [parameter2] (
  FieldName1 TEXT COLLATE NOCASE,
  FieldValue1 INTEGER DEFAULT 0,
  FiledValue2 TEXT COLLATE NOCASE,
  FIELDVALUE3 TEXT COLLATE NOCASE,
  FiledUsedName TEXT COLLATE NOCASE
);
CREATE TABLE [StateMaster] (
  StateCode TEXT COLLATE NOCASE,
  StateName TEXT COLLATE NOCASE
);
CREATE TABLE [CompanyList] (
  companyno INTEGER DEFAULT 0
);
CREATE TABLE [groupaccount] (
  groupaccno INTEGER DEFAULT 0,
  accountbook TEXT COLLATE NOCASE
);
CREATE TABLE [party] (
  pcode INTEGER DEFAULT 0,
  pname TEXT COLLATE NOCASE,
  address1 TEXT COLLATE NOCASE,
  address2 TEXT COLLATE NOCASE,
  city TEXT COLLATE NOCASE,
  [state] TEXT COLLATE NOCASE,
  bstno TEXT COLLATE NOCASE,
  accounttype INTEGER DEFAULT 0,
  dropening DOUBLE DEFAULT 0,
  cropening DOUBLE DEFAULT 0,
  billwisedetail INTEGER DEFAULT 0,
  yearfrom DATETIME
);
CREATE TABLE [product] (
  pno1 INTEGER DEFAULT 0,
  pname TEXT COLLATE NOCASE,
  pack1 DOUBLE DEFAULT 0,
  pack2 DOUBLE DEFAULT 0,
  mrp DOUBLE DEFAULT 0,
  purchaserate DOUBLE DEFAULT 0,
  salerate DOUBLE DEFAULT 0
);
CREATE TABLE [stock] (
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  purchaserate DOUBLE DEFAULT 0,
  salerate DOUBLE DEFAULT 0,
  instrate DOUBLE DEFAULT 0,
  netrate DOUBLE DEFAULT 0,
  excise DOUBLE DEFAULT 0,
  cstsuffered DOUBLE DEFAULT 0,
  discount DOUBLE DEFAULT 0,
  scheme TEXT COLLATE NOCASE,
  mrp DOUBLE DEFAULT 0,
  traderate DOUBLE DEFAULT 0,
  saletax DOUBLE DEFAULT 0,
  purchasetax DOUBLE DEFAULT 0,
  touttax DOUBLE DEFAULT 0,
  tintax DOUBLE DEFAULT 0,
  entdate DATETIME,
  newmrp DOUBLE DEFAULT 0,
  newsalerate DOUBLE DEFAULT 0
);
CREATE TABLE [prodstockopening] (
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  quantityfree DOUBLE DEFAULT 0,
  purchaserate DOUBLE DEFAULT 0,
  salerate DOUBLE DEFAULT 0,
  instrate DOUBLE DEFAULT 0,
  netrate DOUBLE DEFAULT 0,
  excise DOUBLE DEFAULT 0,
  cstsuffered DOUBLE DEFAULT 0,
  discount DOUBLE DEFAULT 0,
  scheme TEXT COLLATE NOCASE,
  mrp DOUBLE DEFAULT 0,
  traderate DOUBLE DEFAULT 0,
  saletax DOUBLE DEFAULT 0,
  purchasetax DOUBLE DEFAULT 0,
  touttax DOUBLE DEFAULT 0,
  tintax DOUBLE DEFAULT 0
);
CREATE TABLE [openingbalance] (
  [type] TEXT COLLATE NOCASE,
  no1 TEXT COLLATE NOCASE,
  pcode INTEGER DEFAULT 0,
  [date] DATETIME,
  duedate DATETIME,
  dramount DOUBLE DEFAULT 0,
  cramount DOUBLE DEFAULT 0,
  paid DOUBLE DEFAULT 0,
  gross DOUBLE DEFAULT 0,
  narration TEXT COLLATE NOCASE,
  SalesPersonNo INTEGER DEFAULT 0,
  SeriesName TEXT COLLATE NOCASE,
  taxamount DOUBLE DEFAULT 0
);
CREATE TABLE [sale] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME,
  duedate DATETIME,
  pcode INTEGER DEFAULT 0,
  gross DOUBLE DEFAULT 0,
  paid DOUBLE DEFAULT 0,
  total DOUBLE DEFAULT 0,
  prodwisediscount DOUBLE DEFAULT 0,
  noitem INTEGER DEFAULT 0,
  saletax DOUBLE DEFAULT 0,
  remarks TEXT COLLATE NOCASE,
  SalesPersonNo INTEGER DEFAULT 0,
  SeriesName TEXT COLLATE NOCASE,
  invtype INTEGER DEFAULT 0,
  invoicetype INTEGER DEFAULT 0,
  cashdiscount DOUBLE DEFAULT 0,
  frieght DOUBLE DEFAULT 0,
  roundedoff DOUBLE DEFAULT 0
);
CREATE TABLE [saledetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  freequantity DOUBLE DEFAULT 0,
  repqty DOUBLE DEFAULT 0
);
CREATE TABLE [transferout] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME,
  duedate DATETIME,
  pcode INTEGER DEFAULT 0,
  gross DOUBLE DEFAULT 0,
  paid DOUBLE DEFAULT 0,
  total DOUBLE DEFAULT 0,
  prodwisediscount DOUBLE DEFAULT 0,
  noitem INTEGER DEFAULT 0,
  saletax DOUBLE DEFAULT 0,
  remarks TEXT COLLATE NOCASE,
  salespersonno INTEGER DEFAULT 0,
  SeriesName TEXT COLLATE NOCASE,
  postinginaccount BIT,
  invoicetype INTEGER DEFAULT 0,
  cashdiscount DOUBLE DEFAULT 0,
  frieght DOUBLE DEFAULT 0,
  roundedoff DOUBLE DEFAULT 0
);
CREATE TABLE [transferoutdetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  freequantity DOUBLE DEFAULT 0,
  repqty DOUBLE DEFAULT 0
);
CREATE TABLE [purchase] (
  sno TEXT COLLATE NOCASE,
  sdate DATETIME,
  invdate DATETIME,
  duedate DATETIME,
  pcode INTEGER DEFAULT 0,
  invamt DOUBLE DEFAULT 0,
  gross DOUBLE DEFAULT 0,
  paid DOUBLE DEFAULT 0,
  total DOUBLE DEFAULT 0,
  noitem INTEGER DEFAULT 0,
  saletax DOUBLE DEFAULT 0,
  exciseamt DOUBLE DEFAULT 0,
  kotamt DOUBLE DEFAULT 0,
  proddis DOUBLE DEFAULT 0,
  otheradj DOUBLE DEFAULT 0,
  cashdiscountamount DOUBLE DEFAULT 0,
  remarks TEXT COLLATE NOCASE,
  InvoiceType INTEGER DEFAULT 0,
  frieght DOUBLE DEFAULT 0,
  roundedoff DOUBLE DEFAULT 0
);
CREATE TABLE [purchasedetail] (
  sno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  qtybilled DOUBLE DEFAULT 0,
  qtyfree DOUBLE DEFAULT 0,
  qtyrepl DOUBLE DEFAULT 0,
  mrp DOUBLE DEFAULT 0,
  purchaserate DOUBLE DEFAULT 0,
  salerate DOUBLE DEFAULT 0,
  netrate DOUBLE DEFAULT 0
);
CREATE TABLE [transferin] (
  sno TEXT COLLATE NOCASE,
  sdate DATETIME,
  invdate DATETIME,
  duedate DATETIME,
  pcode INTEGER DEFAULT 0,
  invamt DOUBLE DEFAULT 0,
  gross DOUBLE DEFAULT 0,
  paid DOUBLE DEFAULT 0,
  total DOUBLE DEFAULT 0,
  noitem INTEGER DEFAULT 0,
  saletax DOUBLE DEFAULT 0,
  exciseamt DOUBLE DEFAULT 0,
  kotamt DOUBLE DEFAULT 0,
  proddis DOUBLE DEFAULT 0,
  cashdiscountamount DOUBLE DEFAULT 0,
  remarks TEXT COLLATE NOCASE,
  postinginaccount BIT,
  postinginreport BIT,
  invoicetype INTEGER DEFAULT 0,
  frieght DOUBLE DEFAULT 0,
  roundedoff DOUBLE DEFAULT 0
);
CREATE TABLE [transferindetail] (
  sno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  qtybilled DOUBLE DEFAULT 0,
  qtyfree DOUBLE DEFAULT 0,
  qtyrepl DOUBLE DEFAULT 0,
  mrp DOUBLE DEFAULT 0,
  purchaserate DOUBLE DEFAULT 0,
  salerate DOUBLE DEFAULT 0,
  netrate DOUBLE DEFAULT 0
);
CREATE TABLE [credit] (
  creditno TEXT COLLATE NOCASE,
  creditdate DATETIME,
  pcode INTEGER DEFAULT 0,
  gross DOUBLE DEFAULT 0,
  paid DOUBLE DEFAULT 0,
  amount DOUBLE DEFAULT 0,
  lessdiscount DOUBLE DEFAULT 0,
  noofitem INTEGER DEFAULT 0,
  prodtax DOUBLE DEFAULT 0,
  freight DOUBLE DEFAULT 0,
  cashdiscountamt DOUBLE DEFAULT 0,
  remarks TEXT COLLATE NOCASE,
  SeriesName TEXT COLLATE NOCASE,
  salespersonno INTEGER DEFAULT 0,
  postinginaccount BIT,
  roundedoff DOUBLE DEFAULT 0
);
CREATE TABLE [creditdetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  quantityfree DOUBLE DEFAULT 0,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [debit] (
  creditno TEXT COLLATE NOCASE,
  creditdate DATETIME,
  pcode INTEGER DEFAULT 0,
  gross DOUBLE DEFAULT 0,
  paid DOUBLE DEFAULT 0,
  amount DOUBLE DEFAULT 0,
  lessdiscount DOUBLE DEFAULT 0,
  noofitem INTEGER DEFAULT 0,
  prodtax DOUBLE DEFAULT 0,
  otheradj DOUBLE DEFAULT 0,
  remarks TEXT COLLATE NOCASE,
  postinginaccount BIT,
  roundedoff DOUBLE DEFAULT 0
);
CREATE TABLE [debitdetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  quantityfree DOUBLE DEFAULT 0,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [money] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  SalesPersonNo INTEGER DEFAULT 0
);
CREATE TABLE [moneydetail] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  pcode INTEGER DEFAULT 0,
  cramount DOUBLE DEFAULT 0,
  dramount DOUBLE DEFAULT 0,
  paid DOUBLE DEFAULT 0,
  acctype TEXT COLLATE NOCASE
);
CREATE TABLE [voucher] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  salespersonno INTEGER DEFAULT 0
);
CREATE TABLE [voucherdetail] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  pcode INTEGER DEFAULT 0,
  cramount DOUBLE DEFAULT 0,
  dramount DOUBLE DEFAULT 0,
  paid DOUBLE DEFAULT 0,
  acctype TEXT COLLATE NOCASE
);
CREATE TABLE [journal] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  SALESPERSONNO INTEGER DEFAULT 0
);
CREATE TABLE [journaldetail] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  pcode INTEGER DEFAULT 0,
  cramount DOUBLE DEFAULT 0,
  dramount DOUBLE DEFAULT 0,
  paid DOUBLE DEFAULT 0,
  acctype TEXT COLLATE NOCASE
);
CREATE TABLE [mjournal] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME
);
CREATE TABLE [mjournaldetail] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  pcode INTEGER DEFAULT 0,
  cramount DOUBLE DEFAULT 0,
  dramount DOUBLE DEFAULT 0,
  acctype TEXT COLLATE NOCASE
);
CREATE TABLE [footerdetail] (
  mno TEXT COLLATE NOCASE,
  mdate DATETIME,
  pcode INTEGER DEFAULT 0,
  cramount DOUBLE DEFAULT 0,
  dramount DOUBLE DEFAULT 0
);
CREATE TABLE [wholesale] (
  invdate DATETIME,
  cashdiscount DOUBLE DEFAULT 0,
  frieght DOUBLE DEFAULT 0,
  roundedoff DOUBLE DEFAULT 0
);
CREATE TABLE [pack] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [packdetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  freequantity DOUBLE DEFAULT 0,
  repqty DOUBLE DEFAULT 0,
  convqty DOUBLE DEFAULT 0
);
CREATE TABLE [packreturndetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME
);
CREATE TABLE [challan] (
  sno TEXT COLLATE NOCASE,
  sdate DATETIME
);
CREATE TABLE [challandetail] (
  sno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  qtybilled DOUBLE DEFAULT 0,
  qtyfree DOUBLE DEFAULT 0,
  qtyrepl DOUBLE DEFAULT 0,
  convqty DOUBLE DEFAULT 0,
  mrp DOUBLE DEFAULT 0,
  purchaserate DOUBLE DEFAULT 0,
  salerate DOUBLE DEFAULT 0,
  netrate DOUBLE DEFAULT 0
);
CREATE TABLE [sample] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [sampledetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  freequantity DOUBLE DEFAULT 0,
  repqty DOUBLE DEFAULT 0
);
CREATE TABLE [breakage] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [breakagedetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  freequantity DOUBLE DEFAULT 0
);
CREATE TABLE [surplus] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [surplusdetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  freequantity DOUBLE DEFAULT 0
);
CREATE TABLE [shortage] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [shortagedetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  freequantity DOUBLE DEFAULT 0
);
CREATE TABLE [hold] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [holddetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  freequantity DOUBLE DEFAULT 0
);
CREATE TABLE [release] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [releasedetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  freequantity DOUBLE DEFAULT 0
);
CREATE TABLE [replacein] (
  creditno TEXT COLLATE NOCASE,
  creditdate DATETIME,
  pcode INTEGER DEFAULT 0
);
CREATE TABLE [replaceindetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  quantityfree DOUBLE DEFAULT 0,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [replaceout] (
  invno TEXT COLLATE NOCASE,
  invdate DATETIME
);
CREATE TABLE [replaceoutdetail] (
  invno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  freequantity DOUBLE DEFAULT 0
);
CREATE TABLE [salesreturndetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  quantityfree DOUBLE DEFAULT 0,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [toutreturndetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  quantityfree DOUBLE DEFAULT 0,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [purreturndetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  quantityfree DOUBLE DEFAULT 0,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [tinreturndetail] (
  creditno TEXT COLLATE NOCASE,
  pno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  expdate DATETIME,
  quantity DOUBLE DEFAULT 0,
  quantityfree DOUBLE DEFAULT 0,
  [status] TEXT COLLATE NOCASE
);
CREATE TABLE [processing] (
  processingname TEXT COLLATE NOCASE
);
CREATE TABLE [processingindetail] (
  processingname TEXT COLLATE NOCASE,
  inpno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  inpno1qty DOUBLE DEFAULT 0
);
CREATE TABLE [processingoutdetail] (
  processingname TEXT COLLATE NOCASE,
  outpno1 INTEGER DEFAULT 0,
  batchno TEXT COLLATE NOCASE,
  outpno1qty DOUBLE DEFAULT 0
);
CREATE TABLE [unit] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [taxsaledetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [StockTransfer] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [dsm] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [rsm] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [asm] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [msr] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [employee] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [state] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [area] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [district] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [taxplan] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [target] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [targetdetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [inventory] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [inventorydetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [transit] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [transitdetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [readytodispatch] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [readytodispatchdetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [partyshare] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [partysharedetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [closing] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [sadj] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [sadjdetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [prodcompdetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [orderdetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [taxpurchasedetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [scheme] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [discount] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [adjustvalue] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [purchaseplan] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [message] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [commtt] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [commttdetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [voucherheadadj] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [BillSeries] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [Quotreturndetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [meeting] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [distributionparameter] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [distributionpara] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [mdi_menu] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [reportf6_menu] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [reportf7_menu] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [companyorder] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [companyscheme] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [companyschemedetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [lettermaster] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [letter] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [inventorydetailtransitsale] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [inventorydetailtransittout] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [orderin] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [orderindetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [interestrate] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [godown] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [Quotation] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [QuotationDetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [coupon] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [coupondetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [coupon1] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [coupon1detail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [fyear] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [fyeardetail] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [lrdispatch] (
  sno INTEGER DEFAULT 0
);
CREATE TABLE [lrdispatchdetail] (
  sno INTEGER DEFAULT 0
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
-- Compare With P_Year: the supplier's bill number of a purchase or transfer-in (counted by
-- pmsCompareOpening.DataFetching_PUR_TIN_CHAL), and the saved queries MSALE, MTRANSFEROUT, MCREDIT,
-- MDEBIT, MPURCHASE, MTRANSFERIN, MMONEYDETAIL and MVOUCHERDETAIL the account-wise compare
-- (pmsCompare.11.vb) reads from the previous year's file: each gives its document table's rows, as
-- the party balance of common.5.vb (DataForReturnBalance) reads the same tables.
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
