-- Sample rows for the data store (schema: src/Data/InFoDat.sql). Two regions; Northwest holds the fiscal year 2015 records.
-- Stone Creek (EV02) has no catalog row for 2015, for the "add a new record" job.

INSERT INTO Regions(RegionID, RegionCode, RegionName, AreaName) VALUES
 ('b0a1c2d3-0000-4000-8000-000000000001', 'NW', 'Northwest', 'Northwest'),
 ('b0a1c2d3-0000-4000-8000-000000000002', 'SW', 'Southwest', 'Southwest');

INSERT INTO Agencies(AgencyID, RegionID, AgencyCode, AgencyName) VALUES
 ('b0a1c2d3-0001-4000-8000-000000000001', 'b0a1c2d3-0000-4000-8000-000000000001', 'CRA', 'Cedar River'),
 ('b0a1c2d3-0001-4000-8000-000000000002', 'b0a1c2d3-0000-4000-8000-000000000001', 'EVA', 'Elk Valley'),
 ('b0a1c2d3-0001-4000-8000-000000000003', 'b0a1c2d3-0000-4000-8000-000000000002', 'RRA', 'Red Rock');

INSERT INTO ReservationProgramInfo(ProgramType, ProgramTypeDescription) VALUES ('A', 'Full forestry program'), ('B', 'Limited forestry program');

INSERT INTO Reservations(ReservationID, ReservationCode, ReservationName, ForestName, AgencyID, ProgramType, ProgramCategory, TrustReservation, State1) VALUES
 ('b0a1c2d3-0002-4000-8000-000000000001', 'CR01', 'Cedar River Reservation', 'Cedar River', 'b0a1c2d3-0001-4000-8000-000000000001', 'A', '1', 1, 'WA'),
 ('b0a1c2d3-0002-4000-8000-000000000002', 'CR02', 'Blue Lake Reservation', 'Blue Lake', 'b0a1c2d3-0001-4000-8000-000000000001', 'B', '2', 1, 'WA'),
 ('b0a1c2d3-0002-4000-8000-000000000003', 'EV01', 'Elk Valley Reservation', 'Elk Valley', 'b0a1c2d3-0001-4000-8000-000000000002', 'A', '2', 0, 'OR'),
 ('b0a1c2d3-0002-4000-8000-000000000004', 'EV02', 'Stone Creek Reservation', 'Stone Creek', 'b0a1c2d3-0001-4000-8000-000000000002', 'B', '3', 1, 'OR'),
 ('b0a1c2d3-0002-4000-8000-000000000005', 'RR01', 'Red Rock Reservation', 'Red Rock', 'b0a1c2d3-0001-4000-8000-000000000003', 'A', '1', 1, 'AZ');

INSERT INTO DefaultInfo(CurrentFiscalYear, CurrentReportingQuarter, SelectedRegion) VALUES (2015, '1', 'NW');
INSERT INTO ReportingQuarter(RptQuarterRecord, RptQuarterDescription) VALUES
 (1, 'First Quarter'), (2, 'Second Quarter'), (3, 'Third Quarter'), (4, 'Fourth Quarter');

INSERT INTO FMIP_ForestClassDescriptions(ForestClass, ForestClassDescription) VALUES
 ('F', 'Forest Land (all classes)'), ('T', 'Timberland'), ('W', 'Woodland');
INSERT INTO FMIP_ProgramCategoryGroups(FMIP_ProgramCategory) VALUES
 ('Rem_Sen'), ('For_Map'), ('Fld_Inv'), ('Inv_Anl'), ('For_His'), ('Int_Res'), ('Mgt_Pln'), ('Env_Asm');
INSERT INTO FD_FundingSourceListData(FundingSource, FundingSourceDescription) VALUES
 ('FD', 'Forestry Development'), ('TPA', 'Tribal Priority Allocation'), ('OTH', 'Other Funding');

-- Catalog of forest acres: the leaf figures, then the totals the edit form checks (each box is the sum of its breakdown).
INSERT INTO FMIP_CatalogForestAcres(ReservationID, ReservationCode, FiscalYear, NonforestAcres,
 UnrvAccsTimbComm, UnrvAccsTimbNcom, UnrvAccsWoodComm, UnrvAccsWoodNcom, UnrvInacTimbProd, UnrvInacTimbUnpr, UnrvInacWoodProd, UnrvInacWoodUnpr,
 ResvAccsTimbProd, ResvAccsTimbUnpr, ResvAccsWoodProd, ResvAccsWoodUnpr, ResvInacTimbProd, ResvInacTimbUnpr, ResvInacWoodProd, ResvInacWoodUnpr) VALUES
 ('b0a1c2d3-0002-4000-8000-000000000001', 'CR01', 2015, 30000, 42000, 3000, 5000, 2000, 4000, 1000, 1500, 500, 2500, 500, 800, 200, 600, 400, 300, 200),
 ('b0a1c2d3-0002-4000-8000-000000000002', 'CR02', 2015, 12000, 15000, 1000, 0, 0, 2000, 500, 0, 0, 800, 200, 0, 0, 300, 100, 0, 0),
 ('b0a1c2d3-0002-4000-8000-000000000003', 'EV01', 2015, 8000, 9000, 500, 6000, 1500, 700, 300, 900, 100, 400, 100, 300, 100, 100, 50, 50, 50),
 ('b0a1c2d3-0002-4000-8000-000000000005', 'RR01', 2015, 50000, 6000, 800, 20000, 4000, 1000, 200, 3000, 1000, 500, 100, 1500, 500, 200, 100, 600, 400),
 ('b0a1c2d3-0002-4000-8000-000000000001', 'CR01', 2014, 30000, 41000, 3000, 5000, 2000, 4000, 1000, 1500, 500, 2500, 500, 800, 200, 600, 400, 300, 200);
UPDATE FMIP_CatalogForestAcres SET
 UnrvAccsTimb = UnrvAccsTimbComm + UnrvAccsTimbNcom, UnrvAccsWood = UnrvAccsWoodComm + UnrvAccsWoodNcom,
 UnrvInacTimb = UnrvInacTimbProd + UnrvInacTimbUnpr, UnrvInacWood = UnrvInacWoodProd + UnrvInacWoodUnpr,
 ResvAccsTimb = ResvAccsTimbProd + ResvAccsTimbUnpr, ResvAccsWood = ResvAccsWoodProd + ResvAccsWoodUnpr,
 ResvInacTimb = ResvInacTimbProd + ResvInacTimbUnpr, ResvInacWood = ResvInacWoodProd + ResvInacWoodUnpr;
UPDATE FMIP_CatalogForestAcres SET
 UnrvAccs = UnrvAccsTimb + UnrvAccsWood, UnrvInac = UnrvInacTimb + UnrvInacWood,
 ResvAccs = ResvAccsTimb + ResvAccsWood, ResvInac = ResvInacTimb + ResvInacWood,
 TimberedAcres = UnrvAccsTimb + UnrvInacTimb + ResvAccsTimb + ResvInacTimb,
 WoodlandAcres = UnrvAccsWood + UnrvInacWood + ResvAccsWood + ResvInacWood;
UPDATE FMIP_CatalogForestAcres SET UnrvAcres = UnrvAccs + UnrvInac, ResvAcres = ResvAccs + ResvInac;
UPDATE FMIP_CatalogForestAcres SET ForestAcres = UnrvAcres + ResvAcres;
UPDATE FMIP_CatalogForestAcres SET ReservationAcres = ForestAcres + NonforestAcres;

INSERT INTO FMIP_StatusDetails(ReservationID, ReservationCode, ForestClass, FiscalYear, PlanningYear, CommVolume, IndAllowCut, RegAllowCut, AnnAllowCut,
 PlanPeriodStart, PlanPeriodEnd, RemSenCurrYear, ForMapCurrYear, FldInvCurrYear, InvAnlCurrYear, ForHisCurrYear, IntResCurrYear, MgtPlnCurrYear, EnvAsmCurrYear) VALUES
 ('b0a1c2d3-0002-4000-8000-000000000001', 'CR01', 'F', 2015, 2015, 1330.5, 32.3, 30, 29.3, 2010, 2020, 2012, 2011, 2013, 2013, 2009, 2014, 2010, 2010),
 ('b0a1c2d3-0002-4000-8000-000000000001', 'CR01', 'T', 2015, 2015, 1250.5, 30.2, 28, 27.5, 2010, 2020, 2012, 2011, 2013, 2013, 2009, 2014, 2010, 2010),
 ('b0a1c2d3-0002-4000-8000-000000000001', 'CR01', 'W', 2015, 2015, 80, 2.1, 2, 1.8, NULL, NULL, 2012, 2011, 2008, 2008, NULL, NULL, NULL, NULL),
 ('b0a1c2d3-0002-4000-8000-000000000002', 'CR02', 'T', 2015, 2015, 420, 10.5, 9.8, 9.5, 2012, 2022, 2014, 2013, 2012, 2012, 2011, 2014, 2012, 2012),
 ('b0a1c2d3-0002-4000-8000-000000000003', 'EV01', 'T', 2015, 2015, 210.25, 5.5, 5, 4.75, 2008, 2018, 2010, 2010, 2011, 2011, NULL, 2012, 2008, 2008),
 ('b0a1c2d3-0002-4000-8000-000000000003', 'EV01', 'W', 2015, 2015, 150, 3.2, 3, 2.9, NULL, NULL, 2010, NULL, 2009, NULL, NULL, NULL, NULL, NULL),
 ('b0a1c2d3-0002-4000-8000-000000000004', 'EV02', 'T', 2015, 2015, 95, 2.4, 2.2, 2, NULL, NULL, NULL, NULL, 2007, NULL, NULL, NULL, NULL, NULL),
 ('b0a1c2d3-0002-4000-8000-000000000005', 'RR01', 'W', 2015, 2015, 60, 1.5, 1.4, 1.2, 2011, 2021, 2013, 2012, 2012, 2013, NULL, 2013, 2011, 2011);

INSERT INTO FMIP_FundingNeeds(FMIPFundingNeedRecordID, ReservationCode, ForestClass, FiscalYear, StatusCategory, StatusNeedYear, StatusNeedAvail, StatusNeedUnavail) VALUES
 ('b0a1c2d3-0010-4000-8000-000000000001', 'CR01', 'T', 2015, 'Rem_Sen', 2016, 5000, 2000),
 ('b0a1c2d3-0010-4000-8000-000000000002', 'CR01', 'T', 2015, 'Rem_Sen', 2017, 5500, 2500),
 ('b0a1c2d3-0010-4000-8000-000000000003', 'CR01', 'T', 2015, 'Fld_Inv', 2016, 12000, 4000),
 ('b0a1c2d3-0010-4000-8000-000000000004', 'CR01', 'T', 2015, 'Mgt_Pln', 2016, 8000, 0),
 ('b0a1c2d3-0010-4000-8000-000000000005', 'CR02', 'T', 2015, 'Fld_Inv', 2016, 3000, 1500),
 ('b0a1c2d3-0010-4000-8000-000000000006', 'EV01', 'W', 2015, 'Env_Asm', 2017, 2500, 500);

INSERT INTO FMIP_ProjectDistributions(DistributionRecordID, ReservationCode, ForestClass, FMIPCategory, FiscalYear, NeedAvail, NeedUnavail, ActualDistribution, ProjectName, DistributionComments) VALUES
 ('b0a1c2d3-0011-4000-8000-000000000001', 'CR01', 'T', 'Fld_Inv', 2015, 12000, 4000, 10000, 'Continuous forest inventory plots', 'Phase 1'),
 ('b0a1c2d3-0011-4000-8000-000000000002', 'CR01', 'T', 'Rem_Sen', 2015, 5000, 2000, 5000, 'Aerial photography', NULL),
 ('b0a1c2d3-0011-4000-8000-000000000003', 'EV01', 'W', 'Mgt_Pln', 2015, 8000, 0, 6000, 'Woodland management plan', 'Draft stage');

-- RegionID is filled from RegionCode by the table's trigger.
INSERT INTO FMIP_RegionalDistributions(RegionalDistRecordID, RegionCode, FiscalYear, DistributionNumber, DistributionAmount, DistributionComments, DistributionDate) VALUES
 ('b0a1c2d3-0012-4000-8000-000000000001', 'NW', 2015, 1, 60000, 'First distribution', '2014-11-03'),
 ('b0a1c2d3-0012-4000-8000-000000000002', 'NW', 2015, 2, 25000, 'Second distribution', '2015-03-16'),
 ('b0a1c2d3-0012-4000-8000-000000000003', 'SW', 2015, 1, 30000, 'First distribution', '2014-11-03');

INSERT INTO FMIP_Accomplishments(AccomplishRecordKey, ReservationCode, ForestClass, ProjectCategory, ProjectName, StartYear, CompletionYear, FMIPDollars, LocalDollars, Comments, FiscalYear) VALUES
 ('b0a1c2d3-0013-4000-8000-000000000001', 'CR01', 'T', 'Fld_Inv', 'Inventory plots remeasured', 2014, 2015, 9500, 1200, 'Completed', 2015),
 ('b0a1c2d3-0013-4000-8000-000000000002', 'EV01', 'W', 'Mgt_Pln', 'Woodland plan draft', 2015, 2016, 4000, 500, NULL, 2015);

INSERT INTO FD_AccomplishedProjects(FDAnnualReportID, ReservationCode, FiscalYear, FundingSource, FundingAllocation, PlantingAcres, PlantingCosts,
 PrecommercialThinAcres, PrecommercialThinCosts, OtherProjectDescription, OtherProjectAcres, OtherProjectMetric, OtherProjectCosts, AdminCosts, CarryoverFunds, Comments) VALUES
 ('b0a1c2d3-0020-4000-8000-000000000001', 'CR01', 2015, 'FD', 20000, 150, 12000, 80, 6000, 'Site preparation', 20, 'Acres', 1000, 500, 500, 'Spring planting'),
 ('b0a1c2d3-0020-4000-8000-000000000002', 'EV01', 2015, 'TPA', 8000, 60, 4800, NULL, NULL, 'Fencing', NULL, 'Miles', 1500, 400, 1300, NULL);

INSERT INTO FD_AnnualInventory(FDAnnualReportID, ReservationCode, FiscalYear, BeginningReforestAcres, AccomplishedReforestAcres, AdminReductionReforestAcres,
 AccruedReforestAcres, EndingReforestAcres, BeginningCFSIAcres, AccomplishedCFSIAcres, AdminReductionCFSIAcres, AccruedCFSIAcres, EndingCFSIAcres, Comments) VALUES
 ('b0a1c2d3-0021-4000-8000-000000000001', 'CR01', 2015, 1200, 150, 50, 100, 1100, 800, 80, 20, 60, 760, 'Backlog from 2013 fire'),
 ('b0a1c2d3-0021-4000-8000-000000000002', 'EV01', 2015, 400, 60, 0, 30, 370, 300, NULL, 0, 25, 325, NULL);

INSERT INTO FD_ProposedProjects(FDAnnualReportID, ReservationCode, FiscalYear, BeginningReforestAcres, FundingSource, TotalFundsRequested, PlantingFundsRequested,
 PrecommercialThinFundsRequested, OtherProjectsFundsRequested, AdminCostsRequested, EstPlantingAcres, EstPrecommercialThinAcres, OtherProjectsType, OtherProjectsEstAcres, Comments) VALUES
 ('b0a1c2d3-0022-4000-8000-000000000001', 'CR01', 2015, 1100, 'FD', 25000, 12000, 8000, 3000, 2000, 150, 100, 'Site preparation', 25, 'Planting and thinning'),
 ('b0a1c2d3-0022-4000-8000-000000000002', 'CR02', 2015, 300, 'TPA', 9000, 5000, 2000, 0, 2000, 60, 30, NULL, NULL, NULL);

INSERT INTO TS_AnnualReport(TSAnnualReportID, ReservationCode, FiscalYear, TotalAvailableMBM, TotalAvailableCDS, NetTimberVolumeOffered_MBM, NetTimberVolumeSold_MBM,
 GrossTimberVolumeHarvested_MBM, TimberValueHarvested, TimberAcresHarvested, NonTimberValueHarvested_NotMBM, VolumeCutInTrespass_MBM, ValueCutInTrespass,
 VolumeFreeUsePermits_MBM, ValueFreeUsePermits, Comments) VALUES
 ('b0a1c2d3-0023-4000-8000-000000000001', 'CR01', 2015, 45000, 0, 30000, 28000, 26000, 5200000, 1800, 12000, 15, 3000, 120, 0, 'Two sales advertised'),
 ('b0a1c2d3-0023-4000-8000-000000000002', 'EV01', 2015, 8000, 1500, 5000, 4500, 4200, 630000, 400, NULL, NULL, NULL, 40, 0, NULL),
 ('b0a1c2d3-0023-4000-8000-000000000003', 'RR01', 2015, 2000, 9000, 1500, 1500, 1400, 150000, 250, 8000, 0, 0, 300, 0, 'Fuelwood permits');
