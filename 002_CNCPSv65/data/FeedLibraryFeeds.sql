-- The feeds of CNCPS Feed Library.mdb, loaded after FeedLibrarySchema.sql.
-- Five plain feeds (no composites), one row each in Feeds, Feeds_Chemical, Feeds_Chemical_II and
-- Feeds_DefaultAmts, every column the program reads given a value.
--
-- Units are those the program shows: % of DM, except SP (% CP), NPN (ammonia, % SP), ADIP and NDIP
-- (% CP), peNDF and Lignin (% NDF), L1_RUP_1X (% CP), amino acids (% CP), TFA_EE (% EE), the
-- fatty acids C12_0 ... OtherLipid (% of total fatty acids), Fe to Co and I (ppm), VitA and VitD
-- (KIU/kg), VitE (IU/kg), rates *_kd and LipolysisRate (%/h), intestinal digestibilities *_ID (%),
-- absorption coefficients *_BioAvail (fraction), BasePrice (per tonne as fed), Density (kg/m3),
-- default and optimizer amounts (kg DM/day), dNDF (% NDF digested in vitro at the hours named).
--
-- Sources (values rounded):
-- * DM, CP, NDF, ADF, lignin, ether extract, ash, minerals and the amino acids: NRC (2001),
--   Nutrient Requirements of Dairy Cattle, 7th rev. ed., Tables 15-1, 15-2a and 15-3.
-- * Absorption coefficients of the minerals: NRC (2001), chapter 6 (forages and concentrates).
-- * Protein and carbohydrate fractions, their rates and intestinal digestibilities: the published
--   fractionation scheme of Sniffen et al. (1992, J. Anim. Sci. 70:3562) with the rates of
--   Tylutki et al. (2008, Anim. Feed Sci. Technol. 143:174) and Higgs et al. (2015, J. Dairy Sci.
--   98:6340); NFC = 100 - (NDF - NDICP) - CP - EE - ash, split into acids, sugar, starch and
--   soluble fibre.
-- * Fatty acid profiles: typical published analyses of these feeds; lipolysis rate after Moate
--   et al. (2004, J. Dairy Sci. 87:3286).
-- * dStarch2 and dStarch7 are the starch digested by 2 and 7 h at CHO_B1_kd, as the program
--   computes them. uNDF = NDF x (100 - dNDF at 240 h for forages, 120 h otherwise) / 100.
-- Values with no published table behind them are 0: the feed additives, Leucine/Isoleucine/
-- Valine (duplicates of Leu/Ile/Val the model does not use), AdjFactor, the Ross N fractions
-- (Use_UN_Ross off) and the inputted DCAD. Prices, densities and the default and optimizer
-- amounts per animal type are plain working values, not table values.

-- Corn silage, normal (32 to 38 % DM)
INSERT INTO Feeds (Source, SourceID, FeedName, FeedType, LastUpdateDate, EditedBy, BasePrice, AvailableInMill, Density, FeedDataSource, PWD)
  VALUES ('NRC2001', '1', 'Corn Silage Normal', 'Grain Type Forage', '2001-01-01 00:00:00', '', 55, 1, 650, 'NRC (2001) Nutrient Requirements of Dairy Cattle', '');
INSERT INTO Feeds_Chemical (Source, SourceID, FeedName) VALUES ('NRC2001', '1', 'Corn Silage Normal');
UPDATE Feeds_Chemical SET
  DM = 35.1, Conc = 0, Forage = 100, CP = 8.8, SP = 50, NPN = 20, ADIP = 7, NDIP = 12, NFC = 39.8,
  Acetic = 1.5, Propionic = 0.1, Butyric = 0, Lactic = 5, OtherOas = 0.5, Sugar = 1.5, Starch = 30, SolFiber = 1.2,
  ADF = 28.1, NDF = 45, peNDF = 85, Lignin = 5.8, Ash = 4.3, L1_RUP_1X = 27,
  Met = 1.51, Lys = 2.51, Arg = 2.03, Thr = 3.29, Leu = 8.41, Ile = 3.36, Val = 4.56, His = 1.79, Phe = 3.97, Trp = 0.45,
  Leucine = 0, Isoleucine = 0, Valine = 0,
  EE = 3.2, TFA_EE = 62.5, TFA_DM = 2, Glycerol = 0.2, Pigment = 1,
  C12_0 = 0.5, C14_0 = 0.5, C16_0 = 17, C16_1 = 0.5, C18_0 = 2.5, C18_1_Trans = 0, C18_1_Cis = 20, C18_2 = 47, C18_3 = 7, OtherLipid = 5,
  Ca = 0.28, P = 0.26, Mg = 0.17, K = 1.2, S = 0.14, Na = 0.01, Cl = 0.29,
  Fe = 104, Zn = 24, Cu = 6, Mn = 36, Se = 0.04, Co = 0.03, I = 0, VitA = 0, VitD = 0, VitE = 30,
  CHO_A1_kd = 0, CHO_A2_kd = 7, CHO_A3_kd = 5, CHO_A4_kd = 40, CHO_B1_kd = 25, CHO_B2_kd = 30, CHO_B3_kd = 4.5, CHO_C_kd = 0,
  Prot_A_kd = 10000, Prot_B1_kd = 200, Prot_B2_kd = 5, Prot_B3_kd = 0.5, Prot_C_kd = 0, LipolysisRate = 500, AdjFactor = 0,
  CHO_A1_ID = 100, CHO_A2_ID = 100, CHO_A3_ID = 100, CHO_A4_ID = 100, CHO_B1_ID = 90, CHO_B2_ID = 100, CHO_B3_ID = 20, CHO_C_ID = 0,
  Prot_A_ID = 100, Prot_B1_ID = 100, Prot_B2_ID = 100, Prot_B3_ID = 80, Prot_C_ID = 0, Fat_ID = 95,
  C12_0_ID = 95, C14_0_ID = 95, C16_0_ID = 90, C16_1_ID = 90, C18_0_ID = 80, C18_1_Trans_ID = 85, C18_1_Cis_ID = 85, C18_2_ID = 85, C18_3_ID = 85, OtherLipid_ID = 80,
  Ca_BioAvail = 0.3, P_BioAvail = 0.64, Mg_BioAvail = 0.16, K_BioAvail = 0.9, S_BioAvail = 1, Na_BioAvail = 0.9, Cl_BioAvail = 0.9, Fe_BioAvail = 0.1, Zn_BioAvail = 0.15, Cu_BioAvail = 0.04, Mn_BioAvail = 0.0075, Se_BioAvail = 1, Co_BioAvail = 1, I_BioAvail = 0.85, VitA_BioAvail = 1, VitD_BioAvail = 1, VitE_BioAvail = 1,
  Monensin = 0, Lasalocid = 0, Decoquinate = 0, Yeast = 0, Beta_Agonist = 0, Virginiamycin = 0, Aureomycin = 0, Chlortetracycline = 0, Oxytetracycline = 0, Salinomycin = 0, Zinc_Bacitracin = 0, Niacin = 0, Biotin = 0, Choline = 0, Chromium = 0, Organic_Chromium = 0, Organic_Zinc = 0, Organic_Copper = 0, Organic_Manganese = 0, Organic_Selenium = 0, Organic_Cobalt = 0, Enzymes = 0, Toxin_Binders = 0, Flavor = 0, Inputted_DCAD1 = 0, Inputted_DCAD2 = 0
WHERE Source = 'NRC2001' AND SourceID = '1' AND FeedName = 'Corn Silage Normal';
INSERT INTO Feeds_Chemical_II (Source, SourceID, FeedName, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C,
    dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, Use_UN_Ross, RUN_Ross, IUN_Ross)
  VALUES ('NRC2001', '1', 'Corn Silage Normal', 9.9, 55, 39.3, 82.6, 30, 0, 30, 55, 70, 75, 78, 0, 0, 0);
INSERT INTO Feeds_DefaultAmts (Source, SourceID, FeedName,
    MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt,
    LDC_Opt_Min, LDC_Opt_Max, LDC_Opt_SafeMin, LDC_Opt_SafeMax, LBC_Opt_Min, LBC_Opt_Max, LBC_Opt_SafeMin, LBC_Opt_SafeMax, DC_Opt_Min, DC_Opt_Max, DC_Opt_SafeMin, DC_Opt_SafeMax,
    RH_Opt_Min, RH_Opt_Max, RH_Opt_SafeMin, RH_Opt_SafeMax, GF_Opt_Min, GF_Opt_Max, GF_Opt_SafeMin, GF_Opt_SafeMax, DP_Opt_Min, DP_Opt_Max, DP_Opt_SafeMin, DP_Opt_SafeMax)
  VALUES ('NRC2001', '1', 'Corn Silage Normal',
    0, 100, 10, 4, 5, 3, 1.5, 6,
    0, 16, 0, 16, 0, 10, 0, 10, 0, 9, 0, 9,
    0, 6, 0, 6, 0, 6, 0, 6, 0, 12, 0, 12);

-- Alfalfa (legume) hay, mid maturity
INSERT INTO Feeds (Source, SourceID, FeedName, FeedType, LastUpdateDate, EditedBy, BasePrice, AvailableInMill, Density, FeedDataSource, PWD)
  VALUES ('NRC2001', '2', 'Alfalfa Hay Mid Maturity', 'Hay Crop Forage', '2001-01-01 00:00:00', '', 220, 1, 150, 'NRC (2001) Nutrient Requirements of Dairy Cattle', '');
INSERT INTO Feeds_Chemical (Source, SourceID, FeedName) VALUES ('NRC2001', '2', 'Alfalfa Hay Mid Maturity');
UPDATE Feeds_Chemical SET
  DM = 89, Conc = 0, Forage = 100, CP = 20, SP = 30, NPN = 10, ADIP = 8, NDIP = 18, NFC = 30,
  Acetic = 0, Propionic = 0, Butyric = 0, Lactic = 0, OtherOas = 4, Sugar = 6, Starch = 2, SolFiber = 18,
  ADF = 32, NDF = 41.6, peNDF = 92, Lignin = 17.1, Ash = 9.5, L1_RUP_1X = 20,
  Met = 1.46, Lys = 4.98, Arg = 4.38, Thr = 3.86, Leu = 7.06, Ile = 4.08, Val = 5.13, His = 1.88, Phe = 4.62, Trp = 1.49,
  Leucine = 0, Isoleucine = 0, Valine = 0,
  EE = 2.5, TFA_EE = 52, TFA_DM = 1.3, Glycerol = 0.13, Pigment = 1.07,
  C12_0 = 0.5, C14_0 = 1, C16_0 = 20, C16_1 = 1.5, C18_0 = 3.5, C18_1_Trans = 0, C18_1_Cis = 3, C18_2 = 17, C18_3 = 40, OtherLipid = 13.5,
  Ca = 1.37, P = 0.28, Mg = 0.3, K = 2.37, S = 0.28, Na = 0.12, Cl = 0.5,
  Fe = 207, Zn = 24, Cu = 9, Mn = 36, Se = 0.1, Co = 0.2, I = 0, VitA = 0, VitD = 0, VitE = 40,
  CHO_A1_kd = 0, CHO_A2_kd = 7, CHO_A3_kd = 5, CHO_A4_kd = 40, CHO_B1_kd = 25, CHO_B2_kd = 30, CHO_B3_kd = 5.5, CHO_C_kd = 0,
  Prot_A_kd = 10000, Prot_B1_kd = 250, Prot_B2_kd = 10, Prot_B3_kd = 0.6, Prot_C_kd = 0, LipolysisRate = 500, AdjFactor = 0,
  CHO_A1_ID = 100, CHO_A2_ID = 100, CHO_A3_ID = 100, CHO_A4_ID = 100, CHO_B1_ID = 90, CHO_B2_ID = 100, CHO_B3_ID = 20, CHO_C_ID = 0,
  Prot_A_ID = 100, Prot_B1_ID = 100, Prot_B2_ID = 100, Prot_B3_ID = 80, Prot_C_ID = 0, Fat_ID = 95,
  C12_0_ID = 95, C14_0_ID = 95, C16_0_ID = 90, C16_1_ID = 90, C18_0_ID = 80, C18_1_Trans_ID = 85, C18_1_Cis_ID = 85, C18_2_ID = 85, C18_3_ID = 85, OtherLipid_ID = 80,
  Ca_BioAvail = 0.3, P_BioAvail = 0.64, Mg_BioAvail = 0.16, K_BioAvail = 0.9, S_BioAvail = 1, Na_BioAvail = 0.9, Cl_BioAvail = 0.9, Fe_BioAvail = 0.1, Zn_BioAvail = 0.15, Cu_BioAvail = 0.04, Mn_BioAvail = 0.0075, Se_BioAvail = 1, Co_BioAvail = 1, I_BioAvail = 0.85, VitA_BioAvail = 1, VitD_BioAvail = 1, VitE_BioAvail = 1,
  Monensin = 0, Lasalocid = 0, Decoquinate = 0, Yeast = 0, Beta_Agonist = 0, Virginiamycin = 0, Aureomycin = 0, Chlortetracycline = 0, Oxytetracycline = 0, Salinomycin = 0, Zinc_Bacitracin = 0, Niacin = 0, Biotin = 0, Choline = 0, Chromium = 0, Organic_Chromium = 0, Organic_Zinc = 0, Organic_Copper = 0, Organic_Manganese = 0, Organic_Selenium = 0, Organic_Cobalt = 0, Enzymes = 0, Toxin_Binders = 0, Flavor = 0, Inputted_DCAD1 = 0, Inputted_DCAD2 = 0
WHERE Source = 'NRC2001' AND SourceID = '2' AND FeedName = 'Alfalfa Hay Mid Maturity';
INSERT INTO Feeds_Chemical_II (Source, SourceID, FeedName, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C,
    dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, Use_UN_Ross, RUN_Ross, IUN_Ross)
  VALUES ('NRC2001', '2', 'Alfalfa Hay Mid Maturity', 18.72, 42, 39.3, 82.6, 30, 0, 30, 42, 50, 53, 55, 0, 0, 0);
INSERT INTO Feeds_DefaultAmts (Source, SourceID, FeedName,
    MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt,
    LDC_Opt_Min, LDC_Opt_Max, LDC_Opt_SafeMin, LDC_Opt_SafeMax, LBC_Opt_Min, LBC_Opt_Max, LBC_Opt_SafeMin, LBC_Opt_SafeMax, DC_Opt_Min, DC_Opt_Max, DC_Opt_SafeMin, DC_Opt_SafeMax,
    RH_Opt_Min, RH_Opt_Max, RH_Opt_SafeMin, RH_Opt_SafeMax, GF_Opt_Min, GF_Opt_Max, GF_Opt_SafeMin, GF_Opt_SafeMax, DP_Opt_Min, DP_Opt_Max, DP_Opt_SafeMin, DP_Opt_SafeMax)
  VALUES ('NRC2001', '2', 'Alfalfa Hay Mid Maturity',
    0, 100, 4, 6, 5, 3, 0.5, 4,
    0, 8, 0, 8, 0, 12, 0, 12, 0, 10, 0, 10,
    0, 7, 0, 7, 0, 3, 0, 3, 0, 8, 0, 8);

-- Corn grain, ground, dry
INSERT INTO Feeds (Source, SourceID, FeedName, FeedType, LastUpdateDate, EditedBy, BasePrice, AvailableInMill, Density, FeedDataSource, PWD)
  VALUES ('NRC2001', '3', 'Corn Grain Ground Dry', 'Energy', '2001-01-01 00:00:00', '', 190, 1, 580, 'NRC (2001) Nutrient Requirements of Dairy Cattle', '');
INSERT INTO Feeds_Chemical (Source, SourceID, FeedName) VALUES ('NRC2001', '3', 'Corn Grain Ground Dry');
UPDATE Feeds_Chemical SET
  DM = 88.1, Conc = 100, Forage = 0, CP = 9.4, SP = 12, NPN = 4, ADIP = 2, NDIP = 9, NFC = 76.2,
  Acetic = 0, Propionic = 0, Butyric = 0, Lactic = 0, OtherOas = 0, Sugar = 2, Starch = 72, SolFiber = 2.2,
  ADF = 3.4, NDF = 9.5, peNDF = 40, Lignin = 9.5, Ash = 1.5, L1_RUP_1X = 47,
  Met = 2.09, Lys = 2.82, Arg = 4.74, Thr = 3.5, Leu = 11.66, Ile = 3.44, Val = 4.61, His = 3, Phe = 4.72, Trp = 0.71,
  Leucine = 0, Isoleucine = 0, Valine = 0,
  EE = 4.2, TFA_EE = 78.6, TFA_DM = 3.3, Glycerol = 0.35, Pigment = 0.55,
  C12_0 = 0, C14_0 = 0.1, C16_0 = 13, C16_1 = 0.2, C18_0 = 2, C18_1_Trans = 0, C18_1_Cis = 28, C18_2 = 54, C18_3 = 1.5, OtherLipid = 1.2,
  Ca = 0.04, P = 0.3, Mg = 0.12, K = 0.42, S = 0.1, Na = 0.02, Cl = 0.08,
  Fe = 54, Zn = 24, Cu = 3, Mn = 11, Se = 0.07, Co = 0.02, I = 0, VitA = 0, VitD = 0, VitE = 20,
  CHO_A1_kd = 0, CHO_A2_kd = 7, CHO_A3_kd = 5, CHO_A4_kd = 40, CHO_B1_kd = 15, CHO_B2_kd = 20, CHO_B3_kd = 6, CHO_C_kd = 0,
  Prot_A_kd = 10000, Prot_B1_kd = 150, Prot_B2_kd = 4, Prot_B3_kd = 0.2, Prot_C_kd = 0, LipolysisRate = 500, AdjFactor = 0,
  CHO_A1_ID = 100, CHO_A2_ID = 100, CHO_A3_ID = 100, CHO_A4_ID = 100, CHO_B1_ID = 80, CHO_B2_ID = 100, CHO_B3_ID = 20, CHO_C_ID = 0,
  Prot_A_ID = 100, Prot_B1_ID = 100, Prot_B2_ID = 100, Prot_B3_ID = 80, Prot_C_ID = 0, Fat_ID = 95,
  C12_0_ID = 95, C14_0_ID = 95, C16_0_ID = 90, C16_1_ID = 90, C18_0_ID = 80, C18_1_Trans_ID = 85, C18_1_Cis_ID = 85, C18_2_ID = 85, C18_3_ID = 85, OtherLipid_ID = 80,
  Ca_BioAvail = 0.6, P_BioAvail = 0.7, Mg_BioAvail = 0.16, K_BioAvail = 0.9, S_BioAvail = 1, Na_BioAvail = 0.9, Cl_BioAvail = 0.9, Fe_BioAvail = 0.1, Zn_BioAvail = 0.15, Cu_BioAvail = 0.05, Mn_BioAvail = 0.0075, Se_BioAvail = 1, Co_BioAvail = 1, I_BioAvail = 0.85, VitA_BioAvail = 1, VitD_BioAvail = 1, VitE_BioAvail = 1,
  Monensin = 0, Lasalocid = 0, Decoquinate = 0, Yeast = 0, Beta_Agonist = 0, Virginiamycin = 0, Aureomycin = 0, Chlortetracycline = 0, Oxytetracycline = 0, Salinomycin = 0, Zinc_Bacitracin = 0, Niacin = 0, Biotin = 0, Choline = 0, Chromium = 0, Organic_Chromium = 0, Organic_Zinc = 0, Organic_Copper = 0, Organic_Manganese = 0, Organic_Selenium = 0, Organic_Cobalt = 0, Enzymes = 0, Toxin_Binders = 0, Flavor = 0, Inputted_DCAD1 = 0, Inputted_DCAD2 = 0
WHERE Source = 'NRC2001' AND SourceID = '3' AND FeedName = 'Corn Grain Ground Dry';
INSERT INTO Feeds_Chemical_II (Source, SourceID, FeedName, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C,
    dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, Use_UN_Ross, RUN_Ross, IUN_Ross)
  VALUES ('NRC2001', '3', 'Corn Grain Ground Dry', 1.43, 60, 25.9, 65, 30, 0, 35, 60, 80, 85, 88, 0, 0, 0);
INSERT INTO Feeds_DefaultAmts (Source, SourceID, FeedName,
    MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt,
    LDC_Opt_Min, LDC_Opt_Max, LDC_Opt_SafeMin, LDC_Opt_SafeMax, LBC_Opt_Min, LBC_Opt_Max, LBC_Opt_SafeMin, LBC_Opt_SafeMax, DC_Opt_Min, DC_Opt_Max, DC_Opt_SafeMin, DC_Opt_SafeMax,
    RH_Opt_Min, RH_Opt_Max, RH_Opt_SafeMin, RH_Opt_SafeMax, GF_Opt_Min, GF_Opt_Max, GF_Opt_SafeMin, GF_Opt_SafeMax, DP_Opt_Min, DP_Opt_Max, DP_Opt_SafeMin, DP_Opt_SafeMax)
  VALUES ('NRC2001', '3', 'Corn Grain Ground Dry',
    0, 100, 6, 1, 1, 1, 6, 3,
    0, 9, 0, 9, 0, 4, 0, 4, 0, 3, 0, 3,
    0, 3, 0, 3, 0, 9, 0, 9, 0, 6, 0, 6);

-- Soybean meal, solvent extracted, 48 % CP
INSERT INTO Feeds (Source, SourceID, FeedName, FeedType, LastUpdateDate, EditedBy, BasePrice, AvailableInMill, Density, FeedDataSource, PWD)
  VALUES ('NRC2001', '4', 'Soybean Meal Solvent 48', 'Plant Protein', '2001-01-01 00:00:00', '', 420, 1, 640, 'NRC (2001) Nutrient Requirements of Dairy Cattle', '');
INSERT INTO Feeds_Chemical (Source, SourceID, FeedName) VALUES ('NRC2001', '4', 'Soybean Meal Solvent 48');
UPDATE Feeds_Chemical SET
  DM = 89.5, Conc = 100, Forage = 0, CP = 53.8, SP = 18, NPN = 5, ADIP = 1.5, NDIP = 4, NFC = 31,
  Acetic = 0, Propionic = 0, Butyric = 0, Lactic = 0, OtherOas = 0, Sugar = 9, Starch = 2.5, SolFiber = 19.5,
  ADF = 6.2, NDF = 9.8, peNDF = 23, Lignin = 6.1, Ash = 6.6, L1_RUP_1X = 37,
  Met = 1.41, Lys = 6.29, Arg = 7.26, Thr = 3.94, Leu = 7.62, Ile = 4.56, Val = 4.72, His = 2.75, Phe = 5.2, Trp = 1.31,
  Leucine = 0, Isoleucine = 0, Valine = 0,
  EE = 1.1, TFA_EE = 72.7, TFA_DM = 0.8, Glycerol = 0.1, Pigment = 0.2,
  C12_0 = 0, C14_0 = 0.2, C16_0 = 18, C16_1 = 0.2, C18_0 = 4, C18_1_Trans = 0, C18_1_Cis = 20, C18_2 = 50, C18_3 = 7, OtherLipid = 0.6,
  Ca = 0.4, P = 0.71, Mg = 0.31, K = 2.22, S = 0.46, Na = 0.04, Cl = 0.13,
  Fe = 185, Zn = 57, Cu = 17, Mn = 43, Se = 0.1, Co = 0.1, I = 0, VitA = 0, VitD = 0, VitE = 3,
  CHO_A1_kd = 0, CHO_A2_kd = 7, CHO_A3_kd = 5, CHO_A4_kd = 40, CHO_B1_kd = 20, CHO_B2_kd = 30, CHO_B3_kd = 8, CHO_C_kd = 0,
  Prot_A_kd = 10000, Prot_B1_kd = 230, Prot_B2_kd = 10, Prot_B3_kd = 1, Prot_C_kd = 0, LipolysisRate = 500, AdjFactor = 0,
  CHO_A1_ID = 100, CHO_A2_ID = 100, CHO_A3_ID = 100, CHO_A4_ID = 100, CHO_B1_ID = 90, CHO_B2_ID = 100, CHO_B3_ID = 20, CHO_C_ID = 0,
  Prot_A_ID = 100, Prot_B1_ID = 100, Prot_B2_ID = 100, Prot_B3_ID = 80, Prot_C_ID = 0, Fat_ID = 95,
  C12_0_ID = 95, C14_0_ID = 95, C16_0_ID = 90, C16_1_ID = 90, C18_0_ID = 80, C18_1_Trans_ID = 85, C18_1_Cis_ID = 85, C18_2_ID = 85, C18_3_ID = 85, OtherLipid_ID = 80,
  Ca_BioAvail = 0.6, P_BioAvail = 0.7, Mg_BioAvail = 0.16, K_BioAvail = 0.9, S_BioAvail = 1, Na_BioAvail = 0.9, Cl_BioAvail = 0.9, Fe_BioAvail = 0.1, Zn_BioAvail = 0.15, Cu_BioAvail = 0.05, Mn_BioAvail = 0.0075, Se_BioAvail = 1, Co_BioAvail = 1, I_BioAvail = 0.85, VitA_BioAvail = 1, VitD_BioAvail = 1, VitE_BioAvail = 1,
  Monensin = 0, Lasalocid = 0, Decoquinate = 0, Yeast = 0, Beta_Agonist = 0, Virginiamycin = 0, Aureomycin = 0, Chlortetracycline = 0, Oxytetracycline = 0, Salinomycin = 0, Zinc_Bacitracin = 0, Niacin = 0, Biotin = 0, Choline = 0, Chromium = 0, Organic_Chromium = 0, Organic_Zinc = 0, Organic_Copper = 0, Organic_Manganese = 0, Organic_Selenium = 0, Organic_Cobalt = 0, Enzymes = 0, Toxin_Binders = 0, Flavor = 0, Inputted_DCAD1 = 0, Inputted_DCAD2 = 0
WHERE Source = 'NRC2001' AND SourceID = '4' AND FeedName = 'Soybean Meal Solvent 48';
INSERT INTO Feeds_Chemical_II (Source, SourceID, FeedName, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C,
    dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, Use_UN_Ross, RUN_Ross, IUN_Ross)
  VALUES ('NRC2001', '4', 'Soybean Meal Solvent 48', 0.39, 90, 33, 75.3, 30, 0, 70, 90, 95, 96, 97, 0, 0, 0);
INSERT INTO Feeds_DefaultAmts (Source, SourceID, FeedName,
    MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt,
    LDC_Opt_Min, LDC_Opt_Max, LDC_Opt_SafeMin, LDC_Opt_SafeMax, LBC_Opt_Min, LBC_Opt_Max, LBC_Opt_SafeMin, LBC_Opt_SafeMax, DC_Opt_Min, DC_Opt_Max, DC_Opt_SafeMin, DC_Opt_SafeMax,
    RH_Opt_Min, RH_Opt_Max, RH_Opt_SafeMin, RH_Opt_SafeMax, GF_Opt_Min, GF_Opt_Max, GF_Opt_SafeMin, GF_Opt_SafeMax, DP_Opt_Min, DP_Opt_Max, DP_Opt_SafeMin, DP_Opt_SafeMax)
  VALUES ('NRC2001', '4', 'Soybean Meal Solvent 48',
    0, 100, 2.5, 0.5, 0.7, 0.5, 0.6, 1.5,
    0, 4.5, 0, 4.5, 0, 1.5, 0, 1.5, 0, 1.5, 0, 1.5,
    0, 1.2, 0, 1.2, 0, 1.5, 0, 1.5, 0, 3, 0, 3);

-- Limestone, ground (calcium carbonate)
INSERT INTO Feeds (Source, SourceID, FeedName, FeedType, LastUpdateDate, EditedBy, BasePrice, AvailableInMill, Density, FeedDataSource, PWD)
  VALUES ('NRC2001', '5', 'Limestone Ground', 'Min/Vit', '2001-01-01 00:00:00', '', 70, 1, 1200, 'NRC (2001) Nutrient Requirements of Dairy Cattle', '');
INSERT INTO Feeds_Chemical (Source, SourceID, FeedName) VALUES ('NRC2001', '5', 'Limestone Ground');
UPDATE Feeds_Chemical SET
  DM = 100, Conc = 100, Forage = 0, CP = 0, SP = 0, NPN = 0, ADIP = 0, NDIP = 0, NFC = 0,
  Acetic = 0, Propionic = 0, Butyric = 0, Lactic = 0, OtherOas = 0, Sugar = 0, Starch = 0, SolFiber = 0,
  ADF = 0, NDF = 0, peNDF = 0, Lignin = 0, Ash = 100, L1_RUP_1X = 0,
  Met = 0, Lys = 0, Arg = 0, Thr = 0, Leu = 0, Ile = 0, Val = 0, His = 0, Phe = 0, Trp = 0,
  Leucine = 0, Isoleucine = 0, Valine = 0,
  EE = 0, TFA_EE = 0, TFA_DM = 0, Glycerol = 0, Pigment = 0,
  C12_0 = 0, C14_0 = 0, C16_0 = 0, C16_1 = 0, C18_0 = 0, C18_1_Trans = 0, C18_1_Cis = 0, C18_2 = 0, C18_3 = 0, OtherLipid = 0,
  Ca = 34, P = 0.02, Mg = 2.06, K = 0.12, S = 0.04, Na = 0.06, Cl = 0.03,
  Fe = 3500, Zn = 30, Cu = 6, Mn = 300, Se = 0, Co = 0, I = 0, VitA = 0, VitD = 0, VitE = 0,
  CHO_A1_kd = 0, CHO_A2_kd = 0, CHO_A3_kd = 0, CHO_A4_kd = 0, CHO_B1_kd = 0, CHO_B2_kd = 0, CHO_B3_kd = 0, CHO_C_kd = 0,
  Prot_A_kd = 0, Prot_B1_kd = 0, Prot_B2_kd = 0, Prot_B3_kd = 0, Prot_C_kd = 0, LipolysisRate = 0, AdjFactor = 0,
  CHO_A1_ID = 0, CHO_A2_ID = 0, CHO_A3_ID = 0, CHO_A4_ID = 0, CHO_B1_ID = 0, CHO_B2_ID = 0, CHO_B3_ID = 0, CHO_C_ID = 0,
  Prot_A_ID = 0, Prot_B1_ID = 0, Prot_B2_ID = 0, Prot_B3_ID = 0, Prot_C_ID = 0, Fat_ID = 0,
  C12_0_ID = 0, C14_0_ID = 0, C16_0_ID = 0, C16_1_ID = 0, C18_0_ID = 0, C18_1_Trans_ID = 0, C18_1_Cis_ID = 0, C18_2_ID = 0, C18_3_ID = 0, OtherLipid_ID = 0,
  Ca_BioAvail = 0.7, P_BioAvail = 0.7, Mg_BioAvail = 0.16, K_BioAvail = 0.9, S_BioAvail = 1, Na_BioAvail = 0.9, Cl_BioAvail = 0.9, Fe_BioAvail = 0.1, Zn_BioAvail = 0.15, Cu_BioAvail = 0.05, Mn_BioAvail = 0.0075, Se_BioAvail = 1, Co_BioAvail = 1, I_BioAvail = 0.85, VitA_BioAvail = 1, VitD_BioAvail = 1, VitE_BioAvail = 1,
  Monensin = 0, Lasalocid = 0, Decoquinate = 0, Yeast = 0, Beta_Agonist = 0, Virginiamycin = 0, Aureomycin = 0, Chlortetracycline = 0, Oxytetracycline = 0, Salinomycin = 0, Zinc_Bacitracin = 0, Niacin = 0, Biotin = 0, Choline = 0, Chromium = 0, Organic_Chromium = 0, Organic_Zinc = 0, Organic_Copper = 0, Organic_Manganese = 0, Organic_Selenium = 0, Organic_Cobalt = 0, Enzymes = 0, Toxin_Binders = 0, Flavor = 0, Inputted_DCAD1 = 0, Inputted_DCAD2 = 0
WHERE Source = 'NRC2001' AND SourceID = '5' AND FeedName = 'Limestone Ground';
INSERT INTO Feeds_Chemical_II (Source, SourceID, FeedName, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C,
    dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, Use_UN_Ross, RUN_Ross, IUN_Ross)
  VALUES ('NRC2001', '5', 'Limestone Ground', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0);
INSERT INTO Feeds_DefaultAmts (Source, SourceID, FeedName,
    MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt,
    LDC_Opt_Min, LDC_Opt_Max, LDC_Opt_SafeMin, LDC_Opt_SafeMax, LBC_Opt_Min, LBC_Opt_Max, LBC_Opt_SafeMin, LBC_Opt_SafeMax, DC_Opt_Min, DC_Opt_Max, DC_Opt_SafeMin, DC_Opt_SafeMax,
    RH_Opt_Min, RH_Opt_Max, RH_Opt_SafeMin, RH_Opt_SafeMax, GF_Opt_Min, GF_Opt_Max, GF_Opt_SafeMin, GF_Opt_SafeMax, DP_Opt_Min, DP_Opt_Max, DP_Opt_SafeMin, DP_Opt_SafeMax)
  VALUES ('NRC2001', '5', 'Limestone Ground',
    0, 100, 0.2, 0.05, 0.05, 0.05, 0.08, 0.1,
    0, 0.35, 0, 0.35, 0, 0.15, 0, 0.15, 0, 0.1, 0, 0.1,
    0, 0.1, 0, 0.1, 0, 0.15, 0, 0.15, 0, 0.25, 0, 0.25);
