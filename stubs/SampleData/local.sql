-- Optional local database Local.mdb/.accdb (JK_FrmOrgList.Form1_Load): FilePath names the data folder.
-- The sample leaves it out, so that the program's folder is the data folder.
CREATE TABLE [LocalInfo] (
  FilePath TEXT COLLATE NOCASE
);
