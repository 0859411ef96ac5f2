Partial Module DatabaseOperations
  'Takes in a string that represents the component name of a feed
  'and converts it into a string that represents the corresponding 
  'name of the column in the feed table in the database.
  Function GetColumnNameFromFeedComponent(ByVal ComponentName As String) As String
    'The value to be returned.
    Dim ColumnName As String = ComponentName

    'Identify table column name using case statement.
    Select Case ComponentName
      ' Each Case compares the label with its listed strings in order, and the first match wins,
      ' so a string added here that already appears higher up would never reach its new branch.
      ' Matching is exact string equality under the module's Option Compare setting, so spacing,
      ' parentheses and unit suffixes must agree with the label character for character. Several
      ' branches, like this one, return the same text they received, which is also what the Else
      ' branch returns; they record known column names without changing the value.
      Case "Source" : ColumnName = "Source"
      Case "SourceID" : ColumnName = "SourceID"
      ' Two spellings, the joined form and the spaced display label, lead to one column, so either
      ' form of the label may be passed in.
      Case "FeedName", "Feed Name" : ColumnName = "FeedName"
      Case "Password", "Pwd" : ColumnName = "Password"
      Case "LastUpdateDate", "Last Update Date" : ColumnName = "LastUpdateDate"
      Case "EditedBy", "Edited By" : ColumnName = "EditedBy"
      Case "FeedType", "Feed Type" : ColumnName = "FeedType"
      ' Both case expressions are built on every call from CNCPS_Main.Settings.CurrencyUnits, so
      ' the match follows the current setting. With units "USD", the accepted labels are "Base
      ' Price (USD/MT)" and "Base Price (USD/ton)". A label made under a different unit setting
      ' matches neither and is returned unchanged. If the setting is Nothing, VB concatenation
      ' treats it as an empty string, which gives "Base Price (/MT)".
      Case "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/MT)", "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/ton)" : ColumnName = "BasePrice"
      Case "FeedLocation", "Feed Location" : ColumnName = "FeedLocation"
      ' Three labels, including the short "Available", all lead to the AvailableToFeed column.
      Case "AvailableToFeed", "Available To Feed", "Available" : ColumnName = "AvailableToFeed"
      Case "UserWillUse", "User Will Use" : ColumnName = "UserWillUse"
      Case "Density", "Density (kg/m^3)" : ColumnName = "Density"
      ' Four labels map to FeedDataSource; "Data Source" is kept apart from the plain "Source"
      ' label, which has its own Source column.
      Case "Feed Data Source", "Data Source", "FeedDataSource", "DataSource" : ColumnName = "FeedDataSource"
      Case "RoundingLevel", "Rounding Level" : ColumnName = "RoundingLevel"
      Case "UseGrindingCost", "Use Grinding Cost" : ColumnName = "UseGrindingCost"
      Case "UseMixingCost", "Use Mixing Cost" : ColumnName = "UseMixingCost"
      Case "UsePelletingCost", "Use Pelleting Cost" : ColumnName = "UsePelletingCost"
      Case "UseBaggingCost", "Use Bagging Cost" : ColumnName = "UseBaggingCost"
      ' Only the two exact spellings listed here map to FreightRange; any other spelling of the
      ' label falls to Else and comes back unchanged.
      Case "FreightRange", "Frieght Range" : ColumnName = "FreightRange"
      Case "TransportationCost", "Transportation Cost" : ColumnName = "TransportationCost"
      Case "UseMarginCost", "Use Margin Cost" : ColumnName = "UseMarginCost"
      Case "UseMarginPctCost", "Use Margin Pct Cost" : ColumnName = "UseMarginPctCost"
      ' The spaced label reads "Total" while the column keeps "TotMan", so the column name cannot
      ' be produced by removing spaces from the label.
      Case "UseTotManCost", "Use Total Man Cost" : ColumnName = "UseTotManCost"
      Case "ShrinkPct", "Shrink Pct" : ColumnName = "ShrinkPct"
      Case "ShrinkCost", "Shrink Cost" : ColumnName = "ShrinkCost"
      Case "FinalCost", "Final Cost" : ColumnName = "FinalCost"
      ' In the same way, "Min Composite Amt" maps to MinCompAmt and not to a name with the spaces
      ' removed.
      Case "MinCompAmt", "Min Composite Amt" : ColumnName = "MinCompAmt"
      Case "MaxCompAmt", "Max Composite Amt" : ColumnName = "MaxCompAmt"
      ' From here through the DualPurp limits, each label already equals its column name, and no
      ' spaced form is accepted, so "Lact Dairy Min" would be returned exactly as typed.
      Case "LactDairyDefaultAmt" : ColumnName = "LactDairyDefaultAmt"
      Case "LactBeefDefaultAmt" : ColumnName = "LactBeefDefaultAmt"
      Case "DryCowDefaultAmt" : ColumnName = "DryCowDefaultAmt"
      Case "HeifDefaultAmt" : ColumnName = "HeifDefaultAmt"
      Case "GrowFinishDefaultAmt" : ColumnName = "GrowFinishDefaultAmt"
      Case "LactDairyMin" : ColumnName = "LactDairyMin"
      Case "LactDairyMax" : ColumnName = "LactDairyMax"
      Case "LactDairySafeMin" : ColumnName = "LactDairySafeMin"
      Case "LactDairySafeMax" : ColumnName = "LactDairySafeMax"
      Case "LactBeefMin" : ColumnName = "LactBeefMin"
      Case "LactBeefMax" : ColumnName = "LactBeefMax"
      Case "LactBeefSafeMin" : ColumnName = "LactBeefSafeMin"
      Case "LactBeefSafeMax" : ColumnName = "LactBeefSafeMax"
      Case "HeiferMin" : ColumnName = "HeiferMin"
      Case "HeiferMax" : ColumnName = "HeiferMax"
      Case "HeiferSafeMin" : ColumnName = "HeiferSafeMin"
      Case "HeiferSafeMax" : ColumnName = "HeiferSafeMax"
      Case "DryCowMin" : ColumnName = "DryCowMin"
      Case "DryCowMax" : ColumnName = "DryCowMax"
      Case "DryCowSafeMin" : ColumnName = "DryCowSafeMin"
      Case "DryCowSafeMax" : ColumnName = "DryCowSafeMax"
      Case "GrowFinMin" : ColumnName = "GrowFinMin"
      Case "GrowFinMax" : ColumnName = "GrowFinMax"
      Case "GrowFinSafeMin" : ColumnName = "GrowFinSafeMin"
      Case "GrowFinSafeMax" : ColumnName = "GrowFinSafeMax"
      Case "DualPurpMin" : ColumnName = "DualPurpMin"
      Case "DualPurpMax" : ColumnName = "DualPurpMax"
      Case "DualPurpSafeMin" : ColumnName = "DualPurpSafeMin"
      Case "DualPurpSafeMax" : ColumnName = "DualPurpSafeMax"
      ' Labels that carry a unit in parentheses map to a column without it: "DM (%)" becomes DM.
      Case "DM (%)" : ColumnName = "DM"
      Case "Conc (%DM)" : ColumnName = "Conc"
      Case "Forage (%DM)" : ColumnName = "Forage"
      Case "CP (%DM)" : ColumnName = "CP"
      Case "SP (%CP)" : ColumnName = "SP"
      ' Two labels share the NPN column, so NPN cannot be traced back to a single label.
      Case "NPN (%SP)", "Ammonia (CPE, %SP)" : ColumnName = "NPN"
      Case "ADIP (%CP)" : ColumnName = "ADIP"
      Case "NDIP (%CP)" : ColumnName = "NDIP"
      Case "NFC (%DM)" : ColumnName = "NFC"
      Case "Acetic (%DM)" : ColumnName = "Acetic"
      Case "Propionic (%DM)" : ColumnName = "Propionic"
      Case "Butyric (%DM)" : ColumnName = "Butyric"
      Case "Lactic (%DM)" : ColumnName = "Lactic"
      Case "Other OAs (%DM)" : ColumnName = "OtherOAs"
      Case "Sugar (%DM)" : ColumnName = "Sugar"
      Case "Starch (%DM)" : ColumnName = "Starch"
      Case "Soluble Fiber (%DM)" : ColumnName = "SolFiber"
      Case "ADF (%DM)" : ColumnName = "ADF"
      ' Three NDF labels all resolve to the same NDF column.
      Case "NDF (%DM)", "aNDF (%DM)", "aNDFom (%DM)" : ColumnName = "NDF"
      ' The peNDF and pef labels, with or without their "(%DM)" or "(%)" suffix, all resolve to
      ' peNDF.
      Case "peNDF (%DM)", "pef (%)", "pef", "peNDF" : ColumnName = "peNDF"
      Case "Lignin (%DM)" : ColumnName = "Lignin"
      Case "Ash (%DM)" : ColumnName = "Ash"
      Case "Level-1 RUP-1X (%CP)" : ColumnName = "L1_RUP_1X"
      ' The three-letter upper-case labels on the %CP basis map to mixed-case columns, so LEU
      ' (%CP) gives Leu. "Leucine (%DM)" further down maps to a separate Leucine column, so the
      ' basis written in the label chooses the column.
      Case "MET (%CP)" : ColumnName = "Met"
      Case "LYS (%CP)" : ColumnName = "Lys"
      Case "ARG (%CP)" : ColumnName = "Arg"
      Case "THR (%CP)" : ColumnName = "Thr"
      Case "LEU (%CP)" : ColumnName = "Leu"
      Case "ILE (%CP)" : ColumnName = "Ile"
      Case "VAL (%CP)" : ColumnName = "Val"
      Case "HIS (%CP)" : ColumnName = "His"
      Case "PHE (%CP)" : ColumnName = "Phe"
      Case "TRP (%CP)" : ColumnName = "Trp"
      Case "Leucine (%DM)" : ColumnName = "Leucine"
      Case "Isoleucine (%DM)" : ColumnName = "Isoleucine"
      Case "Valine (%DM)" : ColumnName = "Valine"
      Case "Ether Extract (%DM)" : ColumnName = "EE"
      ' TFA labels are split by basis: "(%EE)" gives TFA_EE and "(%DM)" gives TFA_DM.
      Case "TFA (%EE)" : ColumnName = "TFA_EE"
      Case "TFA (%DM)" : ColumnName = "TFA_DM"
      Case "Glycerol (%DM)" : ColumnName = "Glycerol"
      Case "Pigment (%DM)" : ColumnName = "Pigment"
      ' Fatty-acid labels drop the unit and turn hyphens into underscores, so "C18-1-Cis (%DM)"
      ' gives C18_1_Cis.
      Case "C12-0 (%DM)" : ColumnName = "C12_0"
      Case "C14-0 (%DM)" : ColumnName = "C14_0"
      Case "C16-0 (%DM)" : ColumnName = "C16_0"
      Case "C16-1 (%DM)" : ColumnName = "C16_1"
      Case "C18-0 (%DM)" : ColumnName = "C18_0"
      Case "C18-1-Trans (%DM)" : ColumnName = "C18_1_Trans"
      Case "C18-1-Cis (%DM)" : ColumnName = "C18_1_Cis"
      Case "C18-2 (%DM)" : ColumnName = "C18_2"
      Case "C18-3 (%DM)" : ColumnName = "C18_3"
      ' The label has no space, but the returned column name has one, unlike OtherLipid_ID used
      ' for the ID label further down; callers receive "Other Lipid" exactly as written.
      Case "OtherLipid (%DM)" : ColumnName = "Other Lipid"
      Case "Ca (%DM)" : ColumnName = "Ca"
      Case "P (%DM)" : ColumnName = "P"
      Case "Mg (%DM)" : ColumnName = "Mg"
      Case "K (%DM)" : ColumnName = "K"
      Case "S (%DM)" : ColumnName = "S"
      Case "Na (%DM)" : ColumnName = "Na"
      Case "Cl (%DM)" : ColumnName = "Cl"
      Case "Fe (ppm)" : ColumnName = "Fe"
      Case "Zn (ppm)" : ColumnName = "Zn"
      Case "Cu (ppm)" : ColumnName = "Cu"
      Case "Mn (ppm)" : ColumnName = "Mn"
      Case "Se (ppm)" : ColumnName = "Se"
      Case "Co (ppm)" : ColumnName = "Co"
      Case "I (ppm)" : ColumnName = "I"
      Case "Vit-A (KIU/kg)" : ColumnName = "VitA"
      Case "Vit-D (KIU/kg)" : ColumnName = "VitD"
      Case "Vit-E (IU/kg)" : ColumnName = "VitE"
      ' Each kd label drops its unit, and its hyphens and spaces become underscores, so "CHO-B2 kd
      ' (%/hr)" gives CHO_B2_kd.
      Case "CHO-A1 kd (%/hr)" : ColumnName = "CHO_A1_kd"
      Case "CHO-A2 kd (%/hr)" : ColumnName = "CHO_A2_kd"
      Case "CHO-A3 kd (%/hr)" : ColumnName = "CHO_A3_kd"
      Case "CHO-A4 kd (%/hr)" : ColumnName = "CHO_A4_kd"
      Case "CHO-B1 kd (%/hr)" : ColumnName = "CHO_B1_kd"
      Case "CHO-B2 kd (%/hr)" : ColumnName = "CHO_B2_kd"
      Case "CHO-B3 kd (%/hr)" : ColumnName = "CHO_B3_kd"
      Case "CHO-C kd (%/hr)" : ColumnName = "CHO_C_kd"
      ' Protein labels do not keep their letters in the column name. Prt-A1 gives Prot_A, Prt-A2
      ' gives Prot_B1, Prt-B1 gives Prot_B2, and Prt-B2 gives Prot_B3; only Prt-C keeps its
      ' letter. A new protein fraction must therefore follow this table rather than the label
      ' text.
      Case "Prt-A1 kd (%/hr)" : ColumnName = "Prot_A_kd"
      Case "Prt-A2 kd (%/hr)" : ColumnName = "Prot_B1_kd"
      Case "Prt-B1 kd (%/hr)" : ColumnName = "Prot_B2_kd"
      Case "Prt-B2 kd (%/hr)" : ColumnName = "Prot_B3_kd"
      Case "Prt-C kd (%/hr)" : ColumnName = "Prot_C_kd"
      Case "Lipolysis Rate (%/hr)" : ColumnName = "LipolysisRate"
      Case "Adjustment Factor" : ColumnName = "AdjFactor"
      Case "CHO-A1 ID (%DM)" : ColumnName = "CHO_A1_ID"
      Case "CHO-A2 ID (%DM)" : ColumnName = "CHO_A2_ID"
      Case "CHO-A3 ID (%DM)" : ColumnName = "CHO_A3_ID"
      Case "CHO-A4 ID (%DM)" : ColumnName = "CHO_A4_ID"
      Case "CHO-B1 ID (%DM)" : ColumnName = "CHO_B1_ID"
      Case "CHO-B2 ID (%DM)" : ColumnName = "CHO_B2_ID"
      Case "CHO-B3 ID (%DM)" : ColumnName = "CHO_B3_ID"
      Case "CHO-C ID (%DM)" : ColumnName = "CHO_C_ID"
      ' The ID labels repeat the same pairing of protein fractions to columns that the kd labels
      ' use above.
      Case "Prt-A1 ID (%DM)" : ColumnName = "Prot_A_ID"
      Case "Prt-A2 ID (%DM)" : ColumnName = "Prot_B1_ID"
      Case "Prt-B1 ID (%DM)" : ColumnName = "Prot_B2_ID"
      Case "Prt-B2 ID (%DM)" : ColumnName = "Prot_B3_ID"
      Case "Prt-C ID (%DM)" : ColumnName = "Prot_C_ID"
      Case "Fat ID (%DM)" : ColumnName = "Fat_ID"
      Case "C12-0 ID (%DM)" : ColumnName = "C12_0_ID"
      Case "C14-0 ID (%DM)" : ColumnName = "C14_0_ID"
      Case "C16-0 ID (%DM)" : ColumnName = "C16_0_ID"
      Case "C16-1 ID (%DM)" : ColumnName = "C16_1_ID"
      Case "C18-0 ID (%DM)" : ColumnName = "C18_0_ID"
      Case "C18-1-Trans ID (%DM)" : ColumnName = "C18_1_Trans_ID"
      Case "C18-1-Cis ID (%DM)" : ColumnName = "C18_1_Cis_ID"
      Case "C18-2 ID (%DM)" : ColumnName = "C18_2_ID"
      Case "C18-3 ID (%DM)" : ColumnName = "C18_3_ID"
      Case "Other Lipid ID (%DM)" : ColumnName = "OtherLipid_ID"
      ' Bioavailability labels map to the element or vitamin followed by _BioAvail, so "Vit-A
      ' Bioavailability (%)" gives VitA_BioAvail.
      Case "Ca Bioavailability (%)" : ColumnName = "Ca_BioAvail"
      Case "P Bioavailability (%)" : ColumnName = "P_BioAvail"
      Case "Mg Bioavailability (%)" : ColumnName = "Mg_BioAvail"
      Case "K Bioavailability (%)" : ColumnName = "K_BioAvail"
      Case "S Bioavailability (%)" : ColumnName = "S_BioAvail"
      Case "Na Bioavailability (%)" : ColumnName = "Na_BioAvail"
      Case "Cl Bioavailability (%)" : ColumnName = "Cl_BioAvail"
      Case "Fe Bioavailability (%)" : ColumnName = "Fe_BioAvail"
      Case "Zn Bioavailability (%)" : ColumnName = "Zn_BioAvail"
      Case "Cu Bioavailability (%)" : ColumnName = "Cu_BioAvail"
      Case "Mn Bioavailability (%)" : ColumnName = "Mn_BioAvail"
      Case "Se Bioavailability (%)" : ColumnName = "Se_BioAvail"
      Case "Co Bioavailability (%)" : ColumnName = "Co_BioAvail"
      Case "I Bioavailability (%)" : ColumnName = "I_BioAvail"
      Case "Vit-A Bioavailability (%)" : ColumnName = "VitA_BioAvail"
      Case "Vit-D Bioavailability (%)" : ColumnName = "VitD_BioAvail"
      Case "Vit-E Bioavailability (%)" : ColumnName = "VitE_BioAvail"
      ' These additive labels carry no units, and most of them return themselves unchanged.
      Case "Monensin" : ColumnName = "Monensin"
      Case "Lasalocid" : ColumnName = "Lasalocid"
      Case "Decoquinate" : ColumnName = "Decoquinate"
      Case "Yeast" : ColumnName = "Yeast"
      ' The returned name keeps its inner space, and Zinc Bacitracin below does the same.
      Case "Beta Agonist" : ColumnName = "Beta Agonist"
      Case "Virginiamycin" : ColumnName = "Virginiamycin"
      Case "Aureomycin" : ColumnName = "Aureomycin"
      Case "Chlortetracycline" : ColumnName = "Chlortetracycline"
      Case "Oxytetracycline" : ColumnName = "Oxytetracycline"
      Case "Salinomycin" : ColumnName = "Salinomycin"
      Case "Zinc Bacitracin" : ColumnName = "Zinc Bacitracin"
      Case "Niacin (%DM)" : ColumnName = "Niacin"
      Case "Biotin (%DM)" : ColumnName = "Biotin"
      Case "Choline (%DM)" : ColumnName = "Choline"
      Case "Chromium (%DM)" : ColumnName = "Chromium"
      Case "Organic Chromium (%Chromium)" : ColumnName = "Organic_Chromium"
      Case "Organic Zinc (%Zn)" : ColumnName = "Organic_Zinc"
      Case "Organic Copper (%Cu)" : ColumnName = "Organic_Copper"
      Case "Organic Manganese (%Mn)" : ColumnName = "Organic_Manganese"
      ' The returned name starts with an underscore, unlike the other Organic_ columns, and it is
      ' passed back in exactly that form.
      Case "Organic Selenium (%Se)" : ColumnName = "_Organic_Selenium"
      Case "Organic Cobalt (%Co)" : ColumnName = "Organic_Cobalt"
      Case "Enzymes" : ColumnName = "Enzymes"
      ' Here the label's space becomes an underscore in the column name.
      Case "Toxin Binders" : ColumnName = "Toxin_Binders"
      Case "Flavor" : ColumnName = "Flavor"
      ' Both the underscore form and the spaced form of each DCAD label are accepted.
      Case "Inputted_DCAD1", "Inputted DCAD1" : ColumnName = "Inputted_DCAD1"
      Case "Inputted_DCAD2", "Inputted DCAD2" : ColumnName = "Inputted_DCAD2"
      ' Any label not listed comes back as given, including an empty string. Nothing also matches
      ' no Case, because VB string comparison treats it as empty, so Nothing is returned too.
      ' Callers therefore get no signal that a label was unknown.
      Case Else : ColumnName = ComponentName
    End Select
    'Send back new column name;
    Return ColumnName
  End Function

End Module
