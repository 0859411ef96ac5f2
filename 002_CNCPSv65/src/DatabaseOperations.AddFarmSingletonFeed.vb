Imports System.Data.OleDb
Imports ADOX
Imports JRO
Imports CNCPS_Class_Library
Imports System.Globalization

Partial Module DatabaseOperations
	''' <summary>
	''' Replaces the stored copy of one feed. Source, SourceID and feed name pick out its rows,
	''' those rows are deleted from FeedData1 through FeedData4, and four INSERT statements write
	''' the feed's fields back, split across the same four tables. Text fields travel as positional
	''' OLE DB parameters, while every numeric field is spliced into the SQL text. Each step is its
	''' own command inside one transaction, so if any step throws, the deletes and any inserts before
	''' it are rolled back. Given a transaction, the steps run in it and the caller ends it.
	''' </summary>
	Public Sub FarmDB_Add_SingletonFeed(ByVal newFd As clsFeed, Optional ByVal ownerTx As OleDbTransaction = Nothing)
		' Each command variable is used twice: first for the DELETE on its table, then,
		' re-created, for the INSERT into the same table. The SQL string variables are reused the
		' same way.
		Dim cmd1, cmd2, cmd3, cmd4 As OleDbCommand
		Dim Sql1, Sql2, Sql3, Sql4 As String
		'make sure not a duplicate
		Dim source, sid, Name As String
		' Holds FeedDataSource after blank handling, because the insert parameters are built after
		' the With block has ended.
		Dim dataSource As String
		' The three key values are read once here and used for all four deletes; the inserts read
		' the same properties again from newFd.
		source = newFd.Source
		sid = newFd.SourceID
		Name = newFd.Name

		' The shared connection is opened only when it is closed and is not closed by this sub, so
		' repeated saves reuse one open connection.
		If Sim_CN.State = ConnectionState.Closed Then
			Sim_CN.Open()
		End If
		Dim tx As OleDbTransaction = If(ownerTx, Sim_CN.BeginTransaction())
		Try

		' OLE DB binds parameters by position, not by name, so the three values must be added in
		' the order Source, SourceID, FeedName to match the three placeholders. Deleting a feed
		' that has no rows yet affects nothing and raises no error, so new and existing feeds take
		' the same path.
		Sql1 = "DELETE FROM FeedData1 WHERE Source = ? AND SourceID = ? AND FeedName = ?"
		cmd1 = New OleDbCommand(Sql1, Sim_CN, tx)
		' The helper turns Nothing into an empty string, so a key part that is Nothing matches
		' only stored empty strings. SQL equality never matches a Null column, so rows with Null
		' in a key column are left in place.
		AddFeedTextParameters(cmd1, source, sid, Name)
		cmd1.ExecuteNonQuery()
		cmd1.Dispose()
		' The same key is deleted from every table, so after these four statements no table holds
		' a partial older copy of this feed, whichever tables had rows before.
		Sql2 = "DELETE FROM FeedData2 WHERE Source = ? AND SourceID = ? AND FeedName = ?"
		cmd2 = New OleDbCommand(Sql2, Sim_CN, tx)
		AddFeedTextParameters(cmd2, source, sid, Name)
		cmd2.ExecuteNonQuery()
		cmd2.Dispose()
		Sql3 = "DELETE FROM FeedData3 WHERE Source = ? AND SourceID = ? AND FeedName = ?"
		cmd3 = New OleDbCommand(Sql3, Sim_CN, tx)
		AddFeedTextParameters(cmd3, source, sid, Name)
		cmd3.ExecuteNonQuery()
		cmd3.Dispose()
		Sql4 = "DELETE FROM FeedData4 WHERE Source = ? AND SourceID = ? AND FeedName = ?"
		cmd4 = New OleDbCommand(Sql4, Sim_CN, tx)
		AddFeedTextParameters(cmd4, source, sid, Name)
		cmd4.ExecuteNonQuery()
		cmd4.Dispose()
		' Inside the With block the leading dot reads from newFd. The block only builds the four
		' INSERT strings; nothing runs against the database until the Try blocks below.
		With newFd
			dataSource = .FeedDataSource
			' An empty FeedDataSource is stored as a single space. So is Nothing, which VB's
			' string comparison treats as equal to an empty string. For example, a feed with no
			' data source is written as " ", and the column never receives a zero-length value
			' from this sub.
			If dataSource = "" Then dataSource = " "
            ' There are six placeholders: Source, SourceID, FeedName and FeedType first, then
            ' LastEditedBy after the date, then FeedDataSource after Density. The parameter list
            ' at the execute step must follow exactly that order. Numbers use the invariant
            ' culture so the decimal mark is always a period. Under a culture that writes 0,25, a
            ' BasePrice of 0.25 would otherwise split into two values and shift every later
            ' column. The date sits between # delimiters, Access's date literal form. VaryDM,
            ' Purchased, OnFarm and Available use VB's default conversion instead.
            Sql1 = "INSERT INTO FeedData1 " & _
                "(Source, SourceID, FeedName, FeedType, VaryDM, LastUpdateDate, LastEditedBy, BasePrice, " & _
                "Purchased, OnFarm, Available, Density, FeedDataSource, MinCompAmt, MaxCompAmt, " & _
                "LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, " & _
                "LDC_Opt_Min, LDC_Opt_Max, LDC_Opt_SafeMin, LDC_Opt_SafeMax, " & _
                "LBC_Opt_Min, LBC_Opt_Max, LBC_Opt_SafeMin, LBC_Opt_SafeMax, " & _
                "DC_Opt_Min, DC_Opt_Max, DC_Opt_SafeMin, DC_Opt_SafeMax, " & _
                "RH_Opt_Min, RH_Opt_Max, RH_Opt_SafeMin, RH_Opt_SafeMax, " & _
                "GF_Opt_Min, GF_Opt_Max, GF_Opt_SafeMin, GF_Opt_SafeMax, " & _
                "DP_Opt_Min, DP_Opt_Max, DP_Opt_SafeMin, DP_Opt_SafeMax) " & _
                "VALUES (?, ?, ?, ?, " & .VaryDM & ", " & _
                "#" & .LastUpdateDate.ToString(CultureInfo.InvariantCulture) & "#, ?, " & _
                .BasePrice.ToString(CultureInfo.InvariantCulture) & ", " & _
                .Purchased & ", " & .OnFarm & ", " & .Available & ", " & _
                .Density.ToString(CultureInfo.InvariantCulture) & ", ?, " & _
                .MinCompAmt.ToString(CultureInfo.InvariantCulture) & ", " & .MaxCompAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                .LDC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & .LBC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & .DC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                .RH_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & .GF_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & .DP_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                .LDC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & .LDC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & .LDC_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & .LDC_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ", " & _
                .LBC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & .LBC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & .LBC_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & .LBC_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ", " & _
                .DC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & .DC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & .DC_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & .DC_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ", " & _
                .RH_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & .RH_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & .RH_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & .RH_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ", " & _
                .GF_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & .GF_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & .GF_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & .GF_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ", " & _
                .DP_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & .DP_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & .DP_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & .DP_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ")"
            ' Only the three key columns are parameters. The remaining columns get literal numbers
            ' in the same order as the column list, and only position pairs a name with its value.
            ' Adding or moving a column therefore means editing both lists at the same position.
            Sql2 = "INSERT INTO FeedData2 " & _
                "(Source, SourceID, FeedName, DM, Conc, Forage, CP, SP, NPN, ADIP, NDIP, NFC, Acetic, Propionic, Butyric, Lactic, OtherOAs, " & _
                "Sugar, Starch, SolFiber, ADF, NDF, peNDF, Lignin, Ash, L1_RUP_1X, EE, TFA_EE, TFA_DM, Glycerol, Pigment, " & _
                "C12_0, C14_0, C16_0, C16_1, C18_0, C18_1_Trans, C18_1_Cis, C18_2, C18_3, OtherLipid, " & _
                "CHO_A1_kd, CHO_A2_kd, CHO_A3_kd, CHO_A4_kd, CHO_B1_kd, CHO_B2_kd, CHO_B3_kd, CHO_C_kd, " & _
                "Prot_A_kd, Prot_B1_kd, Prot_B2_kd, Prot_B3_kd, Prot_C_kd, LipolysisRate, AdjFactor, " & _
                "CHO_A1_ID, CHO_A2_ID, CHO_A3_ID, CHO_A4_ID, CHO_B1_ID, CHO_B2_ID, CHO_B3_ID, CHO_C_ID, " & _
                "Prot_A_ID, Prot_B1_ID, Prot_B2_ID, Prot_B3_ID, Prot_C_ID, Fat_ID, Ash_ID, " & _
                "C12_0_ID, C14_0_ID, C16_0_ID, C16_1_ID, C18_0_ID, C18_1_Trans_ID, C18_1_Cis_ID, C18_2_ID, C18_3_ID, OtherLipid_ID) " & _
                "VALUES (?, ?, ?, " & _
                .DM.ToString(CultureInfo.InvariantCulture) & ", " & .Conc.ToString(CultureInfo.InvariantCulture) & ", " & .Forage.ToString(CultureInfo.InvariantCulture) & ", " & .CP.ToString(CultureInfo.InvariantCulture) & ", " & _
                .SP.ToString(CultureInfo.InvariantCulture) & ", " & .NPN.ToString(CultureInfo.InvariantCulture) & ", " & .ADIP.ToString(CultureInfo.InvariantCulture) & ", " & .NDIP.ToString(CultureInfo.InvariantCulture) & ", " & _
                .NFC.ToString(CultureInfo.InvariantCulture) & ", " & .Acetic.ToString(CultureInfo.InvariantCulture) & ", " & .Propionic.ToString(CultureInfo.InvariantCulture) & ", " & .Butyric.ToString(CultureInfo.InvariantCulture) & ", " & _
                .Lactic.ToString(CultureInfo.InvariantCulture) & ", " & .OtherOas.ToString(CultureInfo.InvariantCulture) & ", " & .Sugar.ToString(CultureInfo.InvariantCulture) & ", " & .Starch.ToString(CultureInfo.InvariantCulture) & ", " & _
                .SolFiber.ToString(CultureInfo.InvariantCulture) & ", " & .ADF.ToString(CultureInfo.InvariantCulture) & ", " & .NDF.ToString(CultureInfo.InvariantCulture) & ", " & .peNDF.ToString(CultureInfo.InvariantCulture) & ", " & _
                .Lignin.ToString(CultureInfo.InvariantCulture) & ", " & .Ash.ToString(CultureInfo.InvariantCulture) & ", " & .L1_RUP_1X.ToString(CultureInfo.InvariantCulture) & ", " & .EE.ToString(CultureInfo.InvariantCulture) & ", " & .TFA_EE.ToString(CultureInfo.InvariantCulture) & ", " & .TFA_DM.ToString(CultureInfo.InvariantCulture) & ", " & _
                .Glycerol.ToString(CultureInfo.InvariantCulture) & ", " & .Pigment.ToString(CultureInfo.InvariantCulture) & ", " & _
                .C12_0.ToString(CultureInfo.InvariantCulture) & ", " & .C14_0.ToString(CultureInfo.InvariantCulture) & ", " & .C16_0.ToString(CultureInfo.InvariantCulture) & ", " & .C16_1.ToString(CultureInfo.InvariantCulture) & ", " & _
                .C18_0.ToString(CultureInfo.InvariantCulture) & ", " & .C18_1_Trans.ToString(CultureInfo.InvariantCulture) & ", " & .C18_1_Cis.ToString(CultureInfo.InvariantCulture) & ", " & _
                .C18_2.ToString(CultureInfo.InvariantCulture) & ", " & .C18_3.ToString(CultureInfo.InvariantCulture) & ", " & .OtherLipid.ToString(CultureInfo.InvariantCulture) & ", " & _
                .CHO_A1_kd.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_A2_kd.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_A3_kd.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_A4_kd.ToString(CultureInfo.InvariantCulture) & ", " & _
                .CHO_B1_kd.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_B2_kd.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_B3_kd.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_C_kd.ToString(CultureInfo.InvariantCulture) & ", " & _
                .Prot_A_kd.ToString(CultureInfo.InvariantCulture) & ", " & .Prot_B1_kd.ToString(CultureInfo.InvariantCulture) & ", " & .Prot_B2_kd.ToString(CultureInfo.InvariantCulture) & ", " & .Prot_B3_kd.ToString(CultureInfo.InvariantCulture) & ", " & .Prot_C_kd.ToString(CultureInfo.InvariantCulture) & ", " & .LipolysisRate.ToString(CultureInfo.InvariantCulture) & ", " & .AdjFactor.ToString(CultureInfo.InvariantCulture) & ", " & _
                .CHO_A1_ID.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_A2_ID.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_A3_ID.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_A4_ID.ToString(CultureInfo.InvariantCulture) & ", " & _
                .CHO_B1_ID.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_B2_ID.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_B3_ID.ToString(CultureInfo.InvariantCulture) & ", " & .CHO_C_ID.ToString(CultureInfo.InvariantCulture) & ", " & _
                .Prot_A_ID.ToString(CultureInfo.InvariantCulture) & ", " & .Prot_B1_ID.ToString(CultureInfo.InvariantCulture) & ", " & .Prot_B2_ID.ToString(CultureInfo.InvariantCulture) & ", " & .Prot_B3_ID.ToString(CultureInfo.InvariantCulture) & ", " & .Prot_C_ID.ToString(CultureInfo.InvariantCulture) & ", " & .Fat_ID.ToString(CultureInfo.InvariantCulture) & ", " & .Ash_ID.ToString(CultureInfo.InvariantCulture) & _
                ", " & .C12_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & .C14_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & .C16_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & .C16_1_ID.ToString(CultureInfo.InvariantCulture) & ", " & _
                .C18_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & .C18_1_Trans_ID.ToString(CultureInfo.InvariantCulture) & ", " & .C18_1_Cis_ID.ToString(CultureInfo.InvariantCulture) & ", " & .C18_2_ID.ToString(CultureInfo.InvariantCulture) & ", " & .C18_3_ID.ToString(CultureInfo.InvariantCulture) & ", " & .OtherLipid_ID.ToString(CultureInfo.InvariantCulture) & ")"

			' FeedData3 has the same layout as FeedData2: three key placeholders, then one literal
			' per mineral, vitamin, amino acid, bioavailability and additive column, kept in
			' column-list order.
			Sql3 = "INSERT INTO FeedData3 (Source, SourceID, FeedName, Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn, Se, Co, I, " & _
				"VitA, VitD, VitE, Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, Leucine, Isoleucine, Valine, " & _
				"Ca_BioAvail, P_BioAvail, Mg_BioAvail, K_BioAvail, S_BioAvail, Na_BioAvail, Cl_BioAvail, Fe_BioAvail, Zn_BioAvail, " & _
				"Cu_BioAvail, Mn_BioAvail, Se_BioAvail, Co_BioAvail, I_BioAvail, " & _
				"VitA_BioAvail, VitD_BioAvail, VitE_BioAvail, Monensin, Lasalocid, Decoquinate, Yeast, Beta_Agonist, " & _
				"Virginiamycin, Aureomycin, Chlortetracycline, Oxytetracycline, Salinomycin, Zinc_Bacitracin, Niacin, Biotin, Choline, " & _
				"Chromium, Org_Chromium, Org_Zinc, Org_Copper, Org_Manganese, Org_Selenium, Org_Cobalt, Enzymes, Toxin_Binders, Flavor, " & _
				"Inputted_DCAD1, Inputted_DCAD2) VALUES (?, ?, ?, " & _
				.Ca.ToString(CultureInfo.InvariantCulture) & ", " & .P.ToString(CultureInfo.InvariantCulture) & ", " & .Mg.ToString(CultureInfo.InvariantCulture) & ", " & .K.ToString(CultureInfo.InvariantCulture) & ", " & .S.ToString(CultureInfo.InvariantCulture) & ", " & .Na.ToString(CultureInfo.InvariantCulture) & ", " & .Cl.ToString(CultureInfo.InvariantCulture) & ", " & _
				.Fe.ToString(CultureInfo.InvariantCulture) & ", " & .Zn.ToString(CultureInfo.InvariantCulture) & ", " & .Cu.ToString(CultureInfo.InvariantCulture) & ", " & .Mn.ToString(CultureInfo.InvariantCulture) & ", " & .Se.ToString(CultureInfo.InvariantCulture) & ", " & .Co.ToString(CultureInfo.InvariantCulture) & ", " & .I.ToString(CultureInfo.InvariantCulture) & ", " & _
				.VitA.ToString(CultureInfo.InvariantCulture) & ", " & .VitD.ToString(CultureInfo.InvariantCulture) & ", " & .VitE.ToString(CultureInfo.InvariantCulture) & ", " & .Met.ToString(CultureInfo.InvariantCulture) & ", " & .Lys.ToString(CultureInfo.InvariantCulture) & ", " & .Arg.ToString(CultureInfo.InvariantCulture) & ", " & .Thr.ToString(CultureInfo.InvariantCulture) & ", " & .Leu.ToString(CultureInfo.InvariantCulture) & ", " & .Ile.ToString(CultureInfo.InvariantCulture) & ", " & .Val.ToString(CultureInfo.InvariantCulture) & ", " & .His.ToString(CultureInfo.InvariantCulture) & ", " & .Phe.ToString(CultureInfo.InvariantCulture) & ", " & .Trp.ToString(CultureInfo.InvariantCulture) & ", " & .Leucine.ToString(CultureInfo.InvariantCulture) & ", " & .Isoleucine.ToString(CultureInfo.InvariantCulture) & ", " & .Valine.ToString(CultureInfo.InvariantCulture) & ", " & _
				.Ca_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .P_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .Mg_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .K_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .S_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .Na_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & _
				.Cl_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .Fe_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .Zn_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .Cu_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & _
				.Mn_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .Se_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .Co_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .I_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & _
				.VitA_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .VitD_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .VitE_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & .Monensin.ToString(CultureInfo.InvariantCulture) & ", " & .Lasalocid.ToString(CultureInfo.InvariantCulture) & ", " & .Decoquinate.ToString(CultureInfo.InvariantCulture) & ", " & .Yeast.ToString(CultureInfo.InvariantCulture) & ", " & .Beta_Agonist.ToString(CultureInfo.InvariantCulture) & ", " & _
				.Virginiamycin.ToString(CultureInfo.InvariantCulture) & ", " & .Aureomycin.ToString(CultureInfo.InvariantCulture) & ", " & .Chlortetracycline.ToString(CultureInfo.InvariantCulture) & ", " & .Oxytetracycline.ToString(CultureInfo.InvariantCulture) & ", " & .Salinomycin.ToString(CultureInfo.InvariantCulture) & ", " & .Zinc_Bacitracin.ToString(CultureInfo.InvariantCulture) & ", " & .Niacin.ToString(CultureInfo.InvariantCulture) & ", " & .Biotin.ToString(CultureInfo.InvariantCulture) & ", " & .Choline.ToString(CultureInfo.InvariantCulture) & ", " & _
				.Chromium.ToString(CultureInfo.InvariantCulture) & ", " & .Org_Chromium.ToString(CultureInfo.InvariantCulture) & ", " & .Org_Zinc.ToString(CultureInfo.InvariantCulture) & ", " & .Org_Copper.ToString(CultureInfo.InvariantCulture) & ", " & .Org_Manganese.ToString(CultureInfo.InvariantCulture) & ", " & .Org_Selenium.ToString(CultureInfo.InvariantCulture) & ", " & .Org_Cobalt.ToString(CultureInfo.InvariantCulture) & ", " & .Enzymes.ToString(CultureInfo.InvariantCulture) & ", " & _
				.Toxin_Binders.ToString(CultureInfo.InvariantCulture) & ", " & .Flavor.ToString(CultureInfo.InvariantCulture) & "," & _
				.Inputted_DCAD1.ToString(CultureInfo.InvariantCulture) & ", " & .Inputted_DCAD2.ToString(CultureInfo.InvariantCulture) & ")"

			' Unlike the other three tables, this column list starts with FeedName before Source
			' and SourceID. That is why the parameters for this statement are added in a different
			' order further down.
			Sql4 = "INSERT INTO FeedData4 (FeedName, Source, SourceID, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C, " & _
			"dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, Use_UN_Ross, RUN_Ross, IUN_Ross) VALUES (" & _
			"?, ?, ?, " & .uNDF.ToString(CultureInfo.InvariantCulture) & ", " & _
			.dNDF_x.ToString(CultureInfo.InvariantCulture) & ", " & .dStarch2.ToString(CultureInfo.InvariantCulture) & ", " & .dStarch7.ToString(CultureInfo.InvariantCulture) & ", " & .dNDF_In_Vitro_Hours.ToString(CultureInfo.InvariantCulture) & ", " & _
			.uNDF_For_CHO_C.ToString(CultureInfo.InvariantCulture) & ", " & .dNDF_12HR.ToString(CultureInfo.InvariantCulture) & ", " & _
			.dNDF_30HR.ToString(CultureInfo.InvariantCulture) & ", " & .dNDF_72HR.ToString(CultureInfo.InvariantCulture) & ", " & .dNDF_120HR.ToString(CultureInfo.InvariantCulture) & ", " & .dNDF_240HR.ToString(CultureInfo.InvariantCulture) & ", " & _
			.Use_UN_Ross.ToString(CultureInfo.InvariantCulture) & ", " & .RUN_Ross.ToString(CultureInfo.InvariantCulture) & ", " & .IUN_Ross.ToString(CultureInfo.InvariantCulture) & ")"


		End With

		' Each insert has its own Try block. A failure is rethrown as an ApplicationException that
		' carries only the original message with an "Error: " prefix, and the later inserts are
		' not attempted.
		Try
			' A fresh command is built because the delete command already holds three parameters.
			' Appending six more to it would not match this statement's placeholders.
			cmd1 = New OleDbCommand(Sql1, Sim_CN, tx)
			' Six values go in placeholder order: the three keys, FeedType, LastEditedBy, then the
			' blank-adjusted dataSource rather than newFd.FeedDataSource.
			AddFeedTextParameters(cmd1, newFd.Source, newFd.SourceID, newFd.Name, newFd.FeedType, newFd.LastEditedBy, dataSource)
			cmd1.ExecuteNonQuery()
			' Dispose here is reached only when the insert succeeds; on an exception, the outer
			' Finally disposes the command.
			cmd1.Dispose()
		Catch ex As Exception
			Throw New ApplicationException("Error: " & ex.Message)
		End Try

		Try
			cmd2 = New OleDbCommand(Sql2, Sim_CN, tx)
			' FeedData2 has only the three key placeholders, in Source, SourceID, FeedName order.
			AddFeedTextParameters(cmd2, newFd.Source, newFd.SourceID, newFd.Name)
			cmd2.ExecuteNonQuery()
			cmd2.Dispose()
		Catch ex As Exception
			Throw New ApplicationException("Error: " & ex.Message)
		End Try

		' If this insert fails, the transaction is rolled back, so the earlier inserts and the
		' deletes are undone.
		Try
			cmd3 = New OleDbCommand(Sql3, Sim_CN, tx)
			AddFeedTextParameters(cmd3, newFd.Source, newFd.SourceID, newFd.Name)
			cmd3.ExecuteNonQuery()
			cmd3.Dispose()
		Catch ex As Exception
			Throw New ApplicationException("Error: " & ex.Message)
		End Try

		Try
			cmd4 = New OleDbCommand(Sql4, Sim_CN, tx)
			' The order Name, Source, SourceID matches FeedData4's column list. The order used
			' above would store the feed name in Source and Source in SourceID, with no error
			' raised, since all three are text.
			AddFeedTextParameters(cmd4, newFd.Name, newFd.Source, newFd.SourceID)
			cmd4.ExecuteNonQuery()
			cmd4.Dispose()
		Catch ex As Exception
			Throw New ApplicationException("Error: " & ex.Message)
		End Try
		If ownerTx Is Nothing Then tx.Commit()
		Catch
			If ownerTx Is Nothing Then tx.Rollback()
			Throw
		Finally
			If cmd1 IsNot Nothing Then cmd1.Dispose()
			If cmd2 IsNot Nothing Then cmd2.Dispose()
			If cmd3 IsNot Nothing Then cmd3.Dispose()
			If cmd4 IsNot Nothing Then cmd4.Dispose()
			If ownerTx Is Nothing Then tx.Dispose()
		End Try

		' Only the local command references are cleared; Sim_CN stays open after the sub returns.
		cmd1 = Nothing
		cmd2 = Nothing
		cmd3 = Nothing
		cmd4 = Nothing
	End Sub

	''' <summary>
	''' Appends one positional parameter per value, in argument order, so the caller's argument
	''' order is the binding order. Each value is sent as text, and Nothing becomes an empty string.
	''' For example, passing ("A", Nothing, "Hay") binds "A", "", "Hay" to the first three
	''' placeholders.
	''' </summary>
	Private Sub AddFeedTextParameters(ByVal cmd As OleDbCommand, ByVal ParamArray values() As String)
		For Each value As String In values
			' The name "?" is only a label; with positional placeholders OleDb matches by
			' position, so every parameter can share it. Calling the helper twice on one command
			' appends the second set rather than replacing the first.
			cmd.Parameters.AddWithValue("?", If(value, ""))
		Next
	End Sub



End Module
