-- NcP3-data.mdb, the program's database, in its plain form: the build runs this through sqlite3 and
-- puts the SQLite file beside AlroLin.exe (read through the Jet stand-in in stubs/Jet).
-- Tm_* are the working tables (shipped empty), q_PillarList the saved query, T_* the catalog.
-- The catalog rows are SAMPLE DATA for trying the program out, not a design catalog.
-- Jet Long/Integer -> INT, Double -> DOUBLE, Yes/No -> BOOLEAN (1 = True); numbers default to 0 and
-- text to '' as the writers expect; text compares without case as in Jet (COLLATE NOCASE).
PRAGMA foreign_keys = OFF;
BEGIN;

CREATE TABLE Tm_CommonInfo (
  ArticleName TEXT COLLATE NOCASE DEFAULT '',
  DateandTime TEXT COLLATE NOCASE DEFAULT '',
  ChargeName TEXT COLLATE NOCASE DEFAULT '',
  FcValue DOUBLE DEFAULT 0
);

CREATE TABLE Tm_KeyplanLabel (
  Mark TEXT COLLATE NOCASE NOT NULL,
  MarkNo INT NOT NULL,
  MarkLabel TEXT COLLATE NOCASE DEFAULT ''
);
CREATE INDEX ix_KeyplanLabel ON Tm_KeyplanLabel (Mark, MarkNo);

CREATE TABLE Tm_PillarList (
  ManagementID INT PRIMARY KEY NOT NULL,
  PillarName TEXT COLLATE NOCASE DEFAULT '',
  XMark INT DEFAULT 0,
  YMark INT DEFAULT 0,
  PillarModel TEXT COLLATE NOCASE DEFAULT '',
  PillarMaterial TEXT COLLATE NOCASE DEFAULT '',
  NCBaseModel TEXT COLLATE NOCASE DEFAULT '',
  Remarks TEXT COLLATE NOCASE DEFAULT '',
  CalcMode TEXT COLLATE NOCASE DEFAULT '',
  ColumnLoc TEXT COLLATE NOCASE DEFAULT '',
  CorT TEXT COLLATE NOCASE DEFAULT '',
  ReinforcementRadius INT DEFAULT 0,
  ReinforcementNumberX INT DEFAULT 0,
  ReinforcementNumberY INT DEFAULT 0,
  ReinforcementMaterial TEXT COLLATE NOCASE DEFAULT '',
  HoopRadius INT DEFAULT 0,
  HoopNumberX INT DEFAULT 0,
  HoopNumberY INT DEFAULT 0,
  HoopMaterial TEXT COLLATE NOCASE DEFAULT '',
  HoopPitch DOUBLE DEFAULT 0,
  HookNum INT DEFAULT 0,
  FootingbeamRadius INT DEFAULT 0,
  FootingbeamMaterial TEXT COLLATE NOCASE DEFAULT '',
  FootingbeamNum INT DEFAULT 0,
  BaseStirDiameter INT DEFAULT 0,
  BaseStirMaterial TEXT COLLATE NOCASE DEFAULT '',
  BaseStirNum INT DEFAULT 0,
  BaseStirPitch INT DEFAULT 0,
  RCPillarSize DOUBLE DEFAULT 0,
  RCPillarMinimumSize DOUBLE DEFAULT 0,
  caseHandbook INT DEFAULT 0,
  caseHandbookBase INT DEFAULT 0,
  ColumnGroup TEXT COLLATE NOCASE DEFAULT '',
  NCBendResult TEXT COLLATE NOCASE DEFAULT '',
  NCShearResult TEXT COLLATE NOCASE DEFAULT '',
  RCBendResult TEXT COLLATE NOCASE DEFAULT '',
  RCShearResult TEXT COLLATE NOCASE DEFAULT '',
  JutOutLength INT NOT NULL DEFAULT 0
);

-- Column order as getStrengthSQL (INSERT ... SELECT * copies match by position).
CREATE TABLE Tm_StrengthCaluculationSI (
  ManagementID INT NOT NULL,
  X_AxialStressLong DOUBLE DEFAULT 0, X_MomentStressLong DOUBLE DEFAULT 0, X_ShearStressLong DOUBLE DEFAULT 0,
  X_AxialStressEarthquake DOUBLE DEFAULT 0, X_AxialStressEarthquake2 DOUBLE DEFAULT 0,
  X_MomentStressEarthquake DOUBLE DEFAULT 0, X_MomentStressEarthquake2 DOUBLE DEFAULT 0,
  X_ShearStressEarthquake DOUBLE DEFAULT 0, X_ShearStressEarthquake2 DOUBLE DEFAULT 0,
  X_AxialStressShort DOUBLE DEFAULT 0, X_AxialStressShort2 DOUBLE DEFAULT 0,
  X_MomentStressShort DOUBLE DEFAULT 0, X_MomentStressShort2 DOUBLE DEFAULT 0,
  X_ShearStressShort DOUBLE DEFAULT 0, X_ShearStressShort2 DOUBLE DEFAULT 0,
  X_AxialStressUltimate DOUBLE DEFAULT 0, X_AxialStressUltimate2 DOUBLE DEFAULT 0,
  X_MomentStressUltimate DOUBLE DEFAULT 0, X_MomentStressUltimate2 DOUBLE DEFAULT 0,
  X_ShearStressUltimate DOUBLE DEFAULT 0, X_ShearStressUltimate2 DOUBLE DEFAULT 0,
  Y_AxialStressLong DOUBLE DEFAULT 0, Y_MomentStressLong DOUBLE DEFAULT 0, Y_ShearStressLong DOUBLE DEFAULT 0,
  Y_AxialStressEarthquake DOUBLE DEFAULT 0, Y_AxialStressEarthquake2 DOUBLE DEFAULT 0,
  Y_MomentStressEarthquake DOUBLE DEFAULT 0, Y_MomentStressEarthquake2 DOUBLE DEFAULT 0,
  Y_ShearStressEarthquake DOUBLE DEFAULT 0, Y_ShearStressEarthquake2 DOUBLE DEFAULT 0,
  Y_AxialStressShort DOUBLE DEFAULT 0, Y_AxialStressShort2 DOUBLE DEFAULT 0,
  Y_MomentStressShort DOUBLE DEFAULT 0, Y_MomentStressShort2 DOUBLE DEFAULT 0,
  Y_ShearStressShort DOUBLE DEFAULT 0, Y_ShearStressShort2 DOUBLE DEFAULT 0,
  Y_AxialStressUltimate DOUBLE DEFAULT 0, Y_AxialStressUltimate2 DOUBLE DEFAULT 0,
  Y_MomentStressUltimate DOUBLE DEFAULT 0, Y_MomentStressUltimate2 DOUBLE DEFAULT 0,
  Y_ShearStressUltimate DOUBLE DEFAULT 0, Y_ShearStressUltimate2 DOUBLE DEFAULT 0
);
CREATE INDEX ix_StrengthSI ON Tm_StrengthCaluculationSI (ManagementID);
CREATE TABLE Tm_StrengthCaluculationSI2 (
  ManagementID INT NOT NULL,
  X_AxialStressLong DOUBLE DEFAULT 0, X_MomentStressLong DOUBLE DEFAULT 0, X_ShearStressLong DOUBLE DEFAULT 0,
  X_AxialStressEarthquake DOUBLE DEFAULT 0, X_AxialStressEarthquake2 DOUBLE DEFAULT 0,
  X_MomentStressEarthquake DOUBLE DEFAULT 0, X_MomentStressEarthquake2 DOUBLE DEFAULT 0,
  X_ShearStressEarthquake DOUBLE DEFAULT 0, X_ShearStressEarthquake2 DOUBLE DEFAULT 0,
  X_AxialStressShort DOUBLE DEFAULT 0, X_AxialStressShort2 DOUBLE DEFAULT 0,
  X_MomentStressShort DOUBLE DEFAULT 0, X_MomentStressShort2 DOUBLE DEFAULT 0,
  X_ShearStressShort DOUBLE DEFAULT 0, X_ShearStressShort2 DOUBLE DEFAULT 0,
  X_AxialStressUltimate DOUBLE DEFAULT 0, X_AxialStressUltimate2 DOUBLE DEFAULT 0,
  X_MomentStressUltimate DOUBLE DEFAULT 0, X_MomentStressUltimate2 DOUBLE DEFAULT 0,
  X_ShearStressUltimate DOUBLE DEFAULT 0, X_ShearStressUltimate2 DOUBLE DEFAULT 0,
  Y_AxialStressLong DOUBLE DEFAULT 0, Y_MomentStressLong DOUBLE DEFAULT 0, Y_ShearStressLong DOUBLE DEFAULT 0,
  Y_AxialStressEarthquake DOUBLE DEFAULT 0, Y_AxialStressEarthquake2 DOUBLE DEFAULT 0,
  Y_MomentStressEarthquake DOUBLE DEFAULT 0, Y_MomentStressEarthquake2 DOUBLE DEFAULT 0,
  Y_ShearStressEarthquake DOUBLE DEFAULT 0, Y_ShearStressEarthquake2 DOUBLE DEFAULT 0,
  Y_AxialStressShort DOUBLE DEFAULT 0, Y_AxialStressShort2 DOUBLE DEFAULT 0,
  Y_MomentStressShort DOUBLE DEFAULT 0, Y_MomentStressShort2 DOUBLE DEFAULT 0,
  Y_ShearStressShort DOUBLE DEFAULT 0, Y_ShearStressShort2 DOUBLE DEFAULT 0,
  Y_AxialStressUltimate DOUBLE DEFAULT 0, Y_AxialStressUltimate2 DOUBLE DEFAULT 0,
  Y_MomentStressUltimate DOUBLE DEFAULT 0, Y_MomentStressUltimate2 DOUBLE DEFAULT 0,
  Y_ShearStressUltimate DOUBLE DEFAULT 0, Y_ShearStressUltimate2 DOUBLE DEFAULT 0
);
CREATE INDEX ix_StrengthSI2 ON Tm_StrengthCaluculationSI2 (ManagementID);

-- Saved query: every column of Tm_PillarList and the grid labels of its X and Y marks.
CREATE VIEW q_PillarList AS
SELECT P.*, LX.MarkLabel AS MarkLabelX, LY.MarkLabel AS MarkLabelY
FROM Tm_PillarList P
LEFT JOIN Tm_KeyplanLabel LX ON LX.Mark = 'X' AND LX.MarkNo = P.XMark
LEFT JOIN Tm_KeyplanLabel LY ON LY.Mark = 'Y' AND LY.MarkNo = P.YMark;

-- Catalog (sample data)

CREATE TABLE T_PillarMasterListP (
  ManagementID INT PRIMARY KEY NOT NULL,
  PillarModel TEXT COLLATE NOCASE NOT NULL,
  PillarSize INT NOT NULL,
  PillarClassification TEXT COLLATE NOCASE NOT NULL
);
CREATE INDEX ix_PillarMaster ON T_PillarMasterListP (PillarClassification, PillarSize);
INSERT INTO T_PillarMasterListP VALUES
 (1, '□-300x300x9', 300, '角形鋼管'),
 (2, '□-300x300x12', 300, '角形鋼管'),
 (3, '□-400x400x12', 400, '角形鋼管'),
 (4, '□-400x400x16', 400, '角形鋼管'),
 (5, '□-500x500x16', 500, '角形鋼管'),
 (6, '□-500x500x19', 500, '角形鋼管'),
 (7, 'φ-300x9', 300, '円形鋼管'),
 (8, 'φ-400x12', 400, '円形鋼管');

CREATE TABLE T_PillarMaterialList (
  ManagementID INT PRIMARY KEY NOT NULL,
  PillarClassification TEXT COLLATE NOCASE NOT NULL,
  PillarMaterial TEXT COLLATE NOCASE NOT NULL
);
INSERT INTO T_PillarMaterialList VALUES
 (1, '角形鋼管', 'STKR400'),
 (2, '角形鋼管', 'STKR490'),
 (3, '角形鋼管', 'BCR295'),
 (4, '角形鋼管', 'BCP235'),
 (5, '角形鋼管', 'BCP325'),
 (6, '円形鋼管', 'STK400'),
 (7, '円形鋼管', 'STK490'),
 (8, '円形鋼管', 'STKN400'),
 (9, '円形鋼管', 'STKN490');

CREATE TABLE T_MaterialChangeList (
  PillarClassification TEXT COLLATE NOCASE NOT NULL,
  Material TEXT COLLATE NOCASE NOT NULL,
  PillarMaterial TEXT COLLATE NOCASE NOT NULL
);
INSERT INTO T_MaterialChangeList VALUES
 ('角形鋼管', 'BCR', 'BCR295'),
 ('円形鋼管', 'STK', 'STK400');

-- D, d1, d2, t, tm1 in cm; Ty, Tu per bolt in tf (490 N/mm2 times the code's bolt As / Ab).
CREATE TABLE T_NCBaseMasterListP (
  ManagementID INT PRIMARY KEY NOT NULL,
  NCBaseModel TEXT COLLATE NOCASE NOT NULL UNIQUE,
  PillarSize INT NOT NULL,
  PillarClassification TEXT COLLATE NOCASE NOT NULL,
  NCBaseNumber INT NOT NULL,
  NCBaseNumberSize INT NOT NULL,
  D DOUBLE NOT NULL,
  d1 DOUBLE NOT NULL,
  d2 DOUBLE NOT NULL,
  t DOUBLE NOT NULL,
  tm1 DOUBLE NOT NULL,
  Ty DOUBLE NOT NULL,
  Tu DOUBLE NOT NULL,
  fixedBaseType TEXT COLLATE NOCASE NOT NULL DEFAULT ''
);
CREATE INDEX ix_NCBaseMaster ON T_NCBaseMasterListP (PillarSize, PillarClassification, NCBaseNumber);
INSERT INTO T_NCBaseMasterListP VALUES
 (1, 'PS-300-4-24', 300, '角形鋼管', 4, 24, 50, 38, 0, 4.0, 2.5, 17.64, 22.58, ''),
 (2, 'PS-400-4-27', 400, '角形鋼管', 4, 27, 62, 48, 0, 4.5, 2.8, 22.93, 28.63, ''),
 (3, 'PK-400-8-30', 400, '角形鋼管', 8, 30, 72, 58, 30, 5.0, 3.2, 28.03, 35.33, 'a'),
 (4, 'PS-500-4-30', 500, '角形鋼管', 4, 30, 74, 58, 0, 5.0, 3.2, 28.03, 35.33, ''),
 (5, 'PK-500-12-36', 500, '角形鋼管', 12, 36, 88, 72, 40, 6.0, 3.8, 40.82, 50.86, 'a'),
 (6, 'PC-300-4-24', 300, '円形鋼管', 4, 24, 50, 38, 0, 4.0, 2.5, 17.64, 22.58, ''),
 (7, 'PC-400-4-27', 400, '円形鋼管', 4, 27, 62, 48, 0, 4.5, 2.8, 22.93, 28.63, ''),
 (8, 'PM-400-8-30', 400, '円形鋼管', 8, 30, 72, 58, 30, 5.0, 3.2, 28.03, 35.33, 'a');

-- Handbook combinations per NC base: bar counts are totals (4k - 4) for 中柱 / 側柱 / 隅柱, sizes in mm.
CREATE TABLE T_StandardCombinationP_R1 (
  ManagementID INT PRIMARY KEY NOT NULL,
  NCBaseModel TEXT COLLATE NOCASE NOT NULL,
  NCBaseNumber INT NOT NULL,
  ReinforcementCompRadius INT NOT NULL,
  ReinforcementCompMaterial TEXT COLLATE NOCASE NOT NULL,
  ReinforcementCompNumInside INT NOT NULL,
  ReinforcementCompNumSide INT NOT NULL,
  ReinforcementCompNumCorner INT NOT NULL,
  ReinforcementPullRadius INT NOT NULL,
  ReinforcementPullMaterial TEXT COLLATE NOCASE NOT NULL,
  ReinforcementPullNumInside INT NOT NULL,
  ReinforcementPullNumSide INT NOT NULL,
  ReinforcementPullNumCorner INT NOT NULL,
  HoopRadiusComp INT NOT NULL,
  HoopMaterialComp TEXT COLLATE NOCASE NOT NULL,
  HoopNumberXComp INT NOT NULL,
  HoopNumberYComp INT NOT NULL,
  HoopPitchComp INT NOT NULL,
  HoopRadiusPull INT NOT NULL,
  HoopMaterialPull TEXT COLLATE NOCASE NOT NULL,
  HoopNumberXPull INT NOT NULL,
  HoopNumberYPull INT NOT NULL,
  HoopPitchPull INT NOT NULL,
  RCCompPillarSize DOUBLE NOT NULL,
  RCCompMinimumSize DOUBLE NOT NULL,
  RCPullPillarSize DOUBLE NOT NULL,
  RCPullMinimumSize DOUBLE NOT NULL,
  MainBeamStalapRadius INT NOT NULL,
  MainBeamStalapMaterial TEXT COLLATE NOCASE NOT NULL,
  MainBeamStalapNum INT NOT NULL,
  MainBeamStalapPitch INT NOT NULL,
  FootingbeamRadius INT NOT NULL,
  FootingbeamMaterial TEXT COLLATE NOCASE NOT NULL,
  FootingbeamNum INT NOT NULL
);
INSERT INTO T_StandardCombinationP_R1 VALUES
 (1, 'PS-300-4-24', 4, 19, 'SD345', 12, 12, 16, 22, 'SD345', 12, 12, 16, 13, 'SD295', 2, 2, 100, 13, 'SD295', 2, 2, 100, 600, 550, 600, 550, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (2, 'PS-400-4-27', 4, 19, 'SD345', 12, 12, 16, 22, 'SD345', 12, 12, 16, 13, 'SD295', 2, 2, 100, 13, 'SD295', 2, 2, 100, 700, 650, 700, 650, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (3, 'PK-400-8-30', 8, 25, 'SD345', 16, 16, 20, 29, 'SD345', 16, 16, 20, 13, 'SD295', 4, 4, 100, 13, 'SD295', 4, 4, 100, 800, 750, 800, 750, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (4, 'PS-500-4-30', 4, 22, 'SD345', 12, 12, 16, 22, 'SD345', 12, 12, 16, 13, 'SD295', 2, 2, 100, 13, 'SD295', 2, 2, 100, 800, 750, 800, 750, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (5, 'PK-500-12-36', 12, 25, 'SD345', 20, 20, 24, 29, 'SD345', 20, 20, 24, 13, 'SD295', 4, 4, 100, 13, 'SD295', 4, 4, 100, 1000, 950, 1000, 950, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (6, 'PC-300-4-24', 4, 19, 'SD345', 12, 12, 16, 22, 'SD345', 12, 12, 16, 13, 'SD295', 2, 2, 100, 13, 'SD295', 2, 2, 100, 600, 550, 600, 550, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (7, 'PC-400-4-27', 4, 19, 'SD345', 12, 12, 16, 22, 'SD345', 12, 12, 16, 13, 'SD295', 2, 2, 100, 13, 'SD295', 2, 2, 100, 700, 650, 700, 650, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (8, 'PM-400-8-30', 8, 25, 'SD345', 16, 16, 20, 29, 'SD345', 16, 16, 20, 13, 'SD295', 4, 4, 100, 13, 'SD295', 4, 4, 100, 800, 750, 800, 750, 13, 'SD295', 2, 200, 25, 'SD345', 4);

CREATE TABLE T_StandardCombinationP_R2 (
  ManagementID INT PRIMARY KEY NOT NULL,
  NCBaseModel TEXT COLLATE NOCASE NOT NULL,
  NCBaseNumber INT NOT NULL,
  ReinforcementCompRadius INT NOT NULL,
  ReinforcementCompMaterial TEXT COLLATE NOCASE NOT NULL,
  ReinforcementCompNumInside INT NOT NULL,
  ReinforcementCompNumSide INT NOT NULL,
  ReinforcementCompNumCorner INT NOT NULL,
  ReinforcementPullRadius INT NOT NULL,
  ReinforcementPullMaterial TEXT COLLATE NOCASE NOT NULL,
  ReinforcementPullNumInside INT NOT NULL,
  ReinforcementPullNumSide INT NOT NULL,
  ReinforcementPullNumCorner INT NOT NULL,
  HoopRadiusComp INT NOT NULL,
  HoopMaterialComp TEXT COLLATE NOCASE NOT NULL,
  HoopNumberXComp INT NOT NULL,
  HoopNumberYComp INT NOT NULL,
  HoopPitchComp INT NOT NULL,
  HoopRadiusPull INT NOT NULL,
  HoopMaterialPull TEXT COLLATE NOCASE NOT NULL,
  HoopNumberXPull INT NOT NULL,
  HoopNumberYPull INT NOT NULL,
  HoopPitchPull INT NOT NULL,
  RCCompPillarSize DOUBLE NOT NULL,
  RCCompMinimumSize DOUBLE NOT NULL,
  RCPullPillarSize DOUBLE NOT NULL,
  RCPullMinimumSize DOUBLE NOT NULL,
  MainBeamStalapRadius INT NOT NULL,
  MainBeamStalapMaterial TEXT COLLATE NOCASE NOT NULL,
  MainBeamStalapNum INT NOT NULL,
  MainBeamStalapPitch INT NOT NULL,
  FootingbeamRadius INT NOT NULL,
  FootingbeamMaterial TEXT COLLATE NOCASE NOT NULL,
  FootingbeamNum INT NOT NULL
);
INSERT INTO T_StandardCombinationP_R2 VALUES
 (1, 'PS-300-4-24', 4, 19, 'SD345', 12, 12, 16, 22, 'SD345', 12, 12, 16, 13, 'SD295', 2, 2, 150, 13, 'SD295', 2, 2, 100, 600, 550, 600, 550, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (2, 'PS-400-4-27', 4, 19, 'SD345', 12, 12, 16, 22, 'SD345', 12, 12, 16, 13, 'SD295', 2, 2, 150, 13, 'SD295', 2, 2, 100, 700, 650, 700, 650, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (3, 'PK-400-8-30', 8, 25, 'SD345', 16, 16, 20, 29, 'SD345', 16, 16, 20, 13, 'SD295', 4, 4, 100, 13, 'SD295', 4, 4, 100, 800, 750, 800, 750, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (4, 'PS-500-4-30', 4, 22, 'SD345', 12, 12, 16, 22, 'SD345', 12, 12, 16, 13, 'SD295', 2, 2, 150, 13, 'SD295', 2, 2, 100, 800, 750, 800, 750, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (5, 'PK-500-12-36', 12, 25, 'SD345', 20, 20, 24, 29, 'SD345', 20, 20, 24, 13, 'SD295', 4, 4, 100, 13, 'SD295', 4, 4, 100, 1000, 950, 1000, 950, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (6, 'PC-300-4-24', 4, 19, 'SD345', 12, 12, 16, 22, 'SD345', 12, 12, 16, 13, 'SD295', 2, 2, 150, 13, 'SD295', 2, 2, 100, 600, 550, 600, 550, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (7, 'PC-400-4-27', 4, 19, 'SD345', 12, 12, 16, 22, 'SD345', 12, 12, 16, 13, 'SD295', 2, 2, 150, 13, 'SD295', 2, 2, 100, 700, 650, 700, 650, 13, 'SD295', 2, 200, 25, 'SD345', 4),
 (8, 'PM-400-8-30', 8, 25, 'SD345', 16, 16, 20, 29, 'SD345', 16, 16, 20, 13, 'SD295', 4, 4, 100, 13, 'SD295', 4, 4, 100, 800, 750, 800, 750, 13, 'SD295', 2, 200, 25, 'SD345', 4);

-- Deformed bars: name = nominal size as text (no 'D'), radius in mm, area in cm2.
CREATE TABLE T_BeamList (
  ManagementID INT PRIMARY KEY NOT NULL,
  BeamName TEXT COLLATE NOCASE NOT NULL UNIQUE,
  BeamRadius INT NOT NULL,
  BeamArea DOUBLE NOT NULL,
  ReinforcementUse BOOLEAN NOT NULL DEFAULT 0,
  HoopUse BOOLEAN NOT NULL DEFAULT 0
);
INSERT INTO T_BeamList VALUES
 (1, '10', 10, 0.71, 0, 1),
 (2, '13', 13, 1.27, 0, 1),
 (3, '16', 16, 1.99, 1, 1),
 (4, '19', 19, 2.87, 1, 0),
 (5, '22', 22, 3.87, 1, 0),
 (6, '25', 25, 5.07, 1, 0),
 (7, '29', 29, 6.42, 1, 0),
 (8, '32', 32, 7.94, 1, 0),
 (9, '35', 35, 9.57, 1, 0),
 (10, '38', 38, 11.4, 1, 0),
 (11, '41', 41, 13.4, 1, 0),
 (12, '51', 51, 20.27, 1, 0);

-- Bar grades: allowable stresses in kgf/cm2; with Reinforcementcheck, bars of ReinforcementName
-- and larger take BeamAxialStressLong2.
CREATE TABLE T_BeamMaterialList (
  ManagementID INT PRIMARY KEY NOT NULL,
  BeamMaterialName TEXT COLLATE NOCASE NOT NULL UNIQUE,
  BeamAxialStressLong DOUBLE NOT NULL DEFAULT 0,
  BeamAxialStressLong2 DOUBLE NOT NULL DEFAULT 0,
  BeamShearStressLong DOUBLE NOT NULL DEFAULT 0,
  BeamAxialStressShort DOUBLE NOT NULL DEFAULT 0,
  BeamShearStressShort DOUBLE NOT NULL DEFAULT 0,
  Reinforcementcheck BOOLEAN NOT NULL DEFAULT 0,
  ReinforcementName DOUBLE NOT NULL DEFAULT 0
);
INSERT INTO T_BeamMaterialList VALUES
 (1, 'SD295', 2000, 2000, 2000, 3000, 3000, 0, 0),
 (2, 'SD345', 2200, 2000, 2000, 3500, 3500, 1, 29),
 (3, 'SD390', 2200, 2000, 2000, 4000, 4000, 1, 29);

COMMIT;
