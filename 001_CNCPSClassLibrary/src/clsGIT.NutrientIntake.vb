' Exposes, through read-only properties, the intake, total, concentration, energy, protein, amino
' acid, mineral and vitamin results that the class keeps in its private fields; no getter here
' computes, checks or writes anything. Results come in three shapes: a whole Hashtable keyed by
' string, one entry of such a table fetched by a string key, and a plain Single or an array. Keyed
' Single accessors pass the entry through CSng, so a missing key reads as 0, while keyed Object
' accessors return the raw entry or Nothing. Each read sees whatever the backing field holds at
' that moment.
Option Strict Off
Option Explicit On
Imports CNCPS_Class_Library.MathStuff

Partial Public Class clsGIT

    ''' <summary>
    ''' Returns the very Hashtable held in _DMFed, not a copy. ReadOnly only stops the reference
    ''' being replaced through this property, so a caller that adds, removes or overwrites entries
    ''' changes the table every later reader of DMFed sees. Entries come back as Object, and unlike
    ''' the keyed intake accessors further down there is no keyed overload, so callers look up and
    ''' convert values themselves; a missing key gives Nothing from the Hashtable indexer.
    ''' </summary>
    Public ReadOnly Property DMFed() As System.Collections.Hashtable
        Get
            ' Assigning to the property's own name sets the getter's return value, the older VB
            ' form of Return; every getter below uses this form.
            DMFed = _DMFed
        End Get
    End Property

    ''' <summary>
    ''' If _CP_Intake is Nothing, the getter returns Nothing and the caller's next .Item or .Count
    ''' call throws NullReferenceException; the getter never creates a table of its own.
    ''' </summary>
    Public ReadOnly Property CP_Intake() As System.Collections.Hashtable
        Get
            ' The getter does no work beyond returning the field reference, so repeated reads
            ' return the same object until the field itself is reassigned.
            CP_Intake = _CP_Intake
        End Get
    End Property

    Public ReadOnly Property SP_Intake() As System.Collections.Hashtable
        Get
            SP_Intake = _SP_Intake
        End Get
    End Property

    ''' <summary>
    ''' The tables from DMFed through SolFiber_Intake have only this whole-table form. A caller
    ''' wanting one entry as a number writes CSng(CHO_Intake.Item(key)) itself, which reproduces the
    ''' zero-for-missing behaviour of the keyed accessors further down.
    ''' </summary>
    Public ReadOnly Property CHO_Intake() As System.Collections.Hashtable
        Get
            CHO_Intake = _CHO_Intake
        End Get
    End Property

    Public ReadOnly Property Forage_Intake() As System.Collections.Hashtable
        Get
            Forage_Intake = _Forage_Intake
        End Get
    End Property
    Public ReadOnly Property Conc_Intake() As System.Collections.Hashtable
        Get
            Conc_Intake = _Conc_Intake
        End Get
    End Property
    Public ReadOnly Property NDF_Intake() As System.Collections.Hashtable
        Get
            NDF_Intake = _NDF_Intake
        End Get
    End Property

    Public ReadOnly Property ADF_Intake() As System.Collections.Hashtable
        Get
            ADF_Intake = _ADF_Intake
        End Get
    End Property

    Public ReadOnly Property peNDF_Intake() As System.Collections.Hashtable
        Get
            peNDF_Intake = _peNDF_Intake
        End Get
    End Property
    Public ReadOnly Property ForageNDF_Intake() As System.Collections.Hashtable
        Get
            ForageNDF_Intake = _ForageNDF_Intake
        End Get
    End Property
    Public ReadOnly Property ForageADF_Intake() As System.Collections.Hashtable
        Get
            ForageADF_Intake = _ForageADF_Intake
        End Get
    End Property
    Public ReadOnly Property NDIP_Intake() As System.Collections.Hashtable
        Get
            NDIP_Intake = _NDIP_Intake
        End Get
    End Property
    Public ReadOnly Property ADIP_Intake() As System.Collections.Hashtable
        Get
            ADIP_Intake = _ADIP_Intake
        End Get
    End Property
    Public ReadOnly Property EE_Intake() As System.Collections.Hashtable
        Get
            EE_Intake = _EE_Intake
        End Get
    End Property
    Public ReadOnly Property Ash_Intake() As System.Collections.Hashtable
        Get
            Ash_Intake = _Ash_Intake
        End Get
    End Property
    ''' <summary>
    ''' Fat_kd sits among the intake tables but has no _Intake suffix and no keyed or Total_
    ''' counterpart among these accessors, so its entries can only be read by indexing the returned
    ''' table.
    ''' </summary>
    Public ReadOnly Property Fat_kd() As System.Collections.Hashtable
        Get
            Fat_kd = _Fat_kd
        End Get
    End Property
    Public ReadOnly Property Lignin_Intake() As System.Collections.Hashtable
        Get
            Lignin_Intake = _Lignin_Intake
        End Get
    End Property

    ''' <summary>
    ''' Lactic_Intake, SilAcid_Intake and OtherOAs_Intake are three separate tables; nothing here
    ''' merges them, so a combined figure per key has to be built by the caller from each table.
    ''' </summary>
    Public ReadOnly Property Lactic_Intake() As System.Collections.Hashtable
        Get
            Lactic_Intake = _Lactic_Intake
        End Get
    End Property

    Public ReadOnly Property SilAcid_Intake() As System.Collections.Hashtable
        Get
            SilAcid_Intake = _SilAcid_Intake
        End Get
    End Property
    Public ReadOnly Property OtherOAs_Intake() As System.Collections.Hashtable
        Get
            OtherOAs_Intake = _OtherOAs_Intake
        End Get
    End Property
    Public ReadOnly Property Sugar_Intake() As System.Collections.Hashtable
        Get
            Sugar_Intake = _Sugar_Intake
        End Get
    End Property

    Public ReadOnly Property Starch_Intake() As System.Collections.Hashtable
        Get
            Starch_Intake = _Starch_Intake
        End Get
    End Property

    Public ReadOnly Property SolFiber_Intake() As System.Collections.Hashtable
        Get
            SolFiber_Intake = _SolFiber_Intake
        End Get
    End Property

    ''' <summary>
    ''' Keyed form: looks X up in _LCFA_Intake and converts with CSng. Hashtable.Item returns
    ''' Nothing for an absent key and CSng(Nothing) is 0, so a misspelt key silently reads as zero
    ''' instead of failing. A Nothing key makes the Hashtable throw ArgumentNullException, and an
    ''' entry CSng cannot convert, such as non-numeric text, throws InvalidCastException. CSng makes
    ''' the conversion explicit, although Option Strict Off would also allow it implicitly.
    ''' </summary>
    Public ReadOnly Property LCFA_Intake(ByVal X As String) As Single
        Get
            LCFA_Intake = CSng(_LCFA_Intake.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' The parameterless overload of the same name returns the whole table. VB chooses between the
    ''' two by argument count, so LCFA_Intake("k") and LCFA_Intake().Item("k") read the same entry,
    ''' but the first gives a Single and the second gives an Object.
    ''' </summary>
    Public ReadOnly Property LCFA_Intake() As System.Collections.Hashtable
        Get
            LCFA_Intake = _LCFA_Intake
        End Get
    End Property

    ''' <summary>
    ''' The same pair repeats for each CHO fraction from A1 through C. The keyed Single read and the
    ''' whole-table read share one backing Hashtable, so an entry changed through the table form is
    ''' what the keyed form returns afterwards.
    ''' </summary>
    Public ReadOnly Property CHO_A1_Intake(ByVal X As String) As Single
        Get
            CHO_A1_Intake = CSng(_CHO_A1_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property CHO_A1_Intake() As System.Collections.Hashtable
        Get
            CHO_A1_Intake = _CHO_A1_Intake
        End Get
    End Property


    Public ReadOnly Property CHO_A2_Intake(ByVal X As String) As Single
        Get
            CHO_A2_Intake = CSng(_CHO_A2_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property CHO_A2_Intake() As System.Collections.Hashtable
        Get
            CHO_A2_Intake = _CHO_A2_Intake
        End Get
    End Property
    Public ReadOnly Property CHO_A3_Intake(ByVal X As String) As Single
        Get
            CHO_A3_Intake = CSng(_CHO_A3_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property CHO_A3_Intake() As System.Collections.Hashtable
        Get
            CHO_A3_Intake = _CHO_A3_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_A4_Intake(ByVal X As String) As Single
        Get
            CHO_A4_Intake = CSng(_CHO_A4_Intake.Item(X))
        End Get
    End Property
    Public ReadOnly Property CHO_A4_Intake() As System.Collections.Hashtable
        Get
            CHO_A4_Intake = _CHO_A4_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_B1_Intake(ByVal X As String) As Single
        Get
            CHO_B1_Intake = CSng(_CHO_B1_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property CHO_B1_Intake() As System.Collections.Hashtable
        Get
            CHO_B1_Intake = _CHO_B1_Intake
        End Get
    End Property

    ''' <summary>
    ''' Trace: if the table holds "K1" → 2.5 as a Double and "K2" → "3" as text, CHO_B2_Intake("K1")
    ''' gives 2.5F, CHO_B2_Intake("K2") gives 3F because CSng parses numeric text, and
    ''' CHO_B2_Intake("K3") gives 0.
    ''' </summary>
    Public ReadOnly Property CHO_B2_Intake(ByVal X As String) As Single
        Get
            CHO_B2_Intake = CSng(_CHO_B2_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property CHO_B2_Intake() As System.Collections.Hashtable
        Get
            CHO_B2_Intake = _CHO_B2_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_B3_Intake(ByVal X As String) As Single
        Get
            CHO_B3_Intake = CSng(_CHO_B3_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property CHO_B3_Intake() As System.Collections.Hashtable
        Get
            CHO_B3_Intake = _CHO_B3_Intake
        End Get
    End Property

    ''' <summary>
    ''' CSng narrows a stored Double to Single, so a table value of 0.1234567891 reads back as about
    ''' 0.12345679. Sums built from these keyed reads can therefore differ slightly from sums over
    ''' the raw table entries.
    ''' </summary>
    Public ReadOnly Property CHO_C_Intake(ByVal X As String) As Single
        Get
            CHO_C_Intake = CSng(_CHO_C_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property CHO_C_Intake() As System.Collections.Hashtable
        Get
            CHO_C_Intake = _CHO_C_Intake
        End Get
    End Property


    ''' <summary>
    ''' Prot A, B1, B2, B3 and C follow the same keyed and whole-table pair. On an empty table the
    ''' keyed form returns 0 for every key, and the table form returns the empty table, not Nothing.
    ''' </summary>
    Public ReadOnly Property Prot_A_Intake(ByVal X As String) As Single
        Get
            Prot_A_Intake = CSng(_Prot_A_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property Prot_A_Intake() As System.Collections.Hashtable
        Get
            Prot_A_Intake = _Prot_A_Intake
        End Get

    End Property

    Public ReadOnly Property Prot_B1_Intake(ByVal X As String) As Single
        Get
            Prot_B1_Intake = CSng(_Prot_B1_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property Prot_B1_Intake() As System.Collections.Hashtable
        Get
            Prot_B1_Intake = _Prot_B1_Intake
        End Get
    End Property


    Public ReadOnly Property Prot_B2_Intake(ByVal X As String) As Single
        Get
            Prot_B2_Intake = CSng(_Prot_B2_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property Prot_B2_Intake() As System.Collections.Hashtable
        Get
            Prot_B2_Intake = _Prot_B2_Intake
        End Get
    End Property

    Public ReadOnly Property Prot_B3_Intake(ByVal X As String) As Single
        Get
            Prot_B3_Intake = CSng(_Prot_B3_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property Prot_B3_Intake() As System.Collections.Hashtable
        Get
            Prot_B3_Intake = _Prot_B3_Intake
        End Get

    End Property

    Public ReadOnly Property Prot_C_Intake(ByVal X As String) As Single
        Get
            Prot_C_Intake = CSng(_Prot_C_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property Prot_C_Intake() As System.Collections.Hashtable
        Get
            Prot_C_Intake = _Prot_C_Intake
        End Get
    End Property

    ''' <summary>
    ''' The accessors from C12_0 through C18_3, along with OtherLipid_Intake, IntTFA,
    ''' Glycerol_Intake, Pigment_Intake and uNDF_Intake, keep the same two-overload shape. Nothing
    ''' here ties one table to another, so keys present in one need not be present in the others,
    ''' and a key missing from any of them reads as 0 in its keyed form.
    ''' </summary>
    Public ReadOnly Property C12_0_Intake(ByVal X As String) As Single
        Get
            C12_0_Intake = CSng(_C12_0_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property C12_0_Intake() As System.Collections.Hashtable
        Get
            C12_0_Intake = _C12_0_Intake
        End Get
    End Property

    Public ReadOnly Property C14_0_Intake(ByVal X As String) As Single
        Get
            C14_0_Intake = CSng(_C14_0_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property C14_0_Intake() As System.Collections.Hashtable
        Get
            C14_0_Intake = _C14_0_Intake
        End Get
    End Property

    Public ReadOnly Property C16_0_Intake(ByVal X As String) As Single
        Get
            C16_0_Intake = CSng(_C16_0_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property C16_0_Intake() As System.Collections.Hashtable
        Get
            C16_0_Intake = _C16_0_Intake
        End Get
    End Property

    Public ReadOnly Property C16_1_Intake(ByVal X As String) As Single
        Get
            C16_1_Intake = CSng(_C16_1_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property C16_1_Intake() As System.Collections.Hashtable
        Get
            C16_1_Intake = _C16_1_Intake
        End Get
    End Property

    Public ReadOnly Property C18_0_Intake(ByVal X As String) As Single
        Get
            C18_0_Intake = CSng(_C18_0_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property C18_0_Intake() As System.Collections.Hashtable
        Get
            C18_0_Intake = _C18_0_Intake
        End Get
    End Property


    Public ReadOnly Property C18_1_Trans_Intake(ByVal X As String) As Single
        Get
            C18_1_Trans_Intake = CSng(_C18_1_Trans_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property C18_1_Trans_Intake() As System.Collections.Hashtable
        Get
            C18_1_Trans_Intake = _C18_1_Trans_Intake
        End Get
    End Property

    ''' <summary>
    ''' The Trans and Cis tables are read independently and neither accessor adds in the other, so a
    ''' caller needing both for a key sums the two keyed reads.
    ''' </summary>
    Public ReadOnly Property C18_1_Cis_Intake(ByVal X As String) As Single
        Get
            C18_1_Cis_Intake = CSng(_C18_1_Cis_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property C18_1_Cis_Intake() As System.Collections.Hashtable
        Get
            C18_1_Cis_Intake = _C18_1_Cis_Intake
        End Get
    End Property

    Public ReadOnly Property C18_2_Intake(ByVal X As String) As Single
        Get
            C18_2_Intake = CSng(_C18_2_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property C18_2_Intake() As System.Collections.Hashtable
        Get
            C18_2_Intake = _C18_2_Intake
        End Get
    End Property

    Public ReadOnly Property C18_3_Intake(ByVal X As String) As Single
        Get
            C18_3_Intake = CSng(_C18_3_Intake.Item(X))
        End Get
    End Property

    Public ReadOnly Property C18_3_Intake() As System.Collections.Hashtable
        Get
            C18_3_Intake = _C18_3_Intake
        End Get
    End Property
    Public ReadOnly Property OtherLipid_Intake(ByVal X As String) As Single
        Get
            OtherLipid_Intake = CSng(_OtherLipid_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property OtherLipid_Intake() As System.Collections.Hashtable
        Get
            OtherLipid_Intake = _OtherLipid_Intake
        End Get
    End Property

    ''' <summary>
    ''' IntTFA drops the _Intake suffix that its neighbours carry, but it has the same CSng
    ''' conversion and zero-for-missing behaviour, and its own scalar in Total_IntTFA.
    ''' </summary>
    Public ReadOnly Property IntTFA(ByVal X As String) As Single
        Get
            IntTFA = CSng(_IntTFA.Item(X))
        End Get
    End Property


    Public ReadOnly Property IntTFA() As System.Collections.Hashtable
        Get
            IntTFA = _IntTFA
        End Get
    End Property


    Public ReadOnly Property Glycerol_Intake(ByVal X As String) As Single
        Get
            Glycerol_Intake = CSng(_Glycerol_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property Glycerol_Intake() As System.Collections.Hashtable
        Get
            Glycerol_Intake = _Glycerol_Intake
        End Get
    End Property

    Public ReadOnly Property Pigment_Intake(ByVal X As String) As Single
        Get
            Pigment_Intake = CSng(_Pigment_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property Pigment_Intake() As System.Collections.Hashtable
        Get
            Pigment_Intake = _Pigment_Intake
        End Get
    End Property
    Public ReadOnly Property uNDF_Intake(ByVal X As String) As Single
        Get
            uNDF_Intake = CSng(_uNDF_Intake.Item(X))
        End Get
    End Property


    Public ReadOnly Property uNDF_Intake() As System.Collections.Hashtable
        Get
            uNDF_Intake = _uNDF_Intake
        End Get
    End Property


    ''' <summary>
    ''' The Total_ properties return stored Single fields instead of summing their tables on each
    ''' call. Total_CP_Intake therefore matches the sum of the CP_Intake entries only as long as
    ''' those fields are kept in step, and a caller that edits the live CP_Intake table leaves this
    ''' value unchanged.
    ''' </summary>
    Public ReadOnly Property Total_CP_Intake() As Single
        Get
            Total_CP_Intake = _Total_CP_Intake
        End Get
    End Property


    Public ReadOnly Property Total_SP_Intake() As Single
        Get
            Total_SP_Intake = _Total_SP_Intake
        End Get
    End Property


    Public ReadOnly Property Total_CHO_Intake() As Single
        Get
            Total_CHO_Intake = _Total_CHO_Intake
        End Get
    End Property

    ''' <summary>
    ''' Total_NFC_Intake has no matching table accessor among these properties, unlike most totals,
    ''' so it cannot be broken down by key here.
    ''' </summary>
    Public ReadOnly Property Total_NFC_Intake() As Single
        Get
            Total_NFC_Intake = _Total_NFC_Intake
        End Get
    End Property


    Public ReadOnly Property Total_Forage_Intake() As Single
        Get
            Total_Forage_Intake = _Total_Forage_Intake
        End Get
    End Property


    Public ReadOnly Property Total_Conc_Intake() As Single
        Get
            Total_Conc_Intake = _Total_Conc_Intake
        End Get
    End Property

    Public ReadOnly Property Total_NDF_Intake() As Single
        Get
            Total_NDF_Intake = _Total_NDF_Intake
        End Get
    End Property


    Public ReadOnly Property Total_ADF_Intake() As Single
        Get
            Total_ADF_Intake = _Total_ADF_Intake
        End Get
    End Property
    Public ReadOnly Property Total_peNDF_Intake() As Single
        Get
            Total_peNDF_Intake = _Total_peNDF_Intake
        End Get
    End Property
    Public ReadOnly Property Total_ForageNDF_Intake() As Single
        Get
            Total_ForageNDF_Intake = _Total_ForageNDF_Intake
        End Get
    End Property


    Public ReadOnly Property Total_ForageADF_Intake() As Single
        Get
            Total_ForageADF_Intake = _Total_ForageADF_Intake
        End Get
    End Property


    Public ReadOnly Property Total_NDIP_Intake() As Single
        Get
            Total_NDIP_Intake = _Total_NDIP_Intake
        End Get
    End Property


    Public ReadOnly Property Total_ADIP_Intake() As Single
        Get
            Total_ADIP_Intake = _Total_ADIP_Intake
        End Get
    End Property


    Public ReadOnly Property Total_EE_Intake() As Single
        Get
            Total_EE_Intake = _Total_EE_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Ash_Intake() As Single
        Get
            Total_Ash_Intake = _Total_Ash_Intake
        End Get
    End Property


    Public ReadOnly Property Total_Lignin_Intake() As Single
        Get
            Total_Lignin_Intake = _Total_Lignin_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Lactic_Intake() As Single
        Get
            Total_Lactic_Intake = _Total_Lactic_Intake
        End Get
    End Property


    Public ReadOnly Property Total_SilAcid_Intake() As Single
        Get
            Total_SilAcid_Intake = _Total_SilAcid_Intake
        End Get
    End Property


    Public ReadOnly Property Total_OtherOAs_Intake() As Single
        Get
            Total_OtherOAs_Intake = _Total_OtherOAs_Intake
        End Get
    End Property


    Public ReadOnly Property Total_Sugar_Intake() As Single
        Get
            Total_Sugar_Intake = _Total_Sugar_Intake
        End Get
    End Property


    Public ReadOnly Property Total_Starch_Intake() As Single
        Get
            Total_Starch_Intake = _Total_Starch_Intake
        End Get
    End Property


    Public ReadOnly Property Total_SolFiber_Intake() As Single
        Get
            Total_SolFiber_Intake = _Total_SolFiber_Intake
        End Get
    End Property


    ''' <summary>
    ''' The totals for each CHO and Prot fraction run parallel to the fraction tables. They are
    ''' separate fields like the other totals, so after an edit to a fraction table the matching
    ''' total keeps its old value.
    ''' </summary>
    Public ReadOnly Property Total_CHO_A1_Intake() As Single
        Get
            Total_CHO_A1_Intake = _Total_CHO_A1_Intake
        End Get
    End Property


    Public ReadOnly Property Total_CHO_A2_Intake() As Single
        Get
            Total_CHO_A2_Intake = _Total_CHO_A2_Intake
        End Get
    End Property


    Public ReadOnly Property Total_CHO_A3_Intake() As Single
        Get
            Total_CHO_A3_Intake = _Total_CHO_A3_Intake
        End Get
    End Property


    Public ReadOnly Property Total_CHO_A4_Intake() As Single
        Get
            Total_CHO_A4_Intake = _Total_CHO_A4_Intake
        End Get
    End Property


    Public ReadOnly Property Total_CHO_B1_Intake() As Single
        Get
            Total_CHO_B1_Intake = _Total_CHO_B1_Intake
        End Get
    End Property


    Public ReadOnly Property Total_CHO_B2_Intake() As Single
        Get
            Total_CHO_B2_Intake = _Total_CHO_B2_Intake
        End Get
    End Property


    Public ReadOnly Property Total_CHO_B3_Intake() As Single
        Get
            Total_CHO_B3_Intake = _Total_CHO_B3_Intake
        End Get
    End Property


    Public ReadOnly Property Total_CHO_C_Intake() As Single
        Get
            Total_CHO_C_Intake = _Total_CHO_C_Intake
        End Get
    End Property


    Public ReadOnly Property Total_Prot_A_Intake() As Single
        Get
            Total_Prot_A_Intake = _Total_Prot_A_Intake
        End Get
    End Property


    Public ReadOnly Property Total_Prot_B1_Intake() As Single
        Get
            Total_Prot_B1_Intake = _Total_Prot_B1_Intake
        End Get
    End Property


    Public ReadOnly Property Total_Prot_B2_Intake() As Single
        Get
            Total_Prot_B2_Intake = _Total_Prot_B2_Intake
        End Get
    End Property


    Public ReadOnly Property Total_Prot_B3_Intake() As Single
        Get
            Total_Prot_B3_Intake = _Total_Prot_B3_Intake
        End Get
    End Property


    Public ReadOnly Property Total_Prot_C_Intake() As Single
        Get
            Total_Prot_C_Intake = _Total_Prot_C_Intake
        End Get
    End Property


    ''' <summary>
    ''' Totals for C12_0 through C18_3, OtherLipid, IntTFA, LCFA, Glycerol and Pigment follow.
    ''' Total_LCFA_Intake and Total_IntTFA are distinct fields, so no relation between them is
    ''' enforced by these getters.
    ''' </summary>
    Public ReadOnly Property Total_C12_0_Intake() As Single
        Get
            Total_C12_0_Intake = _Total_C12_0_Intake
        End Get
    End Property


    Public ReadOnly Property Total_C14_0_Intake() As Single
        Get
            Total_C14_0_Intake = _Total_C14_0_Intake
        End Get
    End Property

    Public ReadOnly Property Total_C16_0_Intake() As Single
        Get
            Total_C16_0_Intake = _Total_C16_0_Intake
        End Get
    End Property


    Public ReadOnly Property Total_C16_1_Intake() As Single
        Get
            Total_C16_1_Intake = _Total_C16_1_Intake
        End Get
    End Property


    Public ReadOnly Property Total_C18_0_Intake() As Single
        Get
            Total_C18_0_Intake = _Total_C18_0_Intake
        End Get
    End Property


    Public ReadOnly Property Total_C18_1_Trans_Intake() As Single
        Get
            Total_C18_1_Trans_Intake = _Total_C18_1_Trans_Intake
        End Get
    End Property


    Public ReadOnly Property Total_C18_1_Cis_Intake() As Single
        Get
            Total_C18_1_Cis_Intake = _Total_C18_1_Cis_Intake
        End Get
    End Property


    Public ReadOnly Property Total_C18_2_Intake() As Single
        Get
            Total_C18_2_Intake = _Total_C18_2_Intake
        End Get
    End Property


    Public ReadOnly Property Total_C18_3_Intake() As Single
        Get
            Total_C18_3_Intake = _Total_C18_3_Intake
        End Get
    End Property

    Public ReadOnly Property Total_OtherLipid_Intake() As Single
        Get
            Total_OtherLipid_Intake = _Total_OtherLipid_Intake
        End Get
    End Property


    Public ReadOnly Property Total_IntTFA() As Single
        Get
            Total_IntTFA = _Total_IntTFA
        End Get
    End Property


    Public ReadOnly Property Total_LCFA_Intake() As Single
        Get
            Total_LCFA_Intake = _Total_LCFA_Intake
        End Get
    End Property


    Public ReadOnly Property Total_Glycerol_Intake() As Single
        Get
            Total_Glycerol_Intake = _Total_Glycerol_Intake
        End Get

    End Property
    Public ReadOnly Property Total_Pigment_Intake() As Single
        Get
            Total_Pigment_Intake = _Total_Pigment_Intake
        End Get
    End Property

    Public ReadOnly Property Total_uNDF_Intake() As Single
        Get
            Total_uNDF_Intake = _Total_uNDF_Intake
        End Get
    End Property


    ''' <summary>
    ''' The Conc scalars from here on are plain Single values. These getters fix no units or basis
    ''' for them, so comparing two of them relies on how their fields are defined.
    ''' </summary>
    Public ReadOnly Property peNDFConc() As Single
        Get
            peNDFConc = _peNDFConc
        End Get
    End Property


    Public ReadOnly Property ForageConc() As Single
        Get
            ForageConc = _ForageConc

        End Get
    End Property

    ''' <summary>
    ''' ForageConc and ConcConc read two independent fields; nothing here makes them add up to any
    ''' total.
    ''' </summary>
    Public ReadOnly Property ConcConc() As Single
        Get
            ConcConc = _ConcConc

        End Get
    End Property

    ''' <summary>
    ''' DietCPConc and DietSPConc are stored beside per_SP_of_CP, and reading any of them recomputes
    ''' nothing, so nothing here ties per_SP_of_CP to the two Conc values.
    ''' </summary>
    Public ReadOnly Property DietCPConc() As Single
        Get
            DietCPConc = _DietCPConc
        End Get
    End Property


    Public ReadOnly Property DietSPConc() As Single
        Get
            DietSPConc = _DietSPConc
        End Get
    End Property


    ''' <summary>
    ''' Values with a per_ prefix are stored already computed. Reading them never divides, so no
    ''' division by zero can arise here, and if a field holds NaN or Infinity that value is returned
    ''' as is.
    ''' </summary>
    Public ReadOnly Property per_SP_of_CP() As Single
        Get
            per_SP_of_CP = _per_SP_of_CP
        End Get
    End Property


    Public ReadOnly Property DietEEConc() As Single
        Get
            DietEEConc = _DietEEConc
        End Get
    End Property

    Public ReadOnly Property DietNFCConc() As Single
        Get
            DietNFCConc = _DietNFCConc
        End Get
    End Property

    Public ReadOnly Property ADFConc() As Single
        Get
            ADFConc = _ADFConc
        End Get
    End Property

    Public ReadOnly Property NDFConc() As Single
        Get
            NDFConc = _NDFConc
        End Get
    End Property

    Public ReadOnly Property ForageNDFConc() As Single
        Get
            ForageNDFConc = _ForageNDFConc
        End Get
    End Property

    Public ReadOnly Property ForageADFConc() As Single
        Get
            ForageADFConc = _ForageADFConc
        End Get
    End Property

    Public ReadOnly Property per_Forage_of_NDF() As Single
        Get
            per_Forage_of_NDF = _per_Forage_of_NDF
        End Get
    End Property

    Public ReadOnly Property per_Forage_of_BW() As Single
        Get
            per_Forage_of_BW = _per_Forage_of_BW
        End Get
    End Property


    Public ReadOnly Property LigninConc() As Single
        Get
            LigninConc = _LigninConc
        End Get
    End Property

    Public ReadOnly Property LacticConc() As Single
        Get
            LacticConc = _LacticConc
        End Get
    End Property

    Public ReadOnly Property SilAcidConc() As Single
        Get
            SilAcidConc = _SilAcidConc
        End Get
    End Property

    Public ReadOnly Property OtherOAsConc() As Single
        Get
            OtherOAsConc = _OtherOAsConc
        End Get
    End Property

    Public ReadOnly Property SugarConc() As Single
        Get
            SugarConc = _SugarConc
        End Get
    End Property

    Public ReadOnly Property StarchConc() As Single
        Get
            StarchConc = _StarchConc
        End Get
    End Property

    Public ReadOnly Property SolFiberConc() As Single
        Get
            SolFiberConc = _SolFiberConc
        End Get
    End Property

    Public ReadOnly Property LCFAConc() As Single
        Get
            LCFAConc = _LCFAConc
        End Get
    End Property

    Public ReadOnly Property AshConc() As Single
        Get
            AshConc = _AshConc
        End Get
    End Property

    ''' <summary>
    ''' The CHO and Prot fraction Conc values come without keyed forms. They are single numbers, not
    ''' tables, so they cannot be broken down by key the way the matching _Intake tables can.
    ''' </summary>
    Public ReadOnly Property CHO_A1_Conc() As Single
        Get
            CHO_A1_Conc = _CHO_A1_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_A2_Conc() As Single
        Get
            CHO_A2_Conc = _CHO_A2_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_A3_Conc() As Single
        Get
            CHO_A3_Conc = _CHO_A3_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_A4_Conc() As Single
        Get
            CHO_A4_Conc = _CHO_A4_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_B1_Conc() As Single
        Get
            CHO_B1_Conc = _CHO_B1_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_B2_Conc() As Single
        Get
            CHO_B2_Conc = _CHO_B2_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_B3_Conc() As Single
        Get
            CHO_B3_Conc = _CHO_B3_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_C_Conc() As Single
        Get
            CHO_C_Conc = _CHO_C_Conc
        End Get
    End Property

    Public ReadOnly Property Prot_A_Conc() As Single
        Get
            Prot_A_Conc = _Prot_A_Conc
        End Get
    End Property

    Public ReadOnly Property Prot_B1_Conc() As Single
        Get
            Prot_B1_Conc = _Prot_B1_Conc
        End Get
    End Property

    Public ReadOnly Property Prot_B2_Conc() As Single
        Get
            Prot_B2_Conc = _Prot_B2_Conc
        End Get
    End Property


    Public ReadOnly Property Prot_B3_Conc() As Single
        Get
            Prot_B3_Conc = _Prot_B3_Conc
        End Get
    End Property
    Public ReadOnly Property Prot_C_Conc() As Single
        Get
            Prot_C_Conc = _Prot_C_Conc
        End Get
    End Property

    ''' <summary>
    ''' Unlike the intake accessors, Lig and the five keyed accessors after it return the entry as
    ''' Object without CSng, so a missing key gives Nothing instead of 0 and the caller chooses the
    ''' conversion. With Option Strict Off a caller can assign the result straight to a Single,
    ''' where Nothing again becomes 0.
    ''' </summary>
    Public ReadOnly Property Lig(ByVal X As String) As Object
        Get
            Lig = _Lig.Item(X)
        End Get
    End Property

    Public ReadOnly Property NDFICP(ByVal X As String) As Object
        Get
            NDFICP = _NDFICP.Item(X)
        End Get
    End Property

    Public ReadOnly Property IADICP(ByVal X As String) As Object
        Get
            IADICP = _IADICP.Item(X)
        End Get
    End Property

    Public ReadOnly Property KDcp(ByVal X As String) As Object
        Get
            KDcp = _KDcp.Item(X)
        End Get
    End Property


    Public ReadOnly Property NDFn(ByVal X As String) As Object
        Get
            NDFn = _NDFn.Item(X)
        End Get
    End Property

    ''' <summary>
    ''' Example: if _TDN_1X maps "F" to 0.7 and has no "G", TDN_1X("F") returns a boxed 0.7 and
    ''' TDN_1X("G") returns Nothing. A test with IsNothing can tell an absent key from a stored
    ''' zero, which the Single accessors cannot.
    ''' </summary>
    Public ReadOnly Property TDN_1X(ByVal X As String) As Object
        Get
            TDN_1X = _TDN_1X.Item(X)
        End Get
    End Property

    ''' <summary>
    ''' These parameterless overloads come after all six keyed ones. Overload resolution depends
    ''' only on argument count, so the declaration order has no effect.
    ''' </summary>
    Public ReadOnly Property Lig() As System.Collections.Hashtable
        Get
            Lig = _Lig
        End Get
    End Property

    Public ReadOnly Property NDFICP() As System.Collections.Hashtable
        Get
            NDFICP = _NDFICP
        End Get
    End Property

    Public ReadOnly Property IADICP() As System.Collections.Hashtable
        Get
            IADICP = _IADICP
        End Get
    End Property
    Public ReadOnly Property KDcp() As System.Collections.Hashtable
        Get
            KDcp = _KDcp
        End Get
    End Property

    Public ReadOnly Property NDFn() As System.Collections.Hashtable
        Get
            NDFn = _NDFn
        End Get
    End Property

    Public ReadOnly Property TDN_1X() As System.Collections.Hashtable
        Get
            TDN_1X = _TDN_1X
        End Get
    End Property


    ''' <summary>
    ''' ProteinIntake, CHOIntake and Fat_Intake are scalars separate from the CP_Intake and
    ''' CHO_Intake tables and their totals; no getter here relates one to another.
    ''' </summary>
    Public ReadOnly Property ProteinIntake() As Single
        Get
            ProteinIntake = _ProteinIntake
        End Get
    End Property

    Public ReadOnly Property CHOIntake() As Single
        Get
            CHOIntake = _CHOIntake
        End Get
    End Property

    ''' <summary>
    ''' Fat_Intake is a Single with no table form, while Fat_kd is a table with no scalar form; the
    ''' shared prefix does not link the two fields.
    ''' </summary>
    Public ReadOnly Property Fat_Intake() As Single
        Get
            Fat_Intake = _Fat_Intake
        End Get
    End Property

    ''' <summary>
    ''' The Fecal values match ProteinIntake, CHOIntake and Fat_Intake by name only. These getters
    ''' do no subtraction, and ProteinDiff, CHODiff, FatDiff and AdjustedFatDiff below are separate
    ''' stored fields, so reading one never recomputes another.
    ''' </summary>
    Public ReadOnly Property FecalProtein() As Single
        Get
            FecalProtein = _FecalProtein
        End Get
    End Property

    Public ReadOnly Property FecalCHO() As Single
        Get
            FecalCHO = _FecalCHO
        End Get
    End Property

    Public ReadOnly Property FecalFat() As Single
        Get
            FecalFat = _FecalFat
        End Get
    End Property

    Public ReadOnly Property ProteinDiff() As Single
        Get
            ProteinDiff = _ProteinDiff
        End Get
    End Property

    Public ReadOnly Property CHODiff() As Single
        Get
            CHODiff = _CHODiff
        End Get
    End Property

    Public ReadOnly Property FatDiff() As Single
        Get
            FatDiff = _FatDiff
        End Get
    End Property

    Public ReadOnly Property AdjustedFatDiff() As Single
        Get
            AdjustedFatDiff = _AdjustedFatDiff
        End Get
    End Property

    ''' <summary>
    ''' TotalAppTDN and perTotalAppTDN are two independent fields; the percentage is not derived
    ''' from the total when read.
    ''' </summary>
    Public ReadOnly Property TotalAppTDN() As Single
        Get
            TotalAppTDN = _TotalAppTDN
        End Get
    End Property

    Public ReadOnly Property perTotalAppTDN() As Single
        Get
            perTotalAppTDN = _perTotalAppTDN
        End Get
    End Property

    Public ReadOnly Property Protein_DE_Conc() As Single
        Get
            Protein_DE_Conc = _Protein_DE_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_DE_Conc() As Single
        Get
            CHO_DE_Conc = _CHO_DE_Conc
        End Get
    End Property

    ''' <summary>
    ''' Protein_DE_Conc, CHO_DE_Conc and FA_DE_Conc are three stored parts beside Total_DE_Conc and
    ''' Total_DE_wo_FatModel. Their sum is not checked against either total here, so callers can
    ''' read both totals without these getters choosing between them.
    ''' </summary>
    Public ReadOnly Property FA_DE_Conc() As Single
        Get
            FA_DE_Conc = _FA_DE_Conc
        End Get
    End Property

    Public ReadOnly Property Total_DE_Conc() As Single
        Get
            Total_DE_Conc = _Total_DE_Conc
        End Get
    End Property

    Public ReadOnly Property Total_DE_wo_FatModel() As Single
        Get
            Total_DE_wo_FatModel = _Total_DE_wo_FatModel
        End Get
    End Property

    ''' <summary>
    ''' Energy values come in pairs of an amount and a _Conc value, split into _LactCows and _Other
    ''' variants for ME, NEl, NEg and NEm. Each getter reads exactly one field, and none of them
    ''' chooses between the _LactCows and _Other variants.
    ''' </summary>
    Public ReadOnly Property ME_LactCows() As Single
        Get
            ME_LactCows = _ME_LactCows
        End Get
    End Property

    Public ReadOnly Property ME_LactCows_Conc() As Single
        Get
            ME_LactCows_Conc = _ME_LactCows_Conc
        End Get
    End Property

    Public ReadOnly Property ME_Other() As Single
        Get
            ME_Other = _ME_Other
        End Get
    End Property

    Public ReadOnly Property ME_Other_Conc() As Single
        Get
            ME_Other_Conc = _ME_Other_Conc
        End Get
    End Property

    Public ReadOnly Property NEl_LactCows() As Single
        Get
            NEl_LactCows = _NEl_LactCows
        End Get
    End Property

    Public ReadOnly Property NEl_LactCows_Conc() As Single
        Get
            NEl_LactCows_Conc = _NEl_LactCows_Conc
        End Get
    End Property

    Public ReadOnly Property NEl_Other() As Single
        Get
            NEl_Other = _NEl_Other
        End Get
    End Property

    Public ReadOnly Property NEl_Other_Conc() As Single
        Get
            NEl_Other_Conc = _NEl_Other_Conc
        End Get
    End Property

    Public ReadOnly Property NEg_LactCows() As Single
        Get
            NEg_LactCows = _NEg_LactCows
        End Get
    End Property

    Public ReadOnly Property NEg_LactCows_Conc() As Single
        Get
            NEg_LactCows_Conc = _NEg_LactCows_Conc
        End Get
    End Property

    Public ReadOnly Property NEg_Other() As Single
        Get
            NEg_Other = _NEg_Other
        End Get
    End Property

    Public ReadOnly Property NEg_Other_Conc() As Single
        Get
            NEg_Other_Conc = _NEg_Other_Conc
        End Get
    End Property

    Public ReadOnly Property NEm_LactCows() As Single
        Get
            NEm_LactCows = _NEm_LactCows
        End Get
    End Property

    Public ReadOnly Property NEm_LactCows_Conc() As Single
        Get
            NEm_LactCows_Conc = _NEm_LactCows_Conc
        End Get
    End Property

    Public ReadOnly Property NEm_Other() As Single
        Get
            NEm_Other = _NEm_Other
        End Get
    End Property

    Public ReadOnly Property NEm_Other_Conc() As Single
        Get
            NEm_Other_Conc = _NEm_Other_Conc
        End Get
    End Property

    ''' <summary>
    ''' Total_ME through Total_NEm, and ME_Conc through NEm_Conc after them, are further independent
    ''' fields. None of them is computed here from the _LactCows or _Other pairs.
    ''' </summary>
    Public ReadOnly Property Total_ME() As Single
        Get
            Total_ME = _Total_ME
        End Get
    End Property

    Public ReadOnly Property Total_NEl() As Single
        Get
            Total_NEl = _Total_NEl
        End Get
    End Property

    Public ReadOnly Property Total_NEg() As Single
        Get
            Total_NEg = _Total_NEg
        End Get
    End Property

    Public ReadOnly Property Total_NEm() As Single
        Get
            Total_NEm = _Total_NEm
        End Get
    End Property

    Public ReadOnly Property ME_Conc() As Single
        Get
            ME_Conc = _ME_Conc
        End Get
    End Property

    Public ReadOnly Property NEl_Conc() As Single
        Get
            NEl_Conc = _NEl_Conc
        End Get
    End Property

    Public ReadOnly Property NEg_Conc() As Single
        Get
            NEg_Conc = _NEg_Conc
        End Get
    End Property

    Public ReadOnly Property NEm_Conc() As Single
        Get
            NEm_Conc = _NEm_Conc
        End Get
    End Property

    ''' <summary>
    ''' Same Object-returning keyed shape as Lig: the raw entry of _RUP or _MP comes back
    ''' unconverted, or Nothing when the key is absent.
    ''' </summary>
    Public ReadOnly Property RUP(ByVal X As String) As Object
        Get
            RUP = _RUP.Item(X)
        End Get
    End Property

    Public ReadOnly Property MP(ByVal X As String) As Object
        Get
            MP = _MP.Item(X)
        End Get
    End Property

    Public ReadOnly Property RUP() As System.Collections.Hashtable
        Get
            RUP = _RUP
        End Get
    End Property

    Public ReadOnly Property MP() As System.Collections.Hashtable
        Get
            MP = _MP
        End Get
    End Property

    Public ReadOnly Property per_RUP_of_CP() As Single
        Get
            per_RUP_of_CP = _per_RUP_of_CP
        End Get
    End Property

    ''' <summary>
    ''' The RUP and RDP percentages are four independent fields. per_RDP_of_CP is not computed here
    ''' as the complement of per_RUP_of_CP, so any such relation holds only if the stored values
    ''' already satisfy it.
    ''' </summary>
    Public ReadOnly Property per_RUP_of_DM() As Single
        Get
            per_RUP_of_DM = _per_RUP_of_DM
        End Get
    End Property

    Public ReadOnly Property per_RDP_of_CP() As Single
        Get
            per_RDP_of_CP = _per_RDP_of_CP
        End Get
    End Property

    Public ReadOnly Property per_RDP_of_DM() As Single
        Get
            per_RDP_of_DM = _per_RDP_of_DM
        End Get
    End Property

    ''' <summary>
    ''' MP_Total is its own field and is not computed here as MP_Feed plus MP_Bact; per_MP_Feed and
    ''' per_MP_Bact are likewise stored, not derived on read.
    ''' </summary>
    Public ReadOnly Property MP_Feed() As Single
        Get
            MP_Feed = _MP_Feed
        End Get
    End Property

    Public ReadOnly Property MP_Bact() As Single
        Get
            MP_Bact = _MP_Bact
        End Get
    End Property

    Public ReadOnly Property MP_Total() As Single
        Get
            MP_Total = _MP_Total
        End Get
    End Property

    Public ReadOnly Property per_MP_Feed() As Single
        Get
            per_MP_Feed = _per_MP_Feed
        End Get
    End Property

    Public ReadOnly Property per_MP_Bact() As Single
        Get
            per_MP_Bact = _per_MP_Bact
        End Get
    End Property

    ''' <summary>
    ''' Returns the backing array itself, typed as System.Array, so callers lose the element type
    ''' and use GetValue or a cast. A write through SetValue changes the array that later readers
    ''' see.
    ''' </summary>
    Public ReadOnly Property AA_to_MP() As System.Array
        Get
            AA_to_MP = _AA_to_MP
        End Get
    End Property

    ''' <summary>
    ''' Reads element X and converts it to Single implicitly, which Option Strict Off permits. An
    ''' index outside the array's bounds throws instead of returning 0, unlike the Hashtable
    ''' lookups, which give 0 for a missing key.
    ''' </summary>
    Public ReadOnly Property AA_to_MP(ByVal X As Integer) As Single
        Get
            AA_to_MP = _AA_to_MP(X)
        End Get
    End Property

    Public ReadOnly Property AA_to_EAA() As System.Array
        Get
            AA_to_EAA = _AA_to_EAA
        End Get
    End Property

    ''' <summary>
    ''' Same two shapes over a separate array. These getters attach no meaning to index positions,
    ''' so readers and writers have to agree on what each position holds.
    ''' </summary>
    Public ReadOnly Property AA_to_EAA(ByVal X As Integer) As Single
        Get
            AA_to_EAA = _AA_to_EAA(X)

        End Get
    End Property


    '''Added for minerals and vitamins
    Public ReadOnly Property Ca(ByVal X As String) As Single
        Get
            ' The keyed accessors from here through VitE use the CSng pattern of the intake
            ' tables. A table holding "A" → 12.5 returns 12.5F for Ca("A"), and an absent key
            ' returns 0, which looks the same as a stored zero; Ca().ContainsKey("A") tells the
            ' two apart.
            Ca = CSng(_Ca.Item(X))
        End Get
    End Property

    Public ReadOnly Property P(ByVal X As String) As Single
        Get
            P = CSng(_P.Item(X))
        End Get
    End Property

    Public ReadOnly Property Mg(ByVal X As String) As Single
        Get
            Mg = CSng(_Mg.Item(X))
        End Get
    End Property

    Public ReadOnly Property K(ByVal X As String) As Single
        Get
            K = CSng(_K.Item(X))
        End Get
    End Property

    Public ReadOnly Property S(ByVal X As String) As Single
        Get
            S = CSng(_S.Item(X))
        End Get
    End Property

    Public ReadOnly Property Na(ByVal X As String) As Single
        Get
            Na = CSng(_Na.Item(X))
        End Get
    End Property

    Public ReadOnly Property Cl(ByVal X As String) As Single
        Get
            Cl = CSng(_Cl.Item(X))
        End Get
    End Property

    Public ReadOnly Property Fe(ByVal X As String) As Single
        Get
            Fe = CSng(_Fe.Item(X))
        End Get
    End Property

    Public ReadOnly Property Zn(ByVal X As String) As Single
        Get
            Zn = CSng(_Zn.Item(X))
        End Get
    End Property

    Public ReadOnly Property Cu(ByVal X As String) As Single
        Get
            Cu = CSng(_Cu.Item(X))
        End Get
    End Property

    Public ReadOnly Property Mn(ByVal X As String) As Single
        Get
            Mn = CSng(_Mn.Item(X))
        End Get
    End Property

    Public ReadOnly Property Se(ByVal X As String) As Single
        Get
            Se = CSng(_Se.Item(X))
        End Get
    End Property

    Public ReadOnly Property Co(ByVal X As String) As Single
        Get
            Co = CSng(_Co.Item(X))
        End Get
    End Property

    Public ReadOnly Property I(ByVal X As String) As Single
        Get
            I = CSng(_I.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' VitA, VitD and VitE close the keyed set with the same behaviour: a Nothing key throws
    ''' ArgumentNullException, and an entry CSng cannot convert throws InvalidCastException.
    ''' </summary>
    Public ReadOnly Property VitA(ByVal X As String) As Single
        Get
            VitA = CSng(_VitA.Item(X))
        End Get
    End Property

    Public ReadOnly Property VitD(ByVal X As String) As Single
        Get
            VitD = CSng(_VitD.Item(X))
        End Get
    End Property

    Public ReadOnly Property VitE(ByVal X As String) As Single
        Get
            VitE = CSng(_VitE.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Parameterless overloads for the same tables. Like the intake tables, they return the live
    ''' Hashtable, so after Ca().Remove("A") a later Ca("A") returns 0.
    ''' </summary>
    Public ReadOnly Property Ca() As System.Collections.Hashtable
        Get
            Ca = _Ca
        End Get
    End Property

    Public ReadOnly Property P() As System.Collections.Hashtable
        Get
            P = _P
        End Get
    End Property
    Public ReadOnly Property Mg() As System.Collections.Hashtable
        Get
            Mg = _Mg
        End Get
    End Property

    Public ReadOnly Property K() As System.Collections.Hashtable
        Get
            K = _K
        End Get
    End Property

    Public ReadOnly Property S() As System.Collections.Hashtable
        Get
            S = _S
        End Get
    End Property

    Public ReadOnly Property Na() As System.Collections.Hashtable
        Get
            Na = _Na
        End Get
    End Property

    Public ReadOnly Property Cl() As System.Collections.Hashtable
        Get
            Cl = _Cl
        End Get
    End Property
    Public ReadOnly Property Fe() As System.Collections.Hashtable
        Get
            Fe = _Fe
        End Get
    End Property

    Public ReadOnly Property Zn() As System.Collections.Hashtable
        Get
            Zn = _Zn
        End Get
    End Property
    Public ReadOnly Property Cu() As System.Collections.Hashtable
        Get
            Cu = _Cu
        End Get
    End Property
    Public ReadOnly Property Mn() As System.Collections.Hashtable
        Get
            Mn = _Mn
        End Get
    End Property


    Public ReadOnly Property Se() As System.Collections.Hashtable
        Get
            Se = _Se
        End Get
    End Property

    Public ReadOnly Property Co() As System.Collections.Hashtable
        Get
            Co = _Co
        End Get
    End Property

    Public ReadOnly Property I() As System.Collections.Hashtable
        Get
            I = _I
        End Get
    End Property


    Public ReadOnly Property VitA() As System.Collections.Hashtable
        Get
            VitA = _VitA
        End Get
    End Property


    Public ReadOnly Property VitD() As System.Collections.Hashtable
        Get
            VitD = _VitD
        End Get
    End Property

    ''' <summary>
    ''' Like every whole-table getter here, this one returns Nothing, not an empty table, if its
    ''' field holds Nothing; the keyed VitE(X) would then throw NullReferenceException.
    ''' </summary>
    Public ReadOnly Property VitE() As System.Collections.Hashtable
        Get
            VitE = _VitE
        End Get
    End Property


End Class
