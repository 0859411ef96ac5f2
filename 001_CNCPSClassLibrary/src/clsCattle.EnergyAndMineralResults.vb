' Exposes a large set of stored cattle results as public read-only Single properties: energy
' requirements and their adjustments, supply, requirement and balance values, body-condition
' projections at four horizons, and per-route, total, balance and per_ values for seventeen
' minerals and vitamins. Each getter returns its backing field unchanged, with no calculation,
' check or side effect, so a caller reads exactly what class code last wrote to that field. No
' property here has a setter, so outside code cannot change these values through this part of the
' class. Related values are stored in separate fields and read separately, so reading one never
' refreshes another.
Partial Public Class clsCattle

    ''' <summary>
    ''' With no access modifier, a VB property in a class is Public, as is every property in this
    ''' part. This first MP_ allowable value and the ME_ allowable values further down come from
    ''' separate fields, so neither set is derived from the other when read.
    ''' </summary>
    ReadOnly Property MP_AllowableECM() As Single
        Get
            ' This is a plain field read. Reading it any number of times returns the same number
            ' until class code assigns _MP_AllowableECM again.
            Return _MP_AllowableECM
        End Get
    End Property
    ''' <summary>
    ''' Stored apart from MP_AllowableECM. No conversion between the two happens here, so a caller
    ''' who needs both must read both.
    ''' </summary>
    ReadOnly Property MP_AllowableMilk_wo_Reserves() As Single
        Get
            Return _MP_AllowableMilk_wo_Reserves
        End Get
    End Property
    ReadOnly Property MP_AllowableGain() As Single
        Get
            Return _MP_AllowableGain
        End Get
    End Property
    ''' <summary>
    ''' The Gain_w_Conceptus and plain Gain values have their own fields. This getter adds nothing
    ''' to MP_AllowableGain at read time; any difference between them was fixed when the fields were
    ''' written.
    ''' </summary>
    ReadOnly Property MP_AllowableGain_w_Conceptus() As Single
        Get
            Return _MP_AllowableGain_w_Conceptus
        End Get
    End Property
    ''' <summary>
    ''' Basal_NE_Req, Adjust_Body_Comp, Basal_NE_Req_BC_Adjusted, Adjust_Prev_Temp and
    ''' Basal_NE_Req_BC_Temp_Adjusted are exposed as five separate stored values. Each intermediate
    ''' step can therefore be inspected on its own, and none of these getters applies an adjustment
    ''' to another.
    ''' </summary>
    ReadOnly Property Basal_NE_Req() As Single
        Get
            Return _Basal_NE_Req
        End Get
    End Property
    ''' <summary>
    ''' However this factor relates to Basal_NE_Req_BC_Adjusted, that relation is fixed where the
    ''' fields are written, not here. Changing this getter cannot change what the adjusted property
    ''' returns.
    ''' </summary>
    ReadOnly Property Adjust_Body_Comp() As Single
        Get
            Return _Adjust_Body_Comp
        End Get
    End Property
    ReadOnly Property Basal_NE_Req_BC_Adjusted() As Single
        Get
            Return _Basal_NE_Req_BC_Adjusted
        End Get
    End Property
    ReadOnly Property Adjust_Prev_Temp() As Single
        Get
            Return _Adjust_Prev_Temp
        End Get
    End Property
    ''' <summary>
    ''' Returned as stored. If _Adjust_Prev_Temp changes, this value changes only when class code
    ''' writes _Basal_NE_Req_BC_Temp_Adjusted again.
    ''' </summary>
    ReadOnly Property Basal_NE_Req_BC_Temp_Adjusted() As Single
        Get
            Return _Basal_NE_Req_BC_Temp_Adjusted
        End Get
    End Property
    ''' <summary>
    ''' Adjust_Standing, Adjust_Position_Changes, Adjust_Flat_Dist and Adjust_Sloped_Dist are four
    ''' independent stored values. Total_Activity_Energy has its own field and is not summed from
    ''' them at read time.
    ''' </summary>
    ReadOnly Property Adjust_Standing() As Single
        Get
            Return _Adjust_Standing
        End Get
    End Property
    ReadOnly Property Adjust_Position_Changes() As Single
        Get
            Return _Adjust_Position_Changes
        End Get
    End Property
    ReadOnly Property Adjust_Flat_Dist() As Single
        Get
            Return _Adjust_Flat_Dist
        End Get
    End Property
    ReadOnly Property Adjust_Sloped_Dist() As Single
        Get
            Return _Adjust_Sloped_Dist
        End Get
    End Property
    ''' <summary>
    ''' Read straight from _Total_Activity_Energy. A caller who adds the four Adjust_ values above
    ''' gets a figure this getter neither computes nor checks against.
    ''' </summary>
    ReadOnly Property Total_Activity_Energy() As Single
        Get
            Return _Total_Activity_Energy
        End Get
    End Property
    ''' <summary>
    ''' NE_Req_wo_Stress, NE_Req_Cold_Stress, NE_Req_Heat_Stress and NE_Req each return their own
    ''' field. Reading NE_Req does not combine the others.
    ''' </summary>
    ReadOnly Property NE_Req_wo_Stress() As Single
        Get
            Return _NE_Req_wo_Stress
        End Get
    End Property
    ''' <summary>
    ''' Returned as a stored Single with no range check, so any value class code wrote, including
    ''' zero or a negative number, comes back as is.
    ''' </summary>
    ReadOnly Property Ionophore_Factor() As Single
        Get
            Return _Ionophore_Factor
        End Get
    End Property
    ''' <summary>
    ''' The name differs from Feed_for_Maintenance further down in wording as well as case. VB
    ''' identifiers are case-insensitive, so a new member named only by a case change of an existing
    ''' one would not compile.
    ''' </summary>
    ReadOnly Property No_Stress_Feed_For_Maint() As Single
        Get
            Return _No_Stress_Feed_For_Maint
        End Get
    End Property
    ReadOnly Property NE_Retained() As Single
        Get
            Return _NE_Retained
        End Get
    End Property
    ''' <summary>
    ''' Surface_Area, Heat_Production and Heat_Production_per_sq_m are three separate fields. The
    ''' per-area getter does no division, so a stored Surface_Area of 0 causes no division error at
    ''' read time.
    ''' </summary>
    ReadOnly Property Surface_Area() As Single
        Get
            Return _Surface_Area
        End Get
    End Property
    ReadOnly Property Heat_Production() As Single
        Get
            Return _Heat_Production
        End Get
    End Property
    ''' <summary>
    ''' Returned as stored rather than as Heat_Production divided by Surface_Area, so the two can
    ''' disagree if only one field was updated.
    ''' </summary>
    ReadOnly Property Heat_Production_per_sq_m() As Single
        Get
            Return _Heat_Production_per_sq_m
        End Get
    End Property
    ''' <summary>
    ''' ExtInsul_Wind, ExtInsul_HairDepth, ExtInsul_CoatCond and ExtInsul_HideThickness are four
    ''' stored components. Total_Ext_Insul, Tissue_Insul and Total_Insul are further stored fields,
    ''' not totals formed in these getters.
    ''' </summary>
    ReadOnly Property ExtInsul_Wind() As Single
        Get
            Return _ExtInsul_Wind
        End Get
    End Property
    ReadOnly Property ExtInsul_HairDepth() As Single
        Get
            Return _ExtInsul_HairDepth
        End Get
    End Property
    ReadOnly Property ExtInsul_CoatCond() As Single
        Get
            Return _ExtInsul_CoatCond
        End Get
    End Property
    ReadOnly Property ExtInsul_HideThickness() As Single
        Get
            Return _ExtInsul_HideThickness
        End Get
    End Property
    ''' <summary>
    ''' Returned from its own field. No getter here adds the four ExtInsul_ values, so this number
    ''' depends only on what was last written to _Total_Ext_Insul.
    ''' </summary>
    ReadOnly Property Total_Ext_Insul() As Single
        Get
            Return _Total_Ext_Insul
        End Get
    End Property
    ReadOnly Property Tissue_Insul() As Single
        Get
            Return _Tissue_Insul
        End Get
    End Property
    ReadOnly Property Total_Insul() As Single
        Get
            Return _Total_Insul
        End Get
    End Property
    ''' <summary>
    ''' LCT returns _LCT unchanged, with no unit conversion or rounding in the getter.
    ''' </summary>
    ReadOnly Property LCT() As Single
        Get
            Return _LCT
        End Get
    End Property
    ''' <summary>
    ''' Cold_Stress_ME_Req and Cold_Stress_NE_Req are kept in separate fields. Neither getter
    ''' converts one into the other.
    ''' </summary>
    ReadOnly Property Cold_Stress_ME_Req() As Single
        Get
            Return _Cold_Stress_ME_Req
        End Get
    End Property
    ''' <summary>
    ''' Returns _km unchanged. Like every property in this part, it has no setter.
    ''' </summary>
    ReadOnly Property km() As Single
        Get
            Return _km
        End Get
    End Property
    ReadOnly Property Cold_Stress_NE_Req() As Single
        Get
            Return _Cold_Stress_NE_Req
        End Get
    End Property
    ReadOnly Property NE_Req_Cold_Stress() As Single
        Get
            Return _NE_Req_Cold_Stress
        End Get
    End Property
    ''' <summary>
    ''' Bos_Taurus_HS_Adjust and Bos_Indicus_HS_Adjust are always both exposed. These getters do not
    ''' choose between them, so any choice between the two values is made where the fields are
    ''' written.
    ''' </summary>
    ReadOnly Property Bos_Taurus_HS_Adjust() As Single
        Get
            Return _Bos_Taurus_HS_Adjust
        End Get
    End Property
    ReadOnly Property Bos_Indicus_HS_Adjust() As Single
        Get
            Return _Bos_Indicus_HS_Adjust
        End Get
    End Property
    ''' <summary>
    ''' Kept separate from both HS_Adjust values and from NE_Req_Heat_Stress. Each of these four
    ''' values is read on its own.
    ''' </summary>
    ReadOnly Property Heat_Stress_NE_Req_Factor() As Single
        Get
            Return _Heat_Stress_NE_Req_Factor
        End Get
    End Property
    ReadOnly Property NE_Req_Heat_Stress() As Single
        Get
            Return _NE_Req_Heat_Stress
        End Get
    End Property
    ''' <summary>
    ''' NE_Req is a stored value like its neighbours. Reading it triggers no recalculation from the
    ''' stress or activity values above.
    ''' </summary>
    ReadOnly Property NE_Req() As Single
        Get
            Return _NE_Req
        End Get
    End Property
    ''' <summary>
    ''' ME_Req_wo_Urea_Cost and ME_Req are independent fields. The difference between them, if any,
    ''' exists only in what was stored.
    ''' </summary>
    ReadOnly Property ME_Req_wo_Urea_Cost() As Single
        Get
            Return _ME_Req_wo_Urea_Cost
        End Get
    End Property
    ReadOnly Property ME_Req() As Single
        Get
            Return _ME_Req
        End Get
    End Property
    ''' <summary>
    ''' Feed_for_Maintenance and No_Stress_Feed_For_Maint are separate fields, and neither getter
    ''' derives one from the other.
    ''' </summary>
    ReadOnly Property Feed_for_Maintenance() As Single
        Get
            Return _Feed_for_Maintenance
        End Get
    End Property

    ''' <summary>
    ''' The MEng_ values come in Supply, Req and Bal trios for Total, Maint, Preg, Lact and Growth,
    ''' with an extra Des_Reserves_Req and a Reserves trio. Bal is a stored field, not Supply minus
    ''' Req. If Supply 20 and Req 18 were written but Bal was not, Bal still returns its earlier
    ''' value.
    ''' </summary>
    ReadOnly Property MEng_Total_Supply() As Single
        Get
            Return _MEng_Total_Supply
        End Get
    End Property
    ReadOnly Property MEng_Total_Req() As Single
        Get
            Return _MEng_Total_Req
        End Get
    End Property
    ''' <summary>
    ''' Returned as stored, so the sign is whatever class code wrote. A negative Single comes back
    ''' unchanged, and no clamp to zero happens here.
    ''' </summary>
    ReadOnly Property MEng_Total_Bal() As Single
        Get
            Return _MEng_Total_Bal
        End Get
    End Property
    ''' <summary>
    ''' The Maint trio follows the same Supply, Req, Bal order as Total. Each getter reads only its
    ''' own field.
    ''' </summary>
    ReadOnly Property MEng_Maint_Supply() As Single
        Get
            Return _MEng_Maint_Supply
        End Get
    End Property
    ReadOnly Property MEng_Maint_Req() As Single
        Get
            Return _MEng_Maint_Req
        End Get
    End Property
    ReadOnly Property MEng_Maint_Bal() As Single
        Get
            Return _MEng_Maint_Bal
        End Get
    End Property
    ''' <summary>
    ''' The Preg trio is stored independently of the Total trio. Reading these three does not update
    ''' MEng_Total_Supply, MEng_Total_Req or MEng_Total_Bal.
    ''' </summary>
    ReadOnly Property MEng_Preg_Supply() As Single
        Get
            Return _MEng_Preg_Supply
        End Get
    End Property
    ReadOnly Property MEng_Preg_Req() As Single
        Get
            Return _MEng_Preg_Req
        End Get
    End Property
    ReadOnly Property MEng_Preg_Bal() As Single
        Get
            Return _MEng_Preg_Bal
        End Get
    End Property
    ''' <summary>
    ''' The Lact trio has the same read-only, field-only pattern. A caller can read Lact values
    ''' without reading Preg or Growth first; order of reads does not matter.
    ''' </summary>
    ReadOnly Property MEng_Lact_Supply() As Single
        Get
            Return _MEng_Lact_Supply
        End Get
    End Property
    ReadOnly Property MEng_Lact_Req() As Single
        Get
            Return _MEng_Lact_Req
        End Get
    End Property
    ReadOnly Property MEng_Lact_Bal() As Single
        Get
            Return _MEng_Lact_Bal
        End Get
    End Property
    ''' <summary>
    ''' The Growth trio has three separate fields, with no computation in any of the three getters.
    ''' </summary>
    ReadOnly Property MEng_Growth_Supply() As Single
        Get
            Return _MEng_Growth_Supply
        End Get
    End Property
    ReadOnly Property MEng_Growth_Req() As Single
        Get
            Return _MEng_Growth_Req
        End Get
    End Property
    ReadOnly Property MEng_Growth_Bal() As Single
        Get
            Return _MEng_Growth_Bal
        End Get
    End Property
    ''' <summary>
    ''' Des_Reserves_Req has its own field, distinct from MEng_Reserves_Req two properties below.
    ''' Both are exposed so a caller can compare them directly.
    ''' </summary>
    ReadOnly Property MEng_Des_Reserves_Req() As Single
        Get
            Return _MEng_Des_Reserves_Req
        End Get
    End Property
    ''' <summary>
    ''' The Reserves trio repeats the Supply, Req, Bal pattern. The balance again is a stored field,
    ''' not a difference taken at read time.
    ''' </summary>
    ReadOnly Property MEng_Reserves_Supply() As Single
        Get
            Return _MEng_Reserves_Supply
        End Get
    End Property
    ReadOnly Property MEng_Reserves_Req() As Single
        Get
            Return _MEng_Reserves_Req
        End Get
    End Property
    ReadOnly Property MEng_Reserves_Bal() As Single
        Get
            Return _MEng_Reserves_Bal
        End Get
    End Property

    ''' <summary>
    ''' ME_AllowableMilk, ME_AllowableECM, ME_AllowableMilk_wo_Reserves, ME_AllowableGain and
    ''' ME_AllowableGain_w_Conceptus are five stored values. They are read independently of the MP_
    ''' allowable values at the top, and nothing here takes the smaller of the two sets.
    ''' </summary>
    ReadOnly Property ME_AllowableMilk() As Single
        Get
            Return _ME_AllowableMilk
        End Get
    End Property
    ReadOnly Property ME_AllowableECM() As Single
        Get
            Return _ME_AllowableECM
        End Get
    End Property
    ReadOnly Property ME_AllowableMilk_wo_Reserves() As Single
        Get
            Return _ME_AllowableMilk_wo_Reserves
        End Get
    End Property
    ReadOnly Property ME_AllowableGain() As Single
        Get
            Return _ME_AllowableGain
        End Get
    End Property
    ReadOnly Property ME_AllowableGain_w_Conceptus() As Single
        Get
            Return _ME_AllowableGain_w_Conceptus
        End Get
    End Property
    ''' <summary>
    ''' MEng_Balance_Pre_Reserves and MEng_Balance are separate fields, so both stages of the
    ''' balance stay available to callers at once.
    ''' </summary>
    ReadOnly Property MEng_Balance_Pre_Reserves() As Single
        Get
            Return _MEng_Balance_Pre_Reserves
        End Get
    End Property
    ReadOnly Property MEng_Balance() As Single
        Get
            Return _MEng_Balance
        End Get
    End Property
    ''' <summary>
    ''' BCS_Change_Energy_Req and Days_To_Change_BCS are both stored values. Days_To_Change_BCS is
    ''' not computed by division here, so a zero in BCS_Change_Energy_Req causes no error when
    ''' either is read.
    ''' </summary>
    ReadOnly Property BCS_Change_Energy_Req() As Single
        Get
            Return _BCS_Change_Energy_Req
        End Get
    End Property
    ReadOnly Property Days_To_Change_BCS() As Single
        Get
            Return _Days_To_Change_BCS
        End Get
    End Property
    ''' <summary>
    ''' The BCS_Proj_ values repeat eight items: MEng, NE, Fat_Flux, EB_Fat, EBW_Adj_to_BCS5,
    ''' EB_Fat_Proportion, BCS9 and BCS5. They appear for each of four horizons, Current, 30d, 60d
    ''' and 90d, giving 32 getters. Each horizon is a separate field, with no interpolation between
    ''' horizons.
    ''' </summary>
    ReadOnly Property BCS_Proj_MEng_Current() As Single
        Get
            Return _BCS_Proj_MEng_Current
        End Get
    End Property
    ReadOnly Property BCS_Proj_NE_Current() As Single
        Get
            Return _BCS_Proj_NE_Current
        End Get
    End Property
    ReadOnly Property BCS_Proj_Fat_Flux_Current() As Single
        Get
            Return _BCS_Proj_Fat_Flux_Current
        End Get
    End Property
    ReadOnly Property BCS_Proj_EB_Fat_Current() As Single
        Get
            Return _BCS_Proj_EB_Fat_Current
        End Get
    End Property
    ''' <summary>
    ''' The name EBW_Adj_to_BCS5 is used as it stands. The getter returns its field with no
    ''' adjustment of its own.
    ''' </summary>
    ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_Current() As Single
        Get
            Return _BCS_Proj_EBW_Adj_to_BCS5_Current
        End Get
    End Property
    ''' <summary>
    ''' Stored as Single. For example, a proportion of 0.1 written as Single reads as about
    ''' 0.100000001490116 once widened to Double, so exact equality tests against a Double literal
    ''' can fail.
    ''' </summary>
    ReadOnly Property BCS_Proj_EB_Fat_Proportion_Current() As Single
        Get
            Return _BCS_Proj_EB_Fat_Proportion_Current
        End Get
    End Property
    ''' <summary>
    ''' BCS9 and BCS5 have separate fields for each horizon. No getter converts between the two
    ''' scales, so they agree only if both fields were written consistently.
    ''' </summary>
    ReadOnly Property BCS_Proj_BCS9_Current() As Single
        Get
            Return _BCS_Proj_BCS9_Current
        End Get
    End Property
    ReadOnly Property BCS_Proj_BCS5_Current() As Single
        Get
            Return _BCS_Proj_BCS5_Current
        End Get
    End Property
    ''' <summary>
    ''' The 30d block keeps the same eight-item order as the Current block. This getter does not
    ''' need the Current values to have been read first.
    ''' </summary>
    ReadOnly Property BCS_Proj_MEng_30d() As Single
        Get
            Return _BCS_Proj_MEng_30d
        End Get
    End Property
    ReadOnly Property BCS_Proj_NE_30d() As Single
        Get
            Return _BCS_Proj_NE_30d
        End Get
    End Property
    ReadOnly Property BCS_Proj_Fat_Flux_30d() As Single
        Get
            Return _BCS_Proj_Fat_Flux_30d
        End Get
    End Property
    ReadOnly Property BCS_Proj_EB_Fat_30d() As Single
        Get
            Return _BCS_Proj_EB_Fat_30d
        End Get
    End Property
    ''' <summary>
    ''' Same field-only read as the Current EBW_Adj_to_BCS5 getter, but for the 30d horizon.
    ''' </summary>
    ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_30d() As Single
        Get
            Return _BCS_Proj_EBW_Adj_to_BCS5_30d
        End Get
    End Property
    ReadOnly Property BCS_Proj_EB_Fat_Proportion_30d() As Single
        Get
            Return _BCS_Proj_EB_Fat_Proportion_30d
        End Get
    End Property
    ReadOnly Property BCS_Proj_BCS9_30d() As Single
        Get
            Return _BCS_Proj_BCS9_30d
        End Get
    End Property
    ReadOnly Property BCS_Proj_BCS5_30d() As Single
        Get
            Return _BCS_Proj_BCS5_30d
        End Get
    End Property
    ''' <summary>
    ''' The 60d block has eight more independent fields in the same order. Nothing links them to the
    ''' 30d values at read time.
    ''' </summary>
    ReadOnly Property BCS_Proj_MEng_60d() As Single
        Get
            Return _BCS_Proj_MEng_60d
        End Get
    End Property
    ReadOnly Property BCS_Proj_NE_60d() As Single
        Get
            Return _BCS_Proj_NE_60d
        End Get
    End Property
    ReadOnly Property BCS_Proj_Fat_Flux_60d() As Single
        Get
            Return _BCS_Proj_Fat_Flux_60d
        End Get
    End Property
    ReadOnly Property BCS_Proj_EB_Fat_60d() As Single
        Get
            Return _BCS_Proj_EB_Fat_60d
        End Get
    End Property
    ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_60d() As Single
        Get
            Return _BCS_Proj_EBW_Adj_to_BCS5_60d
        End Get
    End Property
    ReadOnly Property BCS_Proj_EB_Fat_Proportion_60d() As Single
        Get
            Return _BCS_Proj_EB_Fat_Proportion_60d
        End Get
    End Property
    ''' <summary>
    ''' Returned unchanged from _BCS_Proj_BCS9_60d. Its pairing with BCS_Proj_BCS5_60d holds only
    ''' through what was stored.
    ''' </summary>
    ReadOnly Property BCS_Proj_BCS9_60d() As Single
        Get
            Return _BCS_Proj_BCS9_60d
        End Get
    End Property
    ReadOnly Property BCS_Proj_BCS5_60d() As Single
        Get
            Return _BCS_Proj_BCS5_60d
        End Get
    End Property
    ''' <summary>
    ''' The 90d block is the last of the four horizons and follows the same order. A caller reading
    ''' a whole projection must read all eight getters for that horizon.
    ''' </summary>
    ReadOnly Property BCS_Proj_MEng_90d() As Single
        Get
            Return _BCS_Proj_MEng_90d
        End Get
    End Property
    ReadOnly Property BCS_Proj_NE_90d() As Single
        Get
            Return _BCS_Proj_NE_90d
        End Get
    End Property
    ReadOnly Property BCS_Proj_Fat_Flux_90d() As Single
        Get
            Return _BCS_Proj_Fat_Flux_90d
        End Get
    End Property
    ReadOnly Property BCS_Proj_EB_Fat_90d() As Single
        Get
            Return _BCS_Proj_EB_Fat_90d
        End Get
    End Property
    ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_90d() As Single
        Get
            Return _BCS_Proj_EBW_Adj_to_BCS5_90d
        End Get
    End Property
    ReadOnly Property BCS_Proj_EB_Fat_Proportion_90d() As Single
        Get
            Return _BCS_Proj_EB_Fat_Proportion_90d
        End Get
    End Property
    ReadOnly Property BCS_Proj_BCS9_90d() As Single
        Get
            Return _BCS_Proj_BCS9_90d
        End Get
    End Property
    ''' <summary>
    ''' This closes the projection group. Each of the 32 BCS_Proj_ getters is a plain field read
    ''' with no side effects.
    ''' </summary>
    ReadOnly Property BCS_Proj_BCS5_90d() As Single
        Get
            Return _BCS_Proj_BCS5_90d
        End Get
    End Property

    ''' <summary>
    ''' Each route group lists the same 17 items in the same order: Ca, P, Mg, K, S, Na, Cl, Fe, Zn,
    ''' Cu, Mn, Se, Co, I, VitA, VitD and VitE. The same order repeats for the Urine, Misc, Sweat
    ''' and Maint routes and for the Total_, _Balance and per_ groups.
    ''' </summary>
    ReadOnly Property Ca_Fecal_Req() As Single
        Get
            Return _Ca_Fecal_Req
        End Get
    End Property
    ReadOnly Property P_Fecal_Req() As Single
        Get
            Return _P_Fecal_Req
        End Get
    End Property
    ReadOnly Property Mg_Fecal_Req() As Single
        Get
            Return _Mg_Fecal_Req
        End Get
    End Property
    ReadOnly Property K_Fecal_Req() As Single
        Get
            Return _K_Fecal_Req
        End Get
    End Property
    ReadOnly Property S_Fecal_Req() As Single
        Get
            Return _S_Fecal_Req
        End Get
    End Property
    ReadOnly Property Na_Fecal_Req() As Single
        Get
            Return _Na_Fecal_Req
        End Get
    End Property
    ReadOnly Property Cl_Fecal_Req() As Single
        Get
            Return _Cl_Fecal_Req
        End Get
    End Property
    ReadOnly Property Fe_Fecal_Req() As Single
        Get
            Return _Fe_Fecal_Req
        End Get
    End Property
    ReadOnly Property Zn_Fecal_Req() As Single
        Get
            Return _Zn_Fecal_Req
        End Get
    End Property
    ReadOnly Property Cu_Fecal_Req() As Single
        Get
            Return _Cu_Fecal_Req
        End Get
    End Property
    ReadOnly Property Mn_Fecal_Req() As Single
        Get
            Return _Mn_Fecal_Req
        End Get
    End Property
    ReadOnly Property Se_Fecal_Req() As Single
        Get
            Return _Se_Fecal_Req
        End Get
    End Property
    ReadOnly Property Co_Fecal_Req() As Single
        Get
            Return _Co_Fecal_Req
        End Get
    End Property
    ReadOnly Property I_Fecal_Req() As Single
        Get
            Return _I_Fecal_Req
        End Get
    End Property
    ''' <summary>
    ''' The three vitamin entries sit in the same per-route pattern as the minerals, with their own
    ''' fields and the same plain read.
    ''' </summary>
    ReadOnly Property VitA_Fecal_Req() As Single
        Get
            Return _VitA_Fecal_Req
        End Get
    End Property
    ReadOnly Property VitD_Fecal_Req() As Single
        Get
            Return _VitD_Fecal_Req
        End Get
    End Property
    ReadOnly Property VitE_Fecal_Req() As Single
        Get
            Return _VitE_Fecal_Req
        End Get
    End Property
    ''' <summary>
    ''' The Urine route is a fresh set of 17 fields. Reading these does not involve the Fecal values
    ''' above.
    ''' </summary>
    ReadOnly Property Ca_Urine_Req() As Single
        Get
            Return _Ca_Urine_Req
        End Get
    End Property
    ReadOnly Property P_Urine_Req() As Single
        Get
            Return _P_Urine_Req
        End Get
    End Property
    ReadOnly Property Mg_Urine_Req() As Single
        Get
            Return _Mg_Urine_Req
        End Get
    End Property
    ReadOnly Property K_Urine_Req() As Single
        Get
            Return _K_Urine_Req
        End Get
    End Property
    ReadOnly Property S_Urine_Req() As Single
        Get
            Return _S_Urine_Req
        End Get
    End Property
    ReadOnly Property Na_Urine_Req() As Single
        Get
            Return _Na_Urine_Req
        End Get
    End Property
    ReadOnly Property Cl_Urine_Req() As Single
        Get
            Return _Cl_Urine_Req
        End Get
    End Property
    ReadOnly Property Fe_Urine_Req() As Single
        Get
            Return _Fe_Urine_Req
        End Get
    End Property
    ReadOnly Property Zn_Urine_Req() As Single
        Get
            Return _Zn_Urine_Req
        End Get
    End Property
    ReadOnly Property Cu_Urine_Req() As Single
        Get
            Return _Cu_Urine_Req
        End Get
    End Property
    ReadOnly Property Mn_Urine_Req() As Single
        Get
            Return _Mn_Urine_Req
        End Get
    End Property
    ReadOnly Property Se_Urine_Req() As Single
        Get
            Return _Se_Urine_Req
        End Get
    End Property
    ReadOnly Property Co_Urine_Req() As Single
        Get
            Return _Co_Urine_Req
        End Get
    End Property
    ReadOnly Property I_Urine_Req() As Single
        Get
            Return _I_Urine_Req
        End Get
    End Property
    ''' <summary>
    ''' Returned as a stored Single like the mineral entries. The getter applies no unit conversion,
    ''' so the unit is whatever the writing code used.
    ''' </summary>
    ReadOnly Property VitA_Urine_Req() As Single
        Get
            Return _VitA_Urine_Req
        End Get
    End Property
    ReadOnly Property VitD_Urine_Req() As Single
        Get
            Return _VitD_Urine_Req
        End Get
    End Property
    ReadOnly Property VitE_Urine_Req() As Single
        Get
            Return _VitE_Urine_Req
        End Get
    End Property
    ''' <summary>
    ''' The Misc route is 17 more fields in the standard order, each read on its own.
    ''' </summary>
    ReadOnly Property Ca_Misc_Req() As Single
        Get
            Return _Ca_Misc_Req
        End Get
    End Property
    ReadOnly Property P_Misc_Req() As Single
        Get
            Return _P_Misc_Req
        End Get
    End Property
    ReadOnly Property Mg_Misc_Req() As Single
        Get
            Return _Mg_Misc_Req
        End Get
    End Property
    ReadOnly Property K_Misc_Req() As Single
        Get
            Return _K_Misc_Req
        End Get
    End Property
    ReadOnly Property S_Misc_Req() As Single
        Get
            Return _S_Misc_Req
        End Get
    End Property
    ReadOnly Property Na_Misc_Req() As Single
        Get
            Return _Na_Misc_Req
        End Get
    End Property
    ReadOnly Property Cl_Misc_Req() As Single
        Get
            Return _Cl_Misc_Req
        End Get
    End Property
    ReadOnly Property Fe_Misc_Req() As Single
        Get
            Return _Fe_Misc_Req
        End Get
    End Property
    ReadOnly Property Zn_Misc_Req() As Single
        Get
            Return _Zn_Misc_Req
        End Get
    End Property
    ReadOnly Property Cu_Misc_Req() As Single
        Get
            Return _Cu_Misc_Req
        End Get
    End Property
    ReadOnly Property Mn_Misc_Req() As Single
        Get
            Return _Mn_Misc_Req
        End Get
    End Property
    ReadOnly Property Se_Misc_Req() As Single
        Get
            Return _Se_Misc_Req
        End Get
    End Property
    ReadOnly Property Co_Misc_Req() As Single
        Get
            Return _Co_Misc_Req
        End Get
    End Property
    ReadOnly Property I_Misc_Req() As Single
        Get
            Return _I_Misc_Req
        End Get
    End Property
    ReadOnly Property VitA_Misc_Req() As Single
        Get
            Return _VitA_Misc_Req
        End Get
    End Property
    ReadOnly Property VitD_Misc_Req() As Single
        Get
            Return _VitD_Misc_Req
        End Get
    End Property
    ReadOnly Property VitE_Misc_Req() As Single
        Get
            Return _VitE_Misc_Req
        End Get
    End Property
    ''' <summary>
    ''' The Sweat route follows the same 17-item order. These fields are separate from the
    ''' NASEM-suffixed Sweat fields at the end.
    ''' </summary>
    ReadOnly Property Ca_Sweat_Req() As Single
        Get
            Return _Ca_Sweat_Req
        End Get
    End Property
    ReadOnly Property P_Sweat_Req() As Single
        Get
            Return _P_Sweat_Req
        End Get
    End Property
    ReadOnly Property Mg_Sweat_Req() As Single
        Get
            Return _Mg_Sweat_Req
        End Get
    End Property
    ReadOnly Property K_Sweat_Req() As Single
        Get
            Return _K_Sweat_Req
        End Get
    End Property
    ReadOnly Property S_Sweat_Req() As Single
        Get
            Return _S_Sweat_Req
        End Get
    End Property
    ReadOnly Property Na_Sweat_Req() As Single
        Get
            Return _Na_Sweat_Req
        End Get
    End Property
    ReadOnly Property Cl_Sweat_Req() As Single
        Get
            Return _Cl_Sweat_Req
        End Get
    End Property
    ReadOnly Property Fe_Sweat_Req() As Single
        Get
            Return _Fe_Sweat_Req
        End Get
    End Property
    ReadOnly Property Zn_Sweat_Req() As Single
        Get
            Return _Zn_Sweat_Req
        End Get
    End Property
    ReadOnly Property Cu_Sweat_Req() As Single
        Get
            Return _Cu_Sweat_Req
        End Get
    End Property
    ReadOnly Property Mn_Sweat_Req() As Single
        Get
            Return _Mn_Sweat_Req
        End Get
    End Property
    ReadOnly Property Se_Sweat_Req() As Single
        Get
            Return _Se_Sweat_Req
        End Get
    End Property
    ReadOnly Property Co_Sweat_Req() As Single
        Get
            Return _Co_Sweat_Req
        End Get
    End Property
    ReadOnly Property I_Sweat_Req() As Single
        Get
            Return _I_Sweat_Req
        End Get
    End Property
    ReadOnly Property VitA_Sweat_Req() As Single
        Get
            Return _VitA_Sweat_Req
        End Get
    End Property
    ReadOnly Property VitD_Sweat_Req() As Single
        Get
            Return _VitD_Sweat_Req
        End Get
    End Property
    ReadOnly Property VitE_Sweat_Req() As Single
        Get
            Return _VitE_Sweat_Req
        End Get
    End Property
    ''' <summary>
    ''' The Maint route is again 17 stored values. Each getter returns its own field and does not
    ''' sum the Fecal, Urine, Misc or Sweat values.
    ''' </summary>
    ReadOnly Property Ca_Maint_Req() As Single
        Get
            Return _Ca_Maint_Req
        End Get
    End Property
    ReadOnly Property P_Maint_Req() As Single
        Get
            Return _P_Maint_Req
        End Get
    End Property
    ReadOnly Property Mg_Maint_Req() As Single
        Get
            Return _Mg_Maint_Req
        End Get
    End Property
    ReadOnly Property K_Maint_Req() As Single
        Get
            Return _K_Maint_Req
        End Get
    End Property
    ReadOnly Property S_Maint_Req() As Single
        Get
            Return _S_Maint_Req
        End Get
    End Property
    ReadOnly Property Na_Maint_Req() As Single
        Get
            Return _Na_Maint_Req
        End Get
    End Property
    ReadOnly Property Cl_Maint_Req() As Single
        Get
            Return _Cl_Maint_Req
        End Get
    End Property
    ReadOnly Property Fe_Maint_Req() As Single
        Get
            Return _Fe_Maint_Req
        End Get
    End Property
    ReadOnly Property Zn_Maint_Req() As Single
        Get
            Return _Zn_Maint_Req
        End Get
    End Property
    ReadOnly Property Cu_Maint_Req() As Single
        Get
            Return _Cu_Maint_Req
        End Get
    End Property
    ReadOnly Property Mn_Maint_Req() As Single
        Get
            Return _Mn_Maint_Req
        End Get
    End Property
    ReadOnly Property Se_Maint_Req() As Single
        Get
            Return _Se_Maint_Req
        End Get
    End Property
    ReadOnly Property Co_Maint_Req() As Single
        Get
            Return _Co_Maint_Req
        End Get
    End Property
    ReadOnly Property I_Maint_Req() As Single
        Get
            Return _I_Maint_Req
        End Get
    End Property

    ''' <summary>
    ''' The blank line above is only layout. VitA_Maint_Req belongs to the same 17-item Maint group
    ''' as the minerals before it.
    ''' </summary>
    ReadOnly Property VitA_Maint_Req() As Single
        Get
            Return _VitA_Maint_Req
        End Get
    End Property
    ReadOnly Property VitD_Maint_Req() As Single
        Get
            Return _VitD_Maint_Req
        End Get
    End Property
    ReadOnly Property VitE_Maint_Req() As Single
        Get
            Return _VitE_Maint_Req
        End Get
    End Property
    ''' <summary>
    ''' The Total_ group holds 17 fields in the standard order. A total here is whatever was stored,
    ''' not a sum formed by the getter, so it matches the route values only if written to.
    ''' </summary>
    ReadOnly Property Total_Ca_Req() As Single
        Get
            Return _Total_Ca_Req
        End Get
    End Property
    ReadOnly Property Total_P_Req() As Single
        Get
            Return _Total_P_Req
        End Get
    End Property
    ReadOnly Property Total_Mg_Req() As Single
        Get
            Return _Total_Mg_Req
        End Get
    End Property
    ReadOnly Property Total_K_Req() As Single
        Get
            Return _Total_K_Req
        End Get
    End Property
    ReadOnly Property Total_S_Req() As Single
        Get
            Return _Total_S_Req
        End Get
    End Property
    ReadOnly Property Total_Na_Req() As Single
        Get
            Return _Total_Na_Req
        End Get
    End Property
    ReadOnly Property Total_Cl_Req() As Single
        Get
            Return _Total_Cl_Req
        End Get
    End Property
    ReadOnly Property Total_Fe_Req() As Single
        Get
            Return _Total_Fe_Req
        End Get
    End Property
    ReadOnly Property Total_Zn_Req() As Single
        Get
            Return _Total_Zn_Req
        End Get
    End Property
    ReadOnly Property Total_Cu_Req() As Single
        Get
            Return _Total_Cu_Req
        End Get
    End Property
    ReadOnly Property Total_Mn_Req() As Single
        Get
            Return _Total_Mn_Req
        End Get
    End Property
    ReadOnly Property Total_Se_Req() As Single
        Get
            Return _Total_Se_Req
        End Get
    End Property
    ReadOnly Property Total_Co_Req() As Single
        Get
            Return _Total_Co_Req
        End Get
    End Property
    ReadOnly Property Total_I_Req() As Single
        Get
            Return _Total_I_Req
        End Get
    End Property
    ''' <summary>
    ''' The vitamin totals follow the same rule as the mineral totals: a plain field read with no
    ''' aggregation.
    ''' </summary>
    ReadOnly Property Total_VitA_Req() As Single
        Get
            Return _Total_VitA_Req
        End Get
    End Property
    ReadOnly Property Total_VitD_Req() As Single
        Get
            Return _Total_VitD_Req
        End Get
    End Property
    ReadOnly Property Total_VitE_Req() As Single
        Get
            Return _Total_VitE_Req
        End Get
    End Property
    ''' <summary>
    ''' The _Balance group holds 17 stored values with no clamp, so negative numbers are returned as
    ''' written. Nothing here recomputes a balance from Total_ values.
    ''' </summary>
    ReadOnly Property Ca_Balance() As Single
        Get
            Return _Ca_Balance
        End Get
    End Property
    ReadOnly Property P_Balance() As Single
        Get
            Return _P_Balance
        End Get
    End Property
    ReadOnly Property Mg_Balance() As Single
        Get
            Return _Mg_Balance
        End Get
    End Property
    ReadOnly Property K_Balance() As Single
        Get
            Return _K_Balance
        End Get
    End Property
    ReadOnly Property S_Balance() As Single
        Get
            Return _S_Balance
        End Get
    End Property
    ReadOnly Property Na_Balance() As Single
        Get
            Return _Na_Balance
        End Get
    End Property
    ReadOnly Property Cl_Balance() As Single
        Get
            Return _Cl_Balance
        End Get
    End Property
    ReadOnly Property Fe_Balance() As Single
        Get
            Return _Fe_Balance
        End Get
    End Property
    ReadOnly Property Zn_Balance() As Single
        Get
            Return _Zn_Balance
        End Get
    End Property
    ReadOnly Property Cu_Balance() As Single
        Get
            Return _Cu_Balance
        End Get
    End Property
    ReadOnly Property Mn_Balance() As Single
        Get
            Return _Mn_Balance
        End Get
    End Property
    ReadOnly Property Se_Balance() As Single
        Get
            Return _Se_Balance
        End Get
    End Property
    ReadOnly Property Co_Balance() As Single
        Get
            Return _Co_Balance
        End Get
    End Property
    ReadOnly Property I_Balance() As Single
        Get
            Return _I_Balance
        End Get
    End Property
    ''' <summary>
    ''' Vitamin balances are read the same way as mineral balances, from their own fields.
    ''' </summary>
    ReadOnly Property VitA_Balance() As Single
        Get
            Return _VitA_Balance
        End Get
    End Property
    ReadOnly Property VitD_Balance() As Single
        Get
            Return _VitD_Balance
        End Get
    End Property
    ReadOnly Property VitE_Balance() As Single
        Get
            Return _VitE_Balance
        End Get
    End Property
    ''' <summary>
    ''' DCAD1 and DCAD2 are two separate stored values. Neither getter derives one from the other or
    ''' from the Na, K, Cl or S balances.
    ''' </summary>
    ReadOnly Property DCAD1() As Single
        Get
            Return _DCAD1
        End Get
    End Property
    ReadOnly Property DCAD2() As Single
        Get
            Return _DCAD2
        End Get
    End Property
    ''' <summary>
    ''' The per_ group holds 17 more fields in the standard order. No division by a total happens in
    ''' these getters, so no divide-by-zero can arise when they are read.
    ''' </summary>
    ReadOnly Property per_Ca_Req() As Single
        Get
            Return _per_Ca_Req
        End Get
    End Property
    ReadOnly Property per_P_Req() As Single
        Get
            Return _per_P_Req
        End Get
    End Property
    ReadOnly Property per_Mg_Req() As Single
        Get
            Return _per_Mg_Req
        End Get
    End Property
    ReadOnly Property per_K_Req() As Single
        Get
            Return _per_K_Req
        End Get
    End Property
    ReadOnly Property per_S_Req() As Single
        Get
            Return _per_S_Req
        End Get
    End Property
    ReadOnly Property per_Na_Req() As Single
        Get
            Return _per_Na_Req
        End Get
    End Property
    ReadOnly Property per_Cl_Req() As Single
        Get
            Return _per_Cl_Req
        End Get
    End Property
    ReadOnly Property per_Fe_Req() As Single
        Get
            Return _per_Fe_Req
        End Get
    End Property
    ReadOnly Property per_Zn_Req() As Single
        Get
            Return _per_Zn_Req
        End Get
    End Property
    ReadOnly Property per_Cu_Req() As Single
        Get
            Return _per_Cu_Req
        End Get
    End Property
    ReadOnly Property per_Mn_Req() As Single
        Get
            Return _per_Mn_Req
        End Get
    End Property
    ReadOnly Property per_Se_Req() As Single
        Get
            Return _per_Se_Req
        End Get
    End Property
    ReadOnly Property per_Co_Req() As Single
        Get
            Return _per_Co_Req
        End Get
    End Property
    ReadOnly Property per_I_Req() As Single
        Get
            Return _per_I_Req
        End Get
    End Property
    ''' <summary>
    ''' Like the mineral per_ values, the vitamin per_ values are stored Singles returned unchanged.
    ''' </summary>
    ReadOnly Property per_VitA_Req() As Single
        Get
            Return _per_VitA_Req
        End Get
    End Property
    ReadOnly Property per_VitD_Req() As Single
        Get
            Return _per_VitD_Req
        End Get
    End Property
    ReadOnly Property per_VitE_Req() As Single
        Get
            Return _per_VitE_Req
        End Get
    End Property

    ''' <summary>
    ''' The NASEM-suffixed group repeats the 17-item order for the Fecal, Urine, Misc and Sweat
    ''' routes only. The fields are separate from the unsuffixed ones, so both sets exist side by
    ''' side and can be compared directly.
    ''' </summary>
    ReadOnly Property Ca_Fecal_Req_NASEM() As Single
        Get
            Return _Ca_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property P_Fecal_Req_NASEM() As Single
        Get
            Return _P_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property Mg_Fecal_Req_NASEM() As Single
        Get
            Return _Mg_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property K_Fecal_Req_NASEM() As Single
        Get
            Return _K_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property S_Fecal_Req_NASEM() As Single
        Get
            Return _S_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property Na_Fecal_Req_NASEM() As Single
        Get
            Return _Na_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property Cl_Fecal_Req_NASEM() As Single
        Get
            Return _Cl_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property Fe_Fecal_Req_NASEM() As Single
        Get
            Return _Fe_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property Zn_Fecal_Req_NASEM() As Single
        Get
            Return _Zn_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property Cu_Fecal_Req_NASEM() As Single
        Get
            Return _Cu_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property Mn_Fecal_Req_NASEM() As Single
        Get
            Return _Mn_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property Se_Fecal_Req_NASEM() As Single
        Get
            Return _Se_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property Co_Fecal_Req_NASEM() As Single
        Get
            Return _Co_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property I_Fecal_Req_NASEM() As Single
        Get
            Return _I_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property VitA_Fecal_Req_NASEM() As Single
        Get
            Return _VitA_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property VitD_Fecal_Req_NASEM() As Single
        Get
            Return _VitD_Fecal_Req_NASEM
        End Get
    End Property
    ReadOnly Property VitE_Fecal_Req_NASEM() As Single
        Get
            Return _VitE_Fecal_Req_NASEM
        End Get
    End Property
    ''' <summary>
    ''' The NASEM Urine route has 17 fields in the same order as the unsuffixed Urine route. Each
    ''' getter reads only its own field.
    ''' </summary>
    ReadOnly Property Ca_Urine_Req_NASEM() As Single
        Get
            Return _Ca_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property P_Urine_Req_NASEM() As Single
        Get
            Return _P_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property Mg_Urine_Req_NASEM() As Single
        Get
            Return _Mg_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property K_Urine_Req_NASEM() As Single
        Get
            Return _K_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property S_Urine_Req_NASEM() As Single
        Get
            Return _S_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property Na_Urine_Req_NASEM() As Single
        Get
            Return _Na_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property Cl_Urine_Req_NASEM() As Single
        Get
            Return _Cl_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property Fe_Urine_Req_NASEM() As Single
        Get
            Return _Fe_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property Zn_Urine_Req_NASEM() As Single
        Get
            Return _Zn_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property Cu_Urine_Req_NASEM() As Single
        Get
            Return _Cu_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property Mn_Urine_Req_NASEM() As Single
        Get
            Return _Mn_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property Se_Urine_Req_NASEM() As Single
        Get
            Return _Se_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property Co_Urine_Req_NASEM() As Single
        Get
            Return _Co_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property I_Urine_Req_NASEM() As Single
        Get
            Return _I_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property VitA_Urine_Req_NASEM() As Single
        Get
            Return _VitA_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property VitD_Urine_Req_NASEM() As Single
        Get
            Return _VitD_Urine_Req_NASEM
        End Get
    End Property
    ReadOnly Property VitE_Urine_Req_NASEM() As Single
        Get
            Return _VitE_Urine_Req_NASEM
        End Get
    End Property
    ''' <summary>
    ''' The NASEM Misc route has 17 independent fields with the same plain read pattern.
    ''' </summary>
    ReadOnly Property Ca_Misc_Req_NASEM() As Single
        Get
            Return _Ca_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property P_Misc_Req_NASEM() As Single
        Get
            Return _P_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property Mg_Misc_Req_NASEM() As Single
        Get
            Return _Mg_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property K_Misc_Req_NASEM() As Single
        Get
            Return _K_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property S_Misc_Req_NASEM() As Single
        Get
            Return _S_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property Na_Misc_Req_NASEM() As Single
        Get
            Return _Na_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property Cl_Misc_Req_NASEM() As Single
        Get
            Return _Cl_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property Fe_Misc_Req_NASEM() As Single
        Get
            Return _Fe_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property Zn_Misc_Req_NASEM() As Single
        Get
            Return _Zn_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property Cu_Misc_Req_NASEM() As Single
        Get
            Return _Cu_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property Mn_Misc_Req_NASEM() As Single
        Get
            Return _Mn_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property Se_Misc_Req_NASEM() As Single
        Get
            Return _Se_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property Co_Misc_Req_NASEM() As Single
        Get
            Return _Co_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property I_Misc_Req_NASEM() As Single
        Get
            Return _I_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property VitA_Misc_Req_NASEM() As Single
        Get
            Return _VitA_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property VitD_Misc_Req_NASEM() As Single
        Get
            Return _VitD_Misc_Req_NASEM
        End Get
    End Property
    ReadOnly Property VitE_Misc_Req_NASEM() As Single
        Get
            Return _VitE_Misc_Req_NASEM
        End Get
    End Property
    ''' <summary>
    ''' The NASEM Sweat route is the last group. Like every getter here, each returns its field as
    ''' stored.
    ''' </summary>
    ReadOnly Property Ca_Sweat_Req_NASEM() As Single
        Get
            Return _Ca_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property P_Sweat_Req_NASEM() As Single
        Get
            Return _P_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property Mg_Sweat_Req_NASEM() As Single
        Get
            Return _Mg_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property K_Sweat_Req_NASEM() As Single
        Get
            Return _K_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property S_Sweat_Req_NASEM() As Single
        Get
            Return _S_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property Na_Sweat_Req_NASEM() As Single
        Get
            Return _Na_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property Cl_Sweat_Req_NASEM() As Single
        Get
            Return _Cl_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property Fe_Sweat_Req_NASEM() As Single
        Get
            Return _Fe_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property Zn_Sweat_Req_NASEM() As Single
        Get
            Return _Zn_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property Cu_Sweat_Req_NASEM() As Single
        Get
            Return _Cu_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property Mn_Sweat_Req_NASEM() As Single
        Get
            Return _Mn_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property Se_Sweat_Req_NASEM() As Single
        Get
            Return _Se_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property Co_Sweat_Req_NASEM() As Single
        Get
            Return _Co_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property I_Sweat_Req_NASEM() As Single
        Get
            Return _I_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property VitA_Sweat_Req_NASEM() As Single
        Get
            Return _VitA_Sweat_Req_NASEM
        End Get
    End Property
    ReadOnly Property VitD_Sweat_Req_NASEM() As Single
        Get
            Return _VitD_Sweat_Req_NASEM
        End Get
    End Property
    ''' <summary>
    ''' This is the last getter in this part of clsCattle. Reading it, as with all the others,
    ''' changes no state.
    ''' </summary>
    ReadOnly Property VitE_Sweat_Req_NASEM() As Single
        Get
            Return _VitE_Sweat_Req_NASEM
        End Get
    End Property

End Class
