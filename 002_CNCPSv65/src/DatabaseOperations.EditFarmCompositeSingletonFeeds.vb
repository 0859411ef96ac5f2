Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports ADOX
Imports DevComponents.DotNetBar
Imports System.Runtime.InteropServices
Imports System.Math
Imports CNCPS.DBIO
Imports CNCPS.Plot
Imports CNCPS.Levenberg
Imports CNCPS.Ionophores
Imports CNCPS.Miles
Imports CNCPS.Refusals
Imports CNCPS.Simulation
Imports CNCPS.Units
Imports CNCPS.Performance
Imports CNCPS.Manure
' OleDbCommand to update feed data field
Partial Module DatabaseOperations
    ''' <summary>
    ''' Writes one value for one composite feed. Variable, either a grid label with units or the
    ''' bare column name, is mapped to a column name and a table number, then a single UPDATE runs
    ''' on the rows whose FeedSource, FeedSourceID and FeedName all equal the given keys. Val is an
    ''' Object so the same routine takes numbers, Booleans, dates and text: numeric values become
    ''' number literals and everything else goes through TextVal. An unrecognised Variable ends the
    ''' call without writing anything.
    ''' </summary>
    Public Sub FarmDB_Edit_Multiple_CompositeSingletonFeeds(ByVal FeedSource As String, ByVal FeedSourceID As String, ByVal FeedName As String, ByVal Variable As String, ByVal Val As Object)
        ' This subroutine sets the specified feed data variable (Var) to the specified value (Val)
        Dim Command As OleDbCommand
        ' Filled only after the column and table are known; it stays empty when an unknown label
        ' ends the call early.
        Dim CommandText As String = ""
        Dim TextVal As String
        ' If val is text, then put single quotes around it
        TextVal = QuoteCompositeFeedText(CStr(Val))
        ' Table selector, not a System.Data.DataTable: 0 is CompositeFeeds and 1 to 4 are
        ' CompositeFeedData1 to CompositeFeedData4; every matching Case below sets it.
        Dim DataTable As Integer
        DataTable = 0

        ' Make sure that the database connection is open, if not open it
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        ' Set the feed entry in the database
        '-----------------------------------------------------------------------------------------------------------------------
        Dim VarStr As String
        ' Each Case lists every spelling that means one column, usually the grid header with its
        ' units plus the bare field name. The first matching Case wins, so a spelling must appear
        ' in only one Case for its column to be predictable.
        Select Case Variable
            'Varibale and field names in the CompositeFeeds table
            Case "Password"
                ' The only column written in CompositeFeeds itself (table 0). TextVal is forced to
                ' a quoted string so words such as "No" or "Null" are stored as text rather than
                ' passed through as Access keywords.
                VarStr = "PWD"
                TextVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataTable = 0
            Case "Feed Type", "FeedType"
                ' Same forced quoting as the password: a feed type of "Yes" is stored as the text
                ' 'Yes', not as the Yes/No keyword that QuoteCompositeFeedText would pass through.
                VarStr = "FeedType"
                TextVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataTable = 1
            Case "VaryDM", "Vary DM", "Vary DM?"
                ' No TextVal override here, so "Yes", "No", "True" or "False" reach the table as
                ' Access keywords. A Boolean Val counts as numeric, so it is written as -1 for
                ' True and 0 for False.
                VarStr = "VaryDM"
                DataTable = 1
            Case "LastUpdateDate", "Last Update Date", "Last Update", "LastUpdate"
                VarStr = "LastUpdateDate"
                ' CDate throws InvalidCastException for text that is not a date. The invariant
                ' culture always writes month/day/year with a 24-hour time, the order Access reads
                ' inside # delimiters, so the literal means the same moment under any regional
                ' setting.
                TextVal = "#" & CDate(Val).ToString(Globalization.CultureInfo.InvariantCulture) & "#"
                DataTable = 1
            Case "LastEditedBy", "Last Edited By", "Edited By"
                ' Quoted as plain text for the same reason as FeedType.
                VarStr = "LastEditedBy"
                TextVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataTable = 1
            ' VB allows non-constant Case expressions, so these two labels are rebuilt from
            ' CNCPS_Main.Settings.CurrencyUnits on every call. A label built with a different
            ' currency than the current setting falls to Case Else and writes nothing. The per-MT
            ' and per-ton labels share one column, and the number is stored as given with no unit
            ' conversion.
            Case "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/MT)", "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/ton)", "BasePrice"
                VarStr = "BasePrice"
                DataTable = 1
            ' Purchased, OnFarm and Available get no forced quoting, so text such as "Yes" passes
            ' as a keyword and a Boolean as -1 or 0.
            Case "Purchased", "Purchased?"
                VarStr = "Purchased"
                DataTable = 1
            Case "OnFarm", "OnFarm?", "On Farm", "On Farm?"
                VarStr = "OnFarm"
                DataTable = 1
            Case "Available", "Available?"
                VarStr = "Available"
                DataTable = 1
            ' The metric and imperial labels write the same Density column, and no conversion
            ' happens here: the number is stored exactly as passed, whichever label matched.
            Case "Density", "Density (kg/cu. m)", "Density (lbs/cu. ft)"
                VarStr = "Density"
                DataTable = 1
            Case "Feed Data Source", "Data Source", "FeedDataSource", "DataSource"
                ' Non-numeric text is quoted by QuoteCompositeFeedText unless it is one of that
                ' function's keywords.
                VarStr = "FeedDataSource"
                DataTable = 1

                ' --------------------------------------------------------------'
                ' Table #1 Composite Feed Section Variables -------------------------------------'
            Case "MinCompAmt", "Min Composite Amt"
                ' From here on, the composite-amount and optimisation columns accept only their
                ' field names, with no display-label alias.
                VarStr = "MinCompAmt"
                DataTable = 1
            Case "MaxCompAmt", "Max Composite Amt"
                VarStr = "MaxCompAmt"
                DataTable = 1
            ' There is one default amount per group prefix. The same six prefixes (LDC, LBC, DC,
            ' RH, GF, DP) recur in the optimisation bounds below.
            Case "LDC_DefaultAmt"
                VarStr = "LDC_DefaultAmt"
                DataTable = 1
            Case "LBC_DefaultAmt"
                VarStr = "LBC_DefaultAmt"
                DataTable = 1
            Case "DC_DefaultAmt"
                VarStr = "DC_DefaultAmt"
                DataTable = 1
            Case "RH_DefaultAmt"
                VarStr = "RH_DefaultAmt"
                DataTable = 1
            Case "GF_DefaultAmt"
                VarStr = "GF_DefaultAmt"
                DataTable = 1
            Case "DP_DefaultAmt"
                VarStr = "DP_DefaultAmt"
                DataTable = 1
                ' Start of Blanking at the farm level Optimization Variables

            Case "LDC_Opt_Min"
                ' Each group has the same four bounds, Min, Max, SafeMin and SafeMax. All of them
                ' live in CompositeFeedData1 next to the default amounts.
                VarStr = "LDC_Opt_Min"
                DataTable = 1
            Case "LDC_Opt_Max"
                VarStr = "LDC_Opt_Max"
                DataTable = 1
            Case "LDC_Opt_SafeMin"
                VarStr = "LDC_Opt_SafeMin"
                DataTable = 1
            Case "LDC_Opt_SafeMax"
                VarStr = "LDC_Opt_SafeMax"
                DataTable = 1

            Case "LBC_Opt_Min"
                VarStr = "LBC_Opt_Min"
                DataTable = 1
            Case "LBC_Opt_Max"
                VarStr = "LBC_Opt_Max"
                DataTable = 1
            Case "LBC_Opt_SafeMin"
                VarStr = "LBC_Opt_SafeMin"
                DataTable = 1
            Case "LBC_Opt_SafeMax"
                VarStr = "LBC_Opt_SafeMax"
                DataTable = 1

            Case "DC_Opt_Min"
                VarStr = "DC_Opt_Min"
                DataTable = 1
            Case "DC_Opt_Max"
                VarStr = "DC_Opt_Max"
                DataTable = 1
            Case "DC_Opt_SafeMin"
                VarStr = "DC_Opt_SafeMin"
                DataTable = 1
            Case "DC_Opt_SafeMax"
                VarStr = "DC_Opt_SafeMax"
                DataTable = 1

            Case "RH_Opt_Min"
                VarStr = "RH_Opt_Min"
                DataTable = 1
            Case "RH_Opt_Max"
                VarStr = "RH_Opt_Max"
                DataTable = 1
            Case "RH_Opt_SafeMin"
                VarStr = "RH_Opt_SafeMin"
                DataTable = 1
            Case "RH_Opt_SafeMax"
                VarStr = "RH_Opt_SafeMax"
                DataTable = 1

            Case "GF_Opt_Min"
                VarStr = "GF_Opt_Min"
                DataTable = 1
            Case "GF_Opt_Max"
                VarStr = "GF_Opt_Max"
                DataTable = 1
            Case "GF_Opt_SafeMin"
                VarStr = "GF_Opt_SafeMin"
                DataTable = 1
            Case "GF_Opt_SafeMax"
                VarStr = "GF_Opt_SafeMax"
                DataTable = 1

            Case "DP_Opt_Min"
                VarStr = "DP_Opt_Min"
                DataTable = 1
            Case "DP_Opt_Max"
                VarStr = "DP_Opt_Max"
                DataTable = 1
            Case "DP_Opt_SafeMin"
                VarStr = "DP_Opt_SafeMin"
                DataTable = 1
            Case "DP_Opt_SafeMax"
                VarStr = "DP_Opt_SafeMax"
                DataTable = 1

                '  Table #2 Chemistry ----------------------------------------------------------------
            Case "DM (%)", "DM" : VarStr = "DM" : DataTable = 2
            ' Chemistry columns live in CompositeFeedData2, written one Case per line with colons.
            ' Unit text in a label, such as (%DM), is only matched and never used to convert the
            ' value.
            Case "Conc (%DM)", "Conc" : VarStr = "Conc" : DataTable = 2
            Case "Forage (%DM)", "Forage" : VarStr = "Forage" : DataTable = 2
            Case "CP (%DM)", "CP" : VarStr = "CP" : DataTable = 2
            Case "SP (%CP)", "SP" : VarStr = "SP" : DataTable = 2
            ' All three spellings, including the ammonia label, write the NPN column.
            Case "NPN (%SP)", "NPN", "Ammonia (CPE, %SP)" : VarStr = "NPN" : DataTable = 2
            Case "ADIP (%CP)", "ADIP" : VarStr = "ADIP" : DataTable = 2
            Case "NDIP (%CP)", "NDIP" : VarStr = "NDIP" : DataTable = 2
            Case "NFC (%DM)", "NFC" : VarStr = "NFC" : DataTable = 2
            Case "Acetic (%DM)", "Acetic" : VarStr = "Acetic" : DataTable = 2
            Case "Propionic (%DM)", "Propionic" : VarStr = "Propionic" : DataTable = 2
            Case "Butyric (%DM)", "Butyric" : VarStr = "Butyric" : DataTable = 2
            Case "Lactic (%DM)", "Lactic" : VarStr = "Lactic" : DataTable = 2
            Case "Other OAs (%DM)", "OtherOas" : VarStr = "OtherOAs" : DataTable = 2
            Case "Sugar (%DM)", "Sugar" : VarStr = "Sugar" : DataTable = 2
            Case "Starch (%DM)", "Starch" : VarStr = "Starch" : DataTable = 2
            Case "Soluble Fiber (%DM)", "SolFiber" : VarStr = "SolFiber" : DataTable = 2
            Case "ADF (%DM)", "ADF" : VarStr = "ADF" : DataTable = 2
            ' The NDF, aNDF and aNDFom labels all write the one NDF column.
            Case "NDF (%DM)", "NDF", "aNDF (%DM)", "aNDFom (%DM)" : VarStr = "NDF" : DataTable = 2
            ' The pef labels also map to the peNDF column.
            Case "peNDF (%NDF)", "peNDF", "pef", "pef (%)" : VarStr = "peNDF" : DataTable = 2
            Case "Lignin (%NDF)", "Lignin" : VarStr = "Lignin" : DataTable = 2
            Case "Ash (%DM)", "Ash" : VarStr = "Ash" : DataTable = 2
            Case "Level-1 RUP-1X (%CP)", "L1_RUP_1X" : VarStr = "L1_RUP_1X" : DataTable = 2
            Case "Ether Extract (%DM)", "EE" : VarStr = "EE" : DataTable = 2
            Case "TFA (%EE)", "TFA_EE" : VarStr = "TFA_EE" : DataTable = 2
            Case "TFA (%DM)", "TFA_DM" : VarStr = "TFA_DM" : DataTable = 2
            Case "Glycerol (%DM)", "Glycerol" : VarStr = "Glycerol" : DataTable = 2
            Case "Pigment (%DM)", "Pigment" : VarStr = "Pigment" : DataTable = 2
            Case "C12-0 (%DM)", "C12_0" : VarStr = "C12_0" : DataTable = 2
            Case "C14-0 (%DM)", "C14_0" : VarStr = "C14_0" : DataTable = 2
            Case "C16-0 (%DM)", "C16_0" : VarStr = "C16_0" : DataTable = 2
            Case "C16-1 (%DM)", "C16_1" : VarStr = "C16_1" : DataTable = 2
            Case "C18-0 (%DM)", "C18_0" : VarStr = "C18_0" : DataTable = 2
            Case "C18-1-Trans (%DM)", "C18_1_Trans" : VarStr = "C18_1_Trans" : DataTable = 2
            Case "C18-1-Cis (%DM)", "C18_1_Cis" : VarStr = "C18_1_Cis" : DataTable = 2
            Case "C18-2 (%DM)", "C18_2" : VarStr = "C18_2" : DataTable = 2
            Case "C18-3 (%DM)", "C18_3" : VarStr = "C18_3" : DataTable = 2
            Case "OtherLipid (%DM)", "OtherLipid" : VarStr = "OtherLipid" : DataTable = 2
            ' Carbohydrate rates accept either the label or the field name; the value is written
            ' to the rate column unchanged.
            Case "CHO-A1 kd (%/hr)", "CHO_A1_kd" : VarStr = "CHO_A1_kd" : DataTable = 2
            Case "CHO-A2 kd (%/hr)", "CHO_A2_kd" : VarStr = "CHO_A2_kd" : DataTable = 2
            Case "CHO-A3 kd (%/hr)", "CHO_A3_kd" : VarStr = "CHO_A3_kd" : DataTable = 2
            Case "CHO-A4 kd (%/hr)", "CHO_A4_kd" : VarStr = "CHO_A4_kd" : DataTable = 2
            Case "CHO-B1 kd (%/hr)", "CHO_B1_kd" : VarStr = "CHO_B1_kd" : DataTable = 2
            Case "CHO-B2 kd (%/hr)", "CHO_B2_kd" : VarStr = "CHO_B2_kd" : DataTable = 2
            Case "CHO-B3 kd (%/hr)", "CHO_B3_kd" : VarStr = "CHO_B3_kd" : DataTable = 2
            Case "CHO-C kd (%/hr)", "CHO_C_kd" : VarStr = "CHO_C_kd" : DataTable = 2
            ' Protein labels are offset from the column names: Prt-A1 writes Prot_A_kd, Prt-A2
            ' writes Prot_B1_kd, Prt-B1 writes Prot_B2_kd and Prt-B2 writes Prot_B3_kd. These four
            ' have no bare field-name alias, so passing "Prot_B1_kd" itself reaches Case Else and
            ' changes nothing.
            Case "Prt-A1 kd (%/hr)" : VarStr = "Prot_A_kd" : DataTable = 2
            Case "Prt-A2 kd (%/hr)" : VarStr = "Prot_B1_kd" : DataTable = 2
            Case "Prt-B1 kd (%/hr)" : VarStr = "Prot_B2_kd" : DataTable = 2
            Case "Prt-B2 kd (%/hr)" : VarStr = "Prot_B3_kd" : DataTable = 2
            ' Unlike the four above, Prt-C also accepts a short alias, Prt_C_kd, which still
            ' differs from its column name Prot_C_kd.
            Case "Prt-C kd (%/hr)", "Prt_C_kd" : VarStr = "Prot_C_kd" : DataTable = 2
            Case "Lipolysis Rate (%/hr)", "LipolysisRate" : VarStr = "LipolysisRate" : DataTable = 2

            ' Digestibility (ID) columns follow, also in CompositeFeedData2.
            Case "Adjustment Factor", "AdjFactor" : VarStr = "AdjFactor" : DataTable = 2
            Case "CHO-A1 ID (%DM)", "CHO_A1_ID" : VarStr = "CHO_A1_ID" : DataTable = 2
            Case "CHO-A2 ID (%DM)", "CHO_A2_ID" : VarStr = "CHO_A2_ID" : DataTable = 2
            Case "CHO-A3 ID (%DM)", "CHO_A3_ID" : VarStr = "CHO_A3_ID" : DataTable = 2
            Case "CHO-A4 ID (%DM)", "CHO_A4_ID" : VarStr = "CHO_A4_ID" : DataTable = 2
            Case "CHO-B1 ID (%DM)", "CHO_B1_ID" : VarStr = "CHO_B1_ID" : DataTable = 2
            Case "CHO-B2 ID (%DM)", "CHO_B2_ID" : VarStr = "CHO_B2_ID" : DataTable = 2
            Case "CHO-B3 ID (%DM)", "CHO_B3_ID" : VarStr = "CHO_B3_ID" : DataTable = 2
            Case "CHO-C ID (%DM)", "CHO_C_ID" : VarStr = "CHO_C_ID" : DataTable = 2
            ' Same offset as the rates: Prt-A1 ID writes Prot_A_ID, Prt-A2 ID writes Prot_B1_ID,
            ' and so on. Again these four have no bare field-name alias.
            Case "Prt-A1 ID (%DM)" : VarStr = "Prot_A_ID" : DataTable = 2
            Case "Prt-A2 ID (%DM)" : VarStr = "Prot_B1_ID" : DataTable = 2
            Case "Prt-B1 ID (%DM)" : VarStr = "Prot_B2_ID" : DataTable = 2
            Case "Prt-B2 ID (%DM)" : VarStr = "Prot_B3_ID" : DataTable = 2
            Case "Prt-C ID (%DM)", "Prt_C_ID" : VarStr = "Prot_C_ID" : DataTable = 2
            Case "Fat ID (%DM)", "Fat_ID" : VarStr = "Fat_ID" : DataTable = 2
            Case "Ash ID (%DM)", "Ash_ID" : VarStr = "Ash_ID" : DataTable = 2
            Case "C12-0 ID (%DM)", "C12_0_ID" : VarStr = "C12_0_ID" : DataTable = 2
            Case "C14-0 ID (%DM)", "C14_0_ID" : VarStr = "C14_0_ID" : DataTable = 2
            Case "C16-0 ID (%DM)", "C16_0_ID" : VarStr = "C16_0_ID" : DataTable = 2
            Case "C16-1 ID (%DM)", "C16_1_ID" : VarStr = "C16_1_ID" : DataTable = 2
            Case "C18-0 ID (%DM)", "C18_0_ID" : VarStr = "C18_0_ID" : DataTable = 2
            Case "C18-1-Trans ID (%DM)", "C18_1_Trans_ID" : VarStr = "C18_1_Trans_ID" : DataTable = 2
            Case "C18-1-Cis ID (%DM)", "C18_1_Cis_ID" : VarStr = "C18_1_Cis_ID" : DataTable = 2
            Case "C18-2 ID (%DM)", "C18_2_ID" : VarStr = "C18_2_ID" : DataTable = 2
            Case "C18-3 ID (%DM)", "C18_3_ID" : VarStr = "C18_3_ID" : DataTable = 2
            Case "Other Lipid ID (%DM)", "OtherLipid_ID" : VarStr = "OtherLipid_ID" : DataTable = 2

                ' Table #3 NA Minerals  -------------------------------------------------------------------------------------
            Case "Ca (%DM)", "Ca" : VarStr = "Ca" : DataTable = 3
            ' Minerals, vitamins, amino acids, bioavailabilities and additives all live in
            ' CompositeFeedData3.
            Case "P (%DM)", "P" : VarStr = "P" : DataTable = 3
            Case "Mg (%DM)", "Mg" : VarStr = "Mg" : DataTable = 3
            Case "K (%DM)", "K" : VarStr = "K" : DataTable = 3
            Case "S (%DM)", "S" : VarStr = "S" : DataTable = 3
            Case "Na (%DM)", "Na" : VarStr = "Na" : DataTable = 3
            Case "Cl (%DM)", "Cl" : VarStr = "Cl" : DataTable = 3
            Case "Fe (ppm)", "Fe" : VarStr = "Fe" : DataTable = 3
            Case "Zn (ppm)", "Zn" : VarStr = "Zn" : DataTable = 3
            Case "Cu (ppm)", "Cu" : VarStr = "Cu" : DataTable = 3
            Case "Mn (ppm)", "Mn" : VarStr = "Mn" : DataTable = 3
            Case "Se (ppm)", "Se" : VarStr = "Se" : DataTable = 3
            Case "Co (ppm)", "Co" : VarStr = "Co" : DataTable = 3
            Case "I (ppm)", "I" : VarStr = "I" : DataTable = 3
            ' The per-kg and per-lb labels share one column, and the number is written unchanged
            ' whichever label matched; the same holds for Vit-D and Vit-E.
            Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "VitA" : VarStr = "VitA" : DataTable = 3
            Case "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "VitD" : VarStr = "VitD" : DataTable = 3
            Case "Vit-E (IU/kg)", "Vit-E (IU/lb)", "VitE" : VarStr = "VitE" : DataTable = 3
            Case "MET (%CP)", "Met" : VarStr = "Met" : DataTable = 3
            Case "LYS (%CP)", "Lys" : VarStr = "Lys" : DataTable = 3
            Case "ARG (%CP)", "Arg" : VarStr = "Arg" : DataTable = 3
            Case "THR (%CP)", "Thr" : VarStr = "Thr" : DataTable = 3
            Case "LEU (%CP)", "Leu" : VarStr = "Leu" : DataTable = 3
            Case "ILE (%CP)", "Ile" : VarStr = "Ile" : DataTable = 3
            ' The string "Val" here is the valine column's alias and has nothing to do with the
            ' parameter named Val.
            Case "VAL (%CP)", "Val" : VarStr = "Val" : DataTable = 3
            Case "HIS (%CP)", "His" : VarStr = "His" : DataTable = 3
            Case "PHE (%CP)", "Phe" : VarStr = "Phe" : DataTable = 3
            Case "TRP (%CP)", "Trp" : VarStr = "Trp" : DataTable = 3
            ' Leucine, Isoleucine and Valine in %DM are separate columns from Leu, Ile and Val in
            ' %CP.
            Case "Leucine (%DM)", "Leucine" : VarStr = "Leucine" : DataTable = 3
            Case "Isoleucine (%DM)", "Isoleucine" : VarStr = "Isoleucine" : DataTable = 3
            Case "Valine (%DM)", "Valine" : VarStr = "Valine" : DataTable = 3

            ' Each bioavailability label or field name maps to its own _BioAvail column.
            Case "Ca Bioavailability (%)", "Ca_BioAvail" : VarStr = "Ca_BioAvail" : DataTable = 3
            Case "P Bioavailability (%)", "P_BioAvail" : VarStr = "P_BioAvail" : DataTable = 3
            Case "Mg Bioavailability (%)", "Mg_BioAvail" : VarStr = "Mg_BioAvail" : DataTable = 3
            Case "K Bioavailability (%)", "K_BioAvail" : VarStr = "K_BioAvail" : DataTable = 3
            Case "S Bioavailability (%)", "S_BioAvail" : VarStr = "S_BioAvail" : DataTable = 3
            Case "Na Bioavailability (%)", "Na_BioAvail" : VarStr = "Na_BioAvail" : DataTable = 3
            Case "Cl Bioavailability (%)", "Cl_BioAvail" : VarStr = "Cl_BioAvail" : DataTable = 3
            Case "Fe Bioavailability (%)", "Fe_BioAvail" : VarStr = "Fe_BioAvail" : DataTable = 3
            Case "Zn Bioavailability (%)", "Zn_BioAvail" : VarStr = "Zn_BioAvail" : DataTable = 3
            Case "Cu Bioavailability (%)", "Cu_BioAvail" : VarStr = "Cu_BioAvail" : DataTable = 3
            Case "Mn Bioavailability (%)", "Mn_BioAvail" : VarStr = "Mn_BioAvail" : DataTable = 3
            Case "Se Bioavailability (%)", "Se_BioAvail" : VarStr = "Se_BioAvail" : DataTable = 3
            Case "Co Bioavailability (%)", "Co_BioAvail" : VarStr = "Co_BioAvail" : DataTable = 3
            Case "I Bioavailability (%)", "I_BioAvail" : VarStr = "I_BioAvail" : DataTable = 3
            Case "Vit-A Bioavailability (%)", "VitA_BioAvail" : VarStr = "VitA_BioAvail" : DataTable = 3
            Case "Vit-D Bioavailability (%)", "VitD_BioAvail" : VarStr = "VitD_BioAvail" : DataTable = 3
            Case "Vit-E Bioavailability (%)", "VitE_BioAvail" : VarStr = "VitE_BioAvail" : DataTable = 3

            ' Additive columns match one exact label only. Multi-word labels map to underscore
            ' column names, for example "Beta Agonist" to Beta_Agonist.
            Case "Monensin" : VarStr = "Monensin" : DataTable = 3
            Case "Lasalocid" : VarStr = "Lasalocid" : DataTable = 3
            Case "Decoquinate" : VarStr = "Decoquinate" : DataTable = 3
            Case "Yeast" : VarStr = "Yeast" : DataTable = 3
            Case "Beta Agonist" : VarStr = "Beta_Agonist" : DataTable = 3
            Case "Virginiamycin" : VarStr = "Virginiamycin" : DataTable = 3
            Case "Aureomycin" : VarStr = "Aureomycin" : DataTable = 3
            Case "Chlortetracycline" : VarStr = "Chlortetracycline" : DataTable = 3
            Case "Oxytetracycline" : VarStr = "Oxytetracycline" : DataTable = 3
            Case "Salinomycin" : VarStr = "Salinomycin" : DataTable = 3
            Case "Zinc Bacitracin" : VarStr = "Zinc_Bacitracin" : DataTable = 3

            Case "Niacin (%DM)", "Niacin" : VarStr = "Niacin" : DataTable = 3
            Case "Biotin (%DM)", "Biotin" : VarStr = "Biotin" : DataTable = 3
            Case "Choline (%DM)", "Choline" : VarStr = "Choline" : DataTable = 3
            Case "Chromium (%DM)", "Chromium" : VarStr = "Chromium" : DataTable = 3
            Case "Organic Chromium (%Chromium)", "Org_Chromium" : VarStr = "Org_Chromium" : DataTable = 3
            Case "Organic Zinc (%Zn)", "Org_Zinc" : VarStr = "Org_Zinc" : DataTable = 3
            Case "Organic Copper (%Cu)", "Org_Copper" : VarStr = "Org_Copper" : DataTable = 3
            Case "Organic Manganese (%Mn)", "Org_Manganese" : VarStr = "Org_Manganese" : DataTable = 3
            Case "Organic Selenium (%Se)", "Org_Selenium" : VarStr = "Org_Selenium" : DataTable = 3
            Case "Organic Cobalt (%Co)", "Org_Cobalt" : VarStr = "Org_Cobalt" : DataTable = 3

            Case "Enzymes" : VarStr = "Enzymes" : DataTable = 3
            Case "Toxin Binders" : VarStr = "Toxin_Binders" : DataTable = 3
            Case "Flavor" : VarStr = "Flavor" : DataTable = 3
            ' The DCAD inputs likewise need the exact spaced label.
            Case "Inputted DCAD1" : VarStr = "Inputted_DCAD1" : DataTable = 3
            Case "Inputted DCAD2" : VarStr = "Inputted_DCAD2" : DataTable = 3
                ' Table #4 Intake and Digestion Coefficients ----------------------------------------------
            Case "uNDF" : VarStr = "uNDF" : DataTable = 4
            ' Intake and digestion columns in CompositeFeedData4 accept only their field names.
            Case "dNDF_x" : VarStr = "dNDF_x" : DataTable = 4
            Case "dStarch2" : VarStr = "dStarch2" : DataTable = 4
            Case "dStarch7" : VarStr = "dStarch7" : DataTable = 4
            Case "dNDF_In_Vitro_Hours" : VarStr = "dNDF_In_Vitro_Hours" : DataTable = 4
            Case "uNDF_For_CHO_C" : VarStr = "uNDF_For_CHO_C" : DataTable = 4

            ' Each incubation time has its own dNDF column.
            Case "dNDF_12HR" : VarStr = "dNDF_12HR" : DataTable = 4
            Case "dNDF_30HR" : VarStr = "dNDF_30HR" : DataTable = 4
            Case "dNDF_72HR" : VarStr = "dNDF_72HR" : DataTable = 4
            Case "dNDF_120HR" : VarStr = "dNDF_120HR" : DataTable = 4
            Case "dNDF_240HR" : VarStr = "dNDF_240HR" : DataTable = 4
            ' A non-numeric Val for this column goes through QuoteCompositeFeedText, so "True" or
            ' "Yes" is passed as a keyword.
            Case "Use_UN_Ross" : VarStr = "Use_UN_Ross" : DataTable = 4
            Case "RUN_Ross" : VarStr = "RUN_Ross" : DataTable = 4
            Case "IUN_Ross" : VarStr = "IUN_Ross" : DataTable = 4
            ' Any label not listed above lands here, and the routine ends before any SQL is built,
            ' so nothing is written and no error is raised.
            Case Else
                Exit Sub
        End Select
        ' All five branches build the same statement and differ only in the table name. Only the
        ' column name and the value go into the SQL text, while the three keys are sent as
        ' parameters.
        Select Case DataTable
            Case 0
                ' IsNumeric picks the literal form: numbers, Booleans and numeric-looking text
                ' take the numeric branch, and everything else uses TextVal. The TextVal overrides
                ' set above apply whenever the column holds text, and otherwise only when Val is not numeric.
                If IsNumeric(Val) = False OrElse VarStr = "PWD" Then
                    CommandText = "UPDATE CompositeFeeds SET " & VarStr & " = " & TextVal & " WHERE FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                Else
                    ' CSng narrows the value to about seven significant digits, and the invariant
                    ' culture always uses a dot as the decimal separator, so the SQL parses under
                    ' any regional setting. For example 1234.56789 is written as 1234.568, and
                    ' True as -1.
                    CommandText = "UPDATE CompositeFeeds SET " & VarStr & " = " & CSng(Val).ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                End If
                ' OLE DB matches ? placeholders by position, not by name. The three AddWithValue
                ' calls must therefore stay in the order FeedSource, FeedSourceID, FeedName used
                ' in the WHERE clause.
                Command = New OleDbCommand(CommandText, Sim_CN)
                ' A Nothing key is sent as empty text, not DBNull. It then matches only rows whose
                ' key is empty text; a row with a Null key never matches, because = never holds
                ' for Null.
                Command.Parameters.AddWithValue("@FeedSource", If(FeedSource, ""))
                Command.Parameters.AddWithValue("@FeedSourceID", If(FeedSourceID, ""))
                Command.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
                ' Updates every row that shares all three keys. If none match, nothing changes and
                ' no error is raised, and the returned row count is not used.
                Try
                    Command.ExecuteNonQuery()
                Finally
                    ' Releases the command, while Sim_CN stays open for the next call.
                    Command.Dispose()
                End Try
            ' CompositeFeedData1 holds the composite amounts, optimisation bounds, price, flags
            ' and edit stamps mapped above.
            Case 1
                If IsNumeric(Val) = False OrElse VarStr = "FeedType" OrElse VarStr = "LastEditedBy" OrElse VarStr = "FeedDataSource" Then
                    CommandText = "UPDATE CompositeFeedData1 SET " & VarStr & " = " & TextVal & " WHERE FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                Else
                    CommandText = "UPDATE CompositeFeedData1 SET " & VarStr & " = " & CSng(Val).ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                End If
                Command = New OleDbCommand(CommandText, Sim_CN)
                Command.Parameters.AddWithValue("@FeedSource", If(FeedSource, ""))
                Command.Parameters.AddWithValue("@FeedSourceID", If(FeedSourceID, ""))
                Command.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
                Try
                    Command.ExecuteNonQuery()
                Finally
                    Command.Dispose()
                End Try
            ' CompositeFeedData2 holds the chemistry, rates and digestibilities.
            Case 2
                If IsNumeric(Val) = False Then
                    CommandText = "UPDATE CompositeFeedData2 SET " & VarStr & " = " & TextVal & " WHERE FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                Else
                    CommandText = "UPDATE CompositeFeedData2 SET " & VarStr & " = " & CSng(Val).ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                End If
                Command = New OleDbCommand(CommandText, Sim_CN)
                Command.Parameters.AddWithValue("@FeedSource", If(FeedSource, ""))
                Command.Parameters.AddWithValue("@FeedSourceID", If(FeedSourceID, ""))
                Command.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
                Try
                    Command.ExecuteNonQuery()
                Finally
                    Command.Dispose()
                End Try
            ' CompositeFeedData3 holds the minerals, vitamins, amino acids and additives.
            Case 3
                If IsNumeric(Val) = False Then
                    CommandText = "UPDATE CompositeFeedData3 SET " & VarStr & " = " & TextVal & " WHERE FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                Else
                    CommandText = "UPDATE CompositeFeedData3 SET " & VarStr & " = " & CSng(Val).ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                End If
                Command = New OleDbCommand(CommandText, Sim_CN)
                Command.Parameters.AddWithValue("@FeedSource", If(FeedSource, ""))
                Command.Parameters.AddWithValue("@FeedSourceID", If(FeedSourceID, ""))
                Command.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
                Try
                    Command.ExecuteNonQuery()
                Finally
                    Command.Dispose()
                End Try
            ' CompositeFeedData4 holds the intake and digestion coefficients.
            Case 4
                If IsNumeric(Val) = False Then
                    CommandText = "UPDATE CompositeFeedData4 SET " & VarStr & " = " & TextVal & " WHERE FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                Else
                    CommandText = "UPDATE CompositeFeedData4 SET " & VarStr & " = " & CSng(Val).ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"
                End If
                Command = New OleDbCommand(CommandText, Sim_CN)
                Command.Parameters.AddWithValue("@FeedSource", If(FeedSource, ""))
                Command.Parameters.AddWithValue("@FeedSourceID", If(FeedSourceID, ""))
                Command.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
                Try
                    Command.ExecuteNonQuery()
                Finally
                    Command.Dispose()
                End Try
        End Select

    End Sub

    ''' <summary>
    ''' Builds the default SQL literal for a non-numeric value. The comparison trims and upper-cases
    ''' with the invariant culture, so " yes ", "Yes" and "YES" are all recognised. A recognised
    ''' keyword is returned trimmed, in its original case and without quotes, so Access reads it as
    ''' Yes/No, On/Off, True/False or Null.
    ''' </summary>
    Private Function QuoteCompositeFeedText(ByVal Text As String) As String
        ' Access Yes/No and Null keywords are passed through as keywords, anything else becomes a quoted string literal
        Select Case Text.Trim().ToUpperInvariant()
            Case "TRUE", "FALSE", "YES", "NO", "ON", "OFF", "NULL"
                Return Text.Trim()
        End Select
        ' Any other text keeps its surrounding spaces and becomes a quoted literal, with each
        ' single quote doubled so it stays inside the string: it's becomes 'it''s'.
        Return "'" & Replace(Text, "'", "''") & "'"
    End Function
End Module
