-- Side file pmsurN.accdb: the tables mldLinkTables.LinkTables links to it from pmsN.
-- Tables whose columns the code never names get one column, sno.
CREATE TABLE [saleDetailVariety] (
  sno INTEGER
);
CREATE TABLE [purchaseDetailVariety] (
  sno INTEGER
);
CREATE TABLE [stockVariety] (
  sno INTEGER
);
CREATE TABLE [CompChemical] (
  sno INTEGER
);
CREATE TABLE [CompChemicalContraInddetail] (
  sno INTEGER
);
CREATE TABLE [CompChemicalDosagedetail] (
  sno INTEGER
);
CREATE TABLE [CompChemicalInddetail] (
  sno INTEGER
);
CREATE TABLE [CompChemicalSideeffectdetail] (
  sno INTEGER
);
CREATE TABLE [CompContraInd] (
  sno INTEGER
);
CREATE TABLE [CompDiagnosis] (
  sno INTEGER
);
CREATE TABLE [Compdosage] (
  sno INTEGER
);
CREATE TABLE [CompDrugGroup] (
  sno INTEGER
);
CREATE TABLE [CompSideeffect] (
  sno INTEGER
);
CREATE TABLE [DiagDoneMaster] (
  sno INTEGER
);
CREATE TABLE [DiagMaster] (
  sno INTEGER
);
CREATE TABLE [doctorprescription] (
  sno INTEGER
);
CREATE TABLE [Dosage] (
  sno INTEGER
);
CREATE TABLE [medicineRecommended] (
  sno INTEGER
);
CREATE TABLE [patient] (
  sno INTEGER
);
CREATE TABLE [PrecautionMaster] (
  sno INTEGER
);
CREATE TABLE [prescriptionDiagnosisDetail] (
  sno INTEGER
);
CREATE TABLE [ProblemMaster] (
  sno INTEGER
);
CREATE TABLE [RegularCust] (
  sno INTEGER
);
CREATE TABLE [RegularCustdetail] (
  sno INTEGER
);
CREATE TABLE [CompActParty] (
  sno INTEGER
);
CREATE TABLE [CompActProd] (
  sno INTEGER
);
CREATE TABLE [CompAtt] (
  sno INTEGER
);
CREATE TABLE [CompParty] (
  sno INTEGER
);
CREATE TABLE [CompProd] (
  sno INTEGER
);
CREATE TABLE [InDetailVariety] (
  sno INTEGER
);
CREATE TABLE [OutDetailVariety] (
  sno INTEGER
);
CREATE TABLE [companyorderdetail] (
  sno INTEGER
);
CREATE TABLE [internalpara] (
  sno INTEGER
);
CREATE TABLE [Userlog] (
  sno INTEGER,
  username TEXT COLLATE NOCASE,
  Udate DATETIME,
  Utime TEXT COLLATE NOCASE,
  Rtype TEXT COLLATE NOCASE,
  Recno TEXT COLLATE NOCASE,
  cname TEXT COLLATE NOCASE,
  [action] TEXT COLLATE NOCASE,
  effectedpage TEXT COLLATE NOCASE,
  details TEXT COLLATE NOCASE
);
CREATE TABLE [userlogproduct] (
  sno INTEGER
);
CREATE TABLE [EcommerceTableList] (
  sno INTEGER
);
CREATE TABLE [AppUser] (
  sno INTEGER
);
