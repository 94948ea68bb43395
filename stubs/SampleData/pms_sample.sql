-- Sample rows of pms.mdb: two companies. \PMS1 is the current year 2025-26 (the default company),
-- \PMS2 the previous year 2024-25 that was closed into it.
INSERT INTO [master] (companyno, [name], datafile, shortname, address1, address2, city, [state], pincode, phone1, phone2, email, dlno, cstno, bstno, appstyle, DefaultCompany) VALUES
 (1, 'Sample Pharma (24-25)', '\PMS2', 'SAMPLE', '12 Market Road', 'Shivaji Nagar', 'Pune', 'Maharashtra', '411005', '9800000001', '', 'sample@example.com', 'DL-20B-1234', '', '27ABCDE1234F1Z5', 0, 0),
 (2, 'Sample Pharma (25-26)', '\PMS1', 'SAMPLE', '12 Market Road', 'Shivaji Nagar', 'Pune', 'Maharashtra', '411005', '9800000001', '', 'sample@example.com', 'DL-20B-1234', '', '27ABCDE1234F1Z5', 0, -1);
