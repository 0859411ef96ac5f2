Option Strict Off
Option Explicit On
Imports CNCPS_Class_Library
Imports System.Data.OleDb
Imports System.IO
Imports System.Globalization
Partial Module DatabaseOperations

    ''' <summary>
    ''' Writes one feed into the feed library database at FeedLibPathName as a fixed series of
    ''' delete-then-insert statements, each keyed on Source, SourceID and FeedName. Feed must be a
    ''' clsFeed or a clsComposite. For any other object, SingleFeed stays Nothing and bComposite
    ''' stays False. The key delete then runs with three empty strings, and building the single-feed
    ''' INSERT throws a NullReferenceException. The steps run in one transaction, so an exception part
    ''' way through leaves the library as it was.
    ''' </summary>
    Public Sub AddFeedtoFeedLibrary(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Feed As Object)

        ' The key strings start empty, and the If(x, "") coalescing below also applies to them.
        ' Together these give every key parameter a string value, even when a property returns
        ' Nothing.
        Dim sFeedName As String = ""
        Dim sSQL As String
        Dim sSource As String = ""
        Dim sSourceID As String = ""
        Dim sFeedType As String = ""
        Dim DBConn As String = ""
        ' One command object is reused for every statement in the method. Each block replaces
        ' CommandText and clears Parameters before adding its own values, so a block that skipped
        ' the Clear would bind the previous block's values first.
        Dim TmpCmd As New OleDbCommand
        Dim SingleFeed As clsFeed = Nothing
        Dim CompositeFeed As clsComposite = Nothing
        ' Selects one of the two write paths below. False writes the base row plus the chemical,
        ' chemical II and default amount rows. True writes only the base row here and passes the
        ' composite on to AddCompositeFeedToFeedLibrary.
        Dim bComposite As Boolean = False

        ' The key fields are read the same way from either type. Every later statement then works
        ' only with the local strings and never needs to know which type was passed.
        If TypeOf Feed Is clsFeed Then
            sSource = CType(Feed, clsFeed).Source
            sSourceID = CType(Feed, clsFeed).SourceID
            sFeedName = CType(Feed, clsFeed).Name
            ' For single feeds, FeedType comes from the feed itself. For composites, the literal
            ' "Composite" is stored instead, so a composite's Feeds row always carries that
            ' FeedType.
            sFeedType = CType(Feed, clsFeed).FeedType
            SingleFeed = CType(Feed, clsFeed)
            bComposite = False
        ElseIf TypeOf Feed Is clsComposite Then
            sSource = CType(Feed, clsComposite).Source
            sSourceID = CType(Feed, clsComposite).SourceID
            sFeedName = CType(Feed, clsComposite).Name
            sFeedType = "Composite"
            CompositeFeed = CType(Feed, clsComposite)
            bComposite = True
        End If

        ' The Jet database password clause is added only when Pwd is non-empty. In Visual Basic a
        ' Pwd of Nothing also compares equal to "", so it likewise opens the database without a
        ' password. Path and password are concatenated straight into the connection string after
        ' the DB_Provider prefix.
        If Pwd <> "" Then
            DBConn = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            DBConn = DB_Provider & "Data Source=" & FeedLibPathName
        End If
        ' A single connection serves every statement. It is opened once and holds one transaction,
        ' committed after the last step of either path.
        Dim objConn As New OleDbConnection(DBConn)
        Try

        'First remove the feed if it exists (just in case)
        sSQL = "DELETE FROM Feeds WHERE Source = ? AND SourceID = ? AND FeedName = ?"
        ' Removing any earlier Feeds row with the same Source, SourceID and FeedName first stops a
        ' re-save from leaving two base rows. This delete also runs for composites, whose other
        ' tables are left to the composite routine.
        objConn.Open()
        Dim tx As OleDbTransaction = objConn.BeginTransaction()
        TmpCmd.Transaction = tx
        With TmpCmd
            .Connection = objConn
            ' Setting CommandText is wrapped the same way as execution. Any failure therefore
            ' reaches the caller as an ApplicationException that carries only the original
            ' message, without the inner exception or its stack trace.
            Try
                .CommandText = sSQL
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            ' OleDb binds "?" placeholders purely by position, not by the name given to
            ' AddWithValue. These three values must therefore be added in the same order that
            ' Source, SourceID and FeedName appear in the WHERE clause.
            .Parameters.Clear()
            ' If(x, "") turns a Nothing property into an empty string, so the parameter always
            ' carries a value. A feed with no SourceID is therefore matched against rows whose
            ' SourceID is an empty string, not against rows where it is null.
            .Parameters.AddWithValue("?", If(sSource, ""))
            .Parameters.AddWithValue("?", If(sSourceID, ""))
            .Parameters.AddWithValue("?", If(sFeedName, ""))
            Try
                ' The affected-row count is ignored. A key with no earlier row simply deletes
                ' nothing, and the method carries on to the insert.
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        End With


        ' Numbers are written into the SQL as literals rather than parameters, each formatted with
        ' InvariantCulture so the decimal separator is always a point. Under a culture that shows
        ' 12,5, the invariant text 12.5 keeps the comma from being read as a value separator. The
        ' date sits between # marks as a Jet date literal. Invariant formatting puts the month
        ' first, so 3 April 2021 at noon becomes #04/03/2021 12:00:00#.
        If bComposite = False Then
            ' The single-feed row includes Density; the composite row leaves it out. Both
            ' statements have the same seven placeholders, filled in the order Source, SourceID,
            ' FeedName, FeedType, EditedBy, FeedDataSource, PWD. Note that the EditedBy
            ' placeholder comes after the date literal.
            sSQL = "INSERT INTO Feeds (Source, SourceID, FeedName, FeedType, LastUpdateDate, EditedBy, BasePrice, AvailableInMill, Density, FeedDataSource, PWD) " & _
                   "VALUES(?, ?, ?, ?, #" & _
                    SingleFeed.LastUpdateDate.ToString(CultureInfo.InvariantCulture) & "#, ?, " & _
                    SingleFeed.BasePrice.ToString(CultureInfo.InvariantCulture) & ", " & _
                    SingleFeed.Available & ", " & SingleFeed.Density.ToString(CultureInfo.InvariantCulture) & ", ?, ?)"
        Else
            ' The composite base row has the same layout as the single-feed row without the
            ' Density column. That column therefore gets whatever the table supplies when a column
            ' is omitted from an insert.
            sSQL = "INSERT INTO Feeds (Source, SourceID, FeedName, FeedType, LastUpdateDate, EditedBy, BasePrice, AvailableInMill, FeedDataSource, PWD) " & _
                   "VALUES(?, ?, ?, ?, #" & _
                    CompositeFeed.LastUpdateDate.ToString(CultureInfo.InvariantCulture) & "#, ?, " & _
                    CompositeFeed.BasePrice.ToString(CultureInfo.InvariantCulture) & ", " & _
                    CompositeFeed.Available & ", ?, ?)"
        End If

        With TmpCmd
            .Connection = objConn
            Try
                .CommandText = sSQL
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            ' Clearing here drops the delete's three key values before the insert's seven values
            ' are added.
            .Parameters.Clear()
            .Parameters.AddWithValue("?", If(sSource, ""))
            .Parameters.AddWithValue("?", If(sSourceID, ""))
            .Parameters.AddWithValue("?", If(sFeedName, ""))
            .Parameters.AddWithValue("?", If(sFeedType, ""))
            ' The last three values come from whichever object was passed. LastEditedBy fills the
            ' EditedBy column and Password fills the PWD column, and each is coalesced to an empty
            ' string when Nothing.
            If bComposite = False Then
                .Parameters.AddWithValue("?", If(SingleFeed.LastEditedBy, ""))
                .Parameters.AddWithValue("?", If(SingleFeed.FeedDataSource, ""))
                .Parameters.AddWithValue("?", If(SingleFeed.Password, ""))
            Else
                .Parameters.AddWithValue("?", If(CompositeFeed.LastEditedBy, ""))
                .Parameters.AddWithValue("?", If(CompositeFeed.FeedDataSource, ""))
                .Parameters.AddWithValue("?", If(CompositeFeed.Password, ""))
            End If
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        End With

        ' Only single feeds have their chemical, chemical II and default amount rows written here.
        ' For composites this branch is skipped, and AddCompositeFeedToFeedLibrary receives the
        ' same path, the same password and the composite object after its base row is already
        ' stored.
        If bComposite = False Then
            'Remove the chemical file if it already exists
            sSQL = "DELETE FROM Feeds_Chemical WHERE Source = ? AND SourceID = ? AND FeedName = ?"
            ' Both chemical tables are cleared for the key before either insert runs. A repeated
            ' save therefore replaces the old rows instead of adding a second set beside them.
            With TmpCmd
                .Connection = objConn
                Try
                    .CommandText = sSQL
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
                ' The command still holds the base-row insert's seven values until this Clear.
                ' After it, the same three key values are bound in the order of the WHERE clause.
                .Parameters.Clear()
                .Parameters.AddWithValue("?", If(sSource, ""))
                .Parameters.AddWithValue("?", If(sSourceID, ""))
                .Parameters.AddWithValue("?", If(sFeedName, ""))
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
            End With
            'Remove the chemical II file if it already exists
            sSQL = "DELETE FROM Feeds_Chemical_II WHERE Source = ? AND SourceID = ? AND FeedName = ?"
            ' Feeds_Chemical_II is a separate table keyed on the same three columns, so it needs
            ' its own delete. It must be emptied before its own insert further down.
            With TmpCmd
                .Connection = objConn
                Try
                    .CommandText = sSQL
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
                .Parameters.Clear()
                .Parameters.AddWithValue("?", If(sSource, ""))
                .Parameters.AddWithValue("?", If(sSourceID, ""))
                .Parameters.AddWithValue("?", If(sFeedName, ""))
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
            End With

            'Insert the Chemical Feed info
            sSQL = "INSERT INTO Feeds_Chemical (Source, SourceID, FeedName" & _
                        ", DM, Conc, Forage, CP, SP, NPN" & _
                        ", ADIP, NDIP, NFC, Acetic, Propionic" & _
                        ", Butyric, Lactic, OtherOas, Sugar, Starch" & _
                        ", SolFiber, ADF, NDF, peNDF, Lignin" & _
                        ", Ash, L1_RUP_1X, Met, Lys, Arg" & _
                        ", Thr, Leu, Ile, Val, His" & _
                        ", Phe, Trp, Leucine, Isoleucine, Valine" & _
                        ", EE, TFA_EE, TFA_DM, Glycerol, Pigment" & _
                        ", C12_0, C14_0, C16_0, C16_1, C18_0" & _
                        ", C18_1_Trans, C18_1_Cis, C18_2, C18_3, OtherLipid" & _
                        ", Ca, P, Mg, K, S" & _
                        ", Na, Cl, Fe, Zn, Cu" & _
                        ", Mn, Se, Co, I, VitA" & _
                        ", VitD, VitE, CHO_A1_kd, CHO_A2_kd, CHO_A3_kd" & _
                        ", CHO_A4_kd, CHO_B1_kd, CHO_B2_kd, CHO_B3_kd, CHO_C_kd" & _
                        ", Prot_A_kd, Prot_B1_kd, Prot_B2_kd, Prot_B3_kd, Prot_C_kd" & _
                        ", LipolysisRate, AdjFactor" & _
                        ", CHO_A1_ID, CHO_A2_ID, CHO_A3_ID, CHO_A4_ID, CHO_B1_ID" & _
                        ", CHO_B2_ID, CHO_B3_ID, CHO_C_ID" & _
                        ", Prot_A_ID, Prot_B1_ID, Prot_B2_ID, Prot_B3_ID, Prot_C_ID" & _
                        ", Fat_ID, C12_0_ID, C14_0_ID, C16_0_ID, C16_1_ID" & _
                        ", C18_0_ID, C18_1_Trans_ID, C18_1_Cis_ID, C18_2_ID, C18_3_ID" & _
                        ", OtherLipid_ID" & _
                        ", Ca_BioAvail, P_BioAvail, Mg_BioAvail, K_BioAvail, S_BioAvail" & _
                        ", Na_BioAvail, Cl_BioAvail, Fe_BioAvail, Zn_BioAvail, Cu_BioAvail" & _
                        ", Mn_BioAvail, Se_BioAvail, Co_BioAvail, I_BioAvail, VitA_BioAvail" & _
                        ", VitD_BioAvail, VitE_BioAvail" & _
                        ", Monensin, Lasalocid, Decoquinate, Yeast, Beta_Agonist" & _
                        ", Virginiamycin, Aureomycin, Chlortetracycline, Oxytetracycline" & _
                        ", Salinomycin, Zinc_Bacitracin" & _
                        ", Niacin, Biotin, Choline, Chromium" & _
                        ", Organic_Chromium, Organic_Zinc, Organic_Copper, Organic_Manganese" & _
                        ", Organic_Selenium, Organic_Cobalt, Enzymes, Toxin_Binders, Flavor" & _
                        ", Inputted_DCAD1, Inputted_DCAD2) " & _
                        "VALUES (?, ?, ?, " & _
                        SingleFeed.DM.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Conc.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Forage.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CP.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.SP.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.NPN.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.ADIP.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.NDIP.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.NFC.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Acetic.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Propionic.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Butyric.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Lactic.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.OtherOas.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Sugar.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Starch.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.SolFiber.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.ADF.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.NDF.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.peNDF.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Lignin.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Ash.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.L1_RUP_1X.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Met.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Lys.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Arg.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Thr.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Leu.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Ile.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Val.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.His.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Phe.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Trp.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Leucine.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Isoleucine.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Valine.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.EE.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.TFA_EE.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.TFA_DM.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Glycerol.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Pigment.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.C12_0.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C14_0.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C16_0.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C16_1.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C18_0.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.C18_1_Trans.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C18_1_Cis.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C18_2.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C18_3.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.OtherLipid.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Ca.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.P.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Mg.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.K.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.S.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Na.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Cl.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Fe.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Zn.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Cu.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Mn.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Se.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Co.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.I.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.VitA.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.VitD.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.VitE.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_A1_kd.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_A2_kd.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_A3_kd.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.CHO_A4_kd.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_B1_kd.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_B2_kd.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_B3_kd.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_C_kd.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Prot_A_kd.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Prot_B1_kd.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Prot_B2_kd.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Prot_B3_kd.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Prot_C_kd.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.LipolysisRate.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.AdjFactor.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_A1_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_A2_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_A3_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_A4_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_B1_ID.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.CHO_B2_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_B3_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.CHO_C_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Prot_A_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Prot_B1_ID.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Prot_B2_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Prot_B3_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Prot_C_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Fat_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C12_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.C14_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C16_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C16_1_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C18_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C18_1_Trans_ID.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.C18_1_Cis_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C18_2_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.C18_3_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.OtherLipid_ID.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Ca_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.P_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Mg_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.K_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.S_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Na_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Cl_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Fe_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Zn_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Cu_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Mn_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Se_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Co_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.I_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.VitA_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.VitD_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.VitE_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Monensin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Lasalocid.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Decoquinate.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Yeast.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Beta_Agonist.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Virginiamycin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Aureomycin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Chlortetracycline.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Oxytetracycline.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Salinomycin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Zinc_Bacitracin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Niacin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Biotin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Choline.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Chromium.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Org_Chromium.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Org_Zinc.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Org_Copper.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Org_Manganese.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Org_Selenium.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Org_Cobalt.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Enzymes.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Toxin_Binders.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Flavor.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.Inputted_DCAD1.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Inputted_DCAD2.ToString(CultureInfo.InvariantCulture) & ")"

            ' The chemical INSERT passes only the three key values as parameters; every nutrient
            ' value is already embedded as an invariant-culture literal. The column list and the
            ' value list must therefore stay aligned one to one. A column added without its value
            ' makes the counts differ and the insert fails. A value placed at the wrong position
            ' shifts the later values into neighbouring columns. Some columns are filled from
            ' differently named properties, such as Organic_Chromium from Org_Chromium.
            With TmpCmd
                .Connection = objConn
                Try
                    .CommandText = sSQL
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
                .Parameters.Clear()
                .Parameters.AddWithValue("?", If(sSource, ""))
                .Parameters.AddWithValue("?", If(sSourceID, ""))
                .Parameters.AddWithValue("?", If(sFeedName, ""))
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
            End With
            'Insert the Chemical Feed II info
            sSQL = "INSERT INTO Feeds_Chemical_II (Source, SourceID, FeedName" & _
                        ", uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours" & _
                        ", uNDF_For_CHO_C, dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR" & _
                        ", Use_UN_Ross, RUN_Ross, IUN_Ross) " & _
                        "VALUES (?, ?, ?, " & _
                        SingleFeed.uNDF.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.dNDF_x.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.dStarch2.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.dStarch7.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.dNDF_In_Vitro_Hours.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.uNDF_For_CHO_C.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.dNDF_12HR.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.dNDF_30HR.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.dNDF_72HR.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.dNDF_120HR.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.dNDF_240HR.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.Use_UN_Ross.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.RUN_Ross.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.IUN_Ross.ToString(CultureInfo.InvariantCulture) & ")"

            ' The chemical II insert follows the same pattern with a shorter column list. Its
            ' values are again invariant-culture literals, so a dNDF_30HR of 0.45 is written as
            ' 0.45 whatever the user's number format. Only the key is passed as parameters.
            With TmpCmd
                .Connection = objConn
                Try
                    .CommandText = sSQL
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
                ' The key order is again Source, SourceID, FeedName, matching the first three "?"
                ' in the VALUES list.
                .Parameters.Clear()
                .Parameters.AddWithValue("?", If(sSource, ""))
                .Parameters.AddWithValue("?", If(sSourceID, ""))
                .Parameters.AddWithValue("?", If(sFeedName, ""))
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
            End With

            'Remove feed if it already exists (just in case)
            sSQL = "DELETE FROM Feeds_DefaultAmts WHERE Source = ? AND SourceID = ? AND FeedName = ?"
            ' Default amounts are deleted only after both chemical inserts have succeeded. If
            ' either insert throws, the older default amount row for the key stays in place.
            With TmpCmd
                .Connection = objConn
                Try
                    .CommandText = sSQL
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
                .Parameters.Clear()
                .Parameters.AddWithValue("?", If(sSource, ""))
                .Parameters.AddWithValue("?", If(sSourceID, ""))
                .Parameters.AddWithValue("?", If(sFeedName, ""))
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
            End With

            ' The columns run MinCompAmt and MaxCompAmt first, then one default amount for each
            ' group in the order LDC, LBC, DC, RH, GF, DP. Next, for each group in that same
            ' order, come Opt_Min, Opt_Max, Opt_SafeMin and Opt_SafeMax. The value list repeats
            ' this order exactly, so a group added to the columns must be added to the values at
            ' the matching position.
            sSQL = "INSERT INTO Feeds_DefaultAmts (Source, SourceID, FeedName" & _
                                                ", MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt" & _
                                                ", LDC_Opt_Min, LDC_Opt_Max, LDC_Opt_SafeMin, LDC_Opt_SafeMax" & _
                                                ", LBC_Opt_Min, LBC_Opt_Max, LBC_Opt_SafeMin, LBC_Opt_SafeMax" & _
                                                ", DC_Opt_Min, DC_Opt_Max, DC_Opt_SafeMin, DC_Opt_SafeMax" & _
                                                ", RH_Opt_Min, RH_Opt_Max, RH_Opt_SafeMin, RH_Opt_SafeMax" & _
                                                ", GF_Opt_Min, GF_Opt_Max, GF_Opt_SafeMin, GF_Opt_SafeMax" & _
                                                ", DP_Opt_Min, DP_Opt_Max, DP_Opt_SafeMin, DP_Opt_SafeMax) " & _
                        "VALUES (?, ?, ?, " & _
                        "" & SingleFeed.MinCompAmt.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.MaxCompAmt.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.LDC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.LBC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.DC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.RH_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.GF_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.DP_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.LDC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.LDC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.LDC_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.LDC_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.LBC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.LBC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.LBC_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.LBC_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.DC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.DC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.DC_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.DC_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.RH_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.RH_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.RH_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.RH_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.GF_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.GF_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.GF_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.GF_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ", " & _
                        SingleFeed.DP_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.DP_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.DP_Opt_SafeMin.ToString(CultureInfo.InvariantCulture) & ", " & SingleFeed.DP_Opt_SafeMax.ToString(CultureInfo.InvariantCulture) & ")"

            ' This is the last statement on the single-feed path. Once the transaction commits, the
            ' base row, both chemical rows and the default amount row for the key have been
            ' replaced together.
            With TmpCmd
                .Connection = objConn
                Try
                    .CommandText = sSQL
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
                ' Only the three key values are bound, because every amount and limit was embedded
                ' as a literal when sSQL was built.
                .Parameters.Clear()
                .Parameters.AddWithValue("?", If(sSource, ""))
                .Parameters.AddWithValue("?", If(sSourceID, ""))
                .Parameters.AddWithValue("?", If(sFeedName, ""))
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
            End With
            tx.Commit()
        Else
            'It's a composite feed. Its base row is committed first, as AddCompositeFeedToFeedLibrary
            ' receives the path and password, not this connection, and opens its own.
            tx.Commit()
            AddCompositeFeedToFeedLibrary(FeedLibPathName, Pwd, CompositeFeed)
        End If
        Finally
            objConn.Close()
        End Try


    End Sub

End Module
