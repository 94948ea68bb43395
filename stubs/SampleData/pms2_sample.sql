-- Sample rows of PMS2.mdb: Sample Pharma, year 01/04/2024 to 31/03/2025, closed into PMS1 (the
-- previous year of PMS1: PMS1's company.OldDataFile is \PMS2). Same operators and masters as PMS1.
INSERT INTO company ([name], companyinfo, address1, city, [state], phone1, bstno, statecode, yearfrom, yearto, pyearfrom, pyearto, closing, BAckupPath, OldDataFile) VALUES
 ('Sample Pharma', 'Sample Pharma (24-25)', '12 Market Road', 'Pune', 'Maharashtra', '9800000001', '27ABCDE1234F1Z5', '27', '2024-04-01 00:00:00', '2025-03-31 00:00:00', '2023-04-01 00:00:00', '2024-03-31 00:00:00', -1, '', '');
INSERT INTO StateMaster (StateCode, StateName) VALUES ('27', 'Maharashtra');
INSERT INTO OperatorGroup (sno, GroupName) VALUES (1, 'ADMINISTRATOR'), (2, 'OPERATOR');
INSERT INTO Operator (sno, UserName, [password], pcode, [group], Autocomplete, Savepassword) VALUES
 (1, 'ADMIN', 'SECRET', 1, 1, -1, -1),
 (2, 'CLERK', 'CLERK1', 2, 2, 0, 0);
INSERT INTO config ([user], sysname) VALUES (1, '{machine}');
INSERT INTO parameter (RoundedValue, BarCodeActive, showcurrencybox) VALUES (0, 0, 0);
INSERT INTO parameter2 (FieldName1, FieldValue1, FiledValue2, FIELDVALUE3, FiledUsedName) VALUES
 ('NEXTCLOSING', NULL, NULL, '\PMS1', '1'),
 ('CLOSINGINFO', NULL, NULL, 'COMPANYNO-1||OLD-\PMS2||NEW-\PMS1||DATE-05/04/2025||TIME-10:15:00 AM', NULL);
INSERT INTO groupaccount (groupaccno, accountbook) VALUES (1, 'B'), (2, 'B'), (8, 'P'), (12, 'B'), (30, 'B');
INSERT INTO party (pcode, pname, address1, address2, city, [state], bstno, accounttype, dropening, cropening, billwisedetail, yearfrom) VALUES
 (1, 'City Medical Store', 'Station Road', '', 'Pune', 'Maharashtra', '27AAAPC1111A1Z1', 1, 0, 0, 0, '2024-04-01 00:00:00'),
 (11, 'Care Chemists', 'MG Road', '', 'Pune', 'Maharashtra', '27AAAPC2222A1Z2', 1, 0, 0, 0, '2024-04-01 00:00:00'),
 (12, 'Alpha Pharma Distributors', 'Industrial Area', '', 'Mumbai', 'Maharashtra', '27AAAPA3333A1Z3', 2, 0, 0, 0, '2024-04-01 00:00:00'),
 (13, 'Beta Healthcare', 'Camp', '', 'Pune', 'Maharashtra', '27AAAPB4444A1Z4', 2, 0, 0, 0, '2024-04-01 00:00:00'),
 (5, 'Discount Allowed', '', '', '', '', '', 8, 0, 0, 0, '2024-04-01 00:00:00');
-- The books' own accounts, on the codes the program keeps for them (ReturnBalance_Closing and
-- xReturnBalance in common.4.vb and common.5.vb, the closing run's ReturnRoundBalance,
-- ReturnDiscountBalance and ReturnFreightBalance): 2 takes every purchase, 3 every sale, 4 the
-- opening stock value, 6 the debit notes, 7 the credit notes, 8 the rounding, 9 the cash discount,
-- 10 the freight. Customers and suppliers have other codes.
INSERT INTO party (pcode, pname, accounttype, dropening, cropening, billwisedetail, yearfrom) VALUES
 (2, 'Purchase Account', 30, 0, 0, 0, '2024-04-01 00:00:00'),
 (3, 'Sale Account', 30, 0, 0, 0, '2024-04-01 00:00:00'),
 (4, 'Opening Stock', 30, 0, 0, 0, '2024-04-01 00:00:00'),
 (6, 'Purchase Return', 30, 0, 0, 0, '2024-04-01 00:00:00'),
 (7, 'Sale Return', 30, 0, 0, 0, '2024-04-01 00:00:00'),
 (8, 'Round Off', 30, 0, 0, 0, '2024-04-01 00:00:00'),
 (9, 'Cash Discount', 30, 0, 0, 0, '2024-04-01 00:00:00'),
 (10, 'Freight', 30, 0, 0, 0, '2024-04-01 00:00:00');
INSERT INTO product (pno1, pname, pack1, pack2, mrp, purchaserate, salerate) VALUES
 (1, 'Paracetamol 500mg Tab', 10, 1, 25, 15, 20),
 (2, 'Amoxicillin 250mg Cap', 10, 1, 60, 40, 50),
 (3, 'Cough Syrup 100ml', 1, 1, 90, 55, 75);
INSERT INTO prodstockopening (pno1, batchno, expdate, quantity, quantityfree, purchaserate, salerate, instrate, netrate, excise, cstsuffered, discount, scheme, mrp, traderate, saletax, purchasetax, touttax, tintax) VALUES
 (1, 'PC101', '2027-06-30 00:00:00', 60, 0, 15, 20, 0, 15, 0, 0, 0, '', 25, 0, 12, 12, 0, 0),
 (2, 'AM201', '2026-12-31 00:00:00', 20, 0, 40, 50, 0, 40, 0, 0, 0, '', 60, 0, 12, 12, 0, 0),
 (3, 'CS301', '2026-09-30 00:00:00', 10, 0, 55, 75, 0, 55, 0, 0, 0, '', 90, 0, 12, 12, 0, 0);
-- Closing stock, the same as PMS1's opening stock.
INSERT INTO stock (pno1, batchno, expdate, quantity, purchaserate, salerate, instrate, netrate, excise, cstsuffered, discount, scheme, mrp, traderate, saletax, purchasetax, touttax, tintax, entdate, newmrp, newsalerate) VALUES
 (1, 'PC101', '2027-06-30 00:00:00', 100, 15, 20, 0, 15, 0, 0, 0, '', 25, 0, 12, 12, 0, 0, '2024-06-10 00:00:00', 0, 0),
 (2, 'AM201', '2026-12-31 00:00:00', 50, 40, 50, 0, 40, 0, 0, 0, '', 60, 0, 12, 12, 0, 0, '2024-06-10 00:00:00', 0, 0),
 (3, 'CS301', '2026-09-30 00:00:00', 30, 55, 75, 0, 55, 0, 0, 0, '', 90, 0, 12, 12, 0, 0, '2025-02-20 00:00:00', 0, 0);
INSERT INTO purchase (sno, sdate, invdate, duedate, pcode, invamt, gross, paid, total, noitem, saletax, exciseamt, kotamt, proddis, otheradj, cashdiscountamount, remarks, InvoiceType, frieght, roundedoff) VALUES
 ('1', '2024-06-10 00:00:00', '2024-06-10 00:00:00', '2024-07-10 00:00:00', 12, 4000, 4000, 4000, 3571.43, 2, 428.57, 0, 0, 0, 0, 0, '', 2, 0, 0),
 ('2', '2025-02-20 00:00:00', '2025-02-20 00:00:00', '2025-03-22 00:00:00', 12, 2000, 2000, 0, 1785.71, 1, 214.29, 0, 0, 0, 0, 0, '', 2, 0, 0);
INSERT INTO purchasedetail (sno, pno1, batchno, expdate, qtybilled, qtyfree, qtyrepl, mrp, purchaserate, salerate, netrate) VALUES
 ('1', 1, 'PC101', '2027-06-30 00:00:00', 100, 10, 0, 25, 15, 20, 15),
 ('1', 2, 'AM201', '2026-12-31 00:00:00', 30, 0, 0, 60, 40, 50, 40),
 ('2', 3, 'CS301', '2026-09-30 00:00:00', 40, 0, 0, 90, 55, 75, 55);
INSERT INTO sale (invno, invdate, duedate, pcode, gross, paid, total, prodwisediscount, noitem, saletax, remarks, SalesPersonNo, SeriesName, invtype, invoicetype, cashdiscount, frieght, roundedoff) VALUES
 ('1', '2024-07-01 00:00:00', '2024-07-31 00:00:00', 11, 1200, 1200, 1071.43, 0, 1, 128.57, '', 1, 'A', 2, 2, 0, 0, 0),
 ('2', '2024-11-05 00:00:00', '2024-12-05 00:00:00', 11, 600, 600, 535.71, 0, 1, 64.29, '', 1, 'A', 2, 2, 0, 0, 0),
 ('3', '2025-03-15 00:00:00', '2025-04-14 00:00:00', 1, 1500, 0, 1339.29, 0, 1, 160.71, '', 0, 'A', 2, 2, 0, 0, 0);
INSERT INTO saledetail (invno, pno1, batchno, expdate, quantity, freequantity, repqty) VALUES
 ('1', 1, 'PC101', '2027-06-30 00:00:00', 70, 0, 0),
 ('2', 3, 'CS301', '2026-09-30 00:00:00', 10, 0, 0),
 ('3', 3, 'CS301', '2026-09-30 00:00:00', 10, 0, 0);
-- Compare With P_Year: the suppliers' bill numbers of the purchases.
UPDATE purchase SET invno = 'AP/' || sno;
