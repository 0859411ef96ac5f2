Option Strict Off
Option Explicit On

Imports NMath
Imports System.Data.OleDb

Partial Module DatabaseOperations

    ''' <summary>
    ''' Replaces one feed's stored copy inside a named composite. It first deletes every row in
    ''' CompositeFeedData1 through 4 that matches both the composite owner (the Source, SourceID and
    ''' CompositeName parameters) and the feed's own Source, SourceID and Name, then inserts one
    ''' fresh row per table built from newFd's properties. All eight statements run one after
    ''' another on the shared connection Sim_CN, which is opened here if it is closed and is left
    ''' open afterwards. The deletes must come before the inserts, because the inserts write the
    ''' same six key values. All eight statements run in one transaction, so if a step fails, the
    ''' deletes and inserts that already finished are rolled back. Given a transaction, they run in it
    ''' and the caller ends it.
    ''' </summary>
    Public Sub FarmDB_Add_CompositeSingletonFeed(ByVal Source As String, ByVal SourceID As String, ByVal CompositeName As String, ByVal newFd As CNCPS_Class_Library.clsFeed, Optional ByVal ownerTx As OleDbTransaction = Nothing)
        ' Each table gets one SQL string and one command variable. Each pair is used twice: first
        ' for that table's delete and later for its insert, so the variable holds a different
        ' command after the inserts start.
        Dim sSQL1 As String
        Dim CMD1 As OleDbCommand = Nothing
        Dim sSQL2 As String
        Dim CMD2 As OleDbCommand = Nothing
        Dim sSQL3 As String
        Dim CMD3 As OleDbCommand = Nothing
        Dim sSQL4 As String
        Dim CMD4 As OleDbCommand = Nothing
        Dim trans As OleDbTransaction
        Dim FeedSource As String
        Dim FeedSourceID As String
        Dim FeedName As String
        ' Copies the feed's own identity into locals before the With block. The deletes match on
        ' these locals, while the inserts read the same values straight from newFd, so the key
        ' removed and the key written are the same six values.
        FeedSource = newFd.Source
        FeedSourceID = newFd.SourceID
        FeedName = newFd.Name
        ' Sim_CN is opened only when its state is Closed, and an already open connection is reused
        ' as it is. This method never closes the connection, so the caller keeps ownership of it
        ' and of its lifetime.
        If (Sim_CN.State = ConnectionState.Closed) Then Sim_CN.Open()
        trans = If(ownerTx, Sim_CN.BeginTransaction())
        Try

        ' Inside the With block a leading dot reads a property of newFd. So .Source and .SourceID
        ' mean the feed's values, while the bare Source and SourceID mean the method's parameters.
        ' Mixing the two up would file the feed under the wrong owner or remove the wrong rows.
        With newFd
            ' Every single quote in a text value is doubled before the value is placed between
            ' quotes, so Farmer's Mix becomes 'Farmer''s Mix' and stays one SQL string literal.
            ' The delete matches all six key columns at once. Only this feed's copy in this
            ' composite of this owner is removed, and other feeds in the same composite keep their
            ' rows.
            sSQL1 = "DELETE FROM CompositeFeedData1 WHERE Source = '" & Replace(Source, "'", "''") & "' AND SourceID = '" & Replace(SourceID, "'", "''") & "'" & _
                " AND CompositeName = '" & Replace(CompositeName, "'", "''") & "' AND FeedSource = '" & Replace(FeedSource, "'", "''") & "' AND FeedSourceID = '" & Replace(FeedSourceID, "'", "''") & "'" & _
                " AND FeedName = '" & Replace(FeedName, "'", "''") & "'"
            ' The deletes run outside the per-insert Try blocks, unlike the inserts below.
            CMD1 = New OleDbCommand(sSQL1, Sim_CN, trans)
            ' A feed that was never saved before matches no rows and deletes nothing, which is not
            ' an error, so the same method handles both a first save and a re-save. If this delete
            ' fails, the original OleDb exception reaches the caller unwrapped.
            CMD1.ExecuteNonQuery()
            CMD1.Dispose()
            ' Same six-column match against CompositeFeedData2, so its old row is gone before the
            ' new one is inserted.
            sSQL2 = "DELETE FROM CompositeFeedData2 WHERE Source = '" & Replace(Source, "'", "''") & "' AND SourceID = '" & Replace(SourceID, "'", "''") & "'" & _
                    " AND CompositeName = '" & Replace(CompositeName, "'", "''") & "' AND FeedSource = '" & Replace(FeedSource, "'", "''") & "' AND FeedSourceID = '" & Replace(FeedSourceID, "'", "''") & "'" & _
                    " AND FeedName = '" & Replace(FeedName, "'", "''") & "'"
            CMD2 = New OleDbCommand(sSQL2, Sim_CN, trans)
            ' Like the first delete, a failure here goes straight to the caller. In that case
            ' CompositeFeedData1 has already lost this feed's row and nothing has been inserted
            ' yet.
            CMD2.ExecuteNonQuery()
            CMD2.Dispose()
            ' Same six-column match against CompositeFeedData3.
            sSQL3 = "DELETE FROM CompositeFeedData3 WHERE Source = '" & Replace(Source, "'", "''") & "' AND SourceID = '" & Replace(SourceID, "'", "''") & "'" & _
                    " AND CompositeName = '" & Replace(CompositeName, "'", "''") & "' AND FeedSource = '" & Replace(FeedSource, "'", "''") & "' AND FeedSourceID = '" & Replace(FeedSourceID, "'", "''") & "'" & _
                    " AND FeedName = '" & Replace(FeedName, "'", "''") & "'"
            CMD3 = New OleDbCommand(sSQL3, Sim_CN, trans)
            CMD3.ExecuteNonQuery()
            CMD3.Dispose()
            ' Same six-column match against CompositeFeedData4, the last of the four tables
            ' cleared.
            sSQL4 = "DELETE FROM CompositeFeedData4 WHERE Source = '" & Replace(Source, "'", "''") & "' AND SourceID = '" & Replace(SourceID, "'", "''") & "'" & _
                    " AND CompositeName = '" & Replace(CompositeName, "'", "''") & "' AND FeedSource = '" & Replace(FeedSource, "'", "''") & "' AND FeedSourceID = '" & Replace(FeedSourceID, "'", "''") & "'" & _
                    " AND FeedName = '" & Replace(FeedName, "'", "''") & "'"
            CMD4 = New OleDbCommand(sSQL4, Sim_CN, trans)
            ' After this line none of the four tables holds a row for this six-part key, so each
            ' insert below adds the only row for this feed in its table.
            CMD4.ExecuteNonQuery()
            CMD4.Dispose()

            Dim strFeedDataSource As String
            strFeedDataSource = .FeedDataSource
            ' An empty FeedDataSource is stored as a single space instead of an empty string, so
            ' code reading this column back sees " " for a feed with no data source. In Visual
            ' Basic, comparing Nothing with "" using = gives True, so a Nothing value also becomes
            ' a space. No other text column gets this substitution.
            If strFeedDataSource = "" Then strFeedDataSource = " "

            ' Builds the general-data row: the six key columns, feed type and flags, edit date and
            ' user, price, density, FeedDataSource, composite amount limits, and then, for each of
            ' LDC, LBC, DC, RH, GF and DP, a default amount plus Min, Max, SafeMin and SafeMax.
            ' Values match columns by position only, so any added or moved column needs the same
            ' change in the value list. Numbers use InvariantCulture: 12.5 stays 12.5, where a
            ' comma culture's 12,5 would split into two values. LastUpdateDate sits between #
            ' marks in the invariant month/day/year form. VaryDM, Purchased, OnFarm and Available
            ' use CStr instead.
            sSQL1 = "INSERT INTO CompositeFeedData1 " & _
                "(Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName, FeedType, VaryDM, LastUpdateDate, " & _
                "LastEditedBy, BasePrice, Purchased, OnFarm, Available, Density, " & _
                "FeedDataSource, MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, " & _
                "DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, " & _
                "LDC_Opt_Min, LDC_Opt_Max, LDC_Opt_SafeMin, LDC_Opt_SafeMax, " & _
                "LBC_Opt_Min, LBC_Opt_Max, LBC_Opt_SafeMin, LBC_Opt_SafeMax, " & _
                "DC_Opt_Min, DC_Opt_Max, DC_Opt_SafeMin, DC_Opt_SafeMax, " & _
                "RH_Opt_Min, RH_Opt_Max, RH_Opt_SafeMin, RH_Opt_SafeMax, " & _
                "GF_Opt_Min, GF_Opt_Max, GF_Opt_SafeMin, GF_Opt_SafeMax, " & _
                "DP_Opt_Min, DP_Opt_Max, DP_Opt_SafeMin, DP_Opt_SafeMax) " & _
                "VALUES ('" & Replace(Source, "'", "''") & "', '" & Replace(SourceID, "'", "''") & "', '" & Replace(CompositeName, "'", "''") & "', " & _
                "'" & Replace(.Source, "'", "''") & "', '" & Replace(.SourceID, "'", "''") & "', '" & Replace(.Name, "'", "''") & "', '" & Replace(.FeedType, "'", "''") & "', " & _
                CStr(.VaryDM) & ", " & "#" & .LastUpdateDate.ToString(System.Globalization.CultureInfo.InvariantCulture) & "#, " & _
                "'" & Replace(.LastEditedBy, "'", "''") & "', " & _
                .BasePrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & CStr(.Purchased) & ", " & CStr(.OnFarm) & ", " & _
                CStr(.Available) & ", " & .Density.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                "'" & Replace(strFeedDataSource, "'", "''") & "', " & .MinCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .MaxCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .LDC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LBC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .RH_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .GF_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DP_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .LDC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LDC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LDC_Opt_SafeMin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LDC_Opt_SafeMax.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .LBC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LBC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LBC_Opt_SafeMin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LBC_Opt_SafeMax.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .DC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DC_Opt_SafeMin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DC_Opt_SafeMax.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .RH_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .RH_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .RH_Opt_SafeMin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .RH_Opt_SafeMax.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .GF_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .GF_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .GF_Opt_SafeMin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .GF_Opt_SafeMax.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .DP_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DP_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DP_Opt_SafeMin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DP_Opt_SafeMax.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

            ' Builds the composition row for CompositeFeedData2. After the same six key columns
            ' come DM, the protein, carbohydrate, acid, fibre and fat fractions, the fatty acids,
            ' the CHO and Prot kd values, LipolysisRate, AdjFactor and the _ID values. All of
            ' these are unquoted numbers in InvariantCulture, and they must keep the column list's
            ' count and order. Some property names differ from their column only in case, such as
            ' .OtherOas for OtherOAs. Visual Basic ignores case, so these still bind.
            sSQL2 = "INSERT INTO CompositeFeedData2 " & _
            "(Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName, DM, Conc, Forage, CP, SP, NPN, " & _
            "ADIP, NDIP, NFC, Acetic, Propionic, Butyric, Lactic, OtherOAs, Sugar, Starch, SolFiber, ADF, NDF, peNDF, " & _
            "Lignin, Ash, L1_RUP_1X, EE, TFA_EE, TFA_DM, Glycerol, Pigment, C12_0, C14_0, C16_0, C16_1, " & _
            "C18_0, C18_1_Trans, C18_1_Cis, C18_2, C18_3, OtherLipid, CHO_A1_kd, CHO_A2_kd, CHO_A3_kd, " & _
            "CHO_A4_kd, CHO_B1_kd, CHO_B2_kd, CHO_B3_kd, CHO_C_kd, Prot_A_kd, Prot_B1_kd, Prot_B2_kd, " & _
            "Prot_B3_kd, Prot_C_kd, LipolysisRate, AdjFactor, CHO_A1_ID, CHO_A2_ID, CHO_A3_ID, " & _
            "CHO_A4_ID, CHO_B1_ID, CHO_B2_ID, CHO_B3_ID, CHO_C_ID, Prot_A_ID, Prot_B1_ID, " & _
            "Prot_B2_ID, Prot_B3_ID, Prot_C_ID, Fat_ID, Ash_ID, C12_0_ID, C14_0_ID, C16_0_ID, C16_1_ID, " & _
            "C18_0_ID, C18_1_Trans_ID, C18_1_Cis_ID, C18_2_ID, C18_3_ID, OtherLipid_ID) " & _
                "VALUES ('" & Replace(Source, "'", "''") & "', '" & Replace(SourceID, "'", "''") & "', '" & Replace(CompositeName, "'", "''") & "', " & _
                "'" & Replace(.Source, "'", "''") & "', '" & Replace(.SourceID, "'", "''") & "', '" & Replace(.Name, "'", "''") & "', " & _
                .DM.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Conc.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Forage.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .SP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .NPN.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .ADIP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .NDIP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .NFC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Acetic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Propionic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Butyric.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Lactic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .OtherOas.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Sugar.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Starch.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .SolFiber.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .ADF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .NDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .peNDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .Lignin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Ash.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .L1_RUP_1X.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .EE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .TFA_EE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .TFA_DM.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Glycerol.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Pigment.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C12_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C14_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C16_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C16_1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .C18_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_1_Trans.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_1_Cis.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .OtherLipid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .CHO_A4_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_C_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_A_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_B1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_B2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .Prot_B3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_C_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LipolysisRate.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .AdjFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .CHO_A3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A4_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_C_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .Prot_A_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_B1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_B2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_B3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_C_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Fat_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Ash_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .C12_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C14_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C16_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C16_1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                .C18_1_Trans_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_1_Cis_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .OtherLipid_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
            ' Builds the CompositeFeedData3 row from the minerals, vitamins, amino acids, the
            ' matching _BioAvail values, the additive amounts and the two Inputted_DCAD values,
            ' all as invariant-culture numbers after the six quoted key values. Leu and Leucine,
            ' Ile and Isoleucine, and Val and Valine are separate columns, and each is filled from
            ' its own property of the same name. A new column here needs a value at the same
            ' position among roughly ninety entries.
            sSQL3 = "INSERT INTO CompositeFeedData3 " & _
            "(Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName, Ca, P, " & _
            "Mg, K, S, Na, Cl, " & _
            "Fe, Zn, Cu, Mn, " & _
            "Se, Co, I, VitA, VitD, VitE, " & _
            "Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, Leucine, Isoleucine, Valine, " & _
            "Ca_BioAvail, P_BioAvail, Mg_BioAvail, K_BioAvail, " & _
            "S_BioAvail, Na_BioAvail, Cl_BioAvail, " & _
            "Fe_BioAvail, Zn_BioAvail, Cu_BioAvail, Mn_BioAvail, " & _
            "Se_BioAvail, Co_BioAvail, I_BioAvail, VitA_BioAvail, VitD_BioAvail, VitE_BioAvail, " & _
            "Monensin, Lasalocid, Decoquinate, Yeast, Beta_Agonist, " & _
            "Virginiamycin, Aureomycin, Chlortetracycline, Oxytetracycline, " & _
            "Salinomycin, Zinc_Bacitracin, Niacin, Biotin, Choline, Chromium, " & _
            "Org_Chromium, Org_Zinc, Org_Copper, Org_Manganese, Org_Selenium, Org_Cobalt, Enzymes, " & _
            "Toxin_Binders, Flavor, Inputted_DCAD1, Inputted_DCAD2) " & _
            "VALUES ('" & Replace(Source, "'", "''") & "', '" & Replace(SourceID, "'", "''") & "', '" & Replace(CompositeName, "'", "''") & "', " & _
            "'" & Replace(.Source, "'", "''") & "', '" & Replace(.SourceID, "'", "''") & "', " & _
            "'" & Replace(.Name, "'", "''") & "', " & .Ca.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .P.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Mg.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .K.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .S.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Na.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Cl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Fe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Zn.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Cu.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Mn.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Se.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Co.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .I.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitD.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Met.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Lys.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Arg.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Thr.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Leu.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Ile.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Val.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .His.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Phe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Trp.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Leucine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Isoleucine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Valine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Ca_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .P_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Mg_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .K_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .S_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Na_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Cl_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Fe_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Zn_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Cu_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Mn_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Se_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Co_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .I_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitA_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitD_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitE_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Monensin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Lasalocid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Decoquinate.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Yeast.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Beta_Agonist.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Virginiamycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Aureomycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Chlortetracycline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Oxytetracycline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Salinomycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Zinc_Bacitracin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Niacin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Biotin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Choline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Chromium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Org_Chromium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Org_Zinc.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Org_Copper.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Org_Manganese.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Org_Selenium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Org_Cobalt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Enzymes.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Toxin_Binders.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Flavor.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & .Inputted_DCAD1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Inputted_DCAD2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
            ' Unlike tables 1 to 3, this column list puts CompositeName before Source and
            ' SourceID, and FeedName before FeedSource. The values follow that order:
            ' CompositeName, Source, SourceID, .Name, .Source, .SourceID. Copying another table's
            ' value list here without reordering would store the owner's Source in CompositeName
            ' and shift every key. The remaining values are the uNDF, dNDF and dStarch figures and
            ' the three Ross fields, each written with InvariantCulture.
            sSQL4 = "INSERT INTO CompositeFeedData4 " & _
            "(CompositeName, Source, SourceID, FeedName, FeedSource, FeedSourceID, " & _
            "uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C, dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, " & _
            "Use_UN_Ross, RUN_Ross, IUN_Ross) " & _
            "VALUES ('" & Replace(CompositeName, "'", "''") & "', '" & Replace(Source, "'", "''") & "', '" & Replace(SourceID, "'", "''") & "', '" & Replace(.Name, "'", "''") & "', " & _
            "'" & Replace(.Source, "'", "''") & "', '" & Replace(.SourceID, "'", "''") & "', " & .uNDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_x.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dStarch2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dStarch7.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_In_Vitro_Hours.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .uNDF_For_CHO_C.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_12HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_30HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_72HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_120HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_240HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
            .Use_UN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .RUN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .IUN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

            ' All four insert strings are fully built before any of them runs, so a property read
            ' or formatting error while building them stops the method after the deletes but
            ' before any insert. Each insert then runs in its own Try, so a failure stops at that
            ' table, and the whole transaction, deletes included, is then rolled back.
            Try
                CMD1 = New OleDbCommand(sSQL1, Sim_CN, trans)
                CMD1.ExecuteNonQuery()
                ' Dispose is reached only when ExecuteNonQuery returns. On a failure, control goes
                ' to Catch first.
                CMD1.Dispose()
            Catch ex As Exception
                ' The failure is thrown again as an ApplicationException whose message is "Error:
                ' " followed by the provider's message, so callers see that type for any insert
                ' failure. Only the message text is carried over; the original exception is not
                ' attached as InnerException.
                Throw New ApplicationException("Error: " & ex.Message)
            End Try

            ' Runs only if the first insert succeeded, because the Catch above throws and ends the
            ' method.
            Try
                CMD2 = New OleDbCommand(sSQL2, Sim_CN, trans)
                CMD2.ExecuteNonQuery()
                CMD2.Dispose()
            Catch ex As Exception
                ' If this fails, CompositeFeedData1 already holds the new row, while
                ' CompositeFeedData2, 3 and 4 have no row for this feed.
                Throw New ApplicationException("Error: " & ex.Message)
            End Try
            ' Inserts the CompositeFeedData3 row. It is reached only after the first two inserts
            ' succeeded.
            Try
                CMD3 = New OleDbCommand(sSQL3, Sim_CN, trans)
                CMD3.ExecuteNonQuery()
                CMD3.Dispose()
            Catch ex As Exception
                ' If this fails, tables 1 and 2 hold the new rows, while tables 3 and 4 stay empty
                ' for this feed.
                Throw New ApplicationException("Error: " & ex.Message)
            End Try
            ' Last insert. Once it returns, all four tables hold exactly one row each for this
            ' six-part key.
            Try
                CMD4 = New OleDbCommand(sSQL4, Sim_CN, trans)
                CMD4.ExecuteNonQuery()
                CMD4.Dispose()
            Catch ex As Exception
                ' If this last insert fails, tables 1 to 3 already hold the new rows, while
                ' CompositeFeedData4 has none for this feed, since its old row was deleted at the
                ' start.
                Throw New ApplicationException("Error: " & ex.Message)
            End Try

            If ownerTx Is Nothing Then trans.Commit()
        End With
        Catch
            If ownerTx Is Nothing Then trans.Rollback()
            Throw
        Finally
            If CMD1 IsNot Nothing Then CMD1.Dispose()
            If CMD2 IsNot Nothing Then CMD2.Dispose()
            If CMD3 IsNot Nothing Then CMD3.Dispose()
            If CMD4 IsNot Nothing Then CMD4.Dispose()
            If ownerTx Is Nothing Then trans.Dispose()
        End Try
        ' Clears the four local references after the With block. Each was last assigned an insert
        ' command that was disposed once it had run.
        CMD1 = Nothing
        CMD2 = Nothing
        CMD3 = Nothing
        CMD4 = Nothing

    End Sub

End Module
