-- The tables of Program Settings.mdb. The program holds their Jet DDL in
-- Create_Program_Settings_Tables (DatabaseOperations.vb) but never runs it, so the file ships.
-- Types as the OleDb stand-in translates that DDL (stubs/OleDb/JetSql.vb). Both tables start
-- empty: the Advanced Defaults window empties and refills Advanced_Inputs, and nothing reads it.

CREATE TABLE Advanced_Inputs (
  Variable TEXT COLLATE NOCASE,
  numVal REAL,
  boolVal BIT DEFAULT 0,
  dateVal DATE,
  strVal TEXT COLLATE NOCASE
);
CREATE TABLE Breed_Defaults (
  Breed TEXT COLLATE NOCASE,
  NEm REAL,
  BirthWt REAL,
  PeakMilk REAL,
  MilkFat REAL,
  MilkProtein REAL,
  Target_1st_Breeding REAL,
  HideThickness REAL
);
