' Builds a new GIT model from an existing one. The recipe is rebuilt from the source, a ration is
' built from it and the total dry matter fed, and the source's scalar settings and amino-acid
' composition arrays are copied. Validation then runs, and every intake and nutrient hashtable is
' recreated empty. After that, pools are recalculated and the rumen, lower-tract and fecal
' submodels are rebuilt from the source's. The order matters: recipe and totals first, then
' validation, then the empty tables, then PoolCalcs, and only then the submodels.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Array

Partial Public Class clsGIT


#Region "Copy Constructor"

    ''' <summary>
    ''' Copy constructor; ExistingGIT is read but never modified, and the new object gets its own
    ''' recipe, ration, tables and submodel instances.
    ''' </summary>
    Public Sub New(ByVal ExistingGIT As clsGIT)
        Dim i As Integer

        ' Cleared so that the check after copying reports only messages raised during this
        ' construction; SetLimits runs immediately after, before any value is copied.
        BadInputs = ""
        SetLimits()

        With ExistingGIT

            ' A source without a recipe yields a copy with no recipe, and the ration step below is
            ' then skipped as well.
            If Not IsNothing(.Recipe) Then
                ' A new clsRecipe is constructed from the source's recipe, so the copy holds its
                ' own recipe instance rather than the source's reference.
                _Recipe = New clsRecipe(.Recipe, "")
            Else
                _Recipe = Nothing
            End If

            ' Assigned before the ration is built because clsRation's constructor takes the total
            ' as its second argument.
            _TotalDMFed = .TotalDMFed
            ' No ration is constructed when there is no recipe, so _Ration is left as it was and
            ' is not copied from the source.
            If Not (_Recipe Is Nothing) Then
                _Ration = New clsRation(_Recipe, _TotalDMFed)
            End If

            ' The following model switches and coefficients are copied straight into backing
            ' fields, not through property setters.
            _UseVersion5PeptideModel = .UseVersion5PeptideModel
            _Use_Pitt_CHO_B3_kd_Adj = .Use_Pitt_CHO_B3_kd_Adj
            _FBW = .FBW
            _PsgRateEquation = .PsgRateEquation
            _Additive = .Additive
            _kmFC = .kmFC
            _kmNFC = .kmNFC
            _YldFC_Default = .YldFC_Default
            _YldNFC_Default = .YldNFC_Default
            _PrtB3kd = .PrtB3kd
            _N_Feed_Constant = .N_Feed_Constant
            _N_Micro_Constant = .N_Micro_Constant
            _FC_Micro_CP = .FC_Micro_CP
            _NFC_Micro_CP = .NFC_Micro_CP
            _Denovo_C16_0_FtCHO = .Denovo_C16_0_FtCHO
            _Denovo_C16_0_RumenFA = .Denovo_C16_0_RumenFA
            _Denovo_C16_1_FtCHO = .Denovo_C16_1_FtCHO
            _Denovo_C16_1_RumenFA = .Denovo_C16_1_RumenFA
            _Denovo_C18_0_FtCHO = .Denovo_C18_0_FtCHO
            _Denovo_C18_0_RumenFA = .Denovo_C18_0_RumenFA
            _Denovo_Other_FtCHO = .Denovo_Other_FtCHO
            _Denovo_Other_RumenFA = .Denovo_Other_RumenFA
            _Kb161_A = .Kb161_A
            _Kb161_B = .Kb161_B
            _Kb181_Trans_A = .Kb181_Trans_A
            _Kb181_Trans_B = .Kb181_Trans_B
            _Kb181_Cis_A = .Kb181_Cis_A
            _Kb181_Cis_B = .Kb181_Cis_B
            _Kb182_A = .Kb182_A
            _Kb182_B = .Kb182_B
            _Kb183_A = .Kb183_A
            _Kb183_B = .Kb183_B
            _Glycerol_Rumen_kd = .Glycerol_Rumen_kd
            _Pigment_Rumen_kd = .Pigment_Rumen_kd
            _MVA_kp_Switch = .MVA_kp_Switch
            _NFC_Peptide_N_To_NFCBact_N = .NFC_Peptide_N_To_NFCBact_N
            _UseBactAshAdjust = .UseBactAshAdjust
            _UseAvgBactAAComp = .UseAvgBactAAComp

            ' The loop bound comes from the source's AA_CW_Comp alone, and the same index is used
            ' for all three arrays, so this object's three arrays and the source's other two must
            ' be at least that long; with length 10, indices 0 to 9 are copied. Copying element by
            ' element keeps writing into this object's existing arrays instead of making them
            ' point at the source's.
            For i = 0 To .AA_CW_Comp.Length - 1
                _AA_CW_Comp(i) = .AA_CW_Comp(i)
                _AA_NCW_Comp(i) = .AA_NCW_Comp(i)
                _AA_Avg_Bact_Comp(i) = .AA_Avg_Bact_Comp(i)
            Next

            _AA_CW_Digestibility = .AA_CW_Digestibility
            _AA_NCW_Digestibility = .AA_NCW_Digestibility
            _Rumen_FFA_Digestibility_C12_0 = .Rumen_FFA_Digestibility_C12_0
            _Rumen_FFA_Digestibility_C14_0 = .Rumen_FFA_Digestibility_C14_0
            _Rumen_FFA_Digestibility_C16_0 = .Rumen_FFA_Digestibility_C16_0
            _Rumen_FFA_Digestibility_C16_1 = .Rumen_FFA_Digestibility_C16_1
            _Rumen_FFA_Digestibility_C18_0 = .Rumen_FFA_Digestibility_C18_0
            _Rumen_FFA_Digestibility_C18_1_Trans = .Rumen_FFA_Digestibility_C18_1_Trans
            _Rumen_FFA_Digestibility_C18_1_Cis = .Rumen_FFA_Digestibility_C18_1_Cis
            _Rumen_FFA_Digestibility_C18_2 = .Rumen_FFA_Digestibility_C18_2
            _Rumen_FFA_Digestibility_C18_3 = .Rumen_FFA_Digestibility_C18_3
            _Rumen_FFA_Digestibility_Other = .Rumen_FFA_Digestibility_Other
            _ID_Glycerol = .ID_Glycerol
            _ID_Pigment = .ID_Pigment
            _FC_Micro_TP = .FC_Micro_TP
            _NFC_Micro_TP = .NFC_Micro_TP
            _FC_Micro_CellWall = .FC_Micro_CellWall
            _NFC_Micro_CellWall = .NFC_Micro_CellWall
            _FC_Micro_NA = .FC_Micro_NA
            _NFC_Micro_NA = .NFC_Micro_NA
            _FC_Micro_Sugar = .FC_Micro_Sugar
            _NFC_Micro_Sugar = .NFC_Micro_Sugar
            _FC_Micro_StarchLike = .FC_Micro_StarchLike
            _NFC_Micro_StarchLike = .NFC_Micro_StarchLike
            _FC_Micro_CHO = .FC_Micro_CHO
            _NFC_Micro_CHO = .NFC_Micro_CHO
            _FC_Micro_Fat = .FC_Micro_Fat
            _NFC_Micro_Fat = .NFC_Micro_Fat
            _FC_Micro_Ash = .FC_Micro_Ash
            _NFC_Micro_Ash = .NFC_Micro_Ash
            _FC_ID_TP = .FC_ID_TP
            _NFC_ID_TP = .NFC_ID_TP
            _FC_ID_BNA = .FC_ID_BNA
            _NFC_ID_BNA = .NFC_ID_BNA
            _FC_ID_CW = .FC_ID_CW
            _NFC_ID_CW = .NFC_ID_CW
            _FC_ID_CHO = .FC_ID_CHO
            _NFC_ID_CHO = .NFC_ID_CHO
            _FC_ID_Fat = .FC_ID_Fat
            _NFC_ID_Fat = .NFC_ID_Fat
            _FC_ID_Ash = .FC_ID_Ash
            _NFC_ID_Ash = .NFC_ID_Ash
            _Feed_ID_Ash = .Feed_ID_Ash
            _UseFatModel = .UseFatModel

            ' Lactation and breed flags and the energy conversion constants are copied last among
            ' the scalar settings.
            _IsLactating = .IsLactating
            _Fat_TDN_Constant = .Fat_TDN_Constant
            _DE_Constant = .DE_Constant
            _ME_LactDairy_Constant = .ME_LactDairy_Constant
            _ME_LactNonDairy_Constant = .ME_LactNonDairy_Constant
            _NE_Lact_Constant = .NE_Lact_Constant
            _IsDairyBreed = .IsDairyBreed

        End With


        With Me

            ' Any text in BadInputs at this point aborts the copy before any table or submodel is
            ' created.
            If BadInputs <> "" Then
                BadInputs = "Incorrect GIT Inputs:  " & BadInputs

                ' Drops the final two characters and appends a line break, so a 30-character
                ' message becomes its first 28 characters followed by CR LF.
                BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf

                ' The exception propagates to the caller, so no partially built object is
                ' returned.
                Throw New ApplicationException(BadInputs)
            End If

            ' Each table is created new and empty, and nothing from the source's tables is carried
            ' over; their contents are left for the calculations that follow.
            _DMFed = New Hashtable
            _CP_Intake = New Hashtable
            _SP_Intake = New Hashtable
            _CHO_Intake = New Hashtable
            _Forage_Intake = New Hashtable
            _Conc_Intake = New Hashtable
            _NDF_Intake = New Hashtable
            _ADF_Intake = New Hashtable
            _peNDF_Intake = New Hashtable
            _ForageNDF_Intake = New Hashtable
            _ForageADF_Intake = New Hashtable
            _NDIP_Intake = New Hashtable
            _ADIP_Intake = New Hashtable
            _EE_Intake = New Hashtable
            _Ash_Intake = New Hashtable
            _Fat_kd = New Hashtable
            _Lignin_Intake = New Hashtable
            _Lactic_Intake = New Hashtable
            _SilAcid_Intake = New Hashtable
            _OtherOAs_Intake = New Hashtable
            _Sugar_Intake = New Hashtable
            _Starch_Intake = New Hashtable
            _SolFiber_Intake = New Hashtable
            _LCFA_Intake = New Hashtable
            _CHO_A1_Intake = New Hashtable
            _CHO_A2_Intake = New Hashtable
            _CHO_A3_Intake = New Hashtable
            _CHO_A4_Intake = New Hashtable
            _CHO_B1_Intake = New Hashtable
            _CHO_B2_Intake = New Hashtable
            _CHO_B3_Intake = New Hashtable
            _CHO_C_Intake = New Hashtable
            _Prot_A_Intake = New Hashtable
            _Prot_B1_Intake = New Hashtable
            _Prot_B2_Intake = New Hashtable
            _Prot_B3_Intake = New Hashtable
            _Prot_C_Intake = New Hashtable
            _C12_0_Intake = New Hashtable
            _C14_0_Intake = New Hashtable
            _C16_0_Intake = New Hashtable
            _C16_1_Intake = New Hashtable
            _C18_0_Intake = New Hashtable
            _C18_1_Trans_Intake = New Hashtable
            _C18_1_Cis_Intake = New Hashtable
            _C18_2_Intake = New Hashtable
            _C18_3_Intake = New Hashtable
            _OtherLipid_Intake = New Hashtable
            _IntTFA = New Hashtable
            _Glycerol_Intake = New Hashtable
            _Pigment_Intake = New Hashtable
            _uNDF_Intake = New Hashtable
            _Lig = New Hashtable
            _NDFICP = New Hashtable
            _IADICP = New Hashtable
            _KDcp = New Hashtable
            _NDFn = New Hashtable
            _TDN_1X = New Hashtable
            _RUP = New Hashtable
            _MP = New Hashtable

            ' Mineral and vitamin tables are kept in three parallel sets: totals, availability,
            ' and availability under the NASEM variant below.
            _Ca = New Hashtable
            _P = New Hashtable
            _Mg = New Hashtable
            _K = New Hashtable
            _S = New Hashtable
            _Na = New Hashtable
            _Cl = New Hashtable
            _Fe = New Hashtable
            _Zn = New Hashtable
            _Cu = New Hashtable
            _Mn = New Hashtable
            _Se = New Hashtable
            _Co = New Hashtable
            _I = New Hashtable
            _VitA = New Hashtable
            _VitD = New Hashtable
            _VitE = New Hashtable

            _Ca_Avail = New Hashtable
            _P_Avail = New Hashtable
            _Mg_Avail = New Hashtable
            _K_Avail = New Hashtable
            _S_Avail = New Hashtable
            _Na_Avail = New Hashtable
            _Cl_Avail = New Hashtable
            _Fe_Avail = New Hashtable
            _Zn_Avail = New Hashtable
            _Cu_Avail = New Hashtable
            _Mn_Avail = New Hashtable
            _Se_Avail = New Hashtable
            _Co_Avail = New Hashtable
            _I_Avail = New Hashtable
            _VitA_Avail = New Hashtable
            _VitD_Avail = New Hashtable
            _VitE_Avail = New Hashtable

            ' Same seventeen nutrients in the same order as the two sets above, so any nutrient
            ' added to one set should be added to the other two as well.
            _Ca_Avail_NASEM = New Hashtable
            _P_Avail_NASEM = New Hashtable
            _Mg_Avail_NASEM = New Hashtable
            _K_Avail_NASEM = New Hashtable
            _S_Avail_NASEM = New Hashtable
            _Na_Avail_NASEM = New Hashtable
            _Cl_Avail_NASEM = New Hashtable
            _Fe_Avail_NASEM = New Hashtable
            _Zn_Avail_NASEM = New Hashtable
            _Cu_Avail_NASEM = New Hashtable
            _Mn_Avail_NASEM = New Hashtable
            _Se_Avail_NASEM = New Hashtable
            _Co_Avail_NASEM = New Hashtable
            _I_Avail_NASEM = New Hashtable
            _VitA_Avail_NASEM = New Hashtable
            _VitD_Avail_NASEM = New Hashtable
            _VitE_Avail_NASEM = New Hashtable

            ' Runs only after the recipe, ration, copied settings and fresh empty tables are all
            ' in place.
            PoolCalcs()

            ' Each submodel is constructed from the source's matching submodel, and the rumen is
            ' evaluated before the lower tract is even built.
            _Rumen = New clsRumen(ExistingGIT.Rumen)
            _Rumen.Evaluate()
            ' Lower tract is evaluated right after construction, like the rumen.
            _LowerTract = New clsLowerTract(ExistingGIT.LowerTract)
            _LowerTract.Evaluate()
            ' Fecal is copied but gets no Evaluate call in this constructor.
            _Fecal = New clsFecal(ExistingGIT.Fecal)

        End With
    End Sub

#End Region

End Class
