' Stores the cattle model's intake and excretion results in Single fields and exposes each one
' through a get-only property, so callers can read these values but never change them. The values
' cover NASEM mineral and vitamin requirements, balances and per-requirement figures, and the
' factors and base or corrected values behind predicted dry matter intake. They also cover
' nitrogen and phosphorus flows, feces, urine and manure for one animal and for the group,
' amino-acid figures read by index, and CO2 and CH4 outputs. No line here assigns a field, so a
' result must be stored before its property is read; until then the property returns 0, the
' default for a Single.
Option Explicit On

Imports Float = System.Single

Partial Public Class clsCattle
#Region "Declarations - Vars"

#Region "Calc_AllowableMilk_NASEM"

    ''' <summary>
    ''' Each name in this comma list takes the one trailing As Float, so all of them are Single. A
    ''' name inserted anywhere before As Float keeps that type, but an As clause placed in the
    ''' middle would split the list and retype only the names before it. The list holds fourteen
    ''' minerals and then VitA, VitD and VitE, and the properties below read these fields one for
    ''' one.
    ''' </summary>
    Private _Ca_Maint_Req_NASEM, _P_Maint_Req_NASEM, _Mg_Maint_Req_NASEM, _K_Maint_Req_NASEM, _S_Maint_Req_NASEM,
            _Na_Maint_Req_NASEM, _Cl_Maint_Req_NASEM, _Fe_Maint_Req_NASEM, _Zn_Maint_Req_NASEM, _Cu_Maint_Req_NASEM, _Mn_Maint_Req_NASEM, _Se_Maint_Req_NASEM, _Co_Maint_Req_NASEM, _I_Maint_Req_NASEM,
            _VitA_Maint_Req_NASEM, _VitD_Maint_Req_NASEM, _VitE_Maint_Req_NASEM As Float

    ''' <summary>
    ''' The total requirement fields list the same fourteen minerals in the same order as the
    ''' maintenance list; the vitamin totals are read through their own properties further down.
    ''' </summary>
    Private _Total_Ca_Req_NASEM, _Total_P_Req_NASEM, _Total_Mg_Req_NASEM, _Total_K_Req_NASEM, _Total_S_Req_NASEM, _Total_Na_Req_NASEM,
            _Total_Cl_Req_NASEM, _Total_Fe_Req_NASEM, _Total_Zn_Req_NASEM, _Total_Cu_Req_NASEM, _Total_Mn_Req_NASEM, _Total_Se_Req_NASEM, _Total_Co_Req_NASEM,
            _Total_I_Req_NASEM As Float

    ''' <summary>
    ''' The balance fields keep the same element order as the requirement lists. As a result, an
    ''' element's maintenance, total, balance and per-requirement values line up when they are read
    ''' side by side.
    ''' </summary>
    Private _Ca_Balance_NASEM, _P_Balance_NASEM, _Mg_Balance_NASEM, _K_Balance_NASEM, _S_Balance_NASEM, _Na_Balance_NASEM, _Cl_Balance_NASEM, _Fe_Balance_NASEM, _Zn_Balance_NASEM,
            _Cu_Balance_NASEM, _Mn_Balance_NASEM, _Se_Balance_NASEM, _Co_Balance_NASEM, _I_Balance_NASEM As Float

    ''' <summary>
    ''' The per-requirement fields cover the fourteen minerals and the three vitamins, seventeen in
    ''' all, which matches the maintenance list. As Single values they keep about seven significant
    ''' digits, so a figure such as 123.456789 is held as roughly 123.4568.
    ''' </summary>
    Private _per_Ca_Req_NASEM, _per_P_Req_NASEM, _per_Mg_Req_NASEM, _per_K_Req_NASEM, _per_S_Req_NASEM, _per_Na_Req_NASEM, _per_Cl_Req_NASEM, _per_Fe_Req_NASEM, _per_Zn_Req_NASEM,
            _per_Cu_Req_NASEM, _per_Mn_Req_NASEM, _per_Se_Req_NASEM, _per_Co_Req_NASEM, _per_I_Req_NASEM, _per_VitA_Req_NASEM, _per_VitD_Req_NASEM, _per_VitE_Req_NASEM As Float

#End Region

#Region "Public Methods Vars"

    ''' <summary>
    ''' The dry matter intake prediction values are eleven named factors followed by nine Base and
    ''' Corrected pairs. There is one pair for each group in the names: beef and dairy heifers on
    ''' either side of 210, the first and second thirds for beef cows, and three lactation groups.
    ''' Each Base sits next to its Corrected partner, so the paired properties below can be compared
    ''' directly.
    ''' </summary>
    Private _PredDMI_LT_20_Factor, _PredDMI_GT_20_wo_NightCooling_Factor, _PredDMI_GT_20_w_NightCooling_Factor, _PredDMI_MudDepth_Factor, _PredDMI_Age_Factor, _PredDMI_NE_Factor,
            _PredDMI_Lact_Dairy_Lag_Factor, _PredDMI_Breed_Factor, _PredDMI_BodyFat_Factor, _PredDMI_Implant_Factor, _PredDMI_Feedlot_Factor, _PredDMI_BeefHeifers_LT_210_Base,
            _PredDMI_BeefHeifers_LT_210_Corrected, _PredDMI_BeefHeifers_GT_210_Base, _PredDMI_BeefHeifers_GT_210_Corrected, _PredDMI_BeefCows_1stThird_Base,
            _PredDMI_BeefCows_1stThird_Corrected, _PredDMI_BeefCows_2ndThird_Base, _PredDMI_BeefCows_2ndThird_Corrected, _PredDMI_DairyHeifers_LT_210_Base,
            _PredDMI_DairyHeifers_LT_210_Corrected, _PredDMI_DairyHeifers_GT_210_Base, _PredDMI_DairyHeifers_GT_210_Corrected, _PredDMI_LactDairy_Base, _PredDMI_LactDairy_Corrected,
            _PredDMI_LactDry_Base, _PredDMI_LactDry_Corrected, _PredDMI_LactCross_Base, _PredDMI_LactCross_Corrected As Float

#End Region


#End Region

#Region "Properties"

#Region "Calc_AllowableMilk_NASEM"
    ''' <summary>
    ''' The maintenance requirement properties each return their backing field unchanged, with no
    ''' rounding or unit change. Callers get exactly the Single the class stored, or 0 if nothing
    ''' has been stored yet.
    ''' </summary>
    Public ReadOnly Property Ca_Maint_Req_NASEM As Float
        Get
            Return _Ca_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property P_Maint_Req_NASEM As Float
        Get
            Return _P_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Mg_Maint_Req_NASEM As Float
        Get
            Return _Mg_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property K_Maint_Req_NASEM As Float
        Get
            Return _K_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property S_Maint_Req_NASEM As Float
        Get
            Return _S_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Na_Maint_Req_NASEM As Float
        Get
            Return _Na_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Cl_Maint_Req_NASEM As Float
        Get
            Return _Cl_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Fe_Maint_Req_NASEM As Float
        Get
            Return _Fe_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Zn_Maint_Req_NASEM As Float
        Get
            Return _Zn_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Cu_Maint_Req_NASEM As Float
        Get
            Return _Cu_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Mn_Maint_Req_NASEM As Float
        Get
            Return _Mn_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Se_Maint_Req_NASEM As Float
        Get
            Return _Se_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Co_Maint_Req_NASEM As Float
        Get
            Return _Co_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property I_Maint_Req_NASEM As Float
        Get
            Return _I_Maint_Req_NASEM
        End Get
    End Property
    ''' <summary>
    ''' The vitamins come after the fourteen minerals here and in every later NASEM group. This
    ''' keeps one element order across the maintenance, total, balance and per-requirement
    ''' properties.
    ''' </summary>
    Public ReadOnly Property VitA_Maint_Req_NASEM As Float
        Get
            Return _VitA_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property VitD_Maint_Req_NASEM As Float
        Get
            Return _VitD_Maint_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property VitE_Maint_Req_NASEM As Float
        Get
            Return _VitE_Maint_Req_NASEM
        End Get
    End Property
    ''' <summary>
    ''' The total requirement properties follow the maintenance element order. As with every
    ''' property in the file there is no setter, so a new value can only come from code inside
    ''' clsCattle writing the private field.
    ''' </summary>
    Public ReadOnly Property Total_Ca_Req_NASEM As Float
        Get
            Return _Total_Ca_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_P_Req_NASEM As Float
        Get
            Return _Total_P_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_Mg_Req_NASEM As Float
        Get
            Return _Total_Mg_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_K_Req_NASEM As Float
        Get
            Return _Total_K_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_S_Req_NASEM As Float
        Get
            Return _Total_S_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_Na_Req_NASEM As Float
        Get
            Return _Total_Na_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_Cl_Req_NASEM As Float
        Get
            Return _Total_Cl_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_Fe_Req_NASEM As Float
        Get
            Return _Total_Fe_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_Zn_Req_NASEM As Float
        Get
            Return _Total_Zn_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_Cu_Req_NASEM As Float
        Get
            Return _Total_Cu_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_Mn_Req_NASEM As Float
        Get
            Return _Total_Mn_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_Se_Req_NASEM As Float
        Get
            Return _Total_Se_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_Co_Req_NASEM As Float
        Get
            Return _Total_Co_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_I_Req_NASEM As Float
        Get
            Return _Total_I_Req_NASEM
        End Get
    End Property
    ''' <summary>
    ''' The three vitamin totals end the total-requirement group in the same order as the vitamin
    ''' maintenance values: VitA, VitD, then VitE.
    ''' </summary>
    Public ReadOnly Property Total_VitA_Req_NASEM As Float
        Get
            Return _Total_VitA_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_VitD_Req_NASEM As Float
        Get
            Return _Total_VitD_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property Total_VitE_Req_NASEM As Float
        Get
            Return _Total_VitE_Req_NASEM
        End Get
    End Property
    ''' <summary>
    ''' The balance properties return the stored balance fields in the same element order. A Single
    ''' can be negative and nothing here limits a balance to zero or above, so callers must not
    ''' assume a sign.
    ''' </summary>
    Public ReadOnly Property Ca_Balance_NASEM As Float
        Get
            Return _Ca_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property P_Balance_NASEM As Float
        Get
            Return _P_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property Mg_Balance_NASEM As Float
        Get
            Return _Mg_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property K_Balance_NASEM As Float
        Get
            Return _K_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property S_Balance_NASEM As Float
        Get
            Return _S_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property Na_Balance_NASEM As Float
        Get
            Return _Na_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property Cl_Balance_NASEM As Float
        Get
            Return _Cl_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property Fe_Balance_NASEM As Float
        Get
            Return _Fe_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property Zn_Balance_NASEM As Float
        Get
            Return _Zn_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property Cu_Balance_NASEM As Float
        Get
            Return _Cu_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property Mn_Balance_NASEM As Float
        Get
            Return _Mn_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property Se_Balance_NASEM As Float
        Get
            Return _Se_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property Co_Balance_NASEM As Float
        Get
            Return _Co_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property I_Balance_NASEM As Float
        Get
            Return _I_Balance_NASEM
        End Get
    End Property
    ''' <summary>
    ''' The vitamin balances follow the mineral balances and are read with the same plain getter
    ''' pattern.
    ''' </summary>
    Public ReadOnly Property VitA_Balance_NASEM As Float
        Get
            Return _VitA_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property VitD_Balance_NASEM As Float
        Get
            Return _VitD_Balance_NASEM
        End Get
    End Property
    Public ReadOnly Property VitE_Balance_NASEM As Float
        Get
            Return _VitE_Balance_NASEM
        End Get
    End Property
    ''' <summary>
    ''' These getters do no arithmetic, so each per-requirement value read is exactly what the class
    ''' stored. That includes any infinity or NaN that a Single can hold.
    ''' </summary>
    Public ReadOnly Property per_Ca_Req_NASEM As Float
        Get
            Return _per_Ca_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_P_Req_NASEM As Float
        Get
            Return _per_P_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_Mg_Req_NASEM As Float
        Get
            Return _per_Mg_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_K_Req_NASEM As Float
        Get
            Return _per_K_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_S_Req_NASEM As Float
        Get
            Return _per_S_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_Na_Req_NASEM As Float
        Get
            Return _per_Na_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_Cl_Req_NASEM As Float
        Get
            Return _per_Cl_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_Fe_Req_NASEM As Float
        Get
            Return _per_Fe_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_Zn_Req_NASEM As Float
        Get
            Return _per_Zn_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_Cu_Req_NASEM As Float
        Get
            Return _per_Cu_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_Mn_Req_NASEM As Float
        Get
            Return _per_Mn_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_Se_Req_NASEM As Float
        Get
            Return _per_Se_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_Co_Req_NASEM As Float
        Get
            Return _per_Co_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_I_Req_NASEM As Float
        Get
            Return _per_I_Req_NASEM
        End Get
    End Property
    ''' <summary>
    ''' The three vitamin per-requirement values mirror the three vitamin maintenance values. Every
    ''' element that has a maintenance property therefore also has a per-requirement property.
    ''' </summary>
    Public ReadOnly Property per_VitA_Req_NASEM As Float
        Get
            Return _per_VitA_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_VitD_Req_NASEM As Float
        Get
            Return _per_VitD_Req_NASEM
        End Get
    End Property
    Public ReadOnly Property per_VitE_Req_NASEM As Float
        Get
            Return _per_VitE_Req_NASEM
        End Get
    End Property
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' The dry matter intake factor properties read the factor fields from the start of the PredDMI
    ''' list. Each one returns the factor last stored in its field, and that value stays until the
    ''' class overwrites it.
    ''' </summary>
    Public ReadOnly Property PredDMI_LT_20_Factor As Float
        Get
            Return _PredDMI_LT_20_Factor
        End Get
    End Property
    Public ReadOnly Property PredDMI_GT_20_wo_NightCooling_Factor As Float
        Get
            Return _PredDMI_GT_20_wo_NightCooling_Factor
        End Get
    End Property
    Public ReadOnly Property PredDMI_GT_20_w_NightCooling_Factor As Float
        Get
            Return _PredDMI_GT_20_w_NightCooling_Factor
        End Get
    End Property
    Public ReadOnly Property PredDMI_MudDepth_Factor As Float
        Get
            Return _PredDMI_MudDepth_Factor
        End Get
    End Property
    Public ReadOnly Property PredDMI_Age_Factor As Float
        Get
            Return _PredDMI_Age_Factor
        End Get
    End Property
    Public ReadOnly Property PredDMI_NE_Factor As Float
        Get
            Return _PredDMI_NE_Factor
        End Get
    End Property
    Public ReadOnly Property PredDMI_Lact_Dairy_Lag_Factor As Float
        Get
            Return _PredDMI_Lact_Dairy_Lag_Factor
        End Get
    End Property
    Public ReadOnly Property PredDMI_Breed_Factor As Float
        Get
            Return _PredDMI_Breed_Factor
        End Get
    End Property
    Public ReadOnly Property PredDMI_BodyFat_Factor As Float
        Get
            Return _PredDMI_BodyFat_Factor
        End Get
    End Property
    Public ReadOnly Property PredDMI_Implant_Factor As Float
        Get
            Return _PredDMI_Implant_Factor
        End Get
    End Property
    Public ReadOnly Property PredDMI_Feedlot_Factor As Float
        Get
            Return _PredDMI_Feedlot_Factor
        End Get
    End Property
    ''' <summary>
    ''' The Base and Corrected readers come in pairs per animal group, in the same order as their
    ''' field declarations. A caller can show both values for one group side by side without any
    ''' lookup.
    ''' </summary>
    Public ReadOnly Property PredDMI_BeefHeifers_LT_210_Base As Float
        Get
            Return _PredDMI_BeefHeifers_LT_210_Base
        End Get
    End Property
    Public ReadOnly Property PredDMI_BeefHeifers_LT_210_Corrected As Float
        Get
            Return _PredDMI_BeefHeifers_LT_210_Corrected
        End Get
    End Property
    Public ReadOnly Property PredDMI_BeefHeifers_GT_210_Base As Float
        Get
            Return _PredDMI_BeefHeifers_GT_210_Base
        End Get
    End Property
    Public ReadOnly Property PredDMI_BeefHeifers_GT_210_Corrected As Float
        Get
            Return _PredDMI_BeefHeifers_GT_210_Corrected
        End Get
    End Property
    Public ReadOnly Property PredDMI_BeefCows_1stThird_Base As Float
        Get
            Return _PredDMI_BeefCows_1stThird_Base
        End Get
    End Property
    Public ReadOnly Property PredDMI_BeefCows_1stThird_Corrected As Float
        Get
            Return _PredDMI_BeefCows_1stThird_Corrected
        End Get
    End Property
    Public ReadOnly Property PredDMI_BeefCows_2ndThird_Base As Float
        Get
            Return _PredDMI_BeefCows_2ndThird_Base
        End Get
    End Property
    Public ReadOnly Property PredDMI_BeefCows_2ndThird_Corrected As Float
        Get
            Return _PredDMI_BeefCows_2ndThird_Corrected
        End Get
    End Property
    Public ReadOnly Property PredDMI_DairyHeifers_LT_210_Base As Float
        Get
            Return _PredDMI_DairyHeifers_LT_210_Base
        End Get
    End Property
    Public ReadOnly Property PredDMI_DairyHeifers_LT_210_Corrected As Float
        Get
            Return _PredDMI_DairyHeifers_LT_210_Corrected
        End Get
    End Property
    Public ReadOnly Property PredDMI_DairyHeifers_GT_210_Base As Float
        Get
            Return _PredDMI_DairyHeifers_GT_210_Base
        End Get
    End Property
    Public ReadOnly Property PredDMI_DairyHeifers_GT_210_Corrected As Float
        Get
            Return _PredDMI_DairyHeifers_GT_210_Corrected
        End Get
    End Property
    ''' <summary>
    ''' The three lactation pairs, LactDairy, LactDry and LactCross, close the paired set. Like the
    ''' heifer and cow pairs, they expose both the Base and the Corrected value.
    ''' </summary>
    Public ReadOnly Property PredDMI_LactDairy_Base As Float
        Get
            Return _PredDMI_LactDairy_Base
        End Get
    End Property
    Public ReadOnly Property PredDMI_LactDairy_Corrected As Float
        Get
            Return _PredDMI_LactDairy_Corrected
        End Get
    End Property
    Public ReadOnly Property PredDMI_LactDry_Base As Float
        Get
            Return _PredDMI_LactDry_Base
        End Get
    End Property
    Public ReadOnly Property PredDMI_LactDry_Corrected As Float
        Get
            Return _PredDMI_LactDry_Corrected
        End Get
    End Property
    Public ReadOnly Property PredDMI_LactCross_Base As Float
        Get
            Return _PredDMI_LactCross_Base
        End Get
    End Property
    Public ReadOnly Property PredDMI_LactCross_Corrected As Float
        Get
            Return _PredDMI_LactCross_Corrected
        End Get
    End Property
    ''' <summary>
    ''' PredDMI, PredDMI_NRC, PredDMI_NASEM_Animal and PredDMI_NASEM_Animal_Fiber each read their
    ''' own field. Reading one of them never alters another, and none is worked out from the others
    ''' at read time.
    ''' </summary>
    Public ReadOnly Property PredDMI As Float
        Get
            Return _PredDMI
        End Get
    End Property
    Public ReadOnly Property PredDMI_NRC As Float
        Get
            Return _PredDMI_NRC
        End Get
    End Property
    Public ReadOnly Property PredDMI_NASEM_Animal As Float
        Get
            Return _PredDMI_NASEM_Animal
        End Get
    End Property
    Public ReadOnly Property PredDMI_NASEM_Animal_Fiber As Float
        Get
            Return _PredDMI_NASEM_Animal_Fiber
        End Get
    End Property

    ''' <summary>
    ''' Each getter here returns its own field. A productive figure and its matching total therefore
    ''' agree with each other only if the class stored both from the same calculation.
    ''' </summary>
    Public ReadOnly Property Productive_N As Float
        Get
            Return _Productive_N
        End Get
    End Property
    Public ReadOnly Property Total_N_Intake As Float
        Get
            Return _Total_N_Intake
        End Get
    End Property
    Public ReadOnly Property Productive_P As Float
        Get
            Return _Productive_P
        End Get
    End Property
    Public ReadOnly Property Total_P_Intake As Float
        Get
            Return _Total_P_Intake
        End Get
    End Property
    ''' <summary>
    ''' Wet and dry fecal production are separate fields, so neither is derived from the other when
    ''' read. Changing how one is stored does not update the other.
    ''' </summary>
    Public ReadOnly Property WetFecalProduction As Float
        Get
            Return _WetFecalProduction
        End Get
    End Property
    Public ReadOnly Property DryFecalProduction As Float
        Get
            Return _DryFecalProduction
        End Get
    End Property
    ''' <summary>
    ''' The au property and the three Urine_*_au properties are returned as stored. The getters do
    ''' not combine them into UrineProduction, which has its own field.
    ''' </summary>
    Public ReadOnly Property au As Float
        Get
            Return _au
        End Get
    End Property
    Public ReadOnly Property Urine_DMI_au As Float
        Get
            Return _Urine_DMI_au
        End Get
    End Property
    Public ReadOnly Property Urine_CPI_au As Float
        Get
            Return _Urine_CPI_au
        End Get
    End Property
    Public ReadOnly Property Urine_Milk_au As Float
        Get
            Return _Urine_Milk_au
        End Get
    End Property
    Public ReadOnly Property UrineProduction As Float
        Get
            Return _UrineProduction
        End Get
    End Property
    ''' <summary>
    ''' ManureProduction is also its own field rather than a sum computed at read time, so reading
    ''' it never adds feces and urine together here.
    ''' </summary>
    Public ReadOnly Property ManureProduction As Float
        Get
            Return _ManureProduction
        End Get
    End Property

    ''' <summary>
    ''' The fecal N properties are the milk, growth, pregnancy and reserves parts, a productive
    ''' value and an overall Fecal_N. Each is returned as stored, and the getters do no summing.
    ''' </summary>
    Public ReadOnly Property Fecal_Milk_N As Float
        Get
            Return _Fecal_Milk_N
        End Get
    End Property
    Public ReadOnly Property Fecal_Growth_N As Float
        Get
            Return _Fecal_Growth_N
        End Get
    End Property
    Public ReadOnly Property Fecal_Preg_N As Float
        Get
            Return _Fecal_Preg_N
        End Get
    End Property
    Public ReadOnly Property Fecal_Reserves_N As Float
        Get
            Return _Fecal_Reserves_N
        End Get
    End Property
    Public ReadOnly Property Fecal_Productive_N As Float
        Get
            Return _Fecal_Productive_N
        End Get
    End Property
    Public ReadOnly Property Fecal_N As Float
        Get
            Return _Fecal_N
        End Get
    End Property
    ''' <summary>
    ''' Fecal_N_Marini_1 and Fecal_N_Marini_2 sit beside Fecal_N as two more stored results, so
    ''' callers can read all three and decide which one to use.
    ''' </summary>
    Public ReadOnly Property Fecal_N_Marini_1 As Float
        Get
            Return _Fecal_N_Marini_1
        End Get
    End Property
    Public ReadOnly Property Fecal_N_Marini_2 As Float
        Get
            Return _Fecal_N_Marini_2
        End Get
    End Property
    Public ReadOnly Property Urinary_N As Float
        Get
            Return _Urinary_N
        End Get
    End Property
    ''' <summary>
    ''' Manure_N and MUN are typed As float in lower case. Visual Basic names ignore case, so this
    ''' is the same Float alias for System.Single used everywhere else in the file.
    ''' </summary>
    Public ReadOnly Property Manure_N As float
        Get
            Return _Manure_N
        End Get
    End Property
    Public ReadOnly Property MUN As float
        Get
            Return _MUN
        End Get
    End Property

    ''' <summary>
    ''' The P values are intake, requirements named for urine, lactation, pregnancy and growth, and
    ''' then a net requirement. Each is a separate field, so Net_P_Req is not recomputed from the
    ''' parts when it is read.
    ''' </summary>
    Public ReadOnly Property Intake_P As Float
        Get
            Return _Intake_P
        End Get
    End Property
    Public ReadOnly Property Urine_P_Req As Float
        Get
            Return _Urine_P_Req
        End Get
    End Property
    Public ReadOnly Property Lact_P_Req As Float
        Get
            Return _Lact_P_Req
        End Get
    End Property
    Public ReadOnly Property Preg_P_Req As Float
        Get
            Return _Preg_P_Req
        End Get
    End Property
    Public ReadOnly Property Growth_P_Req As Float
        Get
            Return _Growth_P_Req
        End Get
    End Property
    Public ReadOnly Property Net_P_Req As float
        Get
            Return _Net_P_Req
        End Get
    End Property
    ''' <summary>
    ''' Fecal_P and Manure_P are read with no arithmetic. They reflect the values at the moment the
    ''' class last wrote them.
    ''' </summary>
    Public ReadOnly Property Fecal_P As float
        Get
            Return _Fecal_P
        End Get
    End Property
    Public ReadOnly Property Manure_P As float
        Get
            Return _Manure_P
        End Get
    End Property
    ''' <summary>
    ''' The group totals for feces, urine, manure and their N and P are Single, like the per-animal
    ''' values. With about seven significant digits, a group sum of 16777217 would be stored as
    ''' 16777216, so very large totals lose their last digits.
    ''' </summary>
    Public ReadOnly Property GrpWetFeces As Float
        Get
            Return _GrpWetFeces
        End Get
    End Property
    Public ReadOnly Property GrpUrine As Float
        Get
            Return _GrpUrine
        End Get
    End Property
    Public ReadOnly Property GrpManure As Float
        Get
            Return _GrpManure
        End Get
    End Property
    Public ReadOnly Property GrpFecal_N As Float
        Get
            Return _GrpFecal_N
        End Get
    End Property
    ''' <summary>
    ''' GrpFecal_N_Marini_1 and GrpFecal_N_Marini_2 pair with the per-animal Fecal_N_Marini_1 and
    ''' Fecal_N_Marini_2, in the same way that GrpFecal_N pairs with Fecal_N.
    ''' </summary>
    Public ReadOnly Property GrpFecal_N_Marini_1 As float
        Get
            Return _GrpFecal_N_Marini_1
        End Get
    End Property
    Public ReadOnly Property GrpFecal_N_Marini_2 As float
        Get
            Return _GrpFecal_N_Marini_2
        End Get
    End Property
    Public ReadOnly Property GrpUrine_N As Float
        Get
            Return _GrpUrine_N
        End Get
    End Property
    Public ReadOnly Property GrpManure_N As Float
        Get
            Return _GrpManure_N
        End Get
    End Property
    Public ReadOnly Property GrpFecal_P As Float
        Get
            Return _GrpFecal_P
        End Get
    End Property
    Public ReadOnly Property GrpUrine_P As Float
        Get
            Return _GrpUrine_P
        End Get
    End Property
    Public ReadOnly Property GrpManure_P As Float
        Get
            Return _GrpManure_P
        End Get
    End Property
    ''' <summary>
    ''' This parameterized read-only property passes X straight to _AA_MP_Req with no range check
    ''' here. Which X values work is set entirely by _AA_MP_Req.
    ''' </summary>
    Public ReadOnly Property AA_MP_Req(X As Integer) As float
        Get
            Return _AA_MP_Req(X)
        End Get
    End Property

    ''' <summary>
    ''' AA_MP_Balance and AA_per_Req take the same index X as AA_MP_Req. One X reads the
    ''' requirement, the balance and the per-requirement value for one entry, provided the three
    ''' backing members are indexed alike.
    ''' </summary>
    Public ReadOnly Property AA_MP_Balance(X As Integer) As float
        Get
            Return _AA_MP_Balance(X)

        End Get
    End Property

    Public ReadOnly Property AA_per_Req(X As Integer) As float
        Get
            Return _AA_per_Req(X)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' CO2 and CO2_per_Unit are separate fields, so the per-unit figure is not derived from CO2
    ''' when it is read.
    ''' </summary>
    Public ReadOnly Property CO2 As Float
        Get
            Return _CO2
        End Get
    End Property
    Public ReadOnly Property CO2_per_Unit As Float
        Get
            Return _CO2_per_Unit
        End Get
    End Property
    ''' <summary>
    ''' CH4 is exposed as CH4_MJ, CH4_Mcal, CH4_L and CH4_g, each from its own field. The getters do
    ''' no unit conversion, so the four agree only as far as the class stored them consistently.
    ''' </summary>
    Public ReadOnly Property CH4_MJ As Float
        Get
            Return _CH4_MJ
        End Get
    End Property
    Public ReadOnly Property CH4_Mcal As Float
        Get
            Return _CH4_Mcal
        End Get
    End Property
    Public ReadOnly Property CH4_L As Float
        Get
            Return _CH4_L
        End Get
    End Property
    Public ReadOnly Property CH4_g As Float
        Get
            Return _CH4_g
        End Get
    End Property
    ''' <summary>
    ''' CH4_per_Unit sits beside CO2_per_Unit and, like it, is a stored field rather than a ratio
    ''' worked out at read time.
    ''' </summary>
    Public ReadOnly Property CH4_per_Unit As Float
        Get
            Return _CH4_per_Unit
        End Get
    End Property

    ''' <summary>
    ''' CO2_g_Equiv_per_Unit is returned as stored. No conversion between the CH4 and CO2 figures
    ''' happens in these getters.
    ''' </summary>
    Public ReadOnly Property CO2_g_Equiv_per_Unit As Float
        Get
            Return _CO2_g_Equiv_per_Unit
        End Get
    End Property

#End Region

End Class
