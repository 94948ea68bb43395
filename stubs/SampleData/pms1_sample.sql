-- Sample rows of PMS1.mdb: Sample Pharma, year 01/04/2025 to 31/03/2026, made by closing PMS2 (2024-25).
-- Operators: ADMIN / SECRET (password saved, Auto Complete on, last user on this machine: {machine}),
-- CLERK / CLERK1 (neither). Opening stock and openings are PMS2's closing; the year's documents follow.
INSERT INTO company ([name], companyinfo, address1, city, [state], phone1, bstno, statecode, yearfrom, yearto, pyearfrom, pyearto, closing, BAckupPath, OldDataFile) VALUES
 ('Sample Pharma', 'Sample Pharma (25-26)', '12 Market Road', 'Pune', 'Maharashtra', '9800000001', '27ABCDE1234F1Z5', '27', '2025-04-01 00:00:00', '2026-03-31 00:00:00', '2024-04-01 00:00:00', '2025-03-31 00:00:00', 0, '', '\PMS2');
INSERT INTO StateMaster (StateCode, StateName) VALUES ('27', 'Maharashtra');
INSERT INTO OperatorGroup (sno, GroupName) VALUES (1, 'ADMINISTRATOR'), (2, 'OPERATOR');
INSERT INTO Operator (sno, UserName, [password], pcode, [group], Autocomplete, Savepassword) VALUES
 (1, 'ADMIN', 'SECRET', 1, 1, -1, -1),
 (2, 'CLERK', 'CLERK1', 2, 2, 0, 0);
INSERT INTO config ([user], sysname) VALUES (1, '{machine}');
INSERT INTO parameter (RoundedValue, BarCodeActive, showcurrencybox) VALUES (0, 0, 0);
INSERT INTO parameter2 (FieldName1, FieldValue1, FiledValue2, FIELDVALUE3, FiledUsedName) VALUES
 ('CLOSINGINFO', NULL, NULL, 'COMPANYNO-1||OLD-\PMS2||NEW-\PMS1||DATE-05/04/2025||TIME-10:15:00 AM', NULL);
INSERT INTO groupaccount (groupaccno, accountbook) VALUES (1, 'B'), (2, 'B'), (8, 'P'), (12, 'B'), (30, 'B');
INSERT INTO party (pcode, pname, address1, address2, city, [state], bstno, accounttype, dropening, cropening, billwisedetail, yearfrom) VALUES
 (1, 'City Medical Store', 'Station Road', '', 'Pune', 'Maharashtra', '27AAAPC1111A1Z1', 1, 1500, 0, 1, '2025-04-01 00:00:00'),
 (11, 'Care Chemists', 'MG Road', '', 'Pune', 'Maharashtra', '27AAAPC2222A1Z2', 1, 0, 0, 0, '2025-04-01 00:00:00'),
 (12, 'Alpha Pharma Distributors', 'Industrial Area', '', 'Mumbai', 'Maharashtra', '27AAAPA3333A1Z3', 2, 0, 2000, 1, '2025-04-01 00:00:00'),
 (13, 'Beta Healthcare', 'Camp', '', 'Pune', 'Maharashtra', '27AAAPB4444A1Z4', 2, 0, 0, 0, '2025-04-01 00:00:00'),
 (5, 'Discount Allowed', '', '', '', '', '', 8, 0, 0, 0, '2025-04-01 00:00:00');
-- The books' own accounts, on the codes the program keeps for them (ReturnBalance_Closing and
-- xReturnBalance in common.4.vb and common.5.vb, the closing run's ReturnRoundBalance,
-- ReturnDiscountBalance and ReturnFreightBalance): 2 takes every purchase, 3 every sale, 4 the
-- opening stock value, 6 the debit notes, 7 the credit notes, 8 the rounding, 9 the cash discount,
-- 10 the freight. Customers and suppliers have other codes.
INSERT INTO party (pcode, pname, accounttype, dropening, cropening, billwisedetail, yearfrom) VALUES
 (2, 'Purchase Account', 30, 0, 0, 0, '2025-04-01 00:00:00'),
 (3, 'Sale Account', 30, 0, 0, 0, '2025-04-01 00:00:00'),
 (4, 'Opening Stock', 30, 0, 0, 0, '2025-04-01 00:00:00'),
 (6, 'Purchase Return', 30, 0, 0, 0, '2025-04-01 00:00:00'),
 (7, 'Sale Return', 30, 0, 0, 0, '2025-04-01 00:00:00'),
 (8, 'Round Off', 30, 0, 0, 0, '2025-04-01 00:00:00'),
 (9, 'Cash Discount', 30, 0, 0, 0, '2025-04-01 00:00:00'),
 (10, 'Freight', 30, 0, 0, 0, '2025-04-01 00:00:00');
INSERT INTO product (pno1, pname, pack1, pack2, mrp, purchaserate, salerate) VALUES
 (1, 'Paracetamol 500mg Tab', 10, 1, 25, 15, 20),
 (2, 'Amoxicillin 250mg Cap', 10, 1, 60, 40, 50),
 (3, 'Cough Syrup 100ml', 1, 1, 90, 55, 75);
INSERT INTO prodstockopening (pno1, batchno, expdate, quantity, quantityfree, purchaserate, salerate, instrate, netrate, excise, cstsuffered, discount, scheme, mrp, traderate, saletax, purchasetax, touttax, tintax) VALUES
 (1, 'PC101', '2027-06-30 00:00:00', 100, 0, 15, 20, 0, 15, 0, 0, 0, '', 25, 0, 12, 12, 0, 0),
 (2, 'AM201', '2026-12-31 00:00:00', 50, 0, 40, 50, 0, 40, 0, 0, 0, '', 60, 0, 12, 12, 0, 0),
 (3, 'CS301', '2026-09-30 00:00:00', 30, 0, 55, 75, 0, 55, 0, 0, 0, '', 90, 0, 12, 12, 0, 0);
-- Closing stock: opening + purchases - sales, batch by batch.
INSERT INTO stock (pno1, batchno, expdate, quantity, purchaserate, salerate, instrate, netrate, excise, cstsuffered, discount, scheme, mrp, traderate, saletax, purchasetax, touttax, tintax, entdate, newmrp, newsalerate) VALUES
 (1, 'PC101', '2027-06-30 00:00:00', 45, 15, 20, 0, 15, 0, 0, 0, '', 25, 0, 12, 12, 0, 0, '2024-06-10 00:00:00', 0, 0),
 (1, 'PC102', '2028-01-31 00:00:00', 190, 15, 20, 0, 15, 0, 0, 0, '', 25, 0, 12, 12, 0, 0, '2025-05-10 00:00:00', 0, 0),
 (2, 'AM201', '2026-12-31 00:00:00', 60, 40, 50, 0, 40, 0, 0, 0, '', 60, 0, 12, 12, 0, 0, '2024-06-10 00:00:00', 0, 0),
 (3, 'CS301', '2026-09-30 00:00:00', 50, 55, 75, 0, 55, 0, 0, 0, '', 90, 0, 12, 12, 0, 0, '2025-02-20 00:00:00', 0, 0);
-- Openings carried from PMS2: its unpaid sale 3 and unpaid purchase 2.
INSERT INTO openingbalance ([type], no1, pcode, [date], duedate, dramount, cramount, paid, gross, narration, SalesPersonNo, SeriesName, taxamount) VALUES
 ('Distribution', 'S25-3', 1, '2025-03-15 00:00:00', '2025-04-14 00:00:00', 1500, 0, 0, 1500, ' No.:3', 0, '', 0),
 ('Purchase', 'B25-2', 12, '2025-02-20 00:00:00', '2025-03-22 00:00:00', 0, 2000, 0, 2000, 'No.:2', 0, '', 0);
-- Purchases: 1 fully paid, 2 part paid.
INSERT INTO purchase (sno, sdate, invdate, duedate, pcode, invamt, gross, paid, total, noitem, saletax, exciseamt, kotamt, proddis, otheradj, cashdiscountamount, remarks, InvoiceType, frieght, roundedoff) VALUES
 ('1', '2025-05-10 00:00:00', '2025-05-10 00:00:00', '2025-06-09 00:00:00', 12, 5000, 5000, 5000, 4464.29, 2, 535.71, 0, 0, 0, 0, 0, '', 2, 0, 0),
 ('2', '2025-08-20 00:00:00', '2025-08-20 00:00:00', '2025-09-19 00:00:00', 13, 2200, 2200, 1000, 1964.29, 1, 235.71, 0, 0, 0, 0, 0, '', 2, 0, 0);
INSERT INTO purchasedetail (sno, pno1, batchno, expdate, qtybilled, qtyfree, qtyrepl, mrp, purchaserate, salerate, netrate) VALUES
 ('1', 1, 'PC102', '2028-01-31 00:00:00', 200, 20, 0, 25, 15, 20, 15),
 ('1', 2, 'AM201', '2026-12-31 00:00:00', 50, 0, 0, 60, 40, 50, 40),
 ('2', 3, 'CS301', '2026-09-30 00:00:00', 40, 0, 0, 90, 55, 75, 55);
-- Sales: 1 fully paid, 2 part paid, 3 unpaid.
INSERT INTO sale (invno, invdate, duedate, pcode, gross, paid, total, prodwisediscount, noitem, saletax, remarks, SalesPersonNo, SeriesName, invtype, invoicetype, cashdiscount, frieght, roundedoff) VALUES
 ('1', '2025-06-15 00:00:00', '2025-07-15 00:00:00', 1, 2000, 2000, 1785.71, 0, 1, 214.29, '', 1, 'A', 2, 2, 0, 0, 0),
 ('2', '2025-09-01 00:00:00', '2025-10-01 00:00:00', 11, 3000, 1000, 2678.57, 0, 2, 321.43, '', 1, 'A', 2, 2, 0, 0, 0),
 ('3', '2026-02-10 00:00:00', '2026-03-12 00:00:00', 1, 800, 0, 714.29, 0, 1, 85.71, '', 0, 'A', 2, 2, 0, 0, 0);
INSERT INTO saledetail (invno, pno1, batchno, expdate, quantity, freequantity, repqty) VALUES
 ('1', 1, 'PC101', '2027-06-30 00:00:00', 50, 5, 0),
 ('2', 2, 'AM201', '2026-12-31 00:00:00', 40, 0, 0),
 ('2', 3, 'CS301', '2026-09-30 00:00:00', 20, 0, 0),
 ('3', 1, 'PC102', '2028-01-31 00:00:00', 30, 0, 0);
-- A receipt of 500 from Care Chemists, not set against a bill.
INSERT INTO [money] (mno, mdate, SalesPersonNo) VALUES ('1', '2025-10-05 00:00:00', 1);
INSERT INTO moneydetail (mno, mdate, pcode, cramount, dramount, paid, acctype) VALUES ('1', '2025-10-05 00:00:00', 11, 500, 0, 0, 'Cr');
-- A journal: City Medical Store debited 100, Discount Allowed credited 100.
INSERT INTO journal (mno, mdate, SALESPERSONNO) VALUES ('1', '2025-11-11 00:00:00', 0);
INSERT INTO journaldetail (mno, mdate, pcode, cramount, dramount, paid, acctype) VALUES
 ('1', '2025-11-11 00:00:00', 1, 0, 100, 0, 'Dr'),
 ('1', '2025-11-11 00:00:00', 5, 100, 0, 0, 'Cr');
-- A payment voucher of 300 to Beta Healthcare, not set against a bill.
INSERT INTO voucher (mno, mdate, salespersonno) VALUES ('1', '2025-12-01 00:00:00', 0);
INSERT INTO voucherdetail (mno, mdate, pcode, cramount, dramount, paid, acctype) VALUES ('1', '2025-12-01 00:00:00', 13, 0, 300, 0, 'Dr');
-- Closing run: a bank account (group 12) with an opening of 5000, then a group 20 account,
-- which opens at 0 (read after the bank, it must not take the bank's balance).
INSERT INTO groupaccount (groupaccno, accountbook) VALUES (20, 'B');
INSERT INTO party (pcode, pname, accounttype, dropening, cropening, billwisedetail, yearfrom) VALUES
 (14, 'State Bank', 12, 5000, 0, 0, '2025-04-01 00:00:00'),
 (15, 'Branch Account', 20, 0, 0, 0, '2025-04-01 00:00:00');
-- Compare With P_Year: the suppliers' bill numbers of the purchases.
UPDATE purchase SET invno = 'AP/' || sno;
-- Verification of records: page 1's maintenance ran before PMS2 was closed into PMS1
-- (CLOSINGMAINTANANCE, free quantity not added), so "Verification Of Records" shows page 5.
INSERT INTO parameter2 (FieldName1, FieldValue1, FiledValue2, FIELDVALUE3, FiledUsedName) VALUES
 ('CLOSINGMAINTANANCE', 1, '0', NULL, NULL);
-- Automatic closing: PMS1 is linked with its previous year, company 1 (\PMS2).
INSERT INTO CompanyList (companyno) VALUES (1);
