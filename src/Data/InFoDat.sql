-- InFoDat data store schema (SQLite; the file keeps its .mdb name and is opened through the System.Data.OleDb stand-in).
-- Declared types use Jet's DDL names, which the stand-in reads back as Jet's types: GUID = Guid (stored as lower-case text),
-- SMALLINT = Short, INTEGER = Long, REAL = Single, DOUBLE = Double, YESNO = Yes/No (0/1), DATETIME = Date, TEXT/LONGTEXT = Text/Memo.
-- Text compares case-insensitively, as in Jet (COLLATE NOCASE). The views stand for the Access saved queries the reports read.

CREATE TABLE Regions(
 RegionID GUID COLLATE NOCASE PRIMARY KEY, RegionCode TEXT COLLATE NOCASE NOT NULL UNIQUE, RegionName TEXT COLLATE NOCASE,
 AreaName TEXT COLLATE NOCASE);
CREATE TABLE Agencies(
 AgencyID GUID COLLATE NOCASE PRIMARY KEY, RegionID GUID COLLATE NOCASE REFERENCES Regions(RegionID), AgencyCode TEXT COLLATE NOCASE,
 AgencyName TEXT COLLATE NOCASE);
CREATE TABLE Reservations(
 ReservationID GUID COLLATE NOCASE PRIMARY KEY, ReservationCode TEXT COLLATE NOCASE NOT NULL UNIQUE, ReservationName TEXT COLLATE NOCASE,
 ForestName TEXT COLLATE NOCASE, AgencyID GUID COLLATE NOCASE REFERENCES Agencies(AgencyID), ProgramType TEXT COLLATE NOCASE,
 ProgramCategory TEXT COLLATE NOCASE, TrustReservation YESNO NOT NULL DEFAULT 0, State1 TEXT COLLATE NOCASE, State2 TEXT COLLATE NOCASE,
 State3 TEXT COLLATE NOCASE);
CREATE TABLE ReservationProgramInfo(ProgramType TEXT COLLATE NOCASE PRIMARY KEY, ProgramTypeDescription TEXT COLLATE NOCASE);
CREATE TABLE DefaultInfo(CurrentFiscalYear SMALLINT, CurrentReportingQuarter TEXT COLLATE NOCASE, SelectedRegion TEXT COLLATE NOCASE);
CREATE TABLE ReportingQuarter(RptQuarterRecord SMALLINT PRIMARY KEY, RptQuarterDescription TEXT COLLATE NOCASE);

CREATE TABLE FMIP_ForestClassDescriptions(ForestClass TEXT COLLATE NOCASE PRIMARY KEY, ForestClassDescription TEXT COLLATE NOCASE);
CREATE TABLE FMIP_ProgramCategoryGroups(FMIP_ProgramCategory TEXT COLLATE NOCASE PRIMARY KEY);
CREATE TABLE FD_FundingSourceListData(FundingSource TEXT COLLATE NOCASE PRIMARY KEY, FundingSourceDescription TEXT COLLATE NOCASE);

CREATE TABLE FMIP_CatalogForestAcres(
 CatalogID INTEGER PRIMARY KEY, ReservationID GUID COLLATE NOCASE, ReservationCode TEXT COLLATE NOCASE NOT NULL, FiscalYear SMALLINT NOT NULL,
 ReservationAcres DOUBLE, ForestAcres DOUBLE, TimberedAcres DOUBLE, WoodlandAcres DOUBLE, NonforestAcres DOUBLE,
 UnrvAcres DOUBLE, ResvAcres DOUBLE, UnrvAccs DOUBLE, UnrvInac DOUBLE, ResvAccs DOUBLE, ResvInac DOUBLE,
 UnrvAccsTimb DOUBLE, UnrvAccsWood DOUBLE, UnrvInacTimb DOUBLE, UnrvInacWood DOUBLE,
 ResvAccsTimb DOUBLE, ResvAccsWood DOUBLE, ResvInacTimb DOUBLE, ResvInacWood DOUBLE,
 UnrvAccsTimbComm DOUBLE, UnrvAccsTimbNcom DOUBLE, UnrvAccsWoodComm DOUBLE, UnrvAccsWoodNcom DOUBLE,
 UnrvInacTimbProd DOUBLE, UnrvInacTimbUnpr DOUBLE, UnrvInacWoodProd DOUBLE, UnrvInacWoodUnpr DOUBLE,
 ResvAccsTimbProd DOUBLE, ResvAccsTimbUnpr DOUBLE, ResvAccsWoodProd DOUBLE, ResvAccsWoodUnpr DOUBLE,
 ResvInacTimbProd DOUBLE, ResvInacTimbUnpr DOUBLE, ResvInacWoodProd DOUBLE, ResvInacWoodUnpr DOUBLE,
 DataLocked YESNO NOT NULL DEFAULT 0,
 UNIQUE(ReservationCode, FiscalYear));

CREATE TABLE FMIP_StatusDetails(
 ReservationID GUID COLLATE NOCASE, ReservationCode TEXT COLLATE NOCASE NOT NULL, ForestClass TEXT COLLATE NOCASE NOT NULL,
 FiscalYear SMALLINT NOT NULL, PlanningYear SMALLINT,
 CommVolume DOUBLE, IndAllowCut DOUBLE, RegAllowCut DOUBLE, AnnAllowCut DOUBLE, PlanPeriodStart SMALLINT, PlanPeriodEnd SMALLINT,
 RemSenCurrYear SMALLINT, ForMapCurrYear SMALLINT, FldInvCurrYear SMALLINT, InvAnlCurrYear SMALLINT, ForHisCurrYear SMALLINT,
 IntResCurrYear SMALLINT, MgtPlnCurrYear SMALLINT, EnvAsmCurrYear SMALLINT,
 PRIMARY KEY(ReservationCode, ForestClass, FiscalYear));

CREATE TABLE FMIP_FundingNeeds(
 FMIPFundingNeedRecordID GUID COLLATE NOCASE PRIMARY KEY, ReservationCode TEXT COLLATE NOCASE, ReservationID GUID COLLATE NOCASE,
 ForestClass TEXT COLLATE NOCASE, FiscalYear SMALLINT, StatusCategory TEXT COLLATE NOCASE, StatusNeedYear SMALLINT,
 StatusNeedAvail REAL, StatusNeedUnavail REAL, RptCategory TEXT COLLATE NOCASE, UpdatedData YESNO NOT NULL DEFAULT 0,
 DataLocked YESNO NOT NULL DEFAULT 0);

CREATE TABLE FMIP_ProjectDistributions(
 DistributionRecordID GUID COLLATE NOCASE PRIMARY KEY, ReservationCode TEXT COLLATE NOCASE, ForestClass TEXT COLLATE NOCASE,
 FMIPCategory TEXT COLLATE NOCASE, FiscalYear SMALLINT, NeedAvail REAL, NeedUnavail REAL, ActualDistribution REAL,
 ProjectName TEXT COLLATE NOCASE, DistributionComments TEXT COLLATE NOCASE);

-- The program writes RegionCode only; RegionID (joined by the regional distributions report) follows it from Regions.
CREATE TABLE FMIP_RegionalDistributions(
 RegionalDistRecordID GUID COLLATE NOCASE PRIMARY KEY, RegionCode TEXT COLLATE NOCASE, RegionID GUID COLLATE NOCASE,
 FiscalYear SMALLINT, DistributionNumber SMALLINT, DistributionAmount INTEGER, DistributionComments TEXT COLLATE NOCASE,
 DistributionDate DATETIME DEFAULT (date('now')));
CREATE TRIGGER FMIP_RegionalDistributions_Insert AFTER INSERT ON FMIP_RegionalDistributions
BEGIN
 UPDATE FMIP_RegionalDistributions SET RegionID = (SELECT RegionID FROM Regions WHERE RegionCode = NEW.RegionCode) WHERE rowid = NEW.rowid;
END;
CREATE TRIGGER FMIP_RegionalDistributions_Update AFTER UPDATE OF RegionCode ON FMIP_RegionalDistributions
BEGIN
 UPDATE FMIP_RegionalDistributions SET RegionID = (SELECT RegionID FROM Regions WHERE RegionCode = NEW.RegionCode) WHERE rowid = NEW.rowid;
END;

CREATE TABLE FMIP_Accomplishments(
 AccomplishRecordKey GUID COLLATE NOCASE PRIMARY KEY, ReservationCode TEXT COLLATE NOCASE, ForestClass TEXT COLLATE NOCASE,
 ProjectCategory TEXT COLLATE NOCASE, ProjectName TEXT COLLATE NOCASE, StartYear SMALLINT, CompletionYear SMALLINT,
 FMIPDollars REAL, LocalDollars REAL, Comments TEXT COLLATE NOCASE, FiscalYear SMALLINT);

CREATE TABLE FD_AccomplishedProjects(
 FDAnnualReportID GUID COLLATE NOCASE PRIMARY KEY, ReservationID GUID COLLATE NOCASE, ReservationCode TEXT COLLATE NOCASE,
 FiscalYear SMALLINT, FundingSource TEXT COLLATE NOCASE, FundingAllocation DOUBLE, PlantingAcres DOUBLE, PlantingCosts DOUBLE,
 PrecommercialThinAcres DOUBLE, PrecommercialThinCosts DOUBLE, OtherProjectDescription TEXT COLLATE NOCASE, OtherProjectAcres DOUBLE,
 OtherProjectMetric TEXT COLLATE NOCASE, OtherProjectCosts DOUBLE, AdminCosts DOUBLE, CarryoverFunds DOUBLE, Comments LONGTEXT COLLATE NOCASE);

CREATE TABLE FD_AnnualInventory(
 FDAnnualReportID GUID COLLATE NOCASE PRIMARY KEY, ReservationID GUID COLLATE NOCASE, ReservationCode TEXT COLLATE NOCASE,
 FiscalYear SMALLINT, BeginningReforestAcres DOUBLE, AccomplishedReforestAcres DOUBLE, AdminReductionReforestAcres DOUBLE,
 AccruedReforestAcres DOUBLE, EndingReforestAcres DOUBLE, BeginningCFSIAcres DOUBLE, AccomplishedCFSIAcres DOUBLE,
 AdminReductionCFSIAcres DOUBLE, AccruedCFSIAcres DOUBLE, EndingCFSIAcres DOUBLE, Comments LONGTEXT COLLATE NOCASE);

CREATE TABLE FD_ProposedProjects(
 FDAnnualReportID GUID COLLATE NOCASE PRIMARY KEY, ReservationID GUID COLLATE NOCASE, ReservationCode TEXT COLLATE NOCASE,
 FiscalYear SMALLINT, BeginningReforestAcres DOUBLE, FundingSource TEXT COLLATE NOCASE, TotalFundsRequested DOUBLE,
 PlantingFundsRequested DOUBLE, PrecommercialThinFundsRequested DOUBLE, OtherProjectsFundsRequested DOUBLE, AdminCostsRequested DOUBLE,
 EstPlantingAcres DOUBLE, EstPrecommercialThinAcres DOUBLE, OtherProjectsType TEXT COLLATE NOCASE, OtherProjectsEstAcres DOUBLE,
 Comments LONGTEXT COLLATE NOCASE);

CREATE TABLE TS_AnnualReport(
 TSAnnualReportID GUID COLLATE NOCASE PRIMARY KEY, ReservationID GUID COLLATE NOCASE, ReservationCode TEXT COLLATE NOCASE,
 FiscalYear SMALLINT, TotalAvailableMBM DOUBLE, TotalAvailableCDS DOUBLE, NetTimberVolumeOffered_MBM DOUBLE,
 NetTimberVolumeSold_MBM DOUBLE, GrossTimberVolumeHarvested_MBM DOUBLE, TimberValueHarvested DOUBLE, TimberAcresHarvested DOUBLE,
 NonTimberValueHarvested_NotMBM DOUBLE, VolumeCutInTrespass_MBM DOUBLE, ValueCutInTrespass DOUBLE, VolumeFreeUsePermits_MBM DOUBLE,
 ValueFreeUsePermits DOUBLE, Comments LONGTEXT COLLATE NOCASE);

-- Saved queries.

CREATE VIEW CoreOrganizationData AS
SELECT Regions.RegionID, Regions.RegionCode, Regions.RegionName, Agencies.AgencyID, Agencies.AgencyCode, Agencies.AgencyName,
 Reservations.ReservationID, Reservations.ReservationCode, Reservations.ReservationName, Reservations.ForestName,
 Reservations.ProgramType, Reservations.ProgramCategory, Reservations.TrustReservation
FROM (Regions INNER JOIN Agencies ON Regions.RegionID = Agencies.RegionID)
 INNER JOIN Reservations ON Agencies.AgencyID = Reservations.AgencyID;

-- Trust reservations only: the non-trust ones are filtered out.
CREATE VIEW CoreNonTrustFilter AS
SELECT ReservationID, ReservationCode FROM Reservations WHERE TrustReservation <> 0;

CREATE VIEW FMIPCatalogOfForestAcresReport AS
SELECT O.TrustReservation, O.ReservationID, O.ReservationCode, O.ReservationName, O.ForestName, O.ProgramCategory, O.ProgramType,
 O.AgencyCode, O.AgencyName, O.RegionCode, O.RegionName, C.FiscalYear,
 C.ReservationAcres, C.ForestAcres, C.TimberedAcres, C.WoodlandAcres, C.NonforestAcres, C.UnrvAcres, C.ResvAcres,
 C.UnrvAccs, C.UnrvInac, C.ResvAccs, C.ResvInac, C.UnrvAccsTimb, C.UnrvAccsWood, C.UnrvInacTimb, C.UnrvInacWood,
 C.ResvAccsTimb, C.ResvAccsWood, C.ResvInacTimb, C.ResvInacWood, C.UnrvAccsTimbComm, C.UnrvAccsTimbNcom, C.UnrvAccsWoodComm,
 C.UnrvAccsWoodNcom, C.UnrvInacTimbProd, C.UnrvInacTimbUnpr, C.UnrvInacWoodProd, C.UnrvInacWoodUnpr, C.ResvAccsTimbProd,
 C.ResvAccsTimbUnpr, C.ResvAccsWoodProd, C.ResvAccsWoodUnpr, C.ResvInacTimbProd, C.ResvInacTimbUnpr, C.ResvInacWoodProd,
 C.ResvInacWoodUnpr
FROM CoreOrganizationData AS O INNER JOIN FMIP_CatalogForestAcres AS C ON O.ReservationCode = C.ReservationCode;

CREATE VIEW FDAccomplishmentsReport AS
SELECT O.ReservationCode, O.ReservationName, O.ForestName, O.AgencyCode, O.AgencyName, O.RegionCode, O.RegionName, A.FiscalYear,
 A.FDAnnualReportID, A.FundingSource, A.FundingAllocation, A.PlantingAcres, A.PlantingCosts, A.PrecommercialThinAcres,
 A.PrecommercialThinCosts, A.OtherProjectDescription, A.OtherProjectAcres, A.OtherProjectMetric, A.OtherProjectCosts, A.AdminCosts,
 A.CarryoverFunds, A.Comments
FROM CoreOrganizationData AS O INNER JOIN FD_AccomplishedProjects AS A ON O.ReservationCode = A.ReservationCode;

CREATE VIEW FDInventoryReport AS
SELECT O.ReservationCode, O.ReservationName, O.ForestName, O.AgencyCode, O.AgencyName, O.RegionCode, O.RegionName, I.FiscalYear,
 I.FDAnnualReportID, I.BeginningReforestAcres, I.AccomplishedReforestAcres, I.AdminReductionReforestAcres, I.AccruedReforestAcres,
 I.EndingReforestAcres, I.BeginningCFSIAcres, I.AccomplishedCFSIAcres, I.AdminReductionCFSIAcres, I.AccruedCFSIAcres,
 I.EndingCFSIAcres, I.Comments
FROM CoreOrganizationData AS O INNER JOIN FD_AnnualInventory AS I ON O.ReservationCode = I.ReservationCode;

CREATE VIEW FDRequestsReport AS
SELECT O.ReservationCode, O.ReservationName, O.ForestName, O.AgencyCode, O.AgencyName, O.RegionCode, O.RegionName, P.FiscalYear,
 P.FDAnnualReportID, P.FundingSource, P.TotalFundsRequested, P.PlantingFundsRequested, P.PrecommercialThinFundsRequested,
 P.OtherProjectsFundsRequested, P.AdminCostsRequested, P.EstPlantingAcres, P.EstPrecommercialThinAcres, P.OtherProjectsType,
 P.OtherProjectsEstAcres, P.Comments
FROM CoreOrganizationData AS O INNER JOIN FD_ProposedProjects AS P ON O.ReservationCode = P.ReservationCode;

CREATE VIEW TSTimberSalesReport AS
SELECT O.ReservationCode, O.ReservationName, O.ForestName, O.AgencyCode, O.AgencyName, O.RegionCode, O.RegionName, T.FiscalYear,
 T.TSAnnualReportID, T.TotalAvailableMBM, T.TotalAvailableCDS, T.NetTimberVolumeOffered_MBM, T.NetTimberVolumeSold_MBM,
 T.GrossTimberVolumeHarvested_MBM, T.TimberValueHarvested, T.TimberAcresHarvested, T.NonTimberValueHarvested_NotMBM,
 T.VolumeCutInTrespass_MBM, T.ValueCutInTrespass, T.VolumeFreeUsePermits_MBM, T.ValueFreeUsePermits, T.Comments
FROM CoreOrganizationData AS O INNER JOIN TS_AnnualReport AS T ON O.ReservationCode = T.ReservationCode;

-- One row per reservation and year of the catalog, with that year's plan start, inventory and timber sale figures.
CREATE VIEW RTCIndianForestryStatusReport AS
SELECT O.RegionCode, O.RegionName, O.ReservationCode, O.ReservationName, C.FiscalYear, S.PlanPeriodStart,
 I.AccomplishedReforestAcres, I.EndingReforestAcres, I.AccomplishedCFSIAcres, I.EndingCFSIAcres,
 T.TotalAvailableMBM, T.TotalAvailableCDS, T.NetTimberVolumeOffered_MBM, T.NetTimberVolumeSold_MBM,
 T.GrossTimberVolumeHarvested_MBM, T.TimberValueHarvested, C.ForestAcres
FROM ((CoreOrganizationData AS O INNER JOIN FMIP_CatalogForestAcres AS C ON O.ReservationCode = C.ReservationCode)
 LEFT JOIN (SELECT ReservationCode, FiscalYear, Max(PlanPeriodStart) AS PlanPeriodStart FROM FMIP_StatusDetails
  WHERE ForestClass <> 'F' GROUP BY ReservationCode, FiscalYear) AS S
  ON S.ReservationCode = C.ReservationCode AND S.FiscalYear = C.FiscalYear)
 LEFT JOIN (SELECT ReservationCode, FiscalYear, Sum(AccomplishedReforestAcres) AS AccomplishedReforestAcres,
  Sum(EndingReforestAcres) AS EndingReforestAcres, Sum(AccomplishedCFSIAcres) AS AccomplishedCFSIAcres,
  Sum(EndingCFSIAcres) AS EndingCFSIAcres FROM FD_AnnualInventory GROUP BY ReservationCode, FiscalYear) AS I
  ON I.ReservationCode = C.ReservationCode AND I.FiscalYear = C.FiscalYear
 LEFT JOIN (SELECT ReservationCode, FiscalYear, Sum(TotalAvailableMBM) AS TotalAvailableMBM, Sum(TotalAvailableCDS) AS TotalAvailableCDS,
  Sum(NetTimberVolumeOffered_MBM) AS NetTimberVolumeOffered_MBM, Sum(NetTimberVolumeSold_MBM) AS NetTimberVolumeSold_MBM,
  Sum(GrossTimberVolumeHarvested_MBM) AS GrossTimberVolumeHarvested_MBM, Sum(TimberValueHarvested) AS TimberValueHarvested
  FROM TS_AnnualReport GROUP BY ReservationCode, FiscalYear) AS T
  ON T.ReservationCode = C.ReservationCode AND T.FiscalYear = C.FiscalYear;

-- The four volume figures of the timberland (T) and woodland (W) status rows, one row per figure.
CREATE VIEW UnionFMIPProjectVolume AS
SELECT S.FiscalYear, R.ReservationID, S.ReservationCode, 'TimberCommVolume' AS FieldName, S.CommVolume AS CommVolume
 FROM FMIP_StatusDetails AS S INNER JOIN Reservations AS R ON R.ReservationCode = S.ReservationCode WHERE S.ForestClass = 'T'
UNION ALL SELECT S.FiscalYear, R.ReservationID, S.ReservationCode, 'TimberIndAllowCut', S.IndAllowCut
 FROM FMIP_StatusDetails AS S INNER JOIN Reservations AS R ON R.ReservationCode = S.ReservationCode WHERE S.ForestClass = 'T'
UNION ALL SELECT S.FiscalYear, R.ReservationID, S.ReservationCode, 'TimberRegAllowCut', S.RegAllowCut
 FROM FMIP_StatusDetails AS S INNER JOIN Reservations AS R ON R.ReservationCode = S.ReservationCode WHERE S.ForestClass = 'T'
UNION ALL SELECT S.FiscalYear, R.ReservationID, S.ReservationCode, 'TimberAnnAllowCut', S.AnnAllowCut
 FROM FMIP_StatusDetails AS S INNER JOIN Reservations AS R ON R.ReservationCode = S.ReservationCode WHERE S.ForestClass = 'T'
UNION ALL SELECT S.FiscalYear, R.ReservationID, S.ReservationCode, 'WoodCommVolume', S.CommVolume
 FROM FMIP_StatusDetails AS S INNER JOIN Reservations AS R ON R.ReservationCode = S.ReservationCode WHERE S.ForestClass = 'W'
UNION ALL SELECT S.FiscalYear, R.ReservationID, S.ReservationCode, 'WoodIndAllowCut', S.IndAllowCut
 FROM FMIP_StatusDetails AS S INNER JOIN Reservations AS R ON R.ReservationCode = S.ReservationCode WHERE S.ForestClass = 'W'
UNION ALL SELECT S.FiscalYear, R.ReservationID, S.ReservationCode, 'WoodRegAllowCut', S.RegAllowCut
 FROM FMIP_StatusDetails AS S INNER JOIN Reservations AS R ON R.ReservationCode = S.ReservationCode WHERE S.ForestClass = 'W'
UNION ALL SELECT S.FiscalYear, R.ReservationID, S.ReservationCode, 'WoodAnnAllowCut', S.AnnAllowCut
 FROM FMIP_StatusDetails AS S INNER JOIN Reservations AS R ON R.ReservationCode = S.ReservationCode WHERE S.ForestClass = 'W';

-- The forest class component that carries each reservation's forest plan (one row per reservation).
CREATE VIEW ReservationComponentIsForestPlan AS
SELECT ReservationCode, Min(ForestClass) AS ForestClass FROM FMIP_StatusDetails WHERE ForestClass <> 'F' GROUP BY ReservationCode;
