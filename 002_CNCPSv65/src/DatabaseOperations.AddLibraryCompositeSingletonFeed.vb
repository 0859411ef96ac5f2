Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Reflection
Imports DevComponents.DotNetBar
Imports CNCPS_Class_Library
Imports System.Security

Partial Module DatabaseOperations

#Region "Protein_Fractions"
#Region "Feed composition chemical and prediction variables"


    ''' <summary>
    ''' Writes one member feed of a composite by running six statements against three tables, all
    ''' through one OleDbCommand and one connection object that is opened and closed around each
    ''' statement. Every statement is keyed by six strings: the composite's Source, SourceID and
    ''' CompositeName from the arguments, and the member feed's Source, SourceID and Name read from
    ''' newFd. SetCompositeFeedKeyParameters binds these as positional parameters, in the order each
    ''' table's SQL expects. Each table is cleared for that key before its INSERT, so saving the
    ''' same feed again replaces its rows instead of adding a second copy. Numeric values go into
    ''' the SQL text rather than into bound parameters.
    ''' </summary>
    Public Sub AddCompositeSingletonFeedToFeedLibrary(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Source As String, ByVal SourceID As String, ByVal CompositeName As String, ByVal newFd As clsFeed)
        ' Holds each statement's SQL in turn; it is overwritten before every execution, so only
        ' the text set just above an Open is ever run.
        Dim ssql As String
        ' One command object serves all six statements; SetCompositeFeedKeyParameters clears its
        ' Parameters collection each time, so values from an earlier statement never carry over.
        Dim cmd As New OleDbCommand
        ' Opened and closed around every statement rather than held open for the whole save; each
        ' ExecuteNonQuery therefore commits on its own, and no transaction spans the deletes and
        ' inserts.
        Dim con As OleDbConnection
        Dim connStr As String = ""

        ' The member feed's key comes from newFd, not from the Source and SourceID arguments,
        ' which identify the composite; swapping the two pairs would write rows under the wrong
        ' owner.
        Dim fSource As String = newFd.Source
        Dim fSourceID As String = newFd.SourceID
        ' fName fills the FeedName column; with fSource and fSourceID it tells this member apart
        ' from other feeds stored in the same composite.
        Dim fName As String = newFd.Name
        Dim fType As String = newFd.FeedType

        ' Create connection to Feed Library
        If Pwd <> "" Then
            ' With a password, the Jet OLEDB:Database Password property is appended after the data
            ' source; DB_Provider is concatenated directly before "Data Source=", so it must end
            ' with its own separator for the string to parse.
            connStr = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            ' An empty Pwd leaves out the password property entirely, which suits a database file
            ' with no password set.
            connStr = DB_Provider & "Data Source=" & FeedLibPathName
        End If
        ' The connection is created once here and reopened for each statement below; nothing is
        ' opened yet at this point.
        con = New OleDbConnection(connStr)

        'Delete all chemical composition records of the feed from the database
        ssql = "DELETE FROM CompositeFeeds_Chemical WHERE Source = ? AND SourceID = ? AND CompositeName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
        ' First delete: clears CompositeFeeds_Chemical for the six-part key, so after the INSERT
        ' further down the table holds a single row for this key, whether or not the feed was
        ' saved before.
        Try
        con.Open()
        With cmd
            .Connection = con
            ' Any failure is rewrapped as ApplicationException with only the original message, so
            ' callers see ApplicationException rather than provider exception types; the original
            ' exception is not attached as an inner exception.
            Try
                .CommandText = ssql
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            ' For this table the placeholders run Source, SourceID, CompositeName, FeedSource,
            ' FeedSourceID, FeedName, so the values are passed in that order; OLE DB binds ?
            ' markers by position only.
            SetCompositeFeedKeyParameters(cmd, Source, SourceID, CompositeName, fSource, fSourceID, fName)
            Try
                ' ExecuteNonQuery returns the number of deleted rows, which is ignored; zero rows,
                ' as on the first save of a feed, is not an error.
                .ExecuteNonQuery()
            Catch ex1 As Exception
                ' Provider errors such as a missing table or a locked database file arrive here
                ' and are rewrapped the same way.
                Throw New System.ApplicationException(ex1.Message)
            End Try


        End With
        ' Closed straight away, so the next statement starts from a fresh Open of the same
        ' connection string.
        con.Close()

        ' CompositeFeeds_Chemical_II orders its key columns differently: CompositeName first, then
        ' Source and SourceID, then FeedName, FeedSource and FeedSourceID.
        ssql = "DELETE FROM CompositeFeeds_Chemical_II WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND FeedName = ? AND FeedSource = ? AND FeedSourceID = ?"
        ' Reopens the same connection object for the second delete.
        con.Open()
        With cmd
            .Connection = con
            Try
                .CommandText = ssql
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            ' The arguments are reordered to match the ? markers of this WHERE clause; passing
            ' them in the first table's order would compare CompositeName against the Source
            ' column, for example, and delete nothing.
            SetCompositeFeedKeyParameters(cmd, CompositeName, Source, SourceID, fName, fSource, fSourceID)
            Try
                .ExecuteNonQuery()
            Catch ex1 As Exception
                Throw New System.ApplicationException(ex1.Message)
            End Try


        End With
        con.Close()

        ' Only the six key values are bound as parameters; every other value is written into the
        ' SQL text with ToString(InvariantCulture). A value such as 12.5 therefore appears as 12.5
        ' even where the current culture writes 12,5, which would otherwise split one value into
        ' two at the commas of the VALUES list. Values match columns purely by position, so a new
        ' column must be added to both lists at the same place; the Org_ properties fill the
        ' Organic_ columns only because they sit at matching positions.
        ssql = "INSERT INTO CompositeFeeds_Chemical (Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName, DM, Conc, " & _
            "Forage, CP, SP, NPN, ADIP, NDIP, NFC, Acetic, Propionic, Butyric, Lactic, OtherOas, Sugar, Starch, SolFiber, " & _
            "ADF, NDF, peNDF, Lignin, Ash, L1_RUP_1X, Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, Leucine, " & _
            "Isoleucine, Valine, EE, TFA_EE, TFA_DM, Glycerol, Pigment, C12_0, C14_0, C16_0, C16_1, C18_0, C18_1_Trans, " & _
            "C18_1_Cis, C18_2, C18_3, OtherLipid, Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn, Se, Co, I, VitA, VitD, VitE, " & _
            "CHO_A1_kd, CHO_A2_kd, CHO_A3_kd, CHO_A4_kd, CHO_B1_kd, CHO_B2_kd, CHO_B3_kd, CHO_C_kd, Prot_A_kd, " & _
            "Prot_B1_kd, Prot_B2_kd, Prot_B3_kd, Prot_C_kd, LipolysisRate, AdjFactor, " & _
            "CHO_A1_ID, CHO_A2_ID, CHO_A3_ID, CHO_A4_ID, CHO_B1_ID, CHO_B2_ID, CHO_B3_ID, CHO_C_ID, Prot_A_ID, " & _
            "Prot_B1_ID, Prot_B2_ID, Prot_B3_ID, Prot_C_ID, Fat_ID, C12_0_ID, C14_0_ID, C16_0_ID, C16_1_ID, C18_0_ID, " & _
            "C18_1_Trans_ID, C18_1_Cis_ID, C18_2_ID, C18_3_ID, OtherLipid_ID, Ca_BioAvail, P_BioAvail, Mg_BioAvail, " & _
            "K_BioAvail, S_BioAvail, Na_BioAvail, Cl_BioAvail, Fe_BioAvail, Zn_BioAvail, Cu_BioAvail, Mn_BioAvail, Se_BioAvail, " & _
            "Co_BioAvail, I_BioAvail, VitA_BioAvail, VitD_BioAvail, VitE_BioAvail, Monensin, Lasalocid, Decoquinate, Yeast, " & _
            "Beta_Agonist, Virginiamycin, Aureomycin, Chlortetracycline, Oxytetracycline, Salinomycin, Zinc_Bacitracin, " & _
             "Niacin, Biotin, Choline, Chromium, Organic_Chromium, Organic_Zinc, Organic_Copper, Organic_Manganese, " & _
            "Organic_Selenium, Organic_Cobalt, Enzymes, Toxin_Binders, Flavor, Inputted_DCAD1, Inputted_DCAD2) VALUES (" & _
            "?, ?, ?, ?, ?, ?, " & _
            newFd.DM.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Conc.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Forage.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CP.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.SP.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.NPN.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.ADIP.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.NDIP.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.NFC.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Acetic.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Propionic.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Butyric.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Lactic.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.OtherOas.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Sugar.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Starch.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.SolFiber.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.ADF.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.NDF.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.peNDF.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Lignin.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Ash.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.L1_RUP_1X.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Met.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Lys.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Arg.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Thr.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Leu.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Ile.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Val.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.His.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Phe.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Trp.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Leucine.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Isoleucine.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Valine.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.EE.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.TFA_EE.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.TFA_DM.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Glycerol.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Pigment.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C12_0.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C14_0.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C16_0.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C16_1.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C18_0.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C18_1_Trans.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C18_1_Cis.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C18_2.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C18_3.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.OtherLipid.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Ca.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.P.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Mg.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.K.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.S.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Na.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Cl.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Fe.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Zn.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Cu.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Mn.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Se.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Co.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.I.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.VitA.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.VitD.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.VitE.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_A1_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_A2_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_A3_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_A4_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_B1_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_B2_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_B3_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_C_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Prot_A_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Prot_B1_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Prot_B2_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Prot_B3_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Prot_C_kd.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.LipolysisRate.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.AdjFactor.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_A1_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_A2_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_A3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_A4_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_B1_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_B2_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_B3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.CHO_C_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Prot_A_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Prot_B1_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Prot_B2_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Prot_B3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Prot_C_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Fat_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C12_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C14_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C16_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C16_1_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C18_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C18_1_Trans_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C18_1_Cis_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C18_2_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.C18_3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.OtherLipid_ID.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Ca_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.P_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Mg_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.K_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.S_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Na_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Cl_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Fe_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Zn_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Cu_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Mn_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Se_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Co_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.I_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.VitA_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.VitD_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.VitE_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Monensin.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Lasalocid.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Decoquinate.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Yeast.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Beta_Agonist.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Virginiamycin.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Aureomycin.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Chlortetracycline.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Oxytetracycline.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Salinomycin.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Zinc_Bacitracin.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Niacin.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Biotin.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Choline.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Chromium.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Org_Chromium.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Org_Zinc.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Org_Copper.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Org_Manganese.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Org_Selenium.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Org_Cobalt.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Enzymes.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Toxin_Binders.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Flavor.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Inputted_DCAD1.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Inputted_DCAD2.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ")"


        ' Runs after both deletes, so the row written here cannot be removed by them; moving it
        ' before the deletes would erase the fresh data.
        con.Open()
        With cmd
            .Connection = con
            Try
                .CommandText = ssql
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            ' The INSERT's first six columns are the key in the same order as the first delete
            ' (Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName), so the same
            ' argument sequence is reused.
            SetCompositeFeedKeyParameters(cmd, Source, SourceID, CompositeName, fSource, fSourceID, fName)
            Try
                ' If this throws, both deletes above have already committed on their own, so the
                ' feed has no chemical rows in either table until a later save succeeds.
                .ExecuteNonQuery()
            Catch ex1 As Exception
                Throw New System.ApplicationException(ex1.Message)
            End Try

        End With
        con.Close()

        ' Holds the extra fibre and starch values. The key columns come first, in this table's own
        ' order, and the 14 values after them must match the column names position by position, as
        ' in the chemical INSERT.
        ssql = "INSERT INTO CompositeFeeds_Chemical_II (CompositeName, Source, SourceID, FeedName, FeedSource, FeedSourceID, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C, dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, Use_UN_Ross, RUN_Ross, IUN_Ross) VALUES (" & _
            "?, ?, ?, ?, ?, ?, " & _
            newFd.uNDF.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.dNDF_x.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.dStarch2.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.dStarch7.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.dNDF_In_Vitro_Hours.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.uNDF_For_CHO_C.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.dNDF_12HR.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.dNDF_30HR.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.dNDF_72HR.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.dNDF_120HR.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.dNDF_240HR.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.Use_UN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.RUN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ", " & newFd.IUN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & _
            ")"


        ' Reached only after the CompositeFeeds_Chemical insert succeeded, because any earlier
        ' failure throws out of the method; a failure here leaves a chemical row without its
        ' companion _II row.
        con.Open()
        With cmd
            .Connection = con
            Try
                .CommandText = ssql
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            ' Uses the same reordered key as the second delete, because this INSERT lists
            ' CompositeName, Source, SourceID, FeedName, FeedSource, FeedSourceID as its first six
            ' columns.
            SetCompositeFeedKeyParameters(cmd, CompositeName, Source, SourceID, fName, fSource, fSourceID)
            Try
                .ExecuteNonQuery()
            Catch ex1 As Exception
                Throw New System.ApplicationException(ex1.Message)
            End Try

        End With
        con.Close()

        ' Default amounts are cleared only now, after both chemical tables are written, so a
        ' failure in the chemical steps leaves the old default amounts untouched.
        ssql = "DELETE FROM CompositeFeeds_DefaultAmts WHERE Source = ? AND SourceID = ? AND CompositeName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
        con.Open()
        With cmd
            .Connection = con
            Try
                .CommandText = ssql
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            ' This table takes the same key order as CompositeFeeds_Chemical.
            SetCompositeFeedKeyParameters(cmd, Source, SourceID, CompositeName, fSource, fSourceID, fName)
            Try
                .ExecuteNonQuery()
            Catch ex1 As Exception
                Throw New System.ApplicationException(ex1.Message)
            End Try


        End With
        con.Close()

        ' Writes 32 values after the key: MinCompAmt and MaxCompAmt, the six _DefaultAmt values,
        ' then Opt_Min, Opt_Max, Opt_SafeMin and Opt_SafeMax for each prefix in the order LDC,
        ' LBC, DC, RH, GF, DP (2 + 6 + 24). The value list follows the same sequence, so adding a
        ' prefix means extending both lists at the same position.
        ssql = "INSERT INTO CompositeFeeds_DefaultAmts (Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName, MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, " & _
          "LDC_Opt_Min, LDC_Opt_Max, LDC_Opt_SafeMin, LDC_Opt_SafeMax, LBC_Opt_Min, LBC_Opt_Max, LBC_Opt_SafeMin, LBC_Opt_SafeMax, DC_Opt_Min, DC_Opt_Max, DC_Opt_SafeMin, DC_Opt_SafeMax, RH_Opt_Min, RH_Opt_Max, RH_Opt_SafeMin, RH_Opt_SafeMax, GF_Opt_Min, GF_Opt_Max, GF_Opt_SafeMin, GF_Opt_SafeMax, DP_Opt_Min, DP_Opt_Max, DP_Opt_SafeMin, DP_Opt_SafeMax) VALUES (" & _
            "?, ?, ?, ?, ?, ?, " & _
            newFd.MinCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
             newFd.MaxCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
             newFd.LDC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
             newFd.LBC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
             newFd.DC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
             newFd.RH_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
             newFd.GF_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
             newFd.DP_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.LDC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.LDC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.LDC_Opt_SafeMin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.LDC_Opt_SafeMax.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.LBC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.LBC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.LBC_Opt_SafeMin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.LBC_Opt_SafeMax.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.DC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.DC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.DC_Opt_SafeMin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.DC_Opt_SafeMax.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.RH_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.RH_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.RH_Opt_SafeMin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.RH_Opt_SafeMax.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.GF_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.GF_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.GF_Opt_SafeMin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.GF_Opt_SafeMax.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
             newFd.DP_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.DP_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.DP_Opt_SafeMin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            newFd.DP_Opt_SafeMax.ToString(Globalization.CultureInfo.InvariantCulture) & ")"


        ' Last statement of the save; once it completes, each of the three tables holds the row
        ' written by this call for the key.
        con.Open()
        With cmd
            .Connection = con
            Try
                .CommandText = ssql
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            ' Key order matches the DELETE on this table, so the new row carries exactly the key
            ' that was just cleared.
            SetCompositeFeedKeyParameters(cmd, Source, SourceID, CompositeName, fSource, fSourceID, fName)
            Try
                .ExecuteNonQuery()
            Catch ex1 As Exception
                Throw New System.ApplicationException(ex1.Message)
            End Try

        End With
        ' The method returns nothing and reports failure only by throwing; reaching this close
        ' means all six statements ran.
        con.Close()
        Finally
            con.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the command's parameters with one positional parameter per supplied string, in
    ''' argument order. Callers must pass the values in the order of the ? markers in the SQL,
    ''' because every parameter is named "?" and the names play no part in binding.
    ''' </summary>
    Private Sub SetCompositeFeedKeyParameters(ByVal cmd As OleDbCommand, ByVal ParamArray values() As String)
        ' Clearing first is what lets one OleDbCommand be reused; without it the previous
        ' statement's six values would still sit first in the collection, ahead of the new ones.
        cmd.Parameters.Clear()
        For Each value As String In values
            ' A Nothing value is bound as an empty string, so the SQL compares the column against
            ' '' rather than leaving the parameter without a value; such a comparison matches rows
            ' holding an empty string, never rows where the column is NULL.
            cmd.Parameters.AddWithValue("?", If(value, ""))
        Next
    End Sub

#End Region


#End Region


End Module
